' Implements the login form and the connection-setup form as nested classes of ControlUX. The
' login form checks credentials in one of two ways: it queries a security procedure through Datos,
' or it calls an overridable hook. On success it fills global session variables and shows the main
' form modally, closing itself when that form returns. It also compares installed module versions
' against a table from an overridable loader, saves a chosen background image through
' Configuracion, and opens the connection form, whose Load binds the configuration DataSet to its
' combos. Several members are Overridable factories or hooks whose base versions return empty or
' False results, so derived forms supply the real data.
Option Explicit On
Option Strict Off

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Security
Imports System.Security.Permissions

Namespace Comun
Partial Public Class ControlUX

    ''' <summary>
    ''' Formulario de inicio de sesión.
    ''' </summary>
    ''' <remarks>
    ''' <example><code lang="visual basic">
    ''' Inherits Recursos.Comun.ControlUX.GalvaraFormLogin
    ''' </code></example>
    ''' </remarks>
    Partial Public Class GalvaraFormLogin
        Inherits GalvaraForm

        ''' <summary>
        ''' Este método comprueba si hay que actualizar algún módulo.
        ''' </summary>
        ''' <remarks>Los módulos se cargan en el DataTable provisto por el método CargarModulos.</remarks>
        Public Overridable Function CompruebaModulos() As Actualizacion.NecesitaActualizar

            ' Starts at No and is only ever raised to NoObligatorio or Si, so a later module
            ' cannot lower a result set by an earlier one; a mandatory update returns Si at once.
            Dim y As Actualizacion.NecesitaActualizar = Actualizacion.NecesitaActualizar.No

            Dim ALModulos As New ArrayList

            Dim dr As DataRow

            Dim dtModulos As DataTable

            Try
                ' The base CargarModulos returns a table with no columns, so unless a derived form
                ' overrides it this check yields ComprobacionFallida; an exception thrown by the
                ' loader gives the same result.
                dtModulos = Me.CargarModulos

                If (dtModulos Is Nothing) OrElse (dtModulos.Columns.Count = 0) OrElse (dtModulos.Rows.Count = 0) Then
                    Return Actualizacion.NecesitaActualizar.ComprobacionFallida
                End If
            Catch
                Return Actualizacion.NecesitaActualizar.ComprobacionFallida
            End Try

            ' Each row must provide RutaInstalacion, ArchivoMaestro, TipoListados, ArchivoRAR,
            ' VersionPrincipal and VersionSecundaria plus a writable VersionInstalada column; a
            ' DBNull in these makes the conversions throw, and that is not caught here.
            For Each dr In dtModulos.Rows

                ' The module file is found by joining the install folder and master file with a
                ' backslash, e.g. "C:\App" and "Main.exe" give "C:\App\Main.exe".
                Dim m As New Actualizacion.ModuloInfo(CStr(dr("RutaInstalacion")) & "\" & CStr(dr("ArchivoMaestro")))

                m.EsTipoListados = CBool(dr("TipoListados"))
                m.NombreRAR = CStr(dr("ArchivoRAR"))

                If CInt(Datos.IsNullOrNothing(dr("Principal"), 0)) = 1 Then
                    m.EsPrincipal = True
                Else
                    m.EsPrincipal = True
                End If

                ' Listing modules keep their version in an XML file, read into a DataSet whose
                ' "Version" table holds Principal and Secundaria in its first row; other modules
                ' use the file's version resource.
                If m.EsTipoListados = True Then
                    Dim ds As New DataSet
                    If m.EstaInstalado = True Then
                        ds.ReadXml(m.FileInfo.FullName)
                        m.VersionPrincipalListados = CInt(ds.Tables("Version").Rows(0).Item("Principal"))
                        m.VersionSecundariaListados = CInt(ds.Tables("Version").Rows(0).Item("Secundaria"))
                    End If
                    If m.EstaInstalado = True Then
                        ' Writes the installed version back into the loader's row as
                        ' "major.minor", so the caller's table shows it after the check.
                        dr("VersionInstalada") = m.VersionPrincipalListados & "." & m.VersionSecundariaListados
                        ' A lower major version is mandatory: the method returns Si without
                        ' examining the remaining rows.
                        If m.VersionPrincipalListados < CInt(dr("VersionPrincipal")) Then
                            m.NecesitaActualizar = Actualizacion.NecesitaActualizar.Si
                            y = Actualizacion.NecesitaActualizar.Si
                            Return y
                        End If
                        ' When the major part passes, a lower minor part only marks the update as
                        ' optional; installed 3.2 against required 3.4 sets NoObligatorio and the
                        ' loop carries on.
                        If m.VersionSecundariaListados < CInt(dr("VersionSecundaria")) Then
                            y = Actualizacion.NecesitaActualizar.NoObligatorio
                        End If
                    Else
                        ' A listing module whose file is not installed counts as a mandatory
                        ' update.
                        y = Actualizacion.NecesitaActualizar.Si
                        Return y
                    End If
                Else
                    If m.EstaInstalado = True Then
                        ' Only FileMajorPart and FileMinorPart are compared; build and revision
                        ' parts of the file version are ignored.
                        dr("VersionInstalada") = m.FileVersionInfo.FileMajorPart & "." & m.FileVersionInfo.FileMinorPart
                        If m.FileVersionInfo.FileMajorPart < CInt(dr("VersionPrincipal")) Then
                            m.NecesitaActualizar = Actualizacion.NecesitaActualizar.Si
                            y = Actualizacion.NecesitaActualizar.Si
                            Return y
                        End If
                        If m.FileVersionInfo.FileMinorPart < CInt(dr("VersionSecundaria")) Then
                            m.NecesitaActualizar = Actualizacion.NecesitaActualizar.NoObligatorio
                            y = Actualizacion.NecesitaActualizar.NoObligatorio
                        End If
                    Else
                        ' A missing executable module is likewise mandatory.
                        y = Actualizacion.NecesitaActualizar.Si
                        Return y
                    End If
                End If

                ALModulos.Add(m)
            Next

            ' Reached only when no row forced a mandatory update: No if every module was current,
            ' NoObligatorio if any had a lower minor part.
            Return y

        End Function

        ''' <summary>
        ''' Base implementation returns a table with no columns, which CompruebaModulos treats as a
        ''' failed check; derived forms override it to supply module rows.
        ''' </summary>
        Public Overridable Function CargarModulos() As DataTable
            Return New DataTable
        End Function

        ''' <summary>
        ''' Comprueba si la aplicación dispone de algún nivel de privilegio sobre la aplicación para el 
        ''' usuario que se ha logado en el programa.
        ''' </summary>
        ''' <returns>Un valor booleano que indica si el usuario tiene sesión o no.</returns>
        Public Overridable Function VerificarAccesoAplicacion() As Boolean
            ' Base returns False, so outside direct data access every login is rejected unless a
            ' derived form overrides this.
            Return False
        End Function

        ''' <summary>
        ''' Factory called at the start of ClickEnBotonAceptar; overriding it lets a derived login
        ''' open its own main form.
        ''' </summary>
        Public Overridable Function CogerFormularioPrincipal() As Comun.ControlUX.GalvaraFormPrincipal
            Return New GalvaraFormPrincipal
        End Function

        ''' <summary>
        ''' Factory that decides which connection form ClickEnBotonConfigurarConexion shows.
        ''' </summary>
        Public Overridable Function CogerFormularioConexion() As GalvaraFormConexion
            Return New GalvaraFormConexion
        End Function

        ''' <summary>
        ''' Consulta si el usuario especificado existe en la tabla de seguridad.
        ''' </summary>
        ''' <remarks>Se consulta el procedimiento "SeguridadUnificada_Identidad_Select".</remarks>
        Public Overridable Function ConsultarSeguridad(ByVal parametros As Datos.GestorParametros) As DataTable
            ' ClickEnBotonAceptar treats any non-empty result as a valid login and reads the
            ' identity fields from its first row.
            Return Datos.Select("SeguridadUnificada_Identidad_Select", parametros)
        End Function

        Public Overridable Sub ClickEnBotonAceptar()

            Dim bValido As Boolean

            Dim parametros As New Datos.GestorParametros
            ' The main form is created before credentials are checked, so it is built even when
            ' the login then fails.
            Dim formPrincipal As Comun.ControlUX.GalvaraFormPrincipal = Me.CogerFormularioPrincipal

            ' In direct mode the credentials are checked by the database through
            ' ConsultarSeguridad; otherwise the decision is left to VerificarAccesoAplicacion.
            If GLOBAL_TipoAccesoDatosFormulario = TipoAccesoDatosFormulario.Directo Then

                'valido el usuario por la consulta directa a la base de datos
                parametros.Add("@Usuario", myTextBoxUsuario.Text)
                parametros.Add("@Contrasena", myTextBoxContrasena.Text)

                Dim oDTSeguridad As DataTable

                Try
                    ' Any exception from the query is reported as a connection failure, and the
                    ' method exits with the login form still open.
                    oDTSeguridad = Me.ConsultarSeguridad(parametros)
                Catch
                    'se manda mensaje
                    MsgBox("No se pudo establecer contacto con el servidor. Por favor, verifique con su técnico de red que tiene acceso desde su equipo al servidor de SQL Server actualmente configurado.", MsgBoxStyle.Exclamation, "Error de conexión")
                    Exit Sub
                End Try

                If oDTSeguridad.Rows.Count <> 0 Then

                    bValido = True

                    ' Connection globals are set up only after a successful query, so a failed
                    ' login leaves them untouched.
                    InicializarVariablesGlobalesConexionFinal()
                    'a continuación inicializo las variables
                    'con cargarconexiones obtengo las variables de conexion

                    Dim dsConfiguracion As DataSet = Configuracion.Cargar
                    InicializarConexion(dsConfiguracion, False)

                    'De memoria, si no permitimos hacer la seguridad, los iduaurio y el idtipousuario estan vacios
                    If GLOBAL_OpcionSeguridadFormulario = ComprobarSeguridadFormulario.Habilitado Then
                        ' Only the first returned row is used; IdIdentidad, IdUsuario and
                        ' IdTipoUsuario must hold integer values or CInt throws.
                        GLOBAL_IdIdentidad = CInt(oDTSeguridad.Rows(0)("IdIdentidad"))
                        GLOBAL_IdUsuario = CInt(oDTSeguridad.Rows(0)("IdUsuario"))
                        GLOBAL_IdTipoUsuario = CInt(oDTSeguridad.Rows(0)("IdTipoUsuario"))
                        GLOBAL_UsuarioNombre = Me.myTextBoxUsuario.Text
                        GLOBAL_UsuarioContrasena = Me.myTextBoxContrasena.Text
                        'LOGCONTROLACCESO
                        'aqui se llama al sub control de acceso porque es donde tenemos asginado los valores finales
                        If bActivarControlAcceso = True Then
                            Comun.Seguridad.LogControlAcceso()

                        End If
                        'Traspasamos los usuarios para backups
                        If CInt(oDTSeguridad.Rows(0)("AvisoBackup")) = 1 Then
                            ' The backup check runs only when the first row's AvisoBackup equals
                            ' 1.
                            Comun.Seguridad.CompruebaBackup()
                        End If
                    End If
                End If
            Else

                bValido = Me.VerificarAccesoAplicacion()

            End If

            If bValido = True Then

                ' The login form hides while the main form runs modally; once the main form
                ' closes, the login form closes and disposes itself.
                Me.Hide()
                formPrincipal.ShowDialog()
                Close()
                Dispose()
            Else
                ' On failure the password text is selected so the user can retype it straight
                ' away.
                MsgBox("Usuario inexistente o contraseña no válida.", MsgBoxStyle.Exclamation, "Error de inicio de sesión")
                Me.myTextBoxContrasena.Focus()
                Me.myTextBoxContrasena.SelectAll()
            End If

        End Sub

        Public Overridable Sub ClickEnBotonConfigurarConexion()
            Dim f As New GalvaraFormConexion

            f = Me.CogerFormularioConexion

            ' The connection form is told to test with the limited user, shown modally, then
            ' closed and disposed once the dialog returns.
            f.ProbarConUsuarioLimitado = True
            f.ShowDialog()
            f.Close()
            f.Dispose()

            ' Rebuilds the tooltip so it reflects the connection and language globals as they
            ' stand after the dialog.
            Me.ActualizarTextoToolTipDatosConexion()

        End Sub

        Private Sub myBotonAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myBotonAceptar.Click
            Me.ClickEnBotonAceptar()
        End Sub

        Private Sub myBotonCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myBotonCancelar.Click
            Close()
        End Sub

        Private Sub myBotonConfigurarConexion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myBotonConfigurarConexion.Click
            Me.ClickEnBotonConfigurarConexion()
        End Sub

        Protected Sub myMenuCambiarImagenFondo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Dim oldialog As New OpenFileDialog
            ' The start folder is GLOBAL_Ruta plus the backgrounds folder with trailing
            ' backslashes removed, e.g. "Fondos\" becomes "Fondos", so the joined path has no
            ' doubled separator.
            Dim ElementosRuta As String = GLOBAL_Ruta & "\" & CStr(IIf(GLOBAL_CarpetaFondosLogin.EndsWith("\"), GLOBAL_CarpetaFondosLogin.TrimEnd("\"c), GLOBAL_CarpetaFondosLogin))
            Dim sNombreArchivo As String
            Dim idx As Integer

            oldialog.Title = "Seleccione la imagen para mostrar de fondo."
            oldialog.InitialDirectory = ElementosRuta
            oldialog.CheckFileExists = True
            oldialog.Multiselect = False
            oldialog.AddExtension = True
            oldialog.DefaultExt = "jpg"

            oldialog.ShowDialog()
            sNombreArchivo = oldialog.FileName

            ' If the dialog is cancelled, FileName stays empty and nothing is changed or saved.
            If sNombreArchivo <> String.Empty Then

                idx = sNombreArchivo.LastIndexOf("\")

                ' Backslashes are converted to the platform separator before loading; on Windows
                ' the path is unchanged.
                Me.myPictureBoxFondo.Image = Image.FromFile(sNombreArchivo.Replace("\"c, IO.Path.DirectorySeparatorChar))

                Dim nDS As DataSet

                nDS = Configuracion.Cargar
                ' The full chosen path is stored in the first row of RutaFondoLogin and saved, so
                ' the configuration must already contain that table with a row.
                nDS.Tables("RutaFondoLogin").Rows(0).Item("Valor") = sNombreArchivo
                Configuracion.Guardar(nDS)
            End If

        End Sub

        'sirve para actualizar el estado de la conexion
        Private Sub ActualizarTextoToolTipDatosConexion()

            Dim sTextoToolTip As String = String.Empty

            Me.myToolTipDatosConexion.SetToolTip(Me.myBotonConfigurarConexion, String.Empty)

            ' Server and database appear only in direct access mode; IsEmpty shows "Ninguno" when
            ' a value is empty.
            If GLOBAL_TipoAccesoDatosFormulario = TipoAccesoDatosFormulario.Directo Then
                sTextoToolTip &= "Servidor: " & Datos.IsEmpty(GLOBAL_Conexion.Servidor, "Ninguno") & vbCrLf
                sTextoToolTip &= "Base de datos: " & Datos.IsEmpty(GLOBAL_Conexion.BaseDatos, "Ninguno") & vbCrLf
            End If

            If GLOBAL_PermitirEscogerIdiomas = True Then
                ' Falls back to the neutral language when the current one is empty; this last line
                ' carries no trailing line break.
                sTextoToolTip &= "Idioma: " & Datos.IsEmpty(GLOBAL_IdiomaActual, GLOBAL_IdiomaNeutro)
            End If

            Me.myToolTipDatosConexion.SetToolTip(Me.myBotonConfigurarConexion, sTextoToolTip)
        End Sub
    End Class

    ''' <summary>
    ''' Formulario para configurar la conexión a la base de datos.
    ''' </summary>
    ''' <remarks>
    ''' <example><code lang="visual basic">
    ''' Inherits Recursos.Comun.ControlUX.GalvaraFormConexion
    ''' </code></example>
    ''' </remarks>
    Partial Public Class GalvaraFormConexion
        Inherits GalvaraForm

        ''' <summary>
        ''' Configuration loaded in Load; its Conexion table feeds the connection combo, and missing
        ''' BaseDatos or IdiomaActual tables are added to it in memory.
        ''' </summary>
        Private myDataSet As DataSet
        Private mySqlDataAdapter As New SqlDataAdapter
        Private mySqlCommand As New SqlCommand

        Private bSwitch As Boolean

        Public Sub New()
        End Sub

        Private bProbarConUsuarioLimitado As Boolean
        <Description("Obtiene o establece si se probará la conexión con el usuario limitado."), Category("Varios (otros)"), DefaultValue(False), Browsable(True)> _
        Public Property ProbarConUsuarioLimitado() As Boolean
            Get
                Return Me.bProbarConUsuarioLimitado
            End Get
            Set(ByVal value As Boolean)
                Me.bProbarConUsuarioLimitado = value
            End Set
        End Property
        ''' <summary>
        ''' Default name of the test procedure; the property lets a derived form replace it.
        ''' </summary>
        Private sProcedimientoPrueba As String = "SeguridadUnificada_ConexionPrueba"
        <Description("Obtiene o establece el procedimiento con el cual se probará la conexión."), Category("Varios (otros)"), Browsable(True)> _
        Public Property ProcedimientoPrueba() As String
            Get
                Return Me.sProcedimientoPrueba
            End Get
            Set(ByVal value As String)
                Me.sProcedimientoPrueba = value
            End Set
        End Property
        ''' <summary>
        ''' The connection combo and the current-connection label are used without null checks in
        ''' Load, so both must be assigned before the form loads; the other control properties are
        ''' optional.
        ''' </summary>
        Private WithEvents myComboBoxConexion As ComboBox
        <Description("Obtiene o establece el combo de conexión."), Category("Varios (controles)"), Browsable(True)> _
        Public Property ComboBoxConexion() As ComboBox
            Get
                Return Me.myComboBoxConexion
            End Get
            Set(ByVal value As ComboBox)
                Me.myComboBoxConexion = value
            End Set
        End Property
        Private WithEvents myLabelConexionActual As Label
        <Description("Obtiene o establece el label de conexión actual."), Category("Varios (controles)"), Browsable(True)> _
        Public Property LabelConexionActual() As Label
            Get
                Return Me.myLabelConexionActual
            End Get
            Set(ByVal value As Label)
                Me.myLabelConexionActual = value
            End Set
        End Property
        Private WithEvents myTextBoxServidor As TextBox
        <Description("Obtiene o establece el TextBox de servidor."), Category("Varios (controles)"), Browsable(True)> _
        Public Property TextBoxServidor() As TextBox
            Get
                Return Me.myTextBoxServidor
            End Get
            Set(ByVal value As TextBox)
                Me.myTextBoxServidor = value
            End Set
        End Property
        Private WithEvents myTextBoxPuerto As TextBox
        <Description("Obtiene o establece el TextBox de puerto."), Category("Varios (controles)"), Browsable(True)> _
        Public Property TextBoxPuerto() As TextBox
            Get
                Return Me.myTextBoxPuerto
            End Get
            Set(ByVal value As TextBox)
                Me.myTextBoxPuerto = value
            End Set
        End Property
        Private WithEvents myTextBoxBaseDatos As TextBox
        <Description("Obtiene o establece el TextBox de base de datos."), Category("Varios (controles)"), Browsable(True)> _
        Public Property TextBoxBaseDatos() As TextBox
            Get
                Return Me.myTextBoxBaseDatos
            End Get
            Set(ByVal value As TextBox)
                Me.myTextBoxBaseDatos = value
            End Set
        End Property
        Private WithEvents myButtonProbar As Button
        <Description("Obtiene o establece el botón de probar."), Category("Varios (controles)"), Browsable(True)> _
        Public Property ButtonProbar() As Button
            Get
                Return Me.myButtonProbar
            End Get
            Set(ByVal value As Button)
                Me.myButtonProbar = value
            End Set
        End Property
        Private WithEvents myButtonEliminar As Button
        <Description("Obtiene o establece el botón de eliminar."), Category("Varios (controles)"), Browsable(True)> _
        Public Property ButtonEliminar() As Button
            Get
                Return Me.myButtonEliminar
            End Get
            Set(ByVal value As Button)
                Me.myButtonEliminar = value
            End Set
        End Property
        Private WithEvents myButtonAnadir As Button
        <Description("Obtiene o establece el botón de añadir."), Category("Varios (controles)"), Browsable(True)> _
        Public Property ButtonAnadir() As Button
            Get
                Return Me.myButtonAnadir
            End Get
            Set(ByVal value As Button)
                Me.myButtonAnadir = value
            End Set
        End Property
        Private WithEvents myButtonGuardar As Button
        <Description("Obtiene o establece el botón de guardar."), Category("Varios (controles)"), Browsable(True)> _
        Public Property ButtonGuardar() As Button
            Get
                Return Me.myButtonGuardar
            End Get
            Set(ByVal value As Button)
                Me.myButtonGuardar = value
            End Set
        End Property
        Private WithEvents myButtonSalir As Button
        <Description("Obtiene o establece el botón de salir."), Category("Varios (controles)"), Browsable(True)> _
        Public Property ButtonSalir() As Button
            Get
                Return Me.myButtonSalir
            End Get
            Set(ByVal value As Button)
                Me.myButtonSalir = value
            End Set
        End Property
        Private WithEvents myLinkLabel As LinkLabel
        <Description("Obtiene o establece el LinkLabel que enlaza a la página web de Galvara."), Category("Varios (controles)"), Browsable(True)> _
        Public Property LinkLabel() As LinkLabel
            Get
                Return Me.myLinkLabel
            End Get
            Set(ByVal value As LinkLabel)
                Me.myLinkLabel = value
            End Set
        End Property
        Private WithEvents myComboBoxIdioma As ComboBox
        <Description("Obtiene o establece el ComboBox que permite seleccionar el idioma actual."), Category("Varios (controles)"), Browsable(True)> _
        Public Property ComboBoxIdioma() As ComboBox
            Get
                Return Me.myComboBoxIdioma
            End Get
            Set(ByVal value As ComboBox)
                Me.myComboBoxIdioma = value
            End Set
        End Property
        ''' <summary>
        ''' True by default; when set, Load assigns icon tags to whichever buttons exist and calls
        ''' CargaIconos.
        ''' </summary>
        Private bCargarIconosPorDefecto As Boolean = True
        <Description("Obtiene o establece si se cargarán los iconos por defecto en los controles del formulario."), Category("Varios (controles)"), DefaultValue(True), Browsable(True)> _
        Public Property CargarIconosPorDefecto() As Boolean
            Get
                Return Me.bCargarIconosPorDefecto
            End Get
            Set(ByVal value As Boolean)
                Me.bCargarIconosPorDefecto = value
            End Set
        End Property

        Private Sub GalvaraFormConexion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            Dim permission As FileIOPermission

            ' Skipped entirely while GLOBAL_TiempoDiseno is set, so the designer can open the form
            ' without reading configuration or files.
            If Not GLOBAL_TiempoDiseno Then
                ' Only write access to the configuration file is checked; lacking it shows a
                ' warning, but loading continues.
                permission = New FileIOPermission(FileIOPermissionAccess.Write, GLOBAL_Ruta & "\" & GLOBAL_ArchivoConfiguracion)

                'Comprobamos que tenemos los permisos necesarios para configurar la conexión
                If Not SecurityManager.IsGranted(permission) Then
                    MsgBox("No tiene permisos de escritura en la carpeta del programa, esto puede provocar que ciertas características no funcionen correctamente.", vbInformation + vbOKOnly, "Atención")
                End If

                'Configuración
                Me.myDataSet = Configuracion.Cargar

                If Not Me.myTextBoxBaseDatos Is Nothing Then
                    Me.myTextBoxBaseDatos.Text = GLOBAL_Conexion.BaseDatos
                End If

                Me.myComboBoxConexion.DisplayMember = "Valor"
                Me.myComboBoxConexion.ValueMember = "Id"
                Me.myComboBoxConexion.DataSource = Me.myDataSet.Tables("Conexion")
                ' The selection comes from the first row of ConexionActual, matched by Id against
                ' the Conexion rows; the label is set afterwards so it shows the selected text.
                Me.myComboBoxConexion.SelectedValue = Me.myDataSet.Tables("ConexionActual").Rows(0).Item("Id")
                Me.myLabelConexionActual.Text = "Conexión actual: " & Me.myComboBoxConexion.Text

                If Not Me.myTextBoxBaseDatos Is Nothing Then
                    ' Without a BaseDatos table, a one-row table holding the current database name
                    ' is added to the in-memory DataSet; it is not saved here.
                    If Me.myDataSet.Tables.Contains("BaseDatos") = False Then
                        Me.myDataSet.Tables.Add("BaseDatos")
                        Me.myDataSet.Tables("BaseDatos").Columns.Add("Valor", GetType(String))
                        Me.myDataSet.Tables("BaseDatos").Rows.Add()
                        Me.myDataSet.Tables("BaseDatos").Rows(0).Item("Valor") = GLOBAL_Conexion.BaseDatos
                    End If
                End If

                If Not Me.myComboBoxIdioma Is Nothing Then
                    If GLOBAL_PermitirEscogerIdiomas Then

                        Me.myComboBoxIdioma.DropDownStyle = ComboBoxStyle.DropDownList
                        For Each i As String In GLOBAL_IdiomasDisponibles
                            Me.myComboBoxIdioma.Items.Add(i)
                        Next

                        ' If the configuration already has IdiomaActual, its saved value overrides
                        ' the global; otherwise the global seeds a new one-row table.
                        If Me.myDataSet.Tables.Contains("IdiomaActual") = False Then
                            Me.myDataSet.Tables.Add("IdiomaActual")
                            Me.myDataSet.Tables("IdiomaActual").Columns.Add("Valor", GetType(String))
                            Me.myDataSet.Tables("IdiomaActual").Rows.Add()
                            Me.myDataSet.Tables("IdiomaActual").Rows(0).Item("Valor") = GLOBAL_IdiomaActual
                        Else
                            GLOBAL_IdiomaActual = CStr(Me.myDataSet.Tables("IdiomaActual").Rows(0).Item("Valor"))
                        End If

                        Me.myComboBoxIdioma.SelectedItem = GLOBAL_IdiomaActual
                    Else
                        ' Without language choice, the combo offers only the neutral language,
                        ' already selected.
                        Me.myComboBoxIdioma.DropDownStyle = ComboBoxStyle.DropDownList
                        Me.myComboBoxIdioma.Items.Add(GLOBAL_IdiomaNeutro)
                        Me.myComboBoxIdioma.SelectedItem = GLOBAL_IdiomaNeutro
                    End If

                End If

                If Me.bCargarIconosPorDefecto Then

                    'Cargar los iconos
                    If Not Me.myButtonProbar Is Nothing Then Me.myButtonProbar.Tag = "Conectar16"
                    ' Tags are assigned before ControlUX.CargaIconos receives the form, and
                    ' buttons that were never set are skipped.
                    If Not Me.myButtonEliminar Is Nothing Then Me.myButtonEliminar.Tag = "EditarEliminar16"
                    If Not Me.myButtonAnadir Is Nothing Then Me.myButtonAnadir.Tag = "Guardar16"
                    If Not Me.myButtonGuardar Is Nothing Then Me.myButtonGuardar.Tag = "Guardar"
                    If Not Me.myButtonSalir Is Nothing Then Me.myButtonSalir.Tag = "Salir"
                    ControlUX.CargaIconos(Me)

                End If

            End If
        End Sub

    End Class

End Class
End Namespace
