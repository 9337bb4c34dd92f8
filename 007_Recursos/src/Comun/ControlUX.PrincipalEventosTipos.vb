' Implements the behaviour of the main MDI window. It loads the background image path from the
' configuration DataSet and saves it back, shows server and user in the status bar, switches
' between open child windows, and opens the password, connection, about and help forms through
' overridable factory methods. The update flow checks whether the program folder can be written,
' may run an installer for the updater and wait for it, then calls CerrarProcesos, starts the
' loader and closes the window. A file-system watcher change shows a remote update notice once,
' and closing that notice ends the application. The rest declares the password dialog, empty form
' types, and the enums, delegates and interfaces shared under ControlUX.
#Region " Directivas "

Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports Control = System.Windows.Forms.Control

#End Region

Namespace Comun

    Partial Public Class ControlUX

        Partial Public Class GalvaraFormPrincipal
            Inherits GalvaraForm

#Region " Propiedades "

#End Region

#Region " Métodos "

            ''' <summary>
            ''' Resolves the background image from the first row's Valor in table RutaFondoPantalla
            ''' and changes the caller's DataSet in place, which is why it is ByRef. A stored path
            ''' that exists is used as is. A missing path that contains a backslash is rebuilt under
            ''' the program folder. A missing table is created with the default image and saved. A
            ''' value that neither exists nor contains a backslash leaves the path empty, so no
            ''' image is loaded. A table that exists with zero rows throws at Rows(0), which is
            ''' outside the Try.
            ''' </summary>
            Public Overridable Sub CargarImagenFondo(ByRef dataSetConfiguracion As DataSet)

                Dim dataRowRuta As DataRow
                Dim IndicePosicion As Integer
                Dim sRutaImagen As String = String.Empty
                Dim sCadenaPruebaImagen As String = String.Empty
                Dim sCadenaAjustada As String = String.Empty

                If dataSetConfiguracion.Tables.Contains("RutaFondoPantalla") Then
                    sCadenaPruebaImagen = CStr(dataSetConfiguracion.Tables("RutaFondoPantalla").Rows(0).Item("Valor"))
                    If My.Computer.FileSystem.FileExists(sCadenaPruebaImagen) Then
                        sRutaImagen = sCadenaPruebaImagen
                    ElseIf sCadenaPruebaImagen.Contains("\") Then
                        ' Keeps everything from the last backslash on, separator included. For
                        ' "D:\Img\azul.jpg" the index is 6 and sCadenaAjustada is "\azul.jpg", so
                        ' only the file name moves to the local backgrounds folder.
                        IndicePosicion = sCadenaPruebaImagen.LastIndexOf("\")
                        sCadenaAjustada = sCadenaPruebaImagen.Substring(IndicePosicion, sCadenaPruebaImagen.Length - IndicePosicion)
                        ' The folder is GLOBAL_CarpetaFondosPantalla, or "Fondos" when that is
                        ' empty. Trailing backslashes are trimmed from both parts before each "\"
                        ' is added.
                        sRutaImagen = My.Application.Info.DirectoryPath.TrimEnd("\"c) & "\" & CType(IIf(GLOBAL_CarpetaFondosPantalla = String.Empty, "Fondos", GLOBAL_CarpetaFondosPantalla), String).TrimEnd("\"c) & "\" & sCadenaAjustada
                        ' The rewritten path is written back and saved, so the next start finds an
                        ' existing file and takes the first branch.
                        dataSetConfiguracion.Tables("RutaFondoPantalla").Rows(0).Item("Valor") = sRutaImagen
                        Configuracion.Guardar(dataSetConfiguracion)
                    End If
                Else
                    ' First run with no table: the default image GLOBAL_FondoPantallaPorDefecto in
                    ' the backgrounds folder is stored as the only row of a new one-column table.
                    sRutaImagen = My.Application.Info.DirectoryPath.TrimEnd("\"c) & "\" & CType(IIf(GLOBAL_CarpetaFondosPantalla = String.Empty, "Fondos", GLOBAL_CarpetaFondosPantalla), String).TrimEnd("\"c) & "\" & GLOBAL_FondoPantallaPorDefecto
                    dataSetConfiguracion.Tables.Add("RutaFondoPantalla")
                    dataSetConfiguracion.Tables("RutaFondoPantalla").Columns.Add("Valor", GetType(String))
                    dataRowRuta = dataSetConfiguracion.Tables("RutaFondoPantalla").NewRow
                    dataRowRuta.Item("Valor") = sRutaImagen
                    dataSetConfiguracion.Tables("RutaFondoPantalla").Rows.Add(dataRowRuta)
                    Configuracion.Guardar(dataSetConfiguracion)
                End If

                ' Load errors are swallowed, so an unreadable or non-image file leaves the current
                ' background unchanged.
                Try
                    If My.Computer.FileSystem.FileExists(sRutaImagen) Then
                        ' Swaps backslashes for the platform separator so the stored Windows-style
                        ' path also opens where the separator is "/".
                        BackgroundImage = Image.FromFile(sRutaImagen.Replace("\"c, IO.Path.DirectorySeparatorChar))
                    End If
                Catch

                End Try

            End Sub

            ''' <summary>
            ''' Refreshes the two status labels from the global connection and user; either label
            ''' may be absent and is then skipped. Exceptions are logged through ControlErrores
            ''' instead of propagating to the caller.
            ''' </summary>
            Public Overridable Sub ActualizarInformacionSesion()

                Try

                    If myStatusLabelServidor IsNot Nothing Then
                        If GLOBAL_Conexion IsNot Nothing Then
                            ' In debug mode the real server name is shown. Otherwise
                            ' GLOBAL_NombreServidorForzadoMostrar replaces it when that value is
                            ' not empty. The database name is shown in both cases.
                            If bModoDepuracion Then
                                myStatusLabelServidor.Text = "Conectado a:  " & GLOBAL_Conexion.Servidor & " (" & GLOBAL_Conexion.BaseDatos & ")"
                            Else
                                myStatusLabelServidor.Text = "Conectado a:  " & CType(IIf(GLOBAL_NombreServidorForzadoMostrar = String.Empty, GLOBAL_Conexion.Servidor, GLOBAL_NombreServidorForzadoMostrar), String) & " (" & GLOBAL_Conexion.BaseDatos & ")"
                            End If
                        Else

                            myStatusLabelServidor.Text = "Sin conexión"
                            ' With no connection the label stops opening the connection dialog.
                            ' The Handles clause attached this handler, and nothing in this method
                            ' adds it back if a connection appears later.
                            RemoveHandler myStatusLabelServidor.Click, AddressOf myStatusLabelServidor_Click

                        End If
                    End If

                    If myStatusLabelUsuario IsNot Nothing Then
                        If GLOBAL_UsuarioNombre <> String.Empty Then
                            myStatusLabelUsuario.Text = "Conectado como:  " & GLOBAL_UsuarioNombre
                        Else
                            myStatusLabelUsuario.Text = String.Empty
                            ' With no user name the label is cleared and its click no longer opens
                            ' the password dialog.
                            RemoveHandler myStatusLabelUsuario.Click, AddressOf myStatusLabelUsuario_Click
                        End If
                    End If


                Catch ex As Exception
                    ControlErrores.Log(ex, Me, False)
                End Try

            End Sub

            ''' <summary>
            ''' The base form has no master user and always returns False; derived forms override
            ''' this to decide.
            ''' </summary>
            Public Overridable Function ComprobarUsuarioMaestro() As Boolean

                Return False

            End Function

            ''' <summary>
            ''' Empty hook that derived forms override to stop their own work. It runs before the
            ''' update loader starts and before Application.Exit on a remote update.
            ''' </summary>
            Public Overridable Sub CerrarProcesos()

            End Sub

            ''' <summary>
            ''' Handler for the open-windows bar. Each button's Tag must hold an Integer index into
            ''' the current MdiChildren array; a Tag of 2 activates MdiChildren(2). Every button is
            ''' unchecked and then only the clicked one is checked. Any failure, such as a
            ''' non-button item in the bar or an index out of range, is swallowed.
            ''' </summary>
            Public Sub ClickBotonBarraVentanasAbiertas(ByVal sender As Object, ByVal e As EventArgs)

                Try

                    Dim btnVentanaActivar As ToolStripButton
                    btnVentanaActivar = DirectCast(sender, ToolStripButton)
                    For Each btn As ToolStripButton In GLOBAL_BarraVentanasAbiertas.Items
                        btn.Checked = False
                    Next
                    btnVentanaActivar.Checked = True
                    MdiChildren(CType(btnVentanaActivar.Tag, Integer)).BringToFront()
                    MdiChildren(CType(btnVentanaActivar.Tag, Integer)).Focus()

                Catch

                End Try

            End Sub

            ''' <summary>
            ''' Shows the dialog from the overridable factory modally, so derived forms can supply
            ''' their own password dialog.
            ''' </summary>
            Public Overridable Sub ClickEnCambiarContrasena()

                Dim FormularioContrasena As GalvaraFormCambiarContrasena
                FormularioContrasena = CogerFormularioCambiarContrasena()
                FormularioContrasena.ShowDialog()

            End Sub

            ''' <summary>
            ''' Only works in debug mode. The status bar is refreshed after the modal dialog closes
            ''' because the connection may have changed.
            ''' </summary>
            Public Overridable Sub ClickEnConfigurarConexion()

                If bModoDepuracion Then

                    Dim FormularioConexion As GalvaraFormConexion
                    FormularioConexion = CogerFormularioConexion()
                    FormularioConexion.ShowDialog()
                    ActualizarInformacionSesion()

                End If

            End Sub

            ''' <summary>
            ''' Update flow: optional folder-write probe, user confirmation, optional install of the
            ''' updater, then CerrarProcesos, loader start and close. Cancelling the confirmation
            ''' leaves everything unchanged.
            ''' </summary>
            Public Overridable Sub ClickEnActualizarPrograma()

                Dim bTienePrivilegiosAdministrador As Boolean
                Dim bActualizarInstaladorActualizador As Boolean
                Dim sCarpetaLocal As String = String.Empty
                Dim fileStream As IO.FileStream
                Dim fviActualizador As System.Diagnostics.FileVersionInfo
                Dim procProgramaActualizacion As Process

                ' The probe creates, sizes to 128 bytes and deletes a temporary file in the parent
                ' of GLOBAL_Ruta, or in GLOBAL_Ruta if the parent cannot be found. If any step
                ' throws, the flag is set and both processes below start with the "runas" verb.
                ' When the setting is off the probe is skipped and neither process uses that verb.
                If Declaraciones.GLOBAL_ExigirPrivilegiosAdministrador Then
                    Try
                        Try
                            sCarpetaLocal = IO.Directory.GetParent(GLOBAL_Ruta).FullName
                        Catch
                            sCarpetaLocal = GLOBAL_Ruta
                        End Try
                        fileStream = IO.File.Create(sCarpetaLocal & "\temporal.temp")
                        fileStream.SetLength(128)
                        fileStream.Close()
                        fileStream = Nothing
                        My.Computer.FileSystem.DeleteFile(sCarpetaLocal & "\temporal.temp")
                    Catch
                        bTienePrivilegiosAdministrador = True
                    End Try
                End If

                ' The warning text comes from the resource library, with the Spanish literal as
                ' fallback. Only OK continues.
                If MsgBox(ControlUX.CogerRecurso("AvisoActualizarPrograma", "Si continúa se cerrará la aplicación para actualizar, se recomienda que guarde su trabajo antes.", GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara"), MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Atención") = MsgBoxResult.Ok Then

                    ' The updater is installed when its executable is missing or its file major
                    ' version is below GLOBAL_VersionInstaladorActualizador. With version 3
                    ' required and 2.x installed, the condition holds.
                    If GLOBAL_ComprobarInstalacionActualizador Then

                        If My.Computer.FileSystem.FileExists(WindowsAPI.CogerRutaArchivosPrograma & "\Empresa Software\Actualizador\Actualizacion.exe") Then
                            fviActualizador = System.Diagnostics.FileVersionInfo.GetVersionInfo(WindowsAPI.CogerRutaArchivosPrograma & "\Empresa Software\Actualizador\Actualizacion.exe")
                            If fviActualizador.FileMajorPart < GLOBAL_VersionInstaladorActualizador Then bActualizarInstaladorActualizador = True
                        Else
                            bActualizarInstaladorActualizador = True
                        End If

                        If bActualizarInstaladorActualizador Then

                            procProgramaActualizacion = New Process
                            ' The installer name embeds the required major version, so 3 gives
                            ' "Actualizador3_0_Redist.exe" in the Actualizacion subfolder.
                            procProgramaActualizacion.StartInfo.FileName = GLOBAL_Ruta & "\Actualizacion\" & "Actualizador" & GLOBAL_VersionInstaladorActualizador & "_0_Redist.exe"
                            If bTienePrivilegiosAdministrador Then
                                procProgramaActualizacion.StartInfo.Verb = "runas"
                            End If

                            procProgramaActualizacion.Start()
                            ' Blocks until the installer ends, so the loader only starts once the
                            ' updater is in place.
                            procProgramaActualizacion.WaitForExit()

                        End If

                    End If

                    ' Derived forms stop their work here, before the loader replaces the program
                    ' files.
                    CerrarProcesos()
                    procProgramaActualizacion = New Process
                    procProgramaActualizacion.StartInfo.FileName = GLOBAL_Ruta & "\LoaderActualizacion.exe"
                    If bTienePrivilegiosAdministrador Then
                        procProgramaActualizacion.StartInfo.Verb = "runas"
                    End If

                    procProgramaActualizacion.Start()
                    ' Set before the close, as on the remote update path.
                    Me.CerrarObligatorio = True
                    ' Closing this window, which the login shows modally, ends the program as Salir
                    ' does. Application.Exit from here ends only this window's loop under Mono.
                    Close()

                End If

            End Sub

            ''' <summary>
            ''' Overridable factory; ClickEnConfigurarConexion shows the returned form modally and
            ''' then refreshes the status bar.
            ''' </summary>
            Public Overridable Function CogerFormularioConexion() As GalvaraFormConexion

                Return New GalvaraFormConexion

            End Function

            ''' <summary>
            ''' Overridable factory used by ClickEnCambiarContrasena; overrides can return a
            ''' subclass of the password dialog.
            ''' </summary>
            Public Overridable Function CogerFormularioCambiarContrasena() As GalvaraFormCambiarContrasena

                Return New GalvaraFormCambiarContrasena

            End Function

            ''' <summary>
            ''' Overridable factory for the remote-update notice. The result is stored in a
            ''' WithEvents field, so its FormClosed triggers shutdown whatever subclass is returned.
            ''' </summary>
            Public Overridable Function CogerFormularioAvisoActualizacionRemoto() As GalvaraFormAvisoActualizacionRemoto

                Return New GalvaraFormAvisoActualizacionRemoto

            End Function

            ''' <summary>
            ''' Overridable factory; the menu shows the result as a non-modal MDI child.
            ''' </summary>
            Public Overridable Function CogerFormularioAbout() As GalvaraFormAbout

                Return New GalvaraFormAbout

            End Function

