' Builds the right-docked toolbars that a GalvaraFormBusqueda shows in the top panel of its
' ToolStripContainer: online help, files, reports and notices. Each routine returns quietly when
' the form has no container. Otherwise it creates a ToolStrip and fills it with image-only buttons
' whose Tag holds an EventHandler bound to a matching handler on the same form, then adds the
' strip to the panel. Most buttons, and the files and notices strips, are also written to
' properties of the form. The reports and notices routines both write
' formulario.BotonRegistroAvisos, so when both run for one form the later call decides which
' button that property holds.
Namespace Comun
    Partial Public Class ControlUX

        ''' <summary>
        ''' Adds the help strip with four buttons in this order: view help, edit help, show web
        ''' browser and hide web browser. The edit button is created only when
        ''' GLOBAL_TipoAyudaOnline is Editable. The strip is identified only by
        ''' NombreBarraAyudaOnline and is not stored on the form.
        ''' </summary>
        Private Shared Sub AgregaBarraAyudaOnline(ByRef formulario As GalvaraFormBusqueda)

            ' Without a container there is no panel to host the strip, so nothing is built and no
            ' Boton property on the form is touched.
            If formulario.ToolStripContainer Is Nothing Then
                Exit Sub
            End If
            ' Only the top panel is used, and the strip is added to it at the very end, after all
            ' its items exist.
            Dim tsp = formulario.ToolStripContainer.TopToolStripPanel
            Dim ts As ToolStrip
            Dim botonVerAyudaOnline As ToolStripButton
            Dim botonEditarAyudaOnline As ToolStripButton
            Dim botonMostrarNavegadorWeb As ToolStripButton
            Dim botonOcultarNavegadorWeb As ToolStripButton

            botonVerAyudaOnline = New ToolStripButton
            With botonVerAyudaOnline
                .Text = "Ayuda16"
                ' The tooltip comes from a shared ControlUX text rather than a literal, unlike the
                ' tooltips on the files and reports buttons.
                .ToolTipText = ControlUX.TextoBotonVerAyudaOnline
                .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                ' AutoSize is off so the fixed 24x24 Size below holds. Every button on these
                ' strips gets that same size inside a 27x27 strip.
                .AutoSize = False
                ' With AutoToolTip on, WinForms would show the Text string ("Ayuda16") as the
                ' tooltip. Turning it off makes ToolTipText the one displayed.
                .AutoToolTip = False
                .DisplayStyle = ToolStripItemDisplayStyle.Image
                ' Click is not subscribed here. The delegate, bound to this particular form
                ' instance, is only kept in Tag.
                .Tag = New EventHandler(AddressOf formulario.myBotonVerAyudaOnline_Click)
                .Size = New Size(24, 24)
                .Name = "uxToolStripButtonVerAyudaOnline"
                ' Although it sits inside the With block, this assignment targets the form, not
                ' the button, so the form keeps a reference to the button it just got.
                formulario.BotonVerAyudaOnline = botonVerAyudaOnline
            End With
            ' Only the Editable mode creates the edit button. In any other mode the variable is
            ' Nothing and the form's BotonEditarAyudaOnline keeps whatever value it had before.
            If GLOBAL_TipoAyudaOnline = ControlUX.TipoAyudaOnline.Editable Then
                botonEditarAyudaOnline = New ToolStripButton
                With botonEditarAyudaOnline
                    .Text = "Letras16"
                    .ToolTipText = ControlUX.TextoBotonEditarAyudaOnline
                    .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                    .AutoSize = False
                    .AutoToolTip = False
                    .DisplayStyle = ToolStripItemDisplayStyle.Image
                    .Tag = New EventHandler(AddressOf formulario.myBotonEditarAyudaOnline_Click)
                    .Size = New Size(24, 24)
                    .Name = "uxToolStripButtonEditarAyudaOnline"
                    formulario.BotonEditarAyudaOnline = botonEditarAyudaOnline
                End With
            Else
                botonEditarAyudaOnline = Nothing
            End If

            botonMostrarNavegadorWeb = New ToolStripButton
            With botonMostrarNavegadorWeb
                .Text = "Internet16"
                .ToolTipText = ControlUX.TextoBotonMostrarNavegadorWeb
                .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                .AutoSize = False
                .AutoToolTip = False
                .DisplayStyle = ToolStripItemDisplayStyle.Image
                .Tag = New EventHandler(AddressOf formulario.myBotonMostrarNavegadorWeb_Click)
                .Size = New Size(24, 24)
                .Name = "uxToolStripButtonMostrarNavegadorWeb"
                formulario.BotonMostrarNavegadorWeb = botonMostrarNavegadorWeb
            End With

            botonOcultarNavegadorWeb = New ToolStripButton
            With botonOcultarNavegadorWeb
                .Text = "InternetNo16"
                .ToolTipText = ControlUX.TextoBotonOcultarNavegadorWeb
                .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                .AutoSize = False
                .AutoToolTip = False
                .DisplayStyle = ToolStripItemDisplayStyle.Image
                .Tag = New EventHandler(AddressOf formulario.myBotonOcultarNavegadorWeb_Click)
                .Size = New Size(24, 24)
                .Name = "uxToolStripButtonOcultarNavegadorWeb"
                formulario.BotonOcultarNavegadorWeb = botonOcultarNavegadorWeb
            End With

            ' No form property keeps this strip, so its Name is the only handle this routine
            ' leaves on it.
            ts = New ToolStrip
            With ts
                .BackgroundImageLayout = ImageLayout.Stretch
                .Dock = DockStyle.Right
                .GripStyle = ToolStripGripStyle.Hidden
                .Name = NombreBarraAyudaOnline
                .RenderMode = ToolStripRenderMode.Professional
                .Text = "Ayuda online"
                .Name = NombreBarraAyudaOnline
                ' This repeats the GLOBAL_TipoAyudaOnline test above so the edit button is listed
                ' exactly when it was created, and its Nothing value never reaches AddRange. For
                ' example, Editable mode gives four items and any other mode gives three, with the
                ' edit button simply missing from the middle.
                If GLOBAL_TipoAyudaOnline = ControlUX.TipoAyudaOnline.Editable Then
                    .Items.AddRange(New ToolStripItem() {botonVerAyudaOnline, botonEditarAyudaOnline, botonMostrarNavegadorWeb, botonOcultarNavegadorWeb})
                Else
                    .Items.AddRange(New ToolStripItem() {botonVerAyudaOnline, botonMostrarNavegadorWeb, botonOcultarNavegadorWeb})
                End If
                .Size = New Size(27, 27)

            End With

            ' The strip goes into the panel only after its items are in place.
            tsp.Controls.Add(ts)

        End Sub

        ''' <summary>
        ''' Builds the files strip in one of two layouts. With usarPanel True it holds the panel
        ''' button, the view button and, optionally, the new-file button. With usarPanel False it
        ''' holds the view button, the thumbnail button and, optionally, the new-file button. In
        ''' both layouts the new-file button exists only when OcultarBotonNuevoArchivo is False.
        ''' usarPanel is passed ByRef but is only read.
        ''' </summary>
        Private Shared Sub AgregaBarraModuloArchivos(ByRef formulario As GalvaraFormBusqueda, ByRef usarPanel As Boolean)

            If formulario.ToolStripContainer Is Nothing Then
                Exit Sub
            End If
            Dim tsp As ToolStripPanel = formulario.ToolStripContainer.TopToolStripPanel
            Dim ts As ToolStrip
            Dim botonPanelArchivos As ToolStripButton
            Dim botonVerArchivos As ToolStripButton
            Dim botonVerArchivosMiniatura As ToolStripButton
            Dim botonNuevoArchivo As ToolStripButton

            ' Here the strip is created before its buttons, unlike the help routine. The order has
            ' no effect because nothing is put on the strip until AddRange.
            ts = New ToolStrip
            With ts
                .BackgroundImageLayout = ImageLayout.Stretch
                .Dock = DockStyle.Right
                .GripStyle = ToolStripGripStyle.Hidden
                .Name = "uxToolStripArchivos"
                .RenderMode = ToolStripRenderMode.Professional
                ' The strip caption reuses TextoToolTipBotonArchivos, the same text constant meant
                ' for the files tooltip.
                .Text = TextoToolTipBotonArchivos
                .Size = New Size(27, 27)
            End With

            ' In panel mode BotonVerArchivosMiniatura is never assigned, and in the other mode
            ' BotonPanelArchivos is never assigned. Those form properties therefore keep whatever
            ' they held before this call.
            If usarPanel Then

                botonPanelArchivos = New ToolStripButton
                With botonPanelArchivos
                    .Text = "CarpetaAmarilla16"
                    .ToolTipText = "Ver archivos en menú"
                    .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                    .AutoSize = False
                    .AutoToolTip = False
                    .DisplayStyle = ToolStripItemDisplayStyle.Image
                    .Tag = New EventHandler(AddressOf formulario.myBotonPanelArchivos_Click)
                    .Size = New Size(24, 24)
                    .Name = "uxToolStripButtonPanelArchivos"
                    formulario.BotonPanelArchivos = botonPanelArchivos
                End With

                botonVerArchivos = New ToolStripButton
                With botonVerArchivos
                    .Text = "Presupuesto16"
                    .ToolTipText = "Ver archivos"
                    .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                    .AutoSize = False
                    .AutoToolTip = False
                    .DisplayStyle = ToolStripItemDisplayStyle.Image
                    .Tag = New EventHandler(AddressOf formulario.myBotonVerArchivos_Click)
                    .Size = New Size(24, 24)
                    .Name = "uxToolStripButtonVerArchivos"
                    formulario.BotonVerArchivos = botonVerArchivos
                End With

                ' When the flag hides the new-file button, botonNuevoArchivo stays unassigned and
                ' the form's BotonNuevoArchivo is left unchanged.
                If Not formulario.OcultarBotonNuevoArchivo Then

                    botonNuevoArchivo = New ToolStripButton
                    With botonNuevoArchivo
                        .Text = "PresupuestoNuevo16"
                        .ToolTipText = "Nuevo archivo"
                        .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                        .AutoSize = False
                        .AutoToolTip = False
                        .DisplayStyle = ToolStripItemDisplayStyle.Image
                        .Tag = New EventHandler(AddressOf formulario.myBotonNuevoArchivo_Click)
                        .Size = New Size(24, 24)
                        .Name = "uxToolStripButtonNuevoArchivo"
                        formulario.BotonNuevoArchivo = botonNuevoArchivo
                    End With

                End If

                ' The flag is read again to choose the item list. Both reads agree, so the
                ' unassigned botonNuevoArchivo is never passed. For example, a False flag gives
                ' three items (panel, view, new) and a True flag gives two.
                If formulario.OcultarBotonNuevoArchivo Then
                    ts.Items.AddRange(New ToolStripItem() {botonPanelArchivos, botonVerArchivos})
                Else
                    ts.Items.AddRange(New ToolStripItem() {botonPanelArchivos, botonVerArchivos, botonNuevoArchivo})
                End If

            Else

                ' This is the same view button as in panel mode, with the same name, image string
                ' and handler, so BotonVerArchivos refers to an identically set-up button in
                ' either layout.
                botonVerArchivos = New ToolStripButton
                With botonVerArchivos
                    .Text = "Presupuesto16"
                    .ToolTipText = "Ver archivos"
                    .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                    .AutoSize = False
                    .AutoToolTip = False
                    .DisplayStyle = ToolStripItemDisplayStyle.Image
                    .Tag = New EventHandler(AddressOf formulario.myBotonVerArchivos_Click)
                    .Size = New Size(24, 24)
                    .Name = "uxToolStripButtonVerArchivos"
                    formulario.BotonVerArchivos = botonVerArchivos
                End With

                botonVerArchivosMiniatura = New ToolStripButton
                With botonVerArchivosMiniatura
                    .Text = "PresupuestoLupa16"
                    .ToolTipText = "Ver archivos en miniatura"
                    .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                    .AutoSize = False
                    .AutoToolTip = False
                    .DisplayStyle = ToolStripItemDisplayStyle.Image
                    .Tag = New EventHandler(AddressOf formulario.myBotonVerArchivosMiniaturas_Click)
                    .Size = New Size(24, 24)
                    .Name = "uxToolStripButtonVerArchivosMiniatura"
                    formulario.BotonVerArchivosMiniatura = botonVerArchivosMiniatura
                End With

                If Not formulario.OcultarBotonNuevoArchivo Then
                    botonNuevoArchivo = New ToolStripButton

                    With botonNuevoArchivo
                        .Text = "PresupuestoNuevo16"
                        .ToolTipText = "Nuevo archivo"
                        .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                        .AutoSize = False
                        .AutoToolTip = False
                        .DisplayStyle = ToolStripItemDisplayStyle.Image
                        .Tag = New EventHandler(AddressOf formulario.myBotonNuevoArchivo_Click)
                        .Size = New Size(24, 24)
                        .Name = "uxToolStripButtonNuevoArchivo"
                        formulario.BotonNuevoArchivo = botonNuevoArchivo
                    End With
                End If

                ' Example: a False flag gives view, thumbnails and new, in that order, while a
                ' True flag drops the last one.
                If formulario.OcultarBotonNuevoArchivo Then
                    ts.Items.AddRange(New ToolStripItem() {botonVerArchivos, botonVerArchivosMiniatura})
                Else
                    ts.Items.AddRange(New ToolStripItem() {botonVerArchivos, botonVerArchivosMiniatura, botonNuevoArchivo})
                End If
            End If

            tsp.Controls.Add(ts)
            ' The strip is stored only after it has been placed in the panel, so BarraArchivos
            ' references the strip the user actually sees, in either layout.
            formulario.BarraArchivos = ts

        End Sub

        ''' <summary>
        ''' Builds the reports strip in one of two forms, chosen by
        ''' InformacionInformes.VisualizacionVertical. False gives a row of separate buttons; True
        ''' gives a single split button whose drop-down lists the actions as menu items. Three
        ''' settings each add one optional action in either form: mostrarConfigurarDestinatarios,
        ''' mostrarRegistroAvisos and InformacionArchivos.ModuloArchivosActivo. The strip itself is
        ''' not stored on the form.
        ''' </summary>
        Private Shared Sub AgregaBarraModuloInformes(ByRef formulario As GalvaraFormBusqueda, ByVal mostrarConfigurarDestinatarios As Boolean, ByVal mostrarRegistroAvisos As Boolean)

            Dim ts As ToolStrip
            Dim botonAsignarInformeComoArchivo As ToolStripButton
            Dim botonInformes As ToolStripButton
            Dim botonInformesLegacy As ToolStripButton = Nothing
            Dim botonConfigurarDestinatarios As ToolStripButton = Nothing
            Dim botonEnviarPorEmailPredeterminados As ToolStripButton
            Dim botonImprimirPredeterminados As ToolStripButton
            Dim botonVisualizarPredeterminados As ToolStripButton
            Dim botonRegistroAvisos As ToolStripButton = Nothing
            Dim botonInformesBasico As ToolStripSplitButton
            Dim botonInformesBasicoLegacy As ToolStripMenuItem
            Dim botonEnviarPorEmailPredeterminadosBasico As ToolStripMenuItem
            Dim botonAsignarInformeComoArchivoBasico As ToolStripMenuItem
            Dim botonConfigurarDestinatariosBasico As ToolStripMenuItem = Nothing
            Dim botonVisualizarPredeterminadosBasico As ToolStripMenuItem
            Dim botonImprimirPredeterminadosBasico As ToolStripMenuItem
            Dim botonRegistroAvisosBasico As ToolStripMenuItem = Nothing
            Dim botonInformesUXBasico As ToolStripMenuItem
            ' The container check comes after the declarations here but has the same effect as in
            ' the other routines: no strip is built and no form property changes.
            If formulario.ToolStripContainer Is Nothing Then
                Exit Sub
            End If
            Dim tsp As ToolStripPanel = formulario.ToolStripContainer.TopToolStripPanel

            ts = New ToolStrip
            With ts
                .BackgroundImageLayout = ImageLayout.Stretch
                .Dock = DockStyle.Right
                .GripStyle = ToolStripGripStyle.Hidden
                .Name = "uxToolStripInformes"
                .RenderMode = ToolStripRenderMode.Professional
                .Text = "Informes"
                .Size = New Size(27, 27)
            End With

            ' Every Boton property this routine writes comes from this flat branch. The vertical
            ' branch writes none of them.
            If Not formulario.InformacionInformes.VisualizacionVertical Then

                botonInformesLegacy = New ToolStripButton
                With botonInformesLegacy
                    ' "Hoja16" is the same string the vertical branch passes to
                    ' GLOBAL_ResourceManager.GetObject for this action's image. Here it goes into
                    ' Text instead, which the Image display style keeps from being drawn.
                    .Text = "Hoja16"
                    .ToolTipText = "Informes"
                    .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                    .AutoSize = False
                    .AutoToolTip = False
                    .DisplayStyle = ToolStripItemDisplayStyle.Image
                    ' myBotonInformes_Click is also the handler of the Configurar menu item in the
                    ' vertical branch.
                    .Tag = New EventHandler(AddressOf formulario.myBotonInformes_Click)
                    .Size = New Size(24, 24)
                    .Name = "uxToolStripButtonInformes"
                    ' BotonInformes is set only in this flat layout; the vertical layout leaves it
                    ' unchanged.
                    formulario.BotonInformes = botonInformesLegacy
                End With

                botonImprimirPredeterminados = New ToolStripButton
                With botonImprimirPredeterminados
                    .Text = "Imprimir16"
                    .ToolTipText = "Imprimir"
                    .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                    .AutoSize = False
                    .AutoToolTip = False
                    .DisplayStyle = ToolStripItemDisplayStyle.Image
                    .Tag = New EventHandler(AddressOf formulario.myBotonImprimirPredeterminados_Click)
                    .Size = New Size(24, 24)
                    .Name = "uxToolStripButtonImprimirPredeterminados"
                    formulario.BotonImprimirPredeterminados = botonImprimirPredeterminados
                End With

                botonVisualizarPredeterminados = New ToolStripButton
                With botonVisualizarPredeterminados
                    .Text = "HojaLupa16"
                    .ToolTipText = "Visualizar"
                    .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                    .AutoSize = False
                    .AutoToolTip = False
                    .DisplayStyle = ToolStripItemDisplayStyle.Image
                    .Tag = New EventHandler(AddressOf formulario.myBotonVisualizarPredeterminados_Click)
                    .Size = New Size(24, 24)
                    .Name = "uxToolStripButtonVisualizarPredeterminados"
                    formulario.BotonVisualizarPredeterminados = botonVisualizarPredeterminados
                End With

                botonEnviarPorEmailPredeterminados = New ToolStripButton
                With botonEnviarPorEmailPredeterminados
                    .Text = "Correo16"
                    .ToolTipText = "Enviar por email"
                    .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                    .AutoSize = False
                    .AutoToolTip = False
                    .DisplayStyle = ToolStripItemDisplayStyle.Image
                    .Tag = New EventHandler(AddressOf formulario.myBotonEnviarPorEmailPredeterminados_Click)
                    .Size = New Size(24, 24)
                    .Name = "uxToolStripButtonEnviarPorEmailPredeterminados"
                    formulario.BotonEnviarPorEmailPredeterminados = botonEnviarPorEmailPredeterminados
                End With

                ' Each optional button is created under the same condition that later decides
                ' whether it goes into the item array, so no Nothing entry is added.
                If mostrarConfigurarDestinatarios Then

                    botonConfigurarDestinatarios = New ToolStripButton
                    With botonConfigurarDestinatarios
                        .Text = "Configurar16"
                        .ToolTipText = "Configurar destinatarios"
                        .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                        .AutoSize = False
                        .AutoToolTip = False
                        .DisplayStyle = ToolStripItemDisplayStyle.Image
                        .Tag = New EventHandler(AddressOf formulario.myBotonConfigurarDestinatarios_Click)
                        .Size = New Size(24, 24)
                        .Name = "uxToolStripButtonConfigurarDestinatarios"
                        formulario.BotonConfigurarDestinatarios = botonConfigurarDestinatarios
                    End With

                End If

                If mostrarRegistroAvisos Then

                    botonRegistroAvisos = New ToolStripButton
                    With botonRegistroAvisos
                        .Text = "HistorialVerde16"
                        .ToolTipText = "Registro de avisos"
                        .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                        .AutoSize = False
                        .AutoToolTip = False
                        .DisplayStyle = ToolStripItemDisplayStyle.Image
                        .Tag = New EventHandler(AddressOf formulario.myBotonInformesRegistroAvisos_Click)
                        .Size = New Size(24, 24)
                        .Name = "uxToolStripButtonInformesRegistroAvisos"
                        formulario.BotonRegistroAvisos = botonRegistroAvisos
                    End With

                End If

                ' The send-to-files button appears only while the files module is active. The same
                ' property is checked again when the array is built.
                If formulario.InformacionArchivos.ModuloArchivosActivo Then

                    botonAsignarInformeComoArchivo = New ToolStripButton
                    With botonAsignarInformeComoArchivo
                        .Text = "CarpetaNaranja16"
                        .ToolTipText = "Enviar informe a archivos"
                        .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                        .AutoSize = False
                        .AutoToolTip = False
                        .DisplayStyle = ToolStripItemDisplayStyle.Image
                        .Tag = New EventHandler(AddressOf formulario.myBotonAsignaInformeConArchivos_Click)
                        .Size = New Size(24, 24)
                        .Name = "uxToolStripButtonAsignaInformeConArchivos"
                        formulario.BotonAsignarInformeComoArchivo = botonAsignarInformeComoArchivo
                    End With

                End If
                ' The array starts with the four fixed actions in this order and grows by one slot
                ' per optional action, always in the order destinatarios, registro, archivos.
                ' Example: with mostrarRegistroAvisos True, mostrarConfigurarDestinatarios False
                ' and the files module active, the length goes 4 then 5 then 6. That puts registro
                ' at index 4 and the send-to-files button at index 5.
                Dim items() As ToolStripItem = New ToolStripItem() {botonInformesLegacy, botonImprimirPredeterminados, botonVisualizarPredeterminados, botonEnviarPorEmailPredeterminados}
                If mostrarConfigurarDestinatarios Then
                    ' Array.Resize allocates a new array, copies the old elements into it and
                    ' leaves the extra last slot as Nothing; the next line fills that slot.
                    Array.Resize(items, items.Length + 1)
                    items(items.Length - 1) = botonConfigurarDestinatarios
                End If
                If mostrarRegistroAvisos Then
                    Array.Resize(items, items.Length + 1)
                    items(items.Length - 1) = botonRegistroAvisos
                End If
                If formulario.InformacionArchivos.ModuloArchivosActivo Then
                    Array.Resize(items, items.Length + 1)
                    items(items.Length - 1) = botonAsignarInformeComoArchivo
                End If
                ' AddRange receives only buttons that were actually created, because each Resize
                ' sits under the same test that created its button.
                ts.Items.AddRange(items)

            Else

                ' In the vertical form there is a single split button with AutoSize on instead of
                ' a fixed 24x24. Its image is loaded directly through GLOBAL_ResourceManager, and
                ' none of the items in this branch are written back to the form.
                botonInformesBasico = New ToolStripSplitButton()
                With botonInformesBasico
                    .AutoSize = True
                    .DisplayStyle = ToolStripItemDisplayStyle.Image
                    .TextImageRelation = TextImageRelation.ImageBeforeText
                    ' GetObject returns Nothing for an unknown key, which leaves the item without
                    ' an image. A resource that is not an Image makes CType throw
                    ' InvalidCastException.
                    .Image = CType(GLOBAL_ResourceManager.GetObject("Hoja16"), Image)
                    ' The button part of the split button and the first menu item share
                    ' myBotonInformesBasico_Click through their Tags.
                    .Tag = New EventHandler(AddressOf formulario.myBotonInformesBasico_Click)
                    .Name = "uxToolStripSplitButtonInformes"
                End With
                ' The split button is added to the strip before its drop-down is filled. The items
                ' added afterwards still appear, because DropDownItems belongs to the button
                ' itself.
                ts.Items.Add(botonInformesBasico)

                botonInformesUXBasico = New ToolStripMenuItem
                With botonInformesUXBasico
                    .Text = "Informes"
                    .TextImageRelation = TextImageRelation.ImageAboveText
                    .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    .Tag = New EventHandler(AddressOf formulario.myBotonInformesBasico_Click)
                    .Image = CType(GLOBAL_ResourceManager.GetObject("Hoja16"), Image)
                    .Name = "uxToolStripMenuInformesBasico"
                End With
                ' The drop-down order is fixed: Informes, Visualizar, Imprimir, enviar por Correo,
                ' Configurar, then any optional entries. Visualizar comes before Imprimir here,
                ' while the flat layout puts Imprimir first.
                botonInformesBasico.DropDownItems.Add(botonInformesUXBasico)

                botonVisualizarPredeterminadosBasico = New ToolStripMenuItem
                With botonVisualizarPredeterminadosBasico
                    .Text = "Visualizar"
                    .TextImageRelation = TextImageRelation.ImageAboveText
                    .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    .Tag = New EventHandler(AddressOf formulario.myBotonVisualizarPredeterminados_Click)
                    .Image = CType(GLOBAL_ResourceManager.GetObject("HojaLupa16"), Image)
                    .Name = "uxToolStripMenuVisualizarPredeterminados"
                End With
                botonInformesBasico.DropDownItems.Add(botonVisualizarPredeterminadosBasico)

                botonImprimirPredeterminadosBasico = New ToolStripMenuItem
                With botonImprimirPredeterminadosBasico
                    .Text = "Imprimir"
                    .TextImageRelation = TextImageRelation.ImageAboveText
                    .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    .Tag = New EventHandler(AddressOf formulario.myBotonImprimirPredeterminados_Click)
                    .Image = CType(GLOBAL_ResourceManager.GetObject("Imprimir16"), Image)
                    .Name = "uxToolStripMenuImprimirPredeterminados"
                End With
                botonInformesBasico.DropDownItems.Add(botonImprimirPredeterminadosBasico)

                botonEnviarPorEmailPredeterminadosBasico = New ToolStripMenuItem
                With botonEnviarPorEmailPredeterminadosBasico
                    .Text = "enviar por Correo"
                    .TextImageRelation = TextImageRelation.ImageAboveText
                    .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    .Tag = New EventHandler(AddressOf formulario.myBotonEnviarPorEmailPredeterminados_Click)
                    .Image = CType(GLOBAL_ResourceManager.GetObject("Correo16"), Image)
                    .Name = "uxToolStripMenuEnviarPorEmailPredeterminados"
                End With
                botonInformesBasico.DropDownItems.Add(botonEnviarPorEmailPredeterminadosBasico)

                ' This item is labelled Configurar and shows the Varios16 image, but it calls
                ' myBotonInformes_Click, the handler of the flat layout's Informes button.
                botonInformesBasicoLegacy = New ToolStripMenuItem
                With botonInformesBasicoLegacy
                    .Text = "Configurar"
                    .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                    .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    .Tag = New EventHandler(AddressOf formulario.myBotonInformes_Click)
                    .Image = CType(GLOBAL_ResourceManager.GetObject("Varios16"), Image)
                    .Name = "uxToolStripMenuInformes"
                End With
                botonInformesBasico.DropDownItems.Add(botonInformesBasicoLegacy)

                ' Optional entries are appended only when their condition holds, in the same order
                ' as the flat array: destinatarios, registro, archivos. Example: with all three
                ' true the drop-down has eight items; with none true it has five.
                If mostrarConfigurarDestinatarios Then
                    botonConfigurarDestinatariosBasico = New ToolStripMenuItem
                    With botonConfigurarDestinatariosBasico
                        .Text = "Configurar destinatarios"
                        .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                        .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                        .Tag = New EventHandler(AddressOf formulario.myBotonConfigurarDestinatarios_Click)
                        .Image = CType(GLOBAL_ResourceManager.GetObject("Configurar16"), Image)
                        .Name = "uxToolStripMenuConfigurarDestinatarios"
                    End With
                    botonInformesBasico.DropDownItems.Add(botonConfigurarDestinatariosBasico)
                End If

                If mostrarRegistroAvisos Then

                    botonRegistroAvisosBasico = New ToolStripMenuItem
                    With botonRegistroAvisosBasico
                        .Text = "Registro de avisos"
                        .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                        .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                        .Tag = New EventHandler(AddressOf formulario.myBotonInformesRegistroAvisos_Click)
                        .Image = CType(GLOBAL_ResourceManager.GetObject("HistorialVerde16"), Image)
                        .Name = "uxToolStripMenuInformesRegistroAvisos"
                    End With
                    botonInformesBasico.DropDownItems.Add(botonRegistroAvisosBasico)

                End If

                If formulario.InformacionArchivos.ModuloArchivosActivo Then

                    botonAsignarInformeComoArchivoBasico = New ToolStripMenuItem
                    With botonAsignarInformeComoArchivoBasico
                        .Text = "Enviar informe a archivos"
                        .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                        .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                        .Tag = New EventHandler(AddressOf formulario.myBotonAsignaInformeConArchivos_Click)
                        .Image = CType(GLOBAL_ResourceManager.GetObject("CarpetaNaranja16"), Image)
                        .Name = "uxToolStripMenuAsignarInformeConArchivos"
                    End With
                    botonInformesBasico.DropDownItems.Add(botonAsignarInformeComoArchivoBasico)

                End If

            End If

            ' Unlike the files and notices strips, this strip is not kept on any form property
            ' after being added.
            tsp.Controls.Add(ts)

        End Sub

        ''' <summary>
        ''' Builds the notices strip with four buttons and no options: notices, send email, send SMS
        ''' and notices log, in that order. Each button is written to a form property, and the strip
        ''' goes to formulario.BarraAvisos.
        ''' </summary>
        Private Shared Sub AgregaBarraModuloAvisos(ByRef formulario As GalvaraFormBusqueda)

            If formulario.ToolStripContainer Is Nothing Then
                Exit Sub
            End If
            Dim tsp As ToolStripPanel = formulario.ToolStripContainer.TopToolStripPanel
            Dim ts As ToolStrip
            Dim botonAvisos As ToolStripButton
            Dim botonEnviarEmail As ToolStripButton
            Dim botonEnviarSMS As ToolStripButton
            Dim botonRegistroAvisos As ToolStripButton

            ts = New ToolStrip
            With ts
                .BackgroundImageLayout = ImageLayout.Stretch
                .Dock = DockStyle.Right
                .GripStyle = ToolStripGripStyle.Hidden
                .Name = "uxToolStripAvisos"
                .RenderMode = ToolStripRenderMode.Professional
                .Text = "Avisos"
                .Size = New Size(27, 27)
            End With

            botonAvisos = New ToolStripButton
            With botonAvisos
                .Text = "Despertador16"
                .ToolTipText = "Avisos"
                .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                .AutoSize = False
                .AutoToolTip = False
                .DisplayStyle = ToolStripItemDisplayStyle.Image
                .Tag = New EventHandler(AddressOf formulario.myBotonAvisos_Click)
                .Size = New Size(24, 24)
                .Name = "uxToolStripButtonAvisos"
                formulario.BotonAvisos = botonAvisos
            End With

            botonEnviarEmail = New ToolStripButton
            With botonEnviarEmail
                .Text = "AvisosEnviarMail16"
                .ToolTipText = "Enviar email"
                .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                .AutoSize = False
                .AutoToolTip = False
                .DisplayStyle = ToolStripItemDisplayStyle.Image
                .Tag = New EventHandler(AddressOf formulario.myBotonEnviarEmail_Click)
                .Size = New Size(24, 24)
                .Name = "uxToolStripButtonEnviarEmail"
                formulario.BotonEnviarEmail = botonEnviarEmail
            End With

            botonEnviarSMS = New ToolStripButton
            With botonEnviarSMS
                .Text = "AvisosEnviarSMS16"
                .ToolTipText = "Enviar SMS"
                .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                .AutoSize = False
                .AutoToolTip = False
                .DisplayStyle = ToolStripItemDisplayStyle.Image
                .Tag = New EventHandler(AddressOf formulario.myBotonEnviarSMS_Click)
                .Size = New Size(24, 24)
                .Name = "uxToolStripButtonEnviarSMS"
                formulario.BotonEnviarSMS = botonEnviarSMS
            End With

            botonRegistroAvisos = New ToolStripButton
            With botonRegistroAvisos
                .Text = "HistorialVerde16"
                .ToolTipText = "Registro de avisos"
                .TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
                .AutoSize = False
                .AutoToolTip = False
                .DisplayStyle = ToolStripItemDisplayStyle.Image
                ' This log button uses myBotonRegistroAvisos_Click, while the log button on the
                ' reports strip uses myBotonInformesRegistroAvisos_Click.
                .Tag = New EventHandler(AddressOf formulario.myBotonRegistroAvisos_Click)
                .Size = New Size(24, 24)
                .Name = "uxToolStripButtonRegistroAvisos"
                ' This property is shared with the reports routine. Whichever of the two routines
                ' runs last leaves its own button in BotonRegistroAvisos.
                formulario.BotonRegistroAvisos = botonRegistroAvisos
            End With

            ' All four buttons are always created here, so the list always has exactly four
            ' entries.
            ts.Items.AddRange(New ToolStripItem() {botonAvisos, botonEnviarEmail, botonEnviarSMS, botonRegistroAvisos})

            tsp.Controls.Add(ts)
            ' Like BarraArchivos, the strip is stored only after it has been added to the panel.
            formulario.BarraAvisos = ts

        End Sub

    End Class

End Namespace
