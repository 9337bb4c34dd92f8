' Turns a stored report template into a file on disk, fills it with data for a list of records,
' and then shows, prints, saves or prepares it for sending. Informe fetches the template bytes
' when it is constructed and works out the filter, parameters and external-function arguments from
' configuration rows. A ManejadorInforme subclass matched by file extension must run Escribir
' first, because that call leaves the filled document on the Informe. Visualizar, Imprimir,
' Guardar and GuardarCopia all read that in-memory object. GenerarDatosEnvio needs the saved copy
' that GuardarCopia records in FileInfoGuardado.
Imports System.IO
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Recursos.Comun

Namespace ImpresionInformes2

    ''' <summary>
    ''' Being a Structure, each value is copied on assignment, so the list built by
    ''' GenerarDatosEnvioInterno holds independent entries per record.
    ''' </summary>
    Public Structure InformacionEnvio
        ''' <summary>
        ''' Datos del informe que se está imprimiendo
        ''' </summary>
        Public Property DataRowInforme() As DataRow

        ''' <summary>
        ''' Datos del registro actual sobre el que se está imprimiendo
        ''' </summary>
        Public Property DataRowRegistro() As DataRow

        ''' <summary>
        ''' Identificador del registro actual sobre el que se está imprimiendo
        ''' </summary>
        Public Property IdRegistro() As Integer

        ''' <summary>
        ''' Correo electrónico a través del cual se va a realizar el envío
        ''' </summary>
        Public Property Email() As String

        ''' <summary>
        ''' Ruta del archivo que se va a anexar
        ''' </summary>
        Public Property Ruta() As String

        ''' <summary>
        ''' Nombre del archivo que se va a anexar
        ''' </summary>
        Public Property Nombre() As String
    End Structure

    ''' <summary>
    ''' Holds one report being printed: its configuration row, the records it is printed for, the
    ''' template file on disk, the exported copy and the in-memory document produced by a handler.
    ''' </summary>
    Public Class Informe
        Private myObjetoImpresion As ImpresionInformes2
        Private myDataRow As DataRow
        Private myFileInfo As FileInfo
        Private myFileInfoGuardado As FileInfo

        Private myListaRegistros As List(Of DataRow)
        ''' <summary>
        ''' Set by a handler's write step (a ReportDocument for Crystal) and read later by the view,
        ''' print and save steps.
        ''' </summary>
        Private myObjetoEscritoEnMemoria As Object
        ''' <summary>
        ''' Defaults to True; nothing in this class changes it, only callers through Escribible.
        ''' </summary>
        Private bEscribible As Boolean = True

        Public ReadOnly Property ObjetoImpresion() As ImpresionInformes2
            Get
                Return myObjetoImpresion
            End Get
        End Property

        Public ReadOnly Property DataRow() As DataRow
            Get
                Return myDataRow
            End Get
        End Property

        ''' <summary>
        ''' Contiene la información del archivo origen
        ''' </summary>
        Public ReadOnly Property FileInfo() As FileInfo
            Get
                Return myFileInfo
            End Get
        End Property

        ''' <summary>
        ''' Contiene la información del archivo después de realizar copias
        ''' </summary>
        Public Property FileInfoGuardado() As FileInfo
            Get
                Return myFileInfoGuardado
            End Get
            Set(ByVal value As FileInfo)
                myFileInfoGuardado = value
            End Set
        End Property

        Public ReadOnly Property ListaRegistros() As List(Of DataRow)
            Get
                Return myListaRegistros
            End Get
        End Property

        Public ReadOnly Property ObjetoEscritoEnMemoria() As Object
            Get
                Return myObjetoEscritoEnMemoria
            End Get
        End Property

        Public Property Escribible() As Boolean
            Get
                Return bEscribible
            End Get
            Set(ByVal value As Boolean)
                bEscribible = value
            End Set
        End Property

        ''' <summary>
        ''' Building an Informe immediately downloads the template, so the template file exists as
        ''' soon as the constructor returns, unless the download was skipped or the template was
        ''' missing.
        ''' </summary>
        Public Sub New(ByRef impresionInformes As ImpresionInformes2, ByRef dataRowInforme As DataRow, ByRef listaRegistros As List(Of DataRow))
            myObjetoImpresion = impresionInformes
            myDataRow = dataRowInforme
            myListaRegistros = listaRegistros
            CrearArchivoDesdeDataRow(myDataRow)
        End Sub

        ''' <summary>
        ''' Looks the report up by IdInforme, chooses the production or beta binary, writes it under
        ''' the Informes subfolder of the temporary folder, and records the resulting path in
        ''' myFileInfo.
        ''' </summary>
        Private Sub CrearArchivoDesdeDataRow(ByRef dataRowInforme As DataRow)
            Dim drInforme As DataRow
            Dim sRutaTemporal As String
            Dim binDatos As Byte()
            Dim rutaArchivoTemporal As String

            Dim nombreInforme As String

            ' The Informes subfolder is checked or created before any file is written into it.
            myObjetoImpresion.ComprobarExistenciaCarpetaInformes()
            drInforme = SelectRegistro("up_in_Informes_Select", "@IdInforme", dataRowInforme("IdInforme"))
            nombreInforme = CogeTextoSinNulos(drInforme("Nombre"))

            ' The template path keeps the report's stored name, so its extension (for example
            ' ".rpt") later decides which handler accepts it.
            sRutaTemporal = String.Format("{0}\Informes\{1}", CogerCarpetaTemporalGalvara(), CogeTextoSinNulos(drInforme("Nombre")))
            ' If the chosen column is null, a message is shown and the method returns before
            ' myFileInfo is set, so FileInfo stays Nothing for this Informe.
            If Not myObjetoImpresion.UsarInformeBeta Then
                If drInforme("Informe") Is DBNull.Value Then
                    MsgBox(String.Format("No existe el informe {0}.", nombreInforme), MsgBoxStyle.Information, "Información")
                    Exit Sub
                End If
                binDatos = CType(drInforme("Informe"), Byte())
            Else
                If drInforme("InformeBeta") Is DBNull.Value Then
                    MsgBox(String.Format("No existe el informe beta {0}.", nombreInforme), MsgBoxStyle.Information, "Información")
                    Exit Sub
                End If
                binDatos = CType(drInforme("InformeBeta"), Byte())
            End If
            ' With OmitirDescarga nothing is written, but myFileInfo still points at the expected
            ' template path.
            If Not myObjetoImpresion.OmitirDescarga Then
                If CType(drInforme("Comprimido"), Int32) = 1 Then
                    ' The name is cut after its last dot and "exe" appended: "Factura.rpt" gives
                    ' InStrRev = 8, Substring(0, 8) = "Factura.", hence "Factura.exe"; a name with
                    ' no dot gives just "exe".
                    rutaArchivoTemporal = String.Format("{0}\Informes\{1}exe", CogerCarpetaTemporalGalvara(), nombreInforme.Substring(0, InStrRev(nombreInforme, ".")))
                    Call ConvertirBinarioEnArchivo(rutaArchivoTemporal, binDatos)

                    ' The compressed binary is run as its own program and waited on, then deleted;
                    ' this branch writes nothing to sRutaTemporal itself.
                    Dim proceso As New Process()
                    proceso.StartInfo.FileName = rutaArchivoTemporal
                    proceso.Start()
                    proceso.WaitForExit()
                    If Not proceso.HasExited Then
                        proceso.Kill()
                    End If

                    My.Computer.FileSystem.DeleteFile(rutaArchivoTemporal)
                Else
                    ConvertirBinarioEnArchivo(sRutaTemporal, binDatos)
                End If
            End If
            myFileInfo = New FileInfo(sRutaTemporal)
        End Sub

        ''' <summary>
        ''' Called by handlers after writing, so the other steps can reach the filled document
        ''' through ObjetoEscritoEnMemoria.
        ''' </summary>
        Public Sub EstablecerObjetoEscritoEnMemoria(ByRef objeto As Object)
            myObjetoEscritoEnMemoria = objeto
        End Sub

        ''' <summary>
        ''' Fills the ByRef filtro and parametros from the report's data-type rows for the current
        ''' print origin; a data-type row with NombreParametro becomes a report parameter, and one
        ''' without it becomes a record-selection clause.
        ''' </summary>
        Public Overridable Sub CogerFiltroYParametros(ByRef filtro As String, ByRef parametros As Dictionary(Of String, String))
            Dim dtInformesTiposDato As DataTable
            Dim drRegistro As DataRow
            Dim drInformeTipoDato As DataRow

            dtInformesTiposDato = Datos.Select("up_in_TiposDato_Select_OrigenImpresion", "@IdInforme", myDataRow("IdInforme"), "@IdOrigenImpresion", myObjetoImpresion.IdOrigenImpresion)
            ' Missing data-type rows are only fatal when no DataSet was supplied; the message
            ' stops the method and leaves filtro and parametros as the caller passed them.
            If myObjetoImpresion.DataSet Is Nothing Then
                If dtInformesTiposDato Is Nothing OrElse dtInformesTiposDato.Rows.Count = 0 Then
                    MsgBox(String.Format("No se ha cargado correctamente el tipo de dato del informe {0}.", myFileInfo.Name), MsgBoxStyle.Information, "Información")
                    Exit Sub
                End If
            End If
            For Each drRegistro In myListaRegistros
                ' Both outputs are reset for every record, so after the loop they hold only the
                ' values built from the last record in the list; an empty list leaves them
                ' untouched.
                parametros.Clear()
                filtro = String.Empty


                For Each drInformeTipoDato In dtInformesTiposDato.Rows
                    If Not IsNullOrNothingOrEmpty(drInformeTipoDato, "NombreParametro") Then
                        ' Without NombreTabla, CampoValor is used as a literal parameter value;
                        ' with it, CampoValor names a column of the record whose value is used
                        ' instead.
                        If IsNullOrNothingOrEmpty(drInformeTipoDato, "NombreTabla") Then
                            parametros.Add(CStr(drInformeTipoDato("NombreParametro")), CStr(drInformeTipoDato("CampoValor")))
                        Else
                            ' A null column adds no parameter, so that parameter is left for the
                            ' report to handle.
                            If Not drRegistro(CStr(drInformeTipoDato("CampoValor"))) Is DBNull.Value Then
                                parametros.Add(CStr(drInformeTipoDato("NombreParametro")), CStr(drRegistro(CStr(drInformeTipoDato("CampoValor")))))
                            End If
                        End If
                    Else
                        ' Records whose column is null add no clause; the remaining clauses are
                        ' joined with AND.
                        If Not IsNullOrNothing(drRegistro(CStr(drInformeTipoDato("CampoValor")))) Then
                            If Not String.IsNullOrEmpty(filtro) Then
                                filtro &= " AND "
                            End If

                            ' Doubled braces give literal ones in Crystal formula syntax:
                            ' NombreTabla "Clientes", CampoValor "IdCliente" and value 42 produce
                            ' {Clientes.IdCliente} IN [42].
                            filtro &= String.Format("{{{0}.{1}}} IN [{2}]", _
                                                    CStr(drInformeTipoDato("NombreTabla")), _
                                                    CStr(drInformeTipoDato("CampoValor")), _
                                                    CStr(drRegistro(CStr(drInformeTipoDato("CampoValor")))))
                        End If
                    End If
                Next drInformeTipoDato
            Next drRegistro
        End Sub

        ''' <summary>
        ''' Builds the argument array for the external function: element 0 is the
        ''' ArgumentosFuncionExterna bundle, followed by one value per configured parameter row in
        ''' the order the query returns them.
        ''' </summary>
        Public Overridable Function CogerParametrosFuncionExterna(ByRef argumentosFuncionExterna As ArgumentosFuncionExterna) As Object()
            Dim indice As Integer
            Dim dtInformesParametros As DataTable
            Dim drInformeParametro As DataRow
            Dim argumentos() As Object = Nothing

            ' indice starts at 0, so the first ReDim creates a one-element array for the bundle.
            ReDim Preserve argumentos(indice)
            argumentos.SetValue(argumentosFuncionExterna, indice)

            dtInformesParametros = Datos.Select("up_in_Parametros_Select", "@IdInforme", myDataRow("IdInforme"))
            For Each drInformeParametro In dtInformesParametros.Rows
                indice += 1
                ReDim Preserve argumentos(indice)
                ' Values come from the first record only; with two parameter rows the array has
                ' length 3, and any parameter row needs at least one record in the list.
                argumentos.SetValue(myListaRegistros(0)(CStr(drInformeParametro("CampoValor"))), indice)
            Next drInformeParametro
            Return argumentos
        End Function

        ''' <summary>
        ''' Registers the file at ruta through GestorArchivos2 as a copied file, version 1.0,
        ''' attached to the given owner type and owner.
        ''' </summary>
        Public Overridable Sub AsignarEnModuloArchivos(ByVal idTipoPropietario As Integer, ByVal idArchivoTipo As Integer, ByVal idPropietario As Integer, ByVal idsPropietarios As String, ByVal ruta As String)
            Dim fiRuta As New FileInfo(ruta)
            Dim decGestorArchivos As Recursos.ModuloArchivos.GestorArchivos2
            Dim archivo As Recursos.ModuloArchivos.Archivo
            Dim dtConfiguracion As DataTable

            Dim propiedadesDatosModi As New Recursos.ModuloArchivos.PropiedadesDatosModi()
            propiedadesDatosModi.NombreArchivo = Path.GetFileNameWithoutExtension(fiRuta.Name)
            propiedadesDatosModi.IdTipoPropietario = idTipoPropietario
            propiedadesDatosModi.IdPropietario = idPropietario
            propiedadesDatosModi.CadenaIdsPropietario = idsPropietarios

            decGestorArchivos = New Recursos.ModuloArchivos.GestorArchivos2()
            archivo = New Recursos.ModuloArchivos.Archivo()
            archivo.RutaOrigenAlSubir = ruta
            archivo.NombreTabla = "Archivos"
            archivo.CampoNombreArchivo = "Documento"
            archivo.CampoId = "IdArchivo"
            archivo.VersionPrincipal = 1
            archivo.VersionSecundaria = 0
            archivo.ModoTrabajo = Recursos.ModuloArchivos.TipoModoTrabajo.CopiadoArchivo
            archivo.IdPropietario = idPropietario
            archivo.IdTipoPropietario = idTipoPropietario
            archivo.CadenaIdsPropietarios = idsPropietarios
            ' A zero idArchivoTipo leaves the Archivo's own default file type in place.
            If idArchivoTipo <> 0 Then
                archivo.IdArchivoTipo = idArchivoTipo
            End If

            dtConfiguracion = Datos.Select("up_ArchivosTiposPropietariosConfiguracion_Select", "@IdTipoPropietario", idTipoPropietario)
            ' Storage settings come from the owner type's first configuration row, with null
            ' columns turned into empty strings; with no row, the application-wide defaults are
            ' used.
            If dtConfiguracion.Rows.Count > 0 Then
                With dtConfiguracion.Rows(0)
                    archivo.ModoGuardado = CType(CInt(.Item("TipoAlmacenamientoActual")), Recursos.ModuloArchivos.TipoModoGuardado)
                    archivo.RutaDestino = CStr(IsNullOrNothing(.Item("RutaDestino"), ""))
                    archivo.ServidorFtp = CStr(IsNullOrNothing(.Item("ServidorFtp"), ""))
                    archivo.UsuarioFtp = CStr(IsNullOrNothing(.Item("UsuarioFtp"), ""))
                    archivo.ContrasenaFtp = CStr(IsNullOrNothing(.Item("ContrasenaFtp"), ""))
                    archivo.DireccionWeb = CStr(IsNullOrNothing(.Item("DireccionWeb"), ""))
                End With
            Else
                archivo.ModoGuardado = CType(GLOBAL_ArchivosTipoAlmacenamientoActual, Recursos.ModuloArchivos.TipoModoGuardado)
                archivo.RutaDestino = GLOBAL_ArchivosDireccionDestino
                archivo.ServidorFtp = GLOBAL_ArchivosServidorFtp
                archivo.UsuarioFtp = GLOBAL_ArchivosUsuarioFtp
                archivo.ContrasenaFtp = GLOBAL_ArchivosContrasenaFtp
                archivo.DireccionWeb = GLOBAL_ArchivosDireccionWeb
            End If
            ' The file is created only after every storage and owner field above has been set on
            ' archivo.
            decGestorArchivos.CrearArchivo(archivo, Nothing, True)
        End Sub
    End Class

    ''' <summary>
    ''' Bundle passed as the first argument to an external report function; the handler reads back
    ''' only ObjetoEscritoEnMemoria after the call, and the other settable members are just carried
    ''' along.
    ''' </summary>
    Public Class ArgumentosFuncionExterna
        Private myListDataRow As List(Of DataRow)
        Private myListDataRow2 As List(Of DataRow)
        Private myListDataRow3 As List(Of DataRow)
        Private sRuta As String
        Private bEscribirEnMemoria As Boolean
        Private myTag As Object
        Private _ObjetoEscritoEnMemoria As Object

        Public ReadOnly Property ListaRegistros() As List(Of DataRow)
            Get
                Return myListDataRow
            End Get
        End Property

        Public Property ListaRegistros2() As List(Of DataRow)
            Get
                Return myListDataRow2
            End Get
            Set(ByVal value As List(Of DataRow))
                myListDataRow2 = value
            End Set
        End Property

        Public Property ListaRegistros3() As List(Of DataRow)
            Get
                Return myListDataRow3
            End Get
            Set(ByVal value As List(Of DataRow))
                myListDataRow3 = value
            End Set
        End Property

        Public ReadOnly Property Ruta() As String
            Get
                Return sRuta
            End Get
        End Property

        Public ReadOnly Property EscribirEnMemoria() As Boolean
            Get
                Return bEscribirEnMemoria
            End Get
        End Property

        Public Property Tag() As Object
            Get
                Return myTag
            End Get
            Set(ByVal value As Object)
                myTag = value
            End Set
        End Property

        Public Property ObjetoEscritoEnMemoria() As Object
            Get
                Return _ObjetoEscritoEnMemoria
            End Get
            Set(ByVal value As Object)
                _ObjetoEscritoEnMemoria = value
            End Set
        End Property

        ''' <summary>
        ''' The records, target path and memory flag are fixed here and read-only afterwards.
        ''' </summary>
        Public Sub New(ByRef listaRegistros As List(Of DataRow), ByVal ruta As String, ByVal escribirEnMemoria As Boolean)
            myListDataRow = listaRegistros
            sRuta = ruta
            bEscribirEnMemoria = escribirEnMemoria
        End Sub
    End Class

    ''' <summary>
    ''' Base for format-specific handlers: the public methods delegate to the abstract *Interno
    ''' members, and a subclass declares the file extensions it accepts in myExtensionesSoportadas.
    ''' </summary>
    Public MustInherit Class ManejadorInforme
        Protected myObjetoImpresion As ImpresionInformes2
        Protected myExtensionesSoportadas As List(Of String)
        Private myInforme As Informe


        Public Sub New(ByRef objetoImpresion As ImpresionInformes2)
            myExtensionesSoportadas = New List(Of String)
            myObjetoImpresion = objetoImpresion
        End Sub

        Public ReadOnly Property ExtensionesSoportadas() As List(Of String)
            Get
                Return myExtensionesSoportadas
            End Get
        End Property

        Public ReadOnly Property UltimoInformeEscrito() As Informe
            Get
                Return myInforme
            End Get
        End Property

        Public MustOverride ReadOnly Property EscribeEnMemoria() As Boolean
        Protected MustOverride Sub EscribirInterno(ByRef informe As Informe)
        Protected MustOverride Sub VisualizarInterno(ByRef informe As Informe)
        Protected MustOverride Sub ImprimirInterno(ByRef informe As Informe)
        Public MustOverride Sub GuardarCopia(ByRef informe As Informe)
        Protected MustOverride Sub GuardarInterno(ByRef informe As Informe)

        ''' <summary>
        ''' Exact, case-sensitive match against entries such as ".rpt", which include the leading
        ''' dot as FileInfo.Extension does.
        ''' </summary>
        Public Function SoportaExtension(ByVal extension As String) As Boolean
            Return myExtensionesSoportadas.Contains(extension)
        End Function

        Public Sub Escribir(ByRef informe As Informe)
            ' An unsupported extension only shows a message, and UltimoInformeEscrito keeps its
            ' previous value.
            If SoportaExtension(informe.FileInfo.Extension) Then
                ' A FuncionExterna value of 1 hands the writing to user code loaded at run time
                ' instead of the subclass.
                If CInt(informe.DataRow("FuncionExterna")) = 1 Then
                    EscribirConFuncionExterna(informe)
                Else
                    EscribirInterno(informe)
                End If
                ' Recorded only after a write succeeds without throwing.
                myInforme = informe
            Else
                MsgBox("Este objeto no soporta la extensión del informe indicado.", MsgBoxStyle.Information, "Escribir informe")
            End If
        End Sub

        ''' <summary>
        ''' Loads or compiles an assembly, calls a public static method on the configured class, and
        ''' then either takes the object the method left in memory or saves a copy of the file.
        ''' </summary>
        Private Sub EscribirConFuncionExterna(ByRef informe As Informe)
            Dim ensamblado As Reflection.Assembly = Nothing
            Dim objetoInvocarOnInvoke As Object = Nothing
            Dim objetoInvocarOnInvokeType As Type = Nothing

            Dim parametros() As Object
            Dim argumentosFuncionExterna As ArgumentosFuncionExterna


            ' With no source code stored, the assembly file named in Ensamblado is loaded from the
            ' application folder; otherwise the stored source is compiled with the stored
            ' references.
            If IsNullOrNothingOrEmpty(informe.DataRow, "CodigoFuncionExterna") Then
                ensamblado = System.Reflection.Assembly.LoadFrom(GLOBAL_Ruta & "\" & CType(informe.DataRow("Ensamblado"), String))
            Else
                ensamblado = CompilarCodigoFuente(CStr(informe.DataRow("ReferenciasFuncionExterna")), CStr(informe.DataRow("CodigoFuncionExterna")))
            End If
            Call CogerObjetosParaInvocacion(ensamblado, objetoInvocarOnInvoke, objetoInvocarOnInvokeType, CType(informe.DataRow("Clase"), String), Nothing)
            ' The function receives the template's full path and whether this handler expects an
            ' in-memory result.
            argumentosFuncionExterna = New ArgumentosFuncionExterna(informe.ListaRegistros, informe.FileInfo.FullName, EscribeEnMemoria)
            parametros = informe.CogerParametrosFuncionExterna(argumentosFuncionExterna)
            ' Only public static methods match these binding flags, and the arguments are those
            ' built by CogerParametrosFuncionExterna.
            objetoInvocarOnInvokeType.InvokeMember(CType(informe.DataRow("Funcion"), String), Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.InvokeMethod, Nothing, ensamblado, parametros)

            ' In-memory handlers require the external function to have set ObjetoEscritoEnMemoria
            ' on the bundle; the others export the file written to Ruta.
            If EscribeEnMemoria Then
                informe.EstablecerObjetoEscritoEnMemoria(argumentosFuncionExterna.ObjetoEscritoEnMemoria)
            Else
                Me.GuardarCopia(informe)
            End If
        End Sub

        Public Sub Visualizar(ByRef informe As Informe)
            VisualizarInterno(informe)
        End Sub

        Public Sub Imprimir(ByRef informe As Informe)
            ImprimirInterno(informe)
        End Sub

        Public Sub Guardar(ByRef informe As Informe)
            GuardarInterno(informe)
        End Sub

        Public Function GenerarDatosEnvio(ByRef informe As Informe) As List(Of InformacionEnvio)
            Return GenerarDatosEnvioInterno(informe)
        End Function

        ''' <summary>
        ''' Builds one entry per record; every entry points at the same saved file, so
        ''' FileInfoGuardado must already be set, for example by GuardarCopia.
        ''' </summary>
        Protected Overridable Function GenerarDatosEnvioInterno(ByRef informe As Informe) As List(Of InformacionEnvio)
            Dim coleccionInformacionEnvio As New List(Of InformacionEnvio)
            Dim drRegistro As DataRow
            Dim informacionEnvio As InformacionEnvio

            For Each drRegistro In informe.ListaRegistros
                informacionEnvio = New InformacionEnvio
                informacionEnvio.DataRowInforme = informe.DataRow
                informacionEnvio.DataRowRegistro = drRegistro
                ' CampoId names the key column; its value must convert to Integer.
                informacionEnvio.IdRegistro = CInt(drRegistro(myObjetoImpresion.CampoId))
                ' With no email column configured, Email stays Nothing.
                If myObjetoImpresion.ConfiguracionEnviar.CampoEmail <> String.Empty Then
                    informacionEnvio.Email = CogeTextoSinNulos(drRegistro(myObjetoImpresion.ConfiguracionEnviar.CampoEmail))
                End If
                informacionEnvio.Ruta = informe.FileInfoGuardado.FullName
                informacionEnvio.Nombre = informe.FileInfoGuardado.Name
                coleccionInformacionEnvio.Add(informacionEnvio)
            Next drRegistro
            Return coleccionInformacionEnvio
        End Function
    End Class

    ''' <summary>
    ''' Handles Crystal Reports templates: writing loads the .rpt into a ReportDocument kept in
    ''' memory, and the other steps view, print or export that document as PDF.
    ''' </summary>
    Public Class ManejadorInformeCrystalReports
        Inherits ManejadorInforme

        ''' <summary>
        ''' True means the external-function path also expects a ReportDocument to be returned on
        ''' the bundle.
        ''' </summary>
        Public Overrides ReadOnly Property EscribeEnMemoria() As Boolean
            Get
                Return True
            End Get
        End Property

        Public Sub New(ByRef objetoImpresion As ImpresionInformes2)
            MyBase.New(objetoImpresion)

            myExtensionesSoportadas.Add(".rpt")
        End Sub

        ''' <summary>
        ''' Loads the template, points it at the application's database, applies the filter and
        ''' parameters and stores the ReportDocument on the Informe.
        ''' </summary>
        Protected Overrides Sub EscribirInterno(ByRef informe As Informe)
            Dim objReport As ReportDocument
            Dim filtro As String
            Dim parametros As Dictionary(Of String, String)
            Dim param As String
            Dim prps As NameValuePair2

            objReport = New ReportDocument
            filtro = String.Empty
            parametros = New Dictionary(Of String, String)
            ' When a temporary ODBC name is configured, a user DSN for the current server and
            ' database is created first; if that fails the document is disposed and the Informe
            ' keeps no new object.
            If Not String.IsNullOrEmpty(GLOBAL_OdbcTemporalAplicacion) Then
                If Not CrearODBCUsuario(GLOBAL_OdbcTemporalAplicacion, GLOBAL_Conexion.CogerServidor(), GLOBAL_Conexion.BaseDatos) Then
                    MsgBox("No se pudo crear la ODBC.", MsgBoxStyle.Exclamation, "Error")
                    objReport.Dispose()
                    Exit Sub
                End If
            End If
            objReport.Load(informe.FileInfo.FullName, OpenReportMethod.OpenReportByDefault)
            ' The third attribute of the first data-source connection holds the provider name; OLE
            ' DB (ADO) reports are redirected to the current server and database, while other
            ' reports only get the login.
            prps = CType(objReport.DataSourceConnections(0).Attributes.Collection.Item(2), NameValuePair2)
            If CStr(prps.Value) = "OLE DB (ADO)" Then
                objReport.DataSourceConnections(0).SetConnection(GLOBAL_Conexion.CogerServidor(), GLOBAL_Conexion.BaseDatos, True)
                objReport.SetDatabaseLogon(GLOBAL_Conexion.Usuario, GLOBAL_Conexion.Contrasena)
                objReport.DataSourceConnections(0).IntegratedSecurity = False
            Else
                objReport.SetDatabaseLogon(GLOBAL_Conexion.Usuario, GLOBAL_Conexion.Contrasena)
            End If

            informe.CogerFiltroYParametros(filtro, parametros)
            ' The generated filter is appended to any formula already stored in the template, each
            ' in parentheses, so both conditions apply; an empty filter leaves the formula as it is.
            objReport.RecordSelectionFormula = Impresiones.UneFiltroAFormula(objReport.RecordSelectionFormula, filtro)
            ' A supplied DataSet is pushed into the report, so its data is used in place of the
            ' report's own query.
            If Not myObjetoImpresion.DataSet Is Nothing Then
                objReport.SetDataSource(myObjetoImpresion.DataSet)
            End If
            ' Every collected parameter is set by name before ComprobarParametrosReport runs.
            If Not (parametros Is Nothing) Then
                For Each param In parametros.Keys
                    objReport.SetParameterValue(param, parametros.Item(param))
                Next param
            End If
            Impresiones.ComprobarParametrosReport(objReport, parametros)

            ' Later Visualizar, Imprimir and GuardarCopia calls depend on this stored document.
            informe.EstablecerObjetoEscritoEnMemoria(objReport)
        End Sub

        ''' <summary>
        ''' Opens the in-memory document as a child window of the main form.
        ''' </summary>
        Protected Overrides Sub VisualizarInterno(ByRef informe As Informe)
            Dim visualizador As VisualizadorForm

            visualizador = New VisualizadorForm()
            visualizador.MdiParent = GLOBAL_FormularioPrincipalInstancia
            visualizador.CrystalReport = CType(informe.ObjetoEscritoEnMemoria, ReportDocument)
            visualizador.Show()
        End Sub

        Protected Overrides Sub ImprimirInterno(ByRef informe As Informe)
            Dim configuracion As ConfiguracionImprimir
            Dim objReport As ReportDocument
            Dim impresora As String
            Dim impresoraPorDefecto As String

            configuracion = myObjetoImpresion.ConfiguracionImprimir

            objReport = CType(informe.ObjetoEscritoEnMemoria, ReportDocument)
            ' An empty printer setting falls back to the system default; with no default printer a
            ' message is shown and nothing prints.
            If String.IsNullOrEmpty(configuracion.Impresora) Then
                impresoraPorDefecto = CogerImpresoraPorDefecto()
                If String.IsNullOrEmpty(impresoraPorDefecto) Then
                    MsgBox("No hay impresora predeterminada.", MsgBoxStyle.Exclamation, "Imprimir")
                    Exit Sub
                End If
                impresora = impresoraPorDefecto
            Else
                impresora = configuracion.Impresora
            End If
            objReport.PrintOptions.PrinterName = impresora
            ' Start and end page 0 print the whole report, with the configured copy count and
            ' collation.
            objReport.PrintToPrinter(configuracion.Copias, configuracion.Intercalar, 0, 0)
        End Sub

        ''' <summary>
        ''' Exports the in-memory report to PDF beside the template, named from the template name
        ''' without its extension plus GeneraNombreArchivo(), for example Factura.rpt becomes
        ''' Factura&lt;generated&gt;.pdf.
        ''' </summary>
        Public Overrides Sub GuardarCopia(ByRef informe As Informe)
            Dim fiInforme As FileInfo
            Dim rutaDestino As String
            Dim objReport As ReportDocument

            fiInforme = informe.FileInfo
            rutaDestino = String.Format("{0}\{1}{2}.pdf", fiInforme.DirectoryName, fiInforme.Name.Replace(fiInforme.Extension, String.Empty), GeneraNombreArchivo())
            ' The export happens once per Informe; later calls keep the first PDF in
            ' FileInfoGuardado.
            If informe.FileInfoGuardado Is Nothing Then
                objReport = CType(informe.ObjetoEscritoEnMemoria, ReportDocument)
                objReport.ExportToDisk(ExportFormatType.PortableDocFormat, rutaDestino)
                informe.FileInfoGuardado = New FileInfo(rutaDestino)
            End If
        End Sub

        ''' <summary>
        ''' Ensures the PDF copy exists, then either registers it in the file module or opens or
        ''' copies it, depending on ConfiguracionGuardar.
        ''' </summary>
        Protected Overrides Sub GuardarInterno(ByRef informe As Informe)
            Dim configuracion As ConfiguracionGuardar

            Dim fDialog As SaveFileDialog
            configuracion = myObjetoImpresion.ConfiguracionGuardar

            Call GuardarCopia(informe)
            If configuracion.UsarModuloArchivos Then
                ' A zero IdTipoPropietario on the print object stops the save after the PDF has
                ' already been exported.
                If myObjetoImpresion.IdTipoPropietario = 0 Then
                    MsgBox("No se ha suministrado el IdTipoPropietario.", MsgBoxStyle.Exclamation, "Guardar")
                    Exit Sub
                End If
                ' The owner id is the CampoId value of the first record, and the file registered
                ' is the exported PDF.
                Call informe.AsignarEnModuloArchivos(myObjetoImpresion.ConfiguracionModuloArchivos.IdTipoPropietario, myObjetoImpresion.ConfiguracionModuloArchivos.IdArchivoTipo, CInt(informe.ListaRegistros(0)(myObjetoImpresion.CampoId)), String.Empty, informe.FileInfoGuardado.FullName)
            Else
                ' AbrirDirectamente opens the PDF with its associated program through the shell;
                ' AbrirDialogo copies it to a user-chosen path, overwriting any existing file;
                ' other actions leave only the temporary PDF.
                If configuracion.AccionGuardar = ConfiguracionGuardar.TipoAccionGuardar.AbrirDirectamente Then
                    Dim proceso As New Process()
                    proceso.StartInfo.FileName = informe.FileInfoGuardado.FullName
                    proceso.StartInfo.UseShellExecute = True
                    WindowsAPI.PrepararAperturaConProgramaAsociado(proceso.StartInfo)
                    proceso.Start()
                ElseIf configuracion.AccionGuardar = ConfiguracionGuardar.TipoAccionGuardar.AbrirDialogo Then
                    fDialog = New SaveFileDialog()
                    fDialog.Title = "Guardar archivo " & informe.FileInfo.Name
                    fDialog.AddExtension = True
                    fDialog.Filter = "Portable Document Format (*.pdf) | *.pdf"

                    fDialog.FileName = informe.FileInfoGuardado.Name
                    If fDialog.ShowDialog = DialogResult.OK Then
                        My.Computer.FileSystem.CopyFile(informe.FileInfoGuardado.FullName, fDialog.FileName, True)
                    End If
                    fDialog.Dispose()
                End If
            End If
        End Sub
    End Class

End Namespace
