' Edits the platform-instance account of one owner, whose type, id and description the caller sets
' through the parameter properties. PreInicializacion masks the password boxes, presets the owner
' fields and, for a new record, narrows the instance list. CargarControles then fills the username
' and passwords, either from the owner's initial credentials or from the loaded record.
' ValidarDatos requires a username, an instance and a matching password pair, and
' GuardarOtrosDatos creates the account through ModuloPlataformasElearning.CrearUsuario.
Imports Recursos.Comun
Imports Recursos.Comun.ControlUX

Public Class PlataformasElearningInstanciasUsuariosModiForm
#Region "Parámetros"
    Public Property IdPlataformaElearningInstancia As Integer
    Public Property IdTipoPropietario As PlataformasElearning.TiposPropietarios
    Public Property IdPropietario As Integer
    Public Property DescripcionPropietario As String
#End Region

#Region "Sobreescritura de métodos"
    Public Overrides Function CargarDatos() As System.Data.DataTable
        Return New DataTable
    End Function

    Public Overrides Sub PreInicializacion()
        uxtxtContraseña.TextBox.UseSystemPasswordChar = True
        uxtxtRepetirContraseña.TextBox.UseSystemPasswordChar = True

        ' Zero means no owner type was passed, so the combo keeps its default.
        If IdTipoPropietario > 0 Then
            uxcmbTipo.Valor = IdTipoPropietario
        End If

        ' In Visual Basic a Nothing string also equals String.Empty here, so an unset description
        ' is skipped too.
        If DescripcionPropietario <> String.Empty Then
            uxtxtDescripcion.Valor = DescripcionPropietario
        End If

        ' A preset instance is locked, so the account cannot be moved to another one.
        If IdPlataformaElearningInstancia > 0 Then
            uxcmbInstancia.Valor = IdPlataformaElearningInstancia
            uxcmbInstancia.Enabled = False
        End If

        If Me.Id = 0 Then
            'Filtrar las instancias en las que el propietario ya tiene usuario
            Dim DatosUsuariosYaDados As DataTable
            Dim DatosTodasLasInstancias As DataTable
            DatosUsuariosYaDados = Datos.Select(ProcSelect, "@IdPropietario", IdPropietario)
            DatosTodasLasInstancias = DirectCast(uxcmbInstancia.ComboBox.DataSource, DataTable)
            ' Gathers the instance ids of the owner's existing accounts, joined with a comma, and
            ' filters the combo's table against that list.
            Dim IdsUsuariosCogidos As String = Datos.CogeCadenaValores(DatosUsuariosYaDados, "IdPlataformaElearningInstancia", ","c)
            If IdsUsuariosCogidos <> String.Empty Then
                Datos.EliminaRegistrosDataTable(DatosTodasLasInstancias, "IdPlataformaElearningInstancia", IdsUsuariosCogidos, Datos.RegExp.TipoComparacion.Distinto)
                ' The combo is reloaded only when rows remain; if the filter leaves none, it keeps
                ' the table it was bound with.
                If DatosTodasLasInstancias.Rows.Count > 0 Then
                    ControlUX.CargaCombo(uxcmbInstancia.ComboBox, DatosTodasLasInstancias, uxcmbInstancia.MiembroMostrar, uxcmbInstancia.MiembroValor)
                End If
            End If

        End If
    End Sub

    Public Overrides Sub CargarControles()
        If Id = 0 Then
            ' The lookup has two steps: the owner-type row gives a stored procedure name and
            ' parameter name, so the owner table is chosen at run time by type. If either row is
            ' missing, the fields stay blank.
            Dim row As DataRow = Datos.SelectRegistro("up_pe_TiposPropietarios_Select", "@IdTipoPropietario", IdTipoPropietario)
            If row IsNot Nothing Then
                Dim rowPropietario As DataRow = Datos.SelectRegistro(CStr(row("ProcedimientoSelect")), CStr(row("ParametroId")), IdPropietario)
                If rowPropietario IsNot Nothing Then
                    ' Both password boxes get the same initial password, so the match check in
                    ' ValidarDatos passes unchanged.
                    Call ControlUX.PonerValor(rowPropietario("UsuarioInicial"), uxtxtUsuario)
                    Call ControlUX.PonerValor(rowPropietario("ContraseñaInicial"), uxtxtContraseña)
                    Call ControlUX.PonerValor(rowPropietario("ContraseñaInicial"), uxtxtRepetirContraseña)
                End If
            End If
            
        Else
            ' For an existing record only the instance and username are loaded; the password boxes
            ' start empty, so ValidarDatos asks for a password again.
            Call ControlUX.PonerValor(myDataTable.Rows(0)("IdPlataformaElearningInstancia"), uxcmbInstancia)
            Call ControlUX.PonerValor(myDataTable.Rows(0)("Usuario"), uxtxtUsuario)
            uxcmbInstancia.Enabled = False
        End If
    End Sub

    Public Overrides Sub PostInicializacion()

    End Sub

    Public Overrides Function ValidarDatos() As Boolean
        Dim Final As Boolean

        Try
            Final = True
            uxErrorProvider.Clear()

            If String.IsNullOrEmpty(uxtxtUsuario.Valor) Then
                uxErrorProvider.SetError(uxtxtUsuario, "Por favor, introduzca un nombre de usuario.")
                Final = False
            End If

            ' SelectedIndex -1 means no instance is chosen.
            If uxcmbInstancia.ComboBox.SelectedIndex = -1 Then
                uxErrorProvider.SetError(uxcmbInstancia, "Seleccione una instancia.")
                Final = False
            End If

            If String.IsNullOrEmpty(uxtxtContraseña.Valor) Then
                uxErrorProvider.SetError(uxtxtContraseña, "Por favor, introduzca una contraseña.")
                Final = False
            Else
                ' The pair is compared only when the first box is filled, so an empty password
                ' yields one error, not two.
                If uxtxtContraseña.Valor <> uxtxtRepetirContraseña.Valor Then
                    uxErrorProvider.SetError(uxtxtRepetirContraseña, "La contraseña debe coincidir.")
                    Final = False
                End If
            End If


        Catch ex As Exception
            ' Any exception is logged and the data is reported as invalid.
            Final = False
            Call ControlErrores.Log(ex, Me)
        End Try

        Return Final
    End Function

    Public Overrides Sub GuardarDatos(ByRef enlaces As Datos.GestorEnlaces)

    End Sub

    Public Overrides Sub GuardarOtrosDatos()
        ' OrElse short-circuits, so on insertion myDataTable is not read. On modification the
        ' account is created only when IdExternoUsuario is empty or zero, with 0 given as the
        ' fallback.
        If TipoApertura = TipoAperturaFormularioModificacion.Insercion OrElse CInt(Datos.IsNullOrNothingOrEmpty(myDataTable.Rows(0)("IdExternoUsuario"), 0)) = 0 Then
            Dim res As ModuloPlataformasElearning.Resultado = ModuloPlataformasElearning.CrearUsuario(CInt(uxcmbInstancia.Valor), IdPropietario, IdTipoPropietario, uxtxtUsuario.Valor, uxtxtContraseña.Valor)
            ' A non-zero NumeroResultado only raises an informational message; nothing is thrown
            ' or retried.
            If res.NumeroResultado <> 0 Then
                MsgBox("Ha ocurrido un error. Puede que el usuario no se crease correctamente: " & res.TextoResultado, vbInformation + vbOKOnly, "Alta de usuario")
            End If
        ElseIf TipoApertura = TipoAperturaFormularioModificacion.Modificacion Then
        End If
    End Sub
#End Region

    
End Class