#End Region

#Region " Eventos "

            Private Sub myMenuCambiarContrasena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myMenuCambiarContrasena.Click

                ClickEnCambiarContrasena()

            End Sub

            Private Sub myMenuSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myMenuSalir.Click

                Close()

            End Sub

            'Menú Ventana

            Private Sub myMenuCambiarFondo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

                ' Has no Handles clause, so it only runs if attached with AddHandler. The dialog
                ' opens in the backgrounds folder under GLOBAL_Ruta. Cancelling leaves FileName
                ' empty, so nothing changes.
                Dim dataSetConfiguracion As DataSet
                Dim IndicePosicion As Integer
                Dim RutaFondos As String
                Dim OFD1 As New OpenFileDialog
                Dim sFicheroImagen As String

                RutaFondos = GLOBAL_Ruta & "\" & CType(IIf(GLOBAL_CarpetaFondosPantalla.EndsWith("\"), GLOBAL_CarpetaFondosPantalla.TrimEnd("\"c), GLOBAL_CarpetaFondosPantalla), String)

                OFD1.Title = "Seleccione la imagen para mostrar de fondo."
                OFD1.InitialDirectory = RutaFondos
                OFD1.CheckFileExists = True
                OFD1.Multiselect = False
                OFD1.AddExtension = True
                OFD1.DefaultExt = "jpg"
                OFD1.ShowDialog()

                sFicheroImagen = OFD1.FileName

                If sFicheroImagen <> String.Empty Then
                    IndicePosicion = sFicheroImagen.LastIndexOf("\")
                    ' The image is applied before the path is saved, so a file that fails to load
                    ' throws before the configuration changes.
                    Me.BackgroundImage = Image.FromFile(sFicheroImagen.Replace("\"c, IO.Path.DirectorySeparatorChar))
                    ' Reloads the configuration from storage and expects the RutaFondoPantalla row
                    ' to exist, which CargarImagenFondo creates on first run.
                    dataSetConfiguracion = Configuracion.Cargar()
                    dataSetConfiguracion.Tables("RutaFondoPantalla").Rows(0).Item("Valor") = sFicheroImagen
                    Configuracion.Guardar(dataSetConfiguracion)
                End If

            End Sub

            Private Sub myMenuCascada_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myMenuCascada.Click

                LayoutMdi(MdiLayout.Cascade)

            End Sub

            Private Sub myMenuMosaicoHorizontal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myMenuMosaicoHorizontal.Click

                LayoutMdi(MdiLayout.TileHorizontal)

            End Sub

            Private Sub myMenuMosaicoVertical_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myMenuMosaicoVertical.Click

                LayoutMdi(MdiLayout.TileVertical)

            End Sub

            Private Sub myMenuOrdenar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myMenuOrdenar.Click

                ' ArrangeIcons only lines up minimised child windows; the three menus above
                ' rearrange every open child.
                LayoutMdi(MdiLayout.ArrangeIcons)

            End Sub

            'Menú Herramientas

            Private Sub myMenuConfigurarConexion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myMenuConfigurarConexion.Click

                ClickEnConfigurarConexion()

            End Sub

            Private Sub myMenuActualizarPrograma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myMenuActualizarPrograma.Click

                ClickEnActualizarPrograma()

            End Sub

            'Menú Ayuda

            Private Sub myMenuAyudaPrograma_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myMenuAyudaPrograma.Click

                ' Selects the help tab in the tools container, expands it, and points its assigned
                ' form at the local help page. Nothing happens without a container. The CType
                ' throws if the tab's form is not a NavegadorForm.
                If GLOBAL_ContenedorHerramientas IsNot Nothing Then
                    GLOBAL_ContenedorHerramientas.EtiquetaActiva = GLOBAL_EtiquetaAyuda
                    GLOBAL_ContenedorHerramientas.Desplegado = True

                    Dim formularioNavegador As NavegadorForm = CType(GLOBAL_EtiquetaAyuda.FormularioAsignado, NavegadorForm)
                    formularioNavegador.Navegar(GLOBAL_Ruta & "\Ayuda\Contenido.html")
                End If

            End Sub

            Private Sub myMenuAcercaDe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuAcercaDe.Click

                ' Each click creates a new non-modal About child, so repeated clicks open several
                ' copies.
                Dim frmGalvaraFormAcerca As GalvaraFormAbout
                frmGalvaraFormAcerca = CogerFormularioAbout()
                frmGalvaraFormAcerca.MdiParent = Me
                frmGalvaraFormAcerca.Show()

            End Sub

            Private Sub myStatusLabelServidor_Click(ByVal sender As System.Object, _
                                             ByVal e As System.EventArgs) _
                                             Handles myStatusLabelServidor.Click

                ' Status bar shortcut for the same action as the Tools menu, so it only does
                ' something in debug mode.
                ClickEnConfigurarConexion()

            End Sub

            Private Sub myStatusLabelUsuario_Click(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) _
                                           Handles myStatusLabelUsuario.Click

                ClickEnCambiarContrasena()

            End Sub

            Private Sub myStatusLabelAvisos_Click(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles myStatusLabelAvisos.Click

                ' The notices label only starts the update while it shows text; an empty label
                ' ignores clicks.
                If myStatusLabelAvisos.Text <> String.Empty Then
                    ClickEnActualizarPrograma()
                End If

            End Sub

            Private Sub myFileSystemWatcher_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles myFileSystemWatcher.Changed

                ' The flag limits the notice to one even when the watcher raises several Changed
                ' events. Nothing here resets it, so later changes are ignored.
                If Not bIntentoActualizacionDetectado Then
                    bIntentoActualizacionDetectado = True
                    myGalvaraFormAvisoActualizacionRemoto = CogerFormularioAvisoActualizacionRemoto()
                    myGalvaraFormAvisoActualizacionRemoto.TopMost = True
                    myGalvaraFormAvisoActualizacionRemoto.Show()
                End If

            End Sub

            ''' <summary>
            ''' However the notice is closed, the application exits: CerrarObligatorio is set first,
            ''' then CerrarProcesos runs, then Application.Exit.
            ''' </summary>
            Private Sub myGalvaraFormAvisoActualizacionRemoto_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles myGalvaraFormAvisoActualizacionRemoto.FormClosed
                Me.CerrarObligatorio = True
                CerrarProcesos()
                Application.Exit()
            End Sub

            Private Sub myFormularioAyuda_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles myFormularioAyuda.Shown

                Try
                    ' Navigates only on the first show, while Url is still Nothing, so later shows
                    ' keep the page the user had open. Errors are swallowed.
                    If myFormularioAyuda.WebBrowser.Url Is Nothing Then
                        myFormularioAyuda.Navegar(GLOBAL_Ruta & "\Ayuda\Contenido.html")
                    End If
                Catch
                End Try

            End Sub

            Private Sub myFormularioNavegador_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles myFormularioNavegador.Shown

                Try
                    ' Same rule as the help form: the start page loads only while the browser has
                    ' no Url.
                    If myFormularioNavegador.WebBrowser.Url Is Nothing Then
                        myFormularioNavegador.Navegar("http://www.empresa.example")
                    End If
                Catch
                End Try

            End Sub

            Private Sub ClickMenu(ByVal sender As Object, ByVal e As EventArgs)

                Try

                    ' Records the last menu item clicked for use elsewhere. A sender that is not a
                    ' ToolStripItem fails the DirectCast and is ignored. Attached with AddHandler
                    ' since it has no Handles clause.
                    GLOBAL_UltimoElementoMenuAccionado = DirectCast(sender, ToolStripItem)

                Catch

                End Try

            End Sub

            Private Sub ClickMenuRegistrarActividad(ByVal sender As Object, ByVal e As EventArgs)

                Try

                    ' Logs an access-activity entry for the menu click. Failures are swallowed so
                    ' the menu action itself still runs.
                    Seguridad.LogControlAccesoActividad()

                Catch

                End Try

            End Sub

#End Region

        End Class

        ''' <summary>
        ''' Password dialog whose text boxes and buttons are assigned through properties. Aceptar
        ''' saves only when both boxes match and closes after a confirmation message. Cancelar
        ''' closes without saving.
        ''' </summary>
        Public Class GalvaraFormCambiarContrasena
            Inherits GalvaraForm

#Region " Propiedades "

            ''' <summary>
            ''' Shown in the designer so a derived form can assign its own controls. Setting the
            ''' WithEvents field moves the Handles wiring to the new control.
            ''' </summary>
            <Category("Varios (controles)"), Browsable(True), Description("Obtiene o establece el TextBox de contraseña.")> _
            Public Property TextBoxContrasena() As TextBox
                Get
                    Return myTextBoxContrasena
                End Get
                Set(ByVal value As TextBox)
                    myTextBoxContrasena = value
                End Set
            End Property

            <Category("Varios (controles)"), Browsable(True), Description("Obtiene o establece el TextBox de confirmar contraseña.")> _
            Public Property TextBoxConfirmar() As TextBox
                Get
                    Return myTextBoxConfirmar
                End Get
                Set(ByVal value As TextBox)
                    myTextBoxConfirmar = value
                End Set
            End Property

            <Category("Varios (controles)"), Browsable(True), Description("Obtiene o establece el botón de aceptar.")> _
            Public Property TextBoxAceptar() As Button
                Get
                    Return myButtonAceptar
                End Get
                Set(ByVal value As Button)
                    myButtonAceptar = value
                End Set
            End Property

            <Category("Varios (controles)"), Browsable(True), Description("Obtiene o establece el botón de cancelar.")> _
            Public Property TextBoxCancelar() As Button
                Get
                    Return myButtonCancelar
                End Get
                Set(ByVal value As Button)
                    myButtonCancelar = value
                End Set
            End Property

#End Region

#Region " Eventos "

            ''' <summary>
            ''' WithEvents fields are Nothing until assigned, so both text boxes must be set before
            ''' Aceptar is clicked. The Handles clauses below follow whichever instance is assigned.
            ''' </summary>
            Private WithEvents myTextBoxContrasena As TextBox
            Private WithEvents myTextBoxConfirmar As TextBox
            Private WithEvents myButtonAceptar As Button
            Private WithEvents myButtonCancelar As Button

            Private Sub myButtonAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myButtonAceptar.Click

                Dim gestorParametros As New Datos.GestorParametros

                ' The comparison is exact and case sensitive. Two empty boxes count as equal and
                ' are saved.
                If myTextBoxContrasena.Text <> myTextBoxConfirmar.Text Then
                    MsgBox(ControlUX.CogerRecurso("CambiarContrasenaForm_TextoAviso", "La contraseña debe coincidir en las dos cajas.", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara"), MsgBoxStyle.Exclamation, ControlUX.CogerRecurso("CambiarContrasenaForm_TituloAviso", "No se puede guardar", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara"))
                Else
                    ' Sends the current identity and the text of the first box to the stored
                    ' procedure. Execute is not wrapped, so its errors reach the caller before the
                    ' success message.
                    gestorParametros.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                    gestorParametros.Add("@Contrasena", myTextBoxContrasena.Text)
                    Datos.Execute("SeguridadUnificada_Identidad_Update_Contrasena", gestorParametros)
                    MsgBox(ControlUX.CogerRecurso("CambiarContrasenaForm_TextoCorrecto", "Se ha actualizado su contraseña.", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara"), MsgBoxStyle.Information, ControlUX.CogerRecurso("CambiarContrasenaForm_TituloCorrecto", "Guardado", Declaraciones.GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara"))
                    Close()
                End If

            End Sub

            Private Sub myButtonCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myButtonCancelar.Click

                Close()

            End Sub

#End Region


        End Class

        ''' <summary>
        ''' Empty base type that CogerFormularioAvisoActualizacionRemoto returns; derived
        ''' applications subclass it to add content.
        ''' </summary>
        Public Class GalvaraFormAvisoActualizacionRemoto
            Inherits GalvaraForm

        End Class

        ''' <summary>
        ''' Empty base type returned by CogerFormularioAbout and shown as an MDI child.
        ''' </summary>
        Public Class GalvaraFormAbout
            Inherits GalvaraForm


        End Class

#Region " Enumeraciones "

        ''' <summary>
        ''' Enum values are given explicitly, so reordering members does not change their stored
        ''' numbers.
        ''' </summary>
        Public Enum AnclarArchivosForm As Integer
            Desanclado = 0
            Lateral = 1
            Abajo = 2
        End Enum

        Public Enum CadenaArgs As Integer
            Contiene = 0
            Igual = 1
            Empieza = 2
        End Enum

        Public Enum ComprobarSeguridadFormulario As Integer
            Heredar = 0
            Habilitado = 1
            Deshabilitado = 2
        End Enum

        Public Enum EnsambladoFormulario As Integer
            SinAsignar = 0
            RecursosGalvara = 1
            General = 2
            Avisos = 3
            AplicacionPrincipal = 4
        End Enum

        Public Enum EstiloBarrasFormulario As Integer
            Heredar = 0
            BotonesPequenos = 1
            BotonesGrandes = 2
        End Enum

        Public Enum ExpansionFilas As Integer
            SinAsignar = 0
            Visible = 1
            NoVisible = 2
        End Enum

        ''' <summary>
        ''' Numbering starts at 1, so an uninitialised field (0) matches no member.
        ''' </summary>
        Public Enum FormaSeleccion As Integer
            Todos = 1
            Seleccion = 2
        End Enum

        ''' <summary>
        ''' Also starts at 1; a default of 0 is neither Nuevo nor Antiguo.
        ''' </summary>
        Public Enum MetodoFormato As Integer
            Nuevo = 1
            Antiguo = 2
        End Enum

        Public Enum ModoSeleccionLista As Integer
            Valor = 0
            Texto = 1
        End Enum

        Public Enum ResultadoValidacionGrid As Integer
            Correcto = 0
            ''' <summary>
            ''' Brackets are needed because Error is a Visual Basic keyword.
            ''' </summary>
            [Error] = 1
            Sugerencia = 2
        End Enum

        Public Enum TipoAccesoDatosFormulario As Integer
            Heredar = 0
            Directo = 1
            Personalizado = 2
        End Enum

        Public Enum TipoAccionAlternarFiltros As Integer
            Ocultar = 0
            Mostrar = 1
        End Enum

        Public Enum TipoAccionAlternarNavegadorWeb As Integer
            Ocultar = 0
            Mostrar = 1
        End Enum

        ''' <summary>
        ''' Five standard form actions numbered 0 to 4 in the declared order.
        ''' </summary>
        Public Enum TipoAccionEstandarFormulario As Integer
            Nuevo = 0
            Ver = 1
            Modificar = 2
            Duplicar = 3
            Eliminar = 4
        End Enum

        Public Enum TipoAjusteNavegadorWeb As Integer
            DataGridView = 0
            ContentPanel = 1
        End Enum

        Public Enum TipoAperturaFormularioModificacion As Integer
            Insercion = 0
            Modificacion = 1
        End Enum

        Public Enum TipoAperturaNavegadorWeb As Integer
            Normal = 0
            VerAyudaOnline = 1
            EditarAyudaOnline = 2
        End Enum

        Public Enum TipoAyudaOnline As Integer
            Editable = 0
            Simple = 1
            Ninguna = 2
        End Enum

        Public Enum TipoColor As Integer
            ColorLetra = 0
            ColorFondo = 1
        End Enum

        Public Enum TipoDatoValidacionGrid As Integer
            Numerico = 0
            Fecha = 1
        End Enum

        Public Enum TipoPosicionInsercionRegistros As Integer
            Abajo = 0
            Arriba = 1
        End Enum

        Public Enum VersionFormulario As Integer
            Version10 = 0
            Version20 = 1
        End Enum

#End Region

#Region " Delegados "

        ''' <summary>
        ''' Callback that fills a combo box and returns the DataTable it used. The combo is passed
        ''' ByRef, so the callee may replace the reference.
        ''' </summary>
        Public Delegate Function CargaDatosComboBoxDelegate(ByRef comboBox As ComboBox) As DataTable

        ''' <summary>
        ''' Same as the combo callback, plus an extra object passed through unchanged by the caller.
        ''' </summary>
        Public Delegate Function CargaDatosComboBoxODelegate(ByRef comboBox As ComboBox, ByVal objeto As Object) As DataTable

        Public Delegate Function CargaDatosListBoxDelegate(ByRef listBox As ListBox) As DataTable

        Public Delegate Function CargaDatosListBoxODelegate(ByRef listBox As ListBox, ByVal objeto As Object) As DataTable

        ''' <summary>
        ''' Both arguments are ByRef, so the callee can replace the grid or the cell reference it
        ''' received.
        ''' </summary>
        Public Delegate Sub EstableceCurrentCellGridDelegate(ByRef grid As DataGridView, ByRef celdaActual As DataGridViewCell)

        Public Delegate Sub EstableceDataSourceGridDelegate(ByRef uxgrd As DataGridView, ByRef dataSource As Object)

        ''' <summary>
        ''' Private, so only code inside ControlUX can declare or invoke this delegate type.
        ''' </summary>
        Private Delegate Sub FormatoRapidoGridCompletoDelegate(ByRef grid As DataGridView, ByVal autoSizeColumnsMode As DataGridViewAutoSizeColumnsMode, ByVal columnSortMode As DataGridViewColumnSortMode, ByVal minimumWidth As Integer, ByVal respetarAutoSizeColumnsModeDistintoANotSet As Boolean)

        Private Delegate Sub FormatoRapidoGridDelegate(ByRef grid As DataGridView, ByVal autoSizeColumnsMode As DataGridViewAutoSizeColumnsMode)

#End Region

#Region " Interfaces "

        ''' <summary>
        ''' Contract with a flag and a BorrarValor method; callers can check the flag before calling
        ''' the method.
        ''' </summary>
        Public Interface IControlBorrable

            Property IgnorarBorrarValor() As Boolean

            Sub BorrarValor()

        End Interface

        ''' <summary>
        ''' Contract with two flags and a pair of methods to show and hide a notice.
        ''' </summary>
        Public Interface IControlMantenerDatos

            Property IgnorarMantenerDatos() As Boolean

            Property MantenerDatosParaSiguienteRegistro() As Boolean

            Sub MostrarAvisoMantenerDatos()

            Sub OcultarAvisoMantenerDatos()

        End Interface

        ''' <summary>
        ''' Contract exposing a label, a panel with a margin, field and parameter names, two flags,
        ''' a links manager, and PonerValor, which takes a DataRow.
        ''' </summary>
        Public Interface IControlModificacion

            ReadOnly Property Label() As System.Windows.Forms.Label

            ReadOnly Property PanelControles() As System.Windows.Forms.Panel

            Property MargenPanelControles() As Integer

            Property NombreCampo() As String

            Property NombreParametro() As String

            Property AutoCubrir() As Boolean

            Property AutoGuardar() As Boolean

            ReadOnly Property Enlaces() As Datos.GestorEnlaces

            Sub PonerValor(ByVal dataRow As DataRow)

        End Interface

        ''' <summary>
        ''' Contract exposing a check box, a panel with a margin, a parameter set and a filter
        ''' string, all but the margin read-only.
        ''' </summary>
        Public Interface IFiltro

            ReadOnly Property CheckBox() As System.Windows.Forms.CheckBox

            ReadOnly Property PanelControles() As System.Windows.Forms.Panel

            Property MargenPanelControles() As Integer

            ReadOnly Property Parametros() As Datos.GestorParametros

            ReadOnly Property CadenaFiltrado() As String

        End Interface

        Public Interface IFormularioActualizable

            ''' <summary>
            ''' The id is ByRef, so the implementer can change the caller's variable.
            ''' </summary>
            Sub ActualizaGrid(ByRef id As Integer)

            Sub ActualizaContador()

            ''' <summary>
            ''' Uses the EventHandler signature, so it can be attached directly to an event.
            ''' </summary>
            Sub ThreadConsulta_FinBusqueda(ByVal sender As Object, ByVal e As System.EventArgs)

        End Interface

        Public Interface IRegistroSeleccionable

            ReadOnly Property IdRegistroSeleccionado() As Integer

            ReadOnly Property IdRegistroSeleccionadoObject() As Object

            ''' <summary>
            ''' MdiParent, Show and ShowDialog match Form members, so a Form can meet them with
            ''' members it already has.
            ''' </summary>
            Property MdiParent() As System.Windows.Forms.Form

            Sub Show()

            Function ShowDialog() As System.Windows.Forms.DialogResult

            Event AsignacionCompletada(ByVal sender As Object, ByVal e As System.EventArgs)

            Property AbrirFormulariosModificacionComoModales() As Boolean

            ReadOnly Property NombreRegistroSeleccionado() As String

            Property ModoSeleccion() As Boolean

        End Interface

#End Region

    End Class


End Namespace
