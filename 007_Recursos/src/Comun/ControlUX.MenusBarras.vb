' Configures the top panel of a GalvaraFormBusqueda's ToolStripContainer, where each tool strip
' button keeps its click handler as an EventHandler in its Tag. CreaMenusFormulario reads those
' Tags to mirror every top strip as an entry in a new MenuStrip and to build a context menu that
' lists the strips plus a lock entry, with clicks routed to ClickMenusFormulario.
' ControlaPosicionBarras rebuilds the order and rows of the strips, and AplicaEstiloBarras resizes
' them for small or large buttons. AgregaBarraModuloCamposEspecificos, ControlaPosicionBarras and
' AplicaEstiloBarras return silently when ToolStripContainer is Nothing, while CreaMenusFormulario
' throws.
Namespace Comun
Partial Public Class ControlUX

    ''' <summary>
    ''' Builds a 24x24 image-only button and hands it to the form through BotonVerCamposEspecificos;
    ''' it is not joined to any strip here.
    ''' </summary>
    Private Shared Sub AgregaBarraModuloCamposEspecificos(ByRef formulario As GalvaraFormBusqueda)
        If formulario.ToolStripContainer Is Nothing Then Exit Sub
        Dim barra As ToolStripPanel
        Dim botonCamposEspecificos As ToolStripButton

        barra = formulario.ToolStripContainer.TopToolStripPanel

        botonCamposEspecificos = New ToolStripButton
        ' Text acts as a resource key rather than a caption: DisplayStyle is Image so it is never
        ' shown, and AplicaEstiloBarras loads the large image from this Text with "16" removed.
        botonCamposEspecificos.Text = "MarcarPortapapeles16"
        botonCamposEspecificos.ToolTipText = "Ver campos especificos"
        botonCamposEspecificos.TextImageRelation = TextImageRelation.ImageAboveText
        botonCamposEspecificos.AutoSize = False
        botonCamposEspecificos.AutoToolTip = False
        botonCamposEspecificos.DisplayStyle = ToolStripItemDisplayStyle.Image
        ' The handler lives in Tag so that CreaMenusFormulario can cast it back, attach it to
        ' Click and reuse it for the mirrored menu entry.
        botonCamposEspecificos.Tag = New EventHandler(AddressOf formulario.myBotonVerCamposEspecificos_Click)
        botonCamposEspecificos.Size = New Size(24, 24)
        botonCamposEspecificos.Name = "uxToolStripButtonPanelCamposEspecificos"
        formulario.BotonVerCamposEspecificos = botonCamposEspecificos
    End Sub

    ''' <summary>
    ''' Rejoins only the visible strips in this order: the data, online help and others strips, then
    ''' the remaining strips from the last sorted text to the first, and the general strip last,
    ''' wrapping to a new row once the accumulated width exceeds MaximoAnchoBarrasBotones.
    ''' </summary>
    Private Shared Sub ControlaPosicionBarras(ByRef formulario As GalvaraFormBusqueda, _
                ByVal estiloAplicar As EstiloBarrasFormulario)
        Dim indexFilaToolStrip As Integer = 0
        Dim indexColumnaToolStrip As Integer = 0

        Dim barra As ToolStripPanel
        Dim barraDestino As ToolStrip

        Dim nombresOrdenar As New List(Of String)
        Dim barras As New List(Of ToolStrip)
        Dim barrasConTextoAModificar As New List(Of ToolStrip)


        If formulario.ToolStripContainer Is Nothing Then Exit Sub

        barra = formulario.ToolStripContainer.TopToolStripPanel
        barra.AutoSize = True
        ' The loop variable is typed ToolStrip, so every control in the top panel must be a
        ' ToolStrip or the cast fails.
        For Each barraDestino In barra.Controls
            nombresOrdenar.Add(barraDestino.Text)
            barras.Add(barraDestino)
        Next
        nombresOrdenar.Sort()

        'Primero ordenamos las barras por su texto
        For indexOrden As Integer = 0 To nombresOrdenar.Count - 1
            For Each barraOrdenar As ToolStrip In barras
                If nombresOrdenar(indexOrden) = barraOrdenar.Text AndAlso indexOrden <> barra.Controls.GetChildIndex(barraOrdenar) Then
                    barra.Controls.SetChildIndex(barraOrdenar, indexOrden)
                    Exit For
                End If
            Next
        Next

        ' The list is reused for the final join order, and each fixed strip is taken out by key so
        ' the reverse walk below cannot pick it up a second time.
        barras = New List(Of ToolStrip)
        If barra.Controls.ContainsKey(NombreBarraDatos) AndAlso barra.Controls(NombreBarraDatos).Visible Then
            barras.Add(barra.Controls(NombreBarraDatos))
            barra.Controls.RemoveByKey(NombreBarraDatos)
        End If

        If barra.Controls.ContainsKey(NombreBarraAyudaOnline) AndAlso barra.Controls(NombreBarraAyudaOnline).Visible Then
            barras.Add(barra.Controls(NombreBarraAyudaOnline))
            barra.Controls.RemoveByKey(NombreBarraAyudaOnline)
        End If

        If barra.Controls.ContainsKey(NombreBarraOtros) AndAlso barra.Controls(NombreBarraOtros).Visible Then
            barras.Add(barra.Controls(NombreBarraOtros))
            barra.Controls.RemoveByKey(NombreBarraOtros)
        End If

        ' Walking backwards over the sorted children appends the remaining strips from the highest
        ' sorted text down; hidden strips are not collected.
        For indexBarraOrdenados As Integer = barra.Controls.Count - 1 To 0 Step -1
            If barra.Controls(indexBarraOrdenados).Visible AndAlso barra.Controls(indexBarraOrdenados).Name <> NombreBarraGeneral Then
                barras.Add(barra.Controls(indexBarraOrdenados))
                barrasConTextoAModificar.Add(barra.Controls(indexBarraOrdenados))
            End If
        Next

        ' Removal happens after the walk so the indexes used during the walk still point at the
        ' right children.
        For Each barraDestino In barrasConTextoAModificar
            barra.Controls.Remove(barraDestino)
        Next

        If barra.Controls.ContainsKey(NombreBarraGeneral) AndAlso barra.Controls(NombreBarraGeneral).Visible Then
            barras.Add(barra.Controls(NombreBarraGeneral))
            barra.Controls.RemoveByKey(NombreBarraGeneral)
        End If

        ' Whatever is left, which is only hidden strips, is discarded and not rejoined.
        barra.Controls.Clear()
        For Each barraDestino In barras

            ' Running width per row: if the limit were 500 and the widths 200, 200 and 150, the
            ' totals are 200, 400 and 550, so the third strip starts row 1 and the total restarts
            ' at 150.
            indexColumnaToolStrip += barraDestino.Width
            If indexColumnaToolStrip > MaximoAnchoBarrasBotones Then
                indexFilaToolStrip += 1
                indexColumnaToolStrip = barraDestino.Width
            End If
            ' Turns overflow back on, overriding the False that CreaMenusFormulario sets if it ran
            ' earlier.
            barraDestino.CanOverflow = True
            barra.Join(barraDestino, indexFilaToolStrip)
        Next

    End Sub

    ''' <summary>
    ''' Throws when ToolStripContainer is Nothing, because the menus are built entirely from the top
    ''' panel's strips.
    ''' </summary>
    Public Shared Sub CreaMenusFormulario(ByRef formulario As GalvaraFormBusqueda, ByRef version As VersionFormulario)
        Dim menuFormulario As MenuStrip = New MenuStrip
        Dim menuBarras As ContextMenuStrip = New ContextMenuStrip
        If formulario.ToolStripContainer Is Nothing Then Throw New Exception("Se debe inicializar la propiedad 'ToolStripContainer'.")

        Dim barra As ToolStripPanel
        Dim barraDestino As ToolStrip
        Dim barraMenuContextual As ToolStripMenuItem
        Dim barraMenuFormulario As ToolStripMenuItem
        Dim elementoBarra As Object
        Dim elementoSubBarra As Object
        Dim botonBarra As ToolStripButton
        Dim botonFormulario As ToolStripMenuItem
        Dim splitboton As ToolStripSplitButton
        Dim botonSplitFormulario As ToolStripMenuItem
        Dim barraDesbloqueada As Boolean

        formulario.MenuStrip = menuFormulario
        formulario.MenuContextualBarra = menuBarras
        formulario.ToolStripContainer.BottomToolStripPanelVisible = True
        formulario.ToolStripContainer.LeftToolStripPanelVisible = False
        formulario.ToolStripContainer.RightToolStripPanelVisible = False
        barra = formulario.ToolStripContainer.TopToolStripPanel
        ' Walks the children backwards, so menu entries come out in reverse of the panel's child
        ' order; controls that are not ToolStrips are skipped by the TryCast.
        For index As Integer = barra.Controls.Count - 1 To 0 Step -1
            elementoBarra = barra.Controls(index)
            barraDestino = TryCast(elementoBarra, ToolStrip)
            If barraDestino IsNot Nothing Then
                barraDestino.AllowDrop = False
                barraDestino.AllowMerge = False
                barraDestino.AllowItemReorder = False
                barraDestino.CanOverflow = False

                ' One strip with a visible grip is enough to treat the toolbar as unlocked, which
                ' decides the check image on the lock entry below.
                If barraDestino.GripStyle = ToolStripGripStyle.Visible Then barraDesbloqueada = True
                ' The context entry starts with the check image and keeps the strip in Tag so the
                ' click handler can tell which strip it refers to.
                barraMenuContextual = menuBarras.Items.Add(barraDestino.Text)
                barraMenuContextual.Tag = barraDestino
                barraMenuContextual.Image = My.Resources.CheckSi

                barraMenuFormulario = menuFormulario.Items.Add(barraDestino.Text)
                barraMenuFormulario.Tag = barraDestino

                For Each elementoSubBarra In barraDestino.Items
                    ' TypeName compares the exact runtime type name, so subclasses of
                    ' ToolStripButton are not mirrored.
                    If TypeName(elementoSubBarra) = "ToolStripButton" Then
                        botonBarra = CType(elementoSubBarra, ToolStripButton)
                        ' Removing before adding keeps a single subscription when this runs more
                        ' than once on the same form; the empty Catch swallows a failed cast of a
                        ' Tag that is not an EventHandler.
                        If version = VersionFormulario.Version20 Then
                            Try
                                RemoveHandler botonBarra.Click, CType(botonBarra.Tag, EventHandler)
                            Catch ex As Exception
                            End Try
                            AddHandler botonBarra.Click, CType(botonBarra.Tag, EventHandler)
                        End If
                        ' The menu entry uses the tooltip as caption and the same handler, so
                        ' choosing it does what clicking the button does; a Nothing Tag yields an
                        ' entry with no handler.
                        botonFormulario = barraMenuFormulario.DropDownItems.Add(botonBarra.ToolTipText, botonBarra.Image, CType(botonBarra.Tag, EventHandler))
                        botonFormulario.Tag = botonBarra
                    ElseIf TypeName(elementoSubBarra) = "ToolStripSplitButton" Then
                        splitboton = CType(elementoSubBarra, ToolStripSplitButton)
                        ' Split buttons are wired and mirrored only for Version20; in other
                        ' versions they add no menu entries at all.
                        If version = VersionFormulario.Version20 Then
                            Try
                                RemoveHandler splitboton.ButtonClick, CType(splitboton.Tag, EventHandler)
                            Catch ex As Exception
                            End Try
                            AddHandler splitboton.ButtonClick, CType(splitboton.Tag, EventHandler)
                            ' Dropdown items that are not a ToolStripMenuItem are skipped.
                            For Each botonSplit As ToolStripItem In splitboton.DropDownItems
                                botonSplitFormulario = TryCast(botonSplit, ToolStripMenuItem)
                                If botonSplitFormulario Is Nothing Then Continue For
                                Try
                                    RemoveHandler botonSplitFormulario.Click, CType(botonSplitFormulario.Tag, EventHandler)
                                Catch ex As Exception
                                End Try
                                AddHandler botonSplitFormulario.Click, CType(botonSplitFormulario.Tag, EventHandler)

                                botonFormulario = barraMenuFormulario.DropDownItems.Add(botonSplitFormulario.Text, botonSplitFormulario.Image, CType(botonSplitFormulario.Tag, EventHandler))
                                ' Tag points at the parent split button, not at the dropdown item
                                ' the entry came from.
                                botonFormulario.Tag = splitboton
                            Next
                        End If
                    End If
                Next
            End If
        Next

        menuBarras.Items.Add("-")
        menuBarras.Items(menuBarras.Items.Count - 1).DisplayStyle = ToolStripItemDisplayStyle.Text
        ' The string Tags "Separador" and "Bloqueo" set these two entries apart from the strip
        ' entries, whose Tag is a ToolStrip.
        menuBarras.Items(menuBarras.Items.Count - 1).Tag = "Separador"

        menuBarras.Items.Add("Bloquear barra de herramientas")
        menuBarras.Items(menuBarras.Items.Count - 1).Tag = "Bloqueo"

        ' The check image means locked, so it is shown only when no strip had a visible grip.
        If barraDesbloqueada = False Then
            menuBarras.Items(menuBarras.Items.Count - 1).Image = My.Resources.CheckSi
        Else
            menuBarras.Items(menuBarras.Items.Count - 1).Image = Nothing
        End If

        menuFormulario.AllowMerge = False
        menuFormulario.AllowDrop = False
        menuFormulario.AllowItemReorder = False
        menuFormulario.CanOverflow = False
        menuFormulario.LayoutStyle = ToolStripLayoutStyle.Flow
        formulario.Controls.Add(menuFormulario)
        AddHandler menuBarras.ItemClicked, AddressOf ClickMenusFormulario
        ' Attaching the context menu to the top panel makes a right-click on the panel open the
        ' strip list.
        formulario.ToolStripContainer.TopToolStripPanel.ContextMenuStrip = menuBarras
    End Sub


    ''' <summary>
    ''' Applies one of two size presets to the panel and its strips; any other style value leaves
    ''' them unchanged. A MaximumSize width of 0 leaves the width unbounded and limits only the
    ''' height.
    ''' </summary>
    Private Shared Sub AplicaEstiloBarras(ByRef formulario As GalvaraFormBusqueda, _
                ByVal estiloAplicar As EstiloBarrasFormulario)
        If formulario.ToolStripContainer Is Nothing Then Exit Sub
        Dim BotonBarra As ToolStripButton
        Dim barra As ToolStripPanel

        Dim barraDestino As ToolStrip
        Dim elementoBarra As ToolStripItem
        barra = formulario.ToolStripContainer.TopToolStripPanel
        Select Case estiloAplicar
            Case EstiloBarrasFormulario.BotonesPequenos
                barra.MaximumSize = New Size(0, MaximoAlturaBarrasBotonesPequenos)
                ' As in ControlaPosicionBarras, every child of the panel is cast to ToolStrip.
                For Each barraDestino In barra.Controls
                    barraDestino.ImageScalingSize = New Size(16, 16)
                    barraDestino.BackColor = EstiloPersonalizadoAplicacion.ColorFondoToolStrip
                    barraDestino.BackgroundImage = Nothing
                    For Each elementoBarra In barraDestino.Items
                        If TypeName(elementoBarra) = "ToolStripButton" Then
                            BotonBarra = CType(elementoBarra, ToolStripButton)
                            BotonBarra.BackColor = EstiloPersonalizadoAplicacion.ColorFondoToolStrip
                            BotonBarra.BackgroundImage = Nothing
                            BotonBarra.AutoSize = False
                            BotonBarra.Size = New Size(24, 24)
                            BotonBarra.ImageScaling = ToolStripItemImageScaling.None
                        End If
                    Next
                Next
            Case EstiloBarrasFormulario.BotonesGrandes
                barra.MaximumSize = New Size(0, MaximoAlturaBarrasBotonesGrandes)
                For Each barraDestino In barra.Controls
                    barraDestino.ImageScalingSize = New Size(32, 32)
                    barraDestino.BackColor = EstiloPersonalizadoAplicacion.ColorFondoToolStrip
                    barraDestino.BackgroundImage = Nothing
                    For Each elementoBarra In barraDestino.Items
                        If TypeName(elementoBarra) = "ToolStripButton" Then
                            BotonBarra = CType(elementoBarra, ToolStripButton)
                            BotonBarra.BackColor = EstiloPersonalizadoAplicacion.ColorFondoToolStrip
                            BotonBarra.BackgroundImage = Nothing
                            BotonBarra.AutoSize = False
                            BotonBarra.Size = New Size(40, 40)
                            BotonBarra.ImageScaling = ToolStripItemImageScaling.None
                            ' Large images are looked up by the button Text with every "16"
                            ' removed, for example "MarcarPortapapeles16" becomes
                            ' "MarcarPortapapeles"; the small preset does not restore the original
                            ' images.
                            BotonBarra.Image = GLOBAL_ResourceManager.GetObject(BotonBarra.Text.Replace("16", String.Empty))

                        End If
                    Next
                Next
        End Select
    End Sub

End Class
End Namespace
