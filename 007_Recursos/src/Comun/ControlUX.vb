' Shared helpers that prepare Windows Forms screens: they save and restore tool strip layout
' through ToolStripManager, pause and resume painting, fit a form to the primary screen, and build
' the tool bars of each search form. InicializaFormulario drives the build. It resolves the bar
' style and loads control images from GLOBAL_ResourceManager, using each control's Tag as the key.
' It then adds the optional buttons and module bars to the top ToolStripPanel and loads bar icons
' keyed by each button's Text. Last, it positions and styles the bars, builds the menus and
' applies security. Buttons are added only when a bar named NombreBarraDatos is already in the top
' panel, and each bar helper shown here does nothing when the form has no ToolStripContainer.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Comun

Partial Public Class ControlUX

#Region "Constantes y variables locales"

    ''' <summary>
    ''' Win32 message id for WM_SETREDRAW; a wParam of 0 stops a window repainting and 1 lets it
    ''' repaint again.
    ''' </summary>
    Private Const WM_SETREDRAW As Integer = 11

    ''' <summary>
    ''' Control names used as keys in the top ToolStripPanel's Controls; the Agrega* helpers look up
    ''' NombreBarraDatos with ContainsKey, so a designer bar must carry exactly this Name for
    ''' buttons to be added to it.
    ''' </summary>
    Public Const NombreBarraGeneral As String = "uxToolStripGeneral"
    Public Const NombreBarraDatos As String = "uxToolStripDatos"
    Public Const NombreBarraOtros As String = "uxToolStripOtros"
    Public Const NombreBarraAyudaOnline As String = "uxToolStripAyudaOnline"

    Public Const NombreBotonNuevo As String = "uxToolStripButtonNuevo"
    Public Const NombreBotonVer As String = "uxToolStripButtonVer"
    Public Const NombreBotonModificar As String = "uxToolStripButtonModificar"
    Public Const NombreBotonEliminar As String = "uxToolStripButtonEliminar"
    Public Const TextoPreguntaGuardar As String = "¿Confirma que desea guardar los datos?"

    Public Const TextoToolTipBotonArchivos As String = "Archivos"
    Public Const TextoToolTipBotonInformes As String = "Impresión de informes"

    ''' <summary>
    ''' Shared fields rather than Const, so these texts and limits can be reassigned at runtime and
    ''' every later reader sees the new value.
    ''' </summary>
    Public Shared TextoSinAsignar As String = "Sin asignar"

    Public Shared MaximoAnchoBarrasBotones As Integer = 995
    Public Shared MaximoAlturaBarrasBotonesPequenos As Integer = 55
    Public Shared MaximoAlturaBarrasBotonesGrandes As Integer = 87

    Public Shared TextoBotonAyuda As String = "Ayuda"
    Public Shared TextoBotonAsignar As String = "Asignar"
    'Opciones del combo de ayuda online
    Public Shared TextoBotonVerAyudaOnline As String = "Ver ayuda online"
    Public Shared TextoBotonEditarAyudaOnline As String = "Editar ayuda online"

    Public Shared TextoBotonMostrarNavegadorWeb As String = "Mostrar navegador web"
    Public Shared TextoBotonOcultarNavegadorWeb As String = "Ocultar navegador web"

    Public Shared TextoBotonCalculadora As String = "Calculadora"
    Public Shared TextoBotonArchivos As String = "Archivos asignados"

    Public Shared TextoBarraOpciones As String = "Opciones"
    Public Shared TextoBotonPreguntarAlGuardar As String = "Preguntar al guardar"
    Public Shared TextoBotonMantenerFormulario As String = "Mantener formulario"
    Public Shared TextoBotonMantenerTodo As String = "Mantener datos"
    Public Shared TextoBotonMantenerDatosAviso As String = "Presione F12 para mantener / no mantener el dato"
    Public Shared TextoBotonImportarDatos As String = "Importar datos"

    Public Shared TextoToolTipBotonGuardar As String = "Guarda el registro (Alt + G)"
    Public Shared TextoToolTipBotonSalir As String = "Cierra este formulario (Alt + S)"
    Public Shared TextoBotonDuplicar As String = "Duplicar"

#End Region

#Region "Formularios"
    ''' <summary>
    ''' Restores the ToolStrip layout stored by the matching ConfiguracionGuarda overload; load and
    ''' save must use the same form and key for a layout to round-trip.
    ''' </summary>
    Public Shared Sub ConfiguracionCarga(ByRef formulario As Form)
        ToolStripManager.LoadSettings(formulario)
    End Sub

    Public Shared Sub ConfiguracionCarga(ByRef formulario As GalvaraFormBusqueda)
        ToolStripManager.LoadSettings(formulario)
    End Sub


    ''' <summary>
    ''' The parametro string selects a separate stored settings set, so one form can keep several
    ''' layouts side by side.
    ''' </summary>
    Public Shared Sub ConfiguracionCarga(ByRef formulario As Form, ByVal parametro As String)
        ToolStripManager.LoadSettings(formulario, parametro)
    End Sub

    Public Shared Sub ConfiguracionCarga(ByRef formulario As GalvaraFormBusqueda, ByVal parametro As String)
        ToolStripManager.LoadSettings(formulario, parametro)
    End Sub


    ''' <summary>
    ''' Writes the current ToolStrip layout to user settings so a later ConfiguracionCarga can
    ''' restore it.
    ''' </summary>
    Public Shared Sub ConfiguracionGuarda(ByRef formulario As Form)
        ToolStripManager.SaveSettings(formulario)
    End Sub

    Public Shared Sub ConfiguracionGuarda(ByRef formulario As GalvaraFormBusqueda)
        ToolStripManager.SaveSettings(formulario)
    End Sub

    Public Shared Sub ConfiguracionGuarda(ByRef formulario As Form, ByVal parametro As String)
        ToolStripManager.SaveSettings(formulario, parametro)
    End Sub

    Public Shared Sub ConfiguracionGuarda(ByRef formulario As GalvaraFormBusqueda, ByVal parametro As String)
        ToolStripManager.SaveSettings(formulario, parametro)
    End Sub

    ''' <summary>
    ''' Uses the fixed key "TPos", so it reads the set written by ConfiguracionGuardaSoloPosicion
    ''' and never the unkeyed set from ConfiguracionGuarda.
    ''' </summary>
    Public Shared Sub ConfiguracionCargaSoloPosicion(ByRef formulario As Form)
        ToolStripManager.LoadSettings(formulario, "TPos")
    End Sub

    Public Shared Sub ConfiguracionCargaSoloPosicion(ByRef formulario As GalvaraFormBusqueda)
        ToolStripManager.LoadSettings(formulario, "TPos")
    End Sub

    ''' <summary>
    ''' Pairs with ConfiguracionCargaSoloPosicion through the same "TPos" key.
    ''' </summary>
    Public Shared Sub ConfiguracionGuardaSoloPosicion(ByRef formulario As Form)
        ToolStripManager.SaveSettings(formulario, "TPos")
    End Sub

    Public Shared Sub ConfiguracionGuardaSoloPosicion(ByRef formulario As GalvaraFormBusqueda)
        ToolStripManager.SaveSettings(formulario, "TPos")
    End Sub


    ''' <summary>
    ''' Stops the control's window from repainting while many changes are made; each call must be
    ''' followed by ResumeDrawing or the control stays frozen on screen. Reading Handle creates the
    ''' window handle if it does not exist yet.
    ''' </summary>
    Public Shared Sub SuspendDrawing(ByVal target As Control)
        WindowsAPI.SendMessage(target.Handle, WM_SETREDRAW, 0, 0)
    End Sub

    ''' <summary>
    ''' Re-enables painting; changes made while suspended were not drawn, so redraw = True calls
    ''' Refresh to paint them at once, while False leaves the repaint to the next invalidation.
    ''' </summary>
    Public Shared Sub ResumeDrawing(ByVal target As Control, ByVal redraw As Boolean)
        WindowsAPI.SendMessage(target.Handle, WM_SETREDRAW, 1, 0)
        If redraw Then
            target.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Convenience overload that always repaints.
    ''' </summary>
    Public Shared Sub ResumeDrawing(ByVal target As Control)
        ResumeDrawing(target, True)
    End Sub

    ''' <summary>
    ''' Caps the form size by the primary screen only, whatever monitor the form is on: a screen up
    ''' to 720 pixels high limits height to 575, one up to 768 limits it to 623, and either case
    ''' limits width to 990. Example: on a 1366x768 screen a 700x1100 form becomes 623x990. Width is
    ''' checked only when the height was over its cap, so a 500-high form keeps any width.
    ''' </summary>
    Public Shared Sub ControlarResolucion(ByVal formulario As Form)
        If Screen.PrimaryScreen.Bounds.Height < 721 AndAlso formulario.Height > 575 _
        Then
            formulario.Height = 575
            If formulario.Width > 990 Then
                formulario.Width = 990
            End If
        ElseIf Screen.PrimaryScreen.Bounds.Height < 769 AndAlso formulario.Height > 623 _
        Then
            formulario.Height = 623
            If formulario.Width > 990 Then
                formulario.Width = 990
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sizes and centres the form from the primary working area. Ancho holds the working area
    ''' height and Alto its width, as the code assigns them.
    ''' </summary>
    Public Shared Sub ControlarResolucion2(ByVal formulario As Form)
        Dim Barras As Integer = 155
        Dim Ancho As Integer
        Dim Alto As Integer
        Dim Headers As Integer = 50

        Ancho = Screen.PrimaryScreen.WorkingArea.Height
        Alto = Screen.PrimaryScreen.WorkingArea.Width

        ' Leaves Barras (155) pixels of vertical room below the form height.
        formulario.Height = Ancho - Barras
        ' Width steps by working width: up to 1024 only forms wider than 970 are clamped to 970,
        ' 1025 to 1366 sets 1124, and beyond that sets 1366; a 900-wide form on a 1024 area keeps
        ' its width.
        If Alto < 1025 AndAlso formulario.Width > 970 Then
            formulario.Width = 970
        ElseIf Alto > 1024 AndAlso Alto <= 1366 Then
            formulario.Width = 1124
        ElseIf Alto > 1366 Then
            formulario.Width = 1366
        End If

        ' Catches a fixed step that is wider than the area, e.g. a 1100-wide area first gets 1124
        ' and then 1050.
        If formulario.Width > Alto Then
            formulario.Width = Alto - 50
        End If
        With formulario
            ' X centres horizontally. Height was just set to Ancho - Barras, so Y reduces to
            ' Headers / 2 and the form sits 25 pixels from the top when the height is applied as
            ' set. Example: a 1920x1040 working area gives a 1366x885 form at (277, 25).
            .Location = New System.Drawing.Point(
              CInt((Alto - formulario.Width) / 2),
              CInt((Ancho - formulario.Height - Barras + Headers) / 2))
        End With
    End Sub

    ''' <summary>
    ''' Builds the runtime look of a search form and does nothing inside the designer. Order
    ''' matters: added buttons and bars must exist before CargaIconosBarras loads their images by
    ''' Text and before the bars are positioned and styled.
    ''' </summary>
    Public Shared Sub InicializaFormulario(ByRef formulario As GalvaraFormBusqueda, Optional ByRef version As VersionFormulario = VersionFormulario.Version10)
        If GLOBAL_TiempoDiseno Then
            Return
        End If
        ' Effective bar style: the form's own choice wins; Heredar defers to
        ' GLOBAL_EstiloBarrasFormulario, and if that is Heredar too, small buttons are kept. The
        ' same value goes to ControlaPosicionBarras and AplicaEstiloBarras.
        Dim EstiloBarras As ControlUX.EstiloBarrasFormulario = ControlUX.EstiloBarrasFormulario.BotonesPequenos
        Select Case formulario.EstiloBarrasFormulario
            Case EstiloBarrasFormulario.Heredar
                Select Case GLOBAL_EstiloBarrasFormulario
                    Case EstiloBarrasFormulario.Heredar
                        EstiloBarras = EstiloBarrasFormulario.BotonesPequenos

                    Case Else
                        EstiloBarras = GLOBAL_EstiloBarrasFormulario
                End Select
            Case EstiloBarrasFormulario.BotonesPequenos
                EstiloBarras = ControlUX.EstiloBarrasFormulario.BotonesPequenos
            Case EstiloBarrasFormulario.BotonesGrandes
                EstiloBarras = ControlUX.EstiloBarrasFormulario.BotonesGrandes
        End Select
        ' Images of the designer controls are loaded before any bar item is added.
        CargaIconos(DirectCast(formulario, Control))
        Seguridad.CargaFormularioRestricciones(formulario)
        ' Asignar is offered only when ModoSeleccion is set.
        If formulario.ModoSeleccion Then
            AgregaBotonAsignar(formulario)
        End If
        ' Online help and archivos also need their global switch, and informes also needs
        ' SeguridadPermitirInformes; the other modules depend only on the form's own flag.
        If GLOBAL_TipoAyudaOnline <> TipoAyudaOnline.Ninguna AndAlso formulario.MostrarAyudaOnline Then
            AgregaBarraAyudaOnline(formulario)
        End If
        If GLOBAL_ArchivosModuloActivo AndAlso formulario.InformacionArchivos.ModuloArchivosActivo Then
            AgregaBarraModuloArchivos(formulario, formulario.InformacionArchivos.UsarPanel)
        End If
        If formulario.InformacionInformes.ModuloInformesActivo AndAlso formulario.SeguridadPermitirInformes Then
            AgregaBarraModuloInformes(formulario, formulario.InformacionInformes.MostrarConfigurarDestinatarios, formulario.InformacionInformes.MostrarRegistroAvisos)
        End If
        If formulario.InformacionAvisos.ModuloAvisosActivo Then
            AgregaBarraModuloAvisos(formulario)
        End If
        If formulario.InformacionPunteos.ModuloActivo Then
            AgregaBarraModuloPunteos(formulario)
        End If
        If formulario.InformacionCriterios.ModuloActivo Then
            AgregaBarraModuloCriterios(formulario)
        End If
        If formulario.InformacionPunteosAvanzados.ModuloActivo Then
            AgregaBarraModuloPunteosAvanzados(formulario)
        End If
        If formulario.InformacionCamposEspecificos.ModuloCamposEscpecificosActivo Then
            AgregaBarraModuloCamposEspecificos(formulario)
        End If
        ' The calculator is tried on every form. Duplicar is inserted at index 0 after Asignar
        ' was, so with both present Duplicar ends up first and Asignar second.
        AgregaBotonCalculadora(formulario)
        If formulario.OpcionDuplicar Then
            AgregaBotonDuplicar(formulario)
        End If
        ' Runs after every Agrega* call so the new buttons, whose Text is a resource key, get
        ' their images.
        CargaIconosBarras(formulario)
        ControlaPosicionBarras(formulario, EstiloBarras)
        CreaMenusFormulario(formulario, version)
        ' Marker menus are loaded only after CreaMenusFormulario has run and the module bars were
        ' added.
        If formulario.InformacionPunteos.ModuloActivo Then
            formulario.InformacionPunteos.CargaMenuMostrarMarcador(formulario)
        End If
        If formulario.InformacionCriterios.ModuloActivo Then
            formulario.InformacionCriterios.CargaMenuMostrarMarcador(formulario)
        End If
        If formulario.InformacionPunteosAvanzados.ModuloActivo Then
            formulario.InformacionPunteosAvanzados.CargaMenuMostrarMarcador(formulario)
        End If
        AplicaEstiloBarras(formulario, EstiloBarras)
        ' Security is loaded last, after every bar and menu step. It applies when the form says
        ' Habilitado, or when the form says Heredar and the global option is Habilitado.
        If formulario.ComprobarSeguridad = ComprobarSeguridadFormulario.Habilitado OrElse (formulario.ComprobarSeguridad = ComprobarSeguridadFormulario.Heredar AndAlso GLOBAL_OpcionSeguridadFormulario = ComprobarSeguridadFormulario.Habilitado) Then
            Seguridad.CargaFormulario(formulario)
        End If
    End Sub

    ''' <summary>
    ''' Walks the control tree depth first and gives each recognised control the image stored in
    ''' GLOBAL_ResourceManager under its Tag. Matching goes by TypeName, the runtime class name, so
    ''' a subclass with another name is not treated as a Button or Label and is only searched
    ''' through Case Else.
    ''' </summary>
    Public Shared Sub CargaIconos(ByRef control As Control, ByVal aplicaEstilosPorDefecto As Boolean)
        'Carga las imágenes de los controles del formulario recursivamente a partir del control padre
        Dim frm As Form

        ' For a form, the Tag names a bitmap resource that becomes its window icon.
        frm = TryCast(control, Form)
        If frm IsNot Nothing Then
            'Quita las imágenes del formulario
            If Not String.IsNullOrEmpty(CStr(frm.Tag)) Then
                Dim Imagen As System.Drawing.Bitmap = TryCast(GLOBAL_ResourceManager.GetObject(CStr(IsNullOrNothing(frm.Tag, String.Empty))), System.Drawing.Bitmap)
                If Imagen IsNot Nothing Then
                    frm.Icon = ConvierteBitmapAIcono(Imagen)
                End If
            End If
        End If

        ' Each case has its own empty Catch, so a failing resource or cast skips that one control
        ' and the walk goes on.
        For Each Ctrl As Object In control.Controls
            Select Case TypeName(Ctrl)
                Case "Button"
                    Dim cmdBoton As Button
                    Dim Imagen As Image
                    Try
                        cmdBoton = DirectCast(Ctrl, Button)
                        Imagen = TryCast(GLOBAL_ResourceManager.GetObject(CStr(IsNullOrNothing(cmdBoton.Tag, String.Empty))), Image)
                        ' A missing key or a resource that is not an image gives Nothing from
                        ' TryCast, which leaves the designer image in place.
                        If Imagen IsNot Nothing Then
                            cmdBoton.Image = Imagen
                            ' Layout rule shared with the other cases: a control under 35 pixels
                            ' high with text gets the image on the left and the text on the right;
                            ' otherwise the image goes above the text. A 23-high "Aceptar" button
                            ' gets the side layout, while a 40-high one, or a 23-high button with
                            ' no text, gets the stacked one.
                            If aplicaEstilosPorDefecto Then
                                If cmdBoton.Height < 35 AndAlso cmdBoton.Text <> String.Empty Then
                                    cmdBoton.ImageAlign = Drawing.ContentAlignment.MiddleLeft
                                    cmdBoton.TextAlign = Drawing.ContentAlignment.MiddleRight
                                Else
                                    cmdBoton.ImageAlign = Drawing.ContentAlignment.TopCenter
                                    cmdBoton.TextAlign = Drawing.ContentAlignment.BottomCenter
                                End If
                            End If
                        End If
                    Catch
                    End Try

                ' Needs its own case, handled like Button, because TypeName reports this class by
                ' its own name.
                Case "BotonAmpliarTexto"
                    Dim cmdBoton As BotonAmpliarTexto
                    Dim Imagen As Image
                    Try
                        cmdBoton = DirectCast(Ctrl, BotonAmpliarTexto)
                        Imagen = TryCast(GLOBAL_ResourceManager.GetObject(CStr(IsNullOrNothing(cmdBoton.Tag, String.Empty))), Image)
                        If Imagen IsNot Nothing Then
                            cmdBoton.Image = Imagen
                            If aplicaEstilosPorDefecto Then
                                If cmdBoton.Height < 35 AndAlso cmdBoton.Text <> String.Empty Then
                                    cmdBoton.ImageAlign = Drawing.ContentAlignment.MiddleLeft
                                    cmdBoton.TextAlign = Drawing.ContentAlignment.MiddleRight
                                Else
                                    cmdBoton.ImageAlign = Drawing.ContentAlignment.TopCenter
                                    cmdBoton.TextAlign = Drawing.ContentAlignment.BottomCenter
                                End If
                            End If
                        End If
                    Catch
                    End Try

                Case "PictureBox"
                    Dim PicImagen As System.Windows.Forms.PictureBox
                    Dim Imagen As Image
                    Try
                        PicImagen = DirectCast(Ctrl, System.Windows.Forms.PictureBox)
                        Imagen = TryCast(GLOBAL_ResourceManager.GetObject(CStr(IsNullOrNothing(PicImagen.Tag, String.Empty))), Image)
                        If Imagen IsNot Nothing Then
                            PicImagen.Image = Imagen
                        End If
                    Catch
                    End Try

                ' Only check boxes drawn as buttons get images; ordinary check boxes are left as
                ' they are.
                Case "CheckBox", "CheckBoxI"
                    Dim chkBoton As CheckBox
                    Dim Imagen As Image
                    Try
                        chkBoton = DirectCast(Ctrl, CheckBox)
                        If chkBoton.Appearance = Appearance.Button Then
                            Imagen = TryCast(GLOBAL_ResourceManager.GetObject(CStr(IsNullOrNothing(chkBoton.Tag, String.Empty))), Image)
                            If Imagen IsNot Nothing Then
                                chkBoton.Image = Imagen
                                If aplicaEstilosPorDefecto Then
                                    If chkBoton.Height < 35 AndAlso chkBoton.Text <> String.Empty Then
                                        chkBoton.ImageAlign = Drawing.ContentAlignment.MiddleLeft
                                        chkBoton.TextAlign = Drawing.ContentAlignment.MiddleRight
                                    Else
                                        chkBoton.ImageAlign = Drawing.ContentAlignment.TopCenter
                                        chkBoton.TextAlign = Drawing.ContentAlignment.BottomCenter
                                    End If
                                End If
                            End If
                        End If
                    Catch
                    End Try

                Case "Label"
                    Dim lblInforme As Label
                    Dim Imagen As Image
                    Try
                        lblInforme = DirectCast(Ctrl, Label)
                        Imagen = TryCast(GLOBAL_ResourceManager.GetObject(CStr(IsNullOrNothing(lblInforme.Tag, String.Empty))), Image)
                        If Imagen IsNot Nothing Then
                            lblInforme.Image = Imagen
                            If aplicaEstilosPorDefecto Then
                                If lblInforme.Height < 35 AndAlso lblInforme.Text <> String.Empty Then
                                    lblInforme.ImageAlign = Drawing.ContentAlignment.MiddleLeft
                                    lblInforme.TextAlign = Drawing.ContentAlignment.MiddleRight
                                Else
                                    lblInforme.ImageAlign = Drawing.ContentAlignment.TopCenter
                                    lblInforme.TextAlign = Drawing.ContentAlignment.BottomCenter
                                End If
                            End If
                        End If
                    Catch
                    End Try

                ' Replaces the selection colour only while it is still the system Highlight
                ' default, so grids given a custom colour in the designer keep it.
                Case "DataGridView"
                    Dim dg As System.Windows.Forms.DataGridView

                    Try
                        dg = DirectCast(Ctrl, System.Windows.Forms.DataGridView)
                        If dg IsNot Nothing AndAlso dg.DefaultCellStyle.SelectionBackColor = Drawing.SystemColors.Highlight Then
                            dg.DefaultCellStyle.SelectionBackColor = Color.FromArgb(51, 153, 255)
                        End If
                    Catch
                    End Try

                ' Any other control, panels and group boxes included, is searched for children;
                ' the controls matched above are not descended into.
                Case Else
                    CargaIconos(DirectCast(Ctrl, Control), aplicaEstilosPorDefecto)

            End Select
        Next
    End Sub

    ''' <summary>
    ''' Applies the default alignment rule.
    ''' </summary>
    Public Shared Sub CargaIconos(ByRef control As Control)
        CargaIconos(control, True)
    End Sub

    ''' <summary>
    ''' Sets the image of each ToolStripButton in the top panel's bars from the resource named by
    ''' the button's Text. Unlike CargaIconos, a missing key sets the image to Nothing, and a
    ''' resource that is not an Image throws and is swallowed. Other item kinds are skipped.
    ''' </summary>
    Public Shared Sub CargaIconosBarras(ByRef control As GalvaraFormBusqueda)
        'Carga las imágenes de los controles del formulario recursivamente a partir del control padre
        If control.ToolStripContainer Is Nothing Then
            Exit Sub
        End If
        ' Only the top panel is scanned; bars in other panels keep their images.
        For Each Bar As System.Windows.Forms.ToolStrip In control.ToolStripContainer.TopToolStripPanel.Controls
            For Each Elemento As Object In Bar.Items
                Select Case TypeName(Elemento)
                    Case "ToolStripButton"
                        Dim BarraBoton As System.Windows.Forms.ToolStripButton
                        Try
                            BarraBoton = DirectCast(Elemento, System.Windows.Forms.ToolStripButton)
                            BarraBoton.Image = DirectCast(GLOBAL_ResourceManager.GetObject(CStr(IsNullOrNothing(BarraBoton.Text, String.Empty))), Image)
                        Catch
                        End Try
                End Select
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same pass over a given ToolStripPanel, for callers that hold the panel rather than the form.
    ''' </summary>
    Public Shared Sub CargaIconosBarras(ByRef control As System.Windows.Forms.ToolStripPanel)
        'Carga las imágenes de los controles del formulario recursivamente a partir del control padre
        For Each Bar As System.Windows.Forms.ToolStrip In control.Controls
            For Each Elemento As Object In Bar.Items
                Select Case TypeName(Elemento)
                    Case "ToolStripButton"
                        Dim BarraBoton As System.Windows.Forms.ToolStripButton
                        Try
                            BarraBoton = DirectCast(Elemento, System.Windows.Forms.ToolStripButton)
                            BarraBoton.Image = DirectCast(GLOBAL_ResourceManager.GetObject(CStr(IsNullOrNothing(BarraBoton.Text, String.Empty))), Image)
                        Catch
                        End Try
                End Select
            Next
        Next
    End Sub

    ''' <summary>
    ''' Adds the Asignar button at the start of the Datos bar. GalvaraFormBusqueda20 forms that have
    ''' a status strip also get a second, text button at the bottom.
    ''' </summary>
    Private Shared Sub AgregaBotonAsignar(ByRef formulario As GalvaraFormBusqueda)
        If formulario.ToolStripContainer Is Nothing Then
            Exit Sub
        End If
        Dim Barra As System.Windows.Forms.ToolStripPanel
        Dim BotonAsignar As System.Windows.Forms.ToolStripButton
        Dim BotoneraInferior As System.Windows.Forms.Button
        Barra = formulario.ToolStripContainer.TopToolStripPanel

        If Barra.Controls.ContainsKey(NombreBarraDatos) Then
            'Crea botón para Asignar en la barra de Datos
            BotonAsignar = New System.Windows.Forms.ToolStripButton
            With BotonAsignar
                ' Text is the resource key that CargaIconosBarras uses for the image; with
                ' DisplayStyle Image it is never shown.
                .Text = "Anadir16"
                .ToolTipText = ControlUX.TextoBotonAsignar
                .TextImageRelation = TextImageRelation.ImageAboveText
                .AutoSize = False
                .AutoToolTip = False
                .DisplayStyle = ToolStripItemDisplayStyle.Image
                ' The click handler is kept in Tag and is not attached with AddHandler here,
                ' unlike the bottom button below.
                .Tag = New System.EventHandler(AddressOf formulario.myBotonAsignar_Click)
                .Name = "uxToolStripButtonAsignar"
            End With
            DirectCast(Barra.Controls(NombreBarraDatos), ToolStrip).Items.Insert(0, BotonAsignar)
            formulario.BotonAsignar = BotonAsignar

            Dim internalFormulario As GalvaraFormBusqueda20 = TryCast(formulario, GalvaraFormBusqueda20)
            If internalFormulario IsNot Nothing AndAlso internalFormulario.StatusStrip IsNot Nothing Then
                BotoneraInferior = New System.Windows.Forms.Button
                With BotoneraInferior
                    .Text = "Asignar"
                    .TextAlign = Drawing.ContentAlignment.MiddleRight
                    .TextImageRelation = TextImageRelation.Overlay
                    .AutoSize = False
                    AddHandler .Click, New System.EventHandler(AddressOf formulario.myBotonAsignar_Click)
                    .Name = "uxToolStripButtonAsignarInferior"
                    .ImageAlign = Drawing.ContentAlignment.MiddleLeft
                    ' The image is set here directly because CargaIconosBarras only visits
                    ' ToolStripButton items in the top panel.
                    .Image = DirectCast(GLOBAL_ResourceManager.GetObject("Anadir16"), Image)
                End With
                ' A plain Button is hosted through ToolStripControlHost so it can sit inside the
                ' StatusStrip.
                internalFormulario.StatusStrip.Items.Add(New ToolStripControlHost(BotoneraInferior))
                'si tiene botón asignar ajustamos el botón con la aceptación
                With internalFormulario.ToolStripStatusLabelFiltro
                    ' Narrows the filter label by the button's width to make room for the button
                    ' in the status strip.
                    .Width = .Width - BotoneraInferior.Width
                End With

                ' Moves the hosted button 5 pixels right of where it was placed.
                BotoneraInferior.Bounds = New Rectangle(BotoneraInferior.Bounds.X + 5, BotoneraInferior.Bounds.Y, BotoneraInferior.Width, BotoneraInferior.Height)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same pattern as Asignar: the handler is stored in Tag, the image is loaded later from the
    ''' "Duplicar16" Text key, and the button is inserted at index 0 of the Datos bar.
    ''' </summary>
    Private Shared Sub AgregaBotonDuplicar(ByRef formulario As GalvaraFormBusqueda)
        If formulario.ToolStripContainer Is Nothing Then
            Exit Sub
        End If
        Dim Barra As System.Windows.Forms.ToolStripPanel
        Dim BotonDuplicar As System.Windows.Forms.ToolStripButton
        Barra = formulario.ToolStripContainer.TopToolStripPanel

        If Barra.Controls.ContainsKey(NombreBarraDatos) Then
            'Crea botón para Duplicar en la barra de Datos
            BotonDuplicar = New System.Windows.Forms.ToolStripButton
            With BotonDuplicar
                .Text = "Duplicar16"
                .ToolTipText = ControlUX.TextoBotonDuplicar
                .TextImageRelation = TextImageRelation.ImageAboveText
                .AutoSize = False
                .AutoToolTip = False
                .DisplayStyle = ToolStripItemDisplayStyle.Image
                .Tag = New System.EventHandler(AddressOf formulario.myBotonDuplicar_Click)
                .Name = "uxToolStripButtonDuplicar"
            End With
            DirectCast(Barra.Controls(NombreBarraDatos), ToolStrip).Items.Insert(0, BotonDuplicar)
            formulario.BotonDuplicar = BotonDuplicar
        End If
    End Sub

    ''' <summary>
    ''' Añade al final de la barra de Datos el botón que abre la calculadora.
    ''' </summary>
    Private Shared Sub AgregaBotonCalculadora(ByRef formulario As GalvaraFormBusqueda)
        ' With no container or no Datos bar, no calculator button is added and no error is raised.
        If formulario.ToolStripContainer Is Nothing Then
            Exit Sub
        End If
        Dim Barra As System.Windows.Forms.ToolStripPanel
        Dim BotonCalculadora As System.Windows.Forms.ToolStripButton
        Barra = formulario.ToolStripContainer.TopToolStripPanel

        If Barra.Controls.ContainsKey(NombreBarraDatos) Then
            BotonCalculadora = New System.Windows.Forms.ToolStripButton
            With BotonCalculadora
                .Text = "Calculadora16"
                .ToolTipText = ControlUX.TextoBotonCalculadora
                .TextImageRelation = TextImageRelation.ImageAboveText
                .AutoSize = False
                .AutoToolTip = False
                .DisplayStyle = ToolStripItemDisplayStyle.Image
                .Tag = New System.EventHandler(AddressOf formulario.myBotonCalculadora_Click)
                .Name = "uxToolStripButtonCalculadora"
            End With
            DirectCast(Barra.Controls(NombreBarraDatos), ToolStrip).Items.Add(BotonCalculadora)
            formulario.BotonCalculadora = BotonCalculadora
        End If
    End Sub

    ''' <summary>
    ''' Barra del módulo de punteos. Su texto da nombre al menú del formulario en el que
    ''' InformacionPunteos.CargaMenuMostrarMarcador añade la selección del marcador.
    ''' </summary>
    Private Shared Sub AgregaBarraModuloPunteos(ByRef formulario As GalvaraFormBusqueda)
        AgregaBarraModuloMarcadores(formulario, "uxToolStripPunteos", "Punteos")
    End Sub

    ''' <summary>
    ''' Barra del módulo de criterios (menú "Criterios" de InformacionCriterios).
    ''' </summary>
    Private Shared Sub AgregaBarraModuloCriterios(ByRef formulario As GalvaraFormBusqueda)
        AgregaBarraModuloMarcadores(formulario, "uxToolStripCriterios", "Criterios")
    End Sub

    ''' <summary>
    ''' Barra del módulo de punteos avanzados (menú "Punteos avanzados" de
    ''' InformacionPunteosAvanzados).
    ''' </summary>
    Private Shared Sub AgregaBarraModuloPunteosAvanzados(ByRef formulario As GalvaraFormBusqueda)
        AgregaBarraModuloMarcadores(formulario, "uxToolStripPunteosAvanzados", "Punteos avanzados")
    End Sub

    ''' <summary>
    ''' Creates an empty 27x27 bar with a hidden grip, docked right, in the top panel. Nothing
    ''' happens when the form has no ToolStripContainer. No existing bar is checked, so calling it
    ''' twice adds a second bar with the same Name.
    ''' </summary>
    Private Shared Sub AgregaBarraModuloMarcadores(ByRef formulario As GalvaraFormBusqueda, ByVal nombre As String, ByVal texto As String)
        If formulario.ToolStripContainer Is Nothing Then
            Exit Sub
        End If
        Dim ts As New ToolStrip
        With ts
            .BackgroundImageLayout = ImageLayout.Stretch
            .Dock = DockStyle.Right
            .GripStyle = ToolStripGripStyle.Hidden
            .Name = nombre
            .RenderMode = ToolStripRenderMode.Professional
            .Text = texto
            .Size = New Size(27, 27)
        End With
        formulario.ToolStripContainer.TopToolStripPanel.Controls.Add(ts)
    End Sub

#End Region

End Class
End Namespace
