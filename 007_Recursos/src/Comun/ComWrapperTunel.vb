Option Strict On
Option Explicit On

Namespace Comun
    Partial Public Class Compatibilidad

        ''' <summary>
        ''' Entry point driven by an outside caller through two calls: Inicializar fills the shared
        ''' globals from a string array, then Ejecutar dispatches on a numeric code. Each loader
        ''' opens an assembly under GLOBAL_Ruta, finds a class by short name through reflection, and
        ''' then shows it or calls one of its methods. Inicializar has to run first, because every
        ''' loader combines the assembly name with GLOBAL_Ruta.
        ''' </summary>
        Public Class ComWrapperTunel
            ''' <summary>
            ''' Positions in the string array that Inicializar receives; the member order is the
            ''' array layout, so reordering the members changes which element is read.
            ''' </summary>
            Private Enum eIndicesInicializar
                Path
                Servidor
                BaseDatos
                IdUsuario
                IdTipoUsuario
            End Enum

            ''' <summary>
            ''' Positions in the Object array that Ejecutar receives: element 0 is the numeric
            ''' method code, element 1 a String array of arguments, and element 2 an optional
            ''' Object(,) of property names and values.
            ''' </summary>
            Private Enum eIndicesEjecutar
                Metodo
                Parametros
                Propiedades
            End Enum

            ''' <summary>
            ''' Expects datos to be a String array with at least five elements, laid out as
            ''' eIndicesInicializar. Any exception, such as a wrong cast or a short array, is logged
            ''' through ControlErrores.LogModulo and not rethrown. Globals assigned before the
            ''' failing step keep their new values, and the rest stay as they were.
            ''' </summary>
            Public Sub Inicializar(ByRef datos As Object)
                Dim parametros() As String
                Try
                    parametros = CType(datos, String())
                    GLOBAL_EstiloBarrasFormulario = ControlUX.EstiloBarrasFormulario.BotonesPequenos

                    GLOBAL_IdAplicacion = 5
                    GLOBAL_IdAplicacionDistribucion = 2
                    GLOBAL_NombreAplicacion = "Telrivel Gestión"
                    Declaraciones.GLOBAL_NombreProcMenuGridInsert = "up_ConfiguracionGridsNet_Insert"
                    Declaraciones.GLOBAL_NombreProcMenuGridSelect = "up_ConfiguracionGridsNet_Select"
                    GLOBAL_OpcionSeguridadFormulario = ControlUX.ComprobarSeguridadFormulario.Habilitado
                    GLOBAL_TipoAccesoDatosFormulario = ControlUX.TipoAccesoDatosFormulario.Directo
                    GLOBAL_TipoAyudaOnline = ControlUX.TipoAyudaOnline.Simple
                    GLOBAL_ArchivosModuloActivo = True
                    GLOBAL_UsuarioNombre = String.Empty
                    GLOBAL_Ruta = parametros(CInt(eIndicesInicializar.Path))
                    GLOBAL_OdbcTemporalAplicacion = "TemporalTelrivelGestion"

                    ' Credentials for the limited user and the program user are set before
                    ' Configurar receives the server and database. The connection becomes global
                    ' only after Configurar has returned.
                    Dim nuevaConexion As New Conexion.ConexionSQL
                    With nuevaConexion
                        .UsuarioLimitado = "usuario_consulta"
                        .ContrasenaLimitado = "<CONTRASENA_USUARIO_LIMITADO>"
                        .Usuario = "UsuarioPrograma"
                        .Contrasena = "<CONTRASENA_USUARIO_PROGRAMA>"
                        .Configurar(parametros(CInt(eIndicesInicializar.Servidor)), parametros(CInt(eIndicesInicializar.BaseDatos)))
                    End With
                    GLOBAL_Conexion = nuevaConexion
                    ' A non-numeric identifier falls back to 0 instead of throwing: "12" gives 12,
                    ' while "abc" or an empty string gives 0. The user type on the next line
                    ' follows the same rule.
                    GLOBAL_IdUsuario = CInt(If(IsNumeric(parametros(CInt(eIndicesInicializar.IdUsuario))), CInt(parametros(CInt(eIndicesInicializar.IdUsuario))), 0))
                    GLOBAL_IdTipoUsuario = CInt(If(IsNumeric(parametros(CInt(eIndicesInicializar.IdTipoUsuario))), CInt(parametros(CInt(eIndicesInicializar.IdTipoUsuario))), 0))
                Catch ex As Exception
                    Call ControlErrores.LogModulo(ex, Me, True, "[Inicializar]")
                End Try
            End Sub

            ''' <summary>
            ''' Expects datos as laid out by eIndicesEjecutar. Code 1 shows a form, code 2 calls a
            ''' parameterless method on a class, and codes 3 and 4 open file forms from General.dll;
            ''' any other code does nothing. Errors from the loaders, including reflection failures
            ''' and bad numbers, are caught here and logged, not rethrown.
            ''' </summary>
            Public Sub Ejecutar(ByRef datos As Object)
                Dim datosEntrada() As Object
                Dim parametros() As String
                Try
                    datosEntrada = CType(datos, Object())
                    parametros = CType(datosEntrada(eIndicesEjecutar.Parametros), String())
                    Select Case CInt(datosEntrada(eIndicesEjecutar.Metodo))
                        Case 1
                            ' The properties element is passed by reference, and its array is
                            ' filled in place after the dialog, so the caller's array holds the
                            ' values read back.
                            Call MostrarFormulario(parametros(0), parametros(1), datosEntrada(CInt(eIndicesEjecutar.Propiedades)))
                        Case 2
                            Call LlamarMetodoInstancia(parametros(0), parametros(1), parametros(2), datosEntrada(CInt(eIndicesEjecutar.Propiedades)))
                        Case 3
                            Call MostrarFormularioArchivos2MultipleForm(parametros(0), parametros(1))
                        Case 4
                            Call MostrarFormularioArchivos2Modi(parametros(0), parametros(1))
                    End Select
                Catch ex As Exception
                    Call ControlErrores.LogModulo(ex, Me, True, "[Ejecutar]")
                End Try
            End Sub

            ''' <summary>
            ''' Finds the first class in the assembly whose full name ends in the requested name
            ''' after a dot or after a plus (nested type). The type and, when possible, a new
            ''' instance come back through the ByRef arguments. Everything up to the first dot of
            ''' nombreClase is dropped first: "General.Archivos2ModiForm" becomes
            ''' "Archivos2ModiForm", while "A.B.C" becomes "B.C" and matches types ending in ".B.C"
            ''' or "+B.C".
            ''' </summary>
            Private Sub CogerObjetosParaInvocacion(ByRef [assembly] As System.Reflection.Assembly, ByRef instance As Object, ByRef tipo As System.Type, ByVal nombreClase As String)
                If nombreClase.Contains(".") Then
                    nombreClase = nombreClase.Substring(nombreClase.IndexOf("."c) + 1, nombreClase.Length - (nombreClase.IndexOf("."c) + 1))
                End If
                For Each tp As System.Type In [assembly].GetTypes()
                    If tp.IsClass Then
                        If tp.FullName.EndsWith("." & nombreClase) OrElse tp.FullName.EndsWith("+" & nombreClase) Then
                            ' If the matched type cannot be created, instance stays as it was
                            ' passed in while tipo is still set. If no class matches at all, both
                            ' arguments stay unchanged.
                            Try
                                instance = Activator.CreateInstance(tp)
                            Catch
                            End Try
                            tipo = tp
                            Exit For
                        End If
                    End If
                Next
            End Sub

            ''' <summary>
            ''' Loads the assembly from GLOBAL_Ruta, creates the named form, copies in the given
            ''' properties and shows it modally. It then reads the same properties back into the
            ''' array, so a form can return results through them. propiedades is an Object(,) with
            ''' the property name in column 0 and the value in column 1; Nothing skips both copies.
            ''' </summary>
            Private Sub MostrarFormulario(ByVal ensamblado As String, ByVal formulario As String, ByRef propiedades As Object)
                Dim ensambladoAbierto As Reflection.Assembly
                Dim objformulario As Object = Nothing
                Dim misProps(,) As Object
                Dim nProps As Integer
                Dim nombrePropiedad As String
                Dim valorPropiedad As Object
                Dim tipoformulario As System.Type = Nothing
                Dim ip As Integer
                Dim propiedadTexto As String

                ensambladoAbierto = System.Reflection.Assembly.LoadFrom(System.IO.Path.Combine(GLOBAL_Ruta, ensamblado))
                CogerObjetosParaInvocacion(ensambladoAbierto, objformulario, tipoformulario, formulario)

                If Not propiedades Is Nothing Then
                    misProps = CType(propiedades, Object(,))
                    ' GetUpperBound(0) is the last row index, so a two-row array gives 1 and the
                    ' loop visits rows 0 and 1.
                    nProps = misProps.GetUpperBound(0)
                    For ip = 0 To nProps
                        nombrePropiedad = misProps(ip, 0).ToString()
                        valorPropiedad = misProps(ip, 1)
                        tipoformulario.GetProperty(nombrePropiedad.ToString()).SetValue(objformulario, valorPropiedad, Nothing)
                    Next
                End If

                ' ShowDialog blocks until the form closes, so the read-back below sees the values
                ' the form holds at that point.
                tipoformulario.InvokeMember("ShowDialog", System.Reflection.BindingFlags.InvokeMethod, Nothing, objformulario, New Object() {})

                If Not propiedades Is Nothing Then
                    misProps = CType(propiedades, Object(,))
                    nProps = misProps.GetUpperBound(0)
                    For ip = 0 To nProps
                        propiedadTexto = misProps(ip, 0).ToString()
                        misProps(ip, 1) = tipoformulario.GetProperty(propiedadTexto).GetValue(objformulario, Nothing)
                    Next
                    propiedades = misProps
                End If
                ' Disposal comes after the read-back, so the properties are taken from the form
                ' before it is released.
                If TypeOf objformulario Is IDisposable Then DirectCast(objformulario, IDisposable).Dispose()
            End Sub

            ''' <summary>
            ''' Follows the same set, invoke and read-back sequence as MostrarFormulario, but calls
            ''' the named method with no arguments instead of ShowDialog and does not dispose the
            ''' instance.
            ''' </summary>
            Private Sub LlamarMetodoInstancia(ByVal ensamblado As String, ByVal clase As String, ByVal metodo As String, ByRef propiedades As Object)
                Dim ensambladoAbierto As Reflection.Assembly
                Dim objformulario As Object = Nothing
                Dim misProps(,) As Object
                Dim nProps As Integer
                Dim nombrePropiedad As String
                Dim valorPropiedad As Object
                Dim tipoformulario As System.Type = Nothing
                Dim ip As Integer
                Dim propiedadTexto As String

                ensambladoAbierto = System.Reflection.Assembly.LoadFrom(System.IO.Path.Combine(GLOBAL_Ruta, ensamblado))
                CogerObjetosParaInvocacion(ensambladoAbierto, objformulario, tipoformulario, clase)

                If Not propiedades Is Nothing Then
                    misProps = CType(propiedades, Object(,))
                    nProps = misProps.GetUpperBound(0)
                    For ip = 0 To nProps
                        nombrePropiedad = misProps(ip, 0).ToString()
                        valorPropiedad = misProps(ip, 1)
                        tipoformulario.GetProperty(nombrePropiedad).SetValue(objformulario, valorPropiedad, Nothing)
                    Next
                End If

                tipoformulario.InvokeMember(metodo, System.Reflection.BindingFlags.InvokeMethod, Nothing, objformulario, New Object() {})

                If Not propiedades Is Nothing Then
                    misProps = CType(propiedades, Object(,))
                    nProps = misProps.GetUpperBound(0)
                    For ip = 0 To nProps
                        propiedadTexto = misProps(ip, 0).ToString()
                        misProps(ip, 1) = tipoformulario.GetProperty(propiedadTexto).GetValue(objformulario, Nothing)
                    Next
                    propiedades = misProps
                End If
            End Sub

            ''' <summary>
            ''' Opens one Archivos2MultipleForm that hosts one Archivos2ModoVisorForm per type id in
            ''' the comma-separated idsTipoPropietario, each viewer given the same owner id string.
            ''' For "3,7", two viewers are created, with IdTipoPropietario 3 and 7. A non-numeric or
            ''' empty entry makes CInt throw before anything is shown.
            ''' </summary>
            Private Sub MostrarFormularioArchivos2MultipleForm(ByVal idsPropietarios As String, ByVal idsTipoPropietario As String)
                Dim ensambladoAbierto As Reflection.Assembly
                Dim objformularioArchivos As Object = Nothing
                Dim objFormulario As Object = Nothing
                Dim tipoFormularioArchivos As System.Type = Nothing
                Dim tipoFormulario As System.Type = Nothing
                Dim lFormulariosArchivos As List(Of Object)
                Dim lPropiedadesArchivos As List(Of Object)
                ensambladoAbierto = System.Reflection.Assembly.LoadFrom(System.IO.Path.Combine(GLOBAL_Ruta, "General.dll"))
                CogerObjetosParaInvocacion(ensambladoAbierto, objformularioArchivos, tipoFormularioArchivos, "Archivos2MultipleForm")
                lFormulariosArchivos = New List(Of Object)
                lPropiedadesArchivos = New List(Of Object)

                For Each idTipoPropietario As String In idsTipoPropietario.Split(","c)
                    Dim propiedades As New Recursos.ModuloArchivos.PropiedadesDatosBusqueda
                    propiedades.CadenaIdsPropietario = idsPropietarios
                    propiedades.IdTipoPropietario = CInt(idTipoPropietario)

                    ' Called on every pass, so each viewer is a new instance created from the
                    ' assembly already loaded.
                    Call CogerObjetosParaInvocacion(ensambladoAbierto, objFormulario, tipoFormulario, "Archivos2ModoVisorForm")

                    tipoFormulario.GetProperty("PropiedadesDatos").SetValue(objFormulario, propiedades, Nothing)
                    lFormulariosArchivos.Add(objFormulario)
                    lPropiedadesArchivos.Add(propiedades)
                Next

                ' Both lists are filled in the same order, so entry n of the property list belongs
                ' to entry n of the form list.
                tipoFormularioArchivos.GetProperty("ListaPropiedadesDatosArchivosForm").SetValue(objformularioArchivos, lPropiedadesArchivos, Nothing)
                tipoFormularioArchivos.GetProperty("ListaArchivosForm").SetValue(objformularioArchivos, lFormulariosArchivos, Nothing)
                tipoFormularioArchivos.InvokeMember("ShowDialog", System.Reflection.BindingFlags.InvokeMethod, Nothing, objformularioArchivos, New Object() {})
                ' The container is disposed first, and then each viewer it hosted.
                If TypeOf objformularioArchivos Is IDisposable Then DirectCast(objformularioArchivos, IDisposable).Dispose()
                For Each formularioVisor As Object In lFormulariosArchivos
                    If TypeOf formularioVisor Is IDisposable Then DirectCast(formularioVisor, IDisposable).Dispose()
                Next

            End Sub

            ''' <summary>
            ''' Shows a single Archivos2ModiForm from General.dll for the given owner id string and
            ''' one numeric owner type; a non-numeric idTipoPropietario throws before the form is
            ''' shown.
            ''' </summary>
            Private Sub MostrarFormularioArchivos2Modi(ByVal idsPropietarios As String, ByVal idTipoPropietario As String)
                Dim ensambladoAbierto As Reflection.Assembly
                Dim objformularioArchivos As Object = Nothing
                Dim propiedades As Recursos.ModuloArchivos.PropiedadesDatosModi
                Dim tipoformularioArchivos As System.Type = Nothing
                ensambladoAbierto = System.Reflection.Assembly.LoadFrom(System.IO.Path.Combine(GLOBAL_Ruta, "General.dll"))
                CogerObjetosParaInvocacion(ensambladoAbierto, objformularioArchivos, tipoformularioArchivos, "Archivos2ModiForm")
                propiedades = New Recursos.ModuloArchivos.PropiedadesDatosModi
                propiedades.CadenaIdsPropietario = idsPropietarios
                propiedades.IdTipoPropietario = CInt(idTipoPropietario)
                tipoformularioArchivos.GetProperty("PropiedadesDatos").SetValue(objformularioArchivos, propiedades, Nothing)
                tipoformularioArchivos.InvokeMember("ShowDialog", System.Reflection.BindingFlags.InvokeMethod, Nothing, objformularioArchivos, New Object() {})
                If TypeOf objformularioArchivos Is IDisposable Then DirectCast(objformularioArchivos, IDisposable).Dispose()
            End Sub

        End Class

    End Class

End Namespace
