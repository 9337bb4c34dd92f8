' Applies the colour, image and border settings held in EstiloPersonalizadoAplicacion to a whole
' WinForms control tree, and adds helpers for menu icons, the toolbar context menu, toolbar
' cleanup and filter collection. AplicaEstilosPersonalizados styles the form itself first, then
' walks its children, picks a treatment from each child's runtime type name and recurses into
' containers. Wherever an image name is configured, the image is loaded by that name from
' Declaraciones.GLOBAL_ResourceManager; otherwise a flat colour is used. CargaIconosMenuPrincipal
' starts the icon walk and hands each submenu to CargaIconosMenuHijo, which recurses to any depth.
' ClickMenusFormulario toggles grip locking or toolbar visibility on the ToolStripContainer of a
' GalvaraFormBusqueda.
Namespace Comun

Partial Public Class ControlUX

#Region "Estilos personalizados"
    ''' <summary>
    ''' Aplica los esilos paraemtrizados a un control recursivamente buscando todos los hijos que contenga
    ''' </summary>
    ''' <param name="control">Control a aplicar los estilos</param>
    Public Shared Sub AplicaEstilosPersonalizados(ByRef control As Control)
        ' Form-level styling happens only when the argument is a Form; recursive calls pass child
        ' controls, so they go straight to the child loop.
        Dim form As Form = TryCast(control, Form)
        If form IsNot Nothing Then
            ' Each TryCast yields Nothing on a type mismatch, so these four variables double as
            ' the type tests for the branches below.
            Dim formBusqueda As GalvaraFormBusqueda = TryCast(form, GalvaraFormBusqueda)
            Dim formModificacion As GalvaraFormModi = TryCast(form, GalvaraFormModi)
            Dim formGrid As FormGrid = TryCast(form, FormGrid)
            Dim formMaestroModi As FormMaestroModi = TryCast(form, FormMaestroModi)
            ' MDI containers get nothing at form level. Of the four custom form types,
            ' GalvaraFormBusqueda gets no form colour, and the others get a fixed colour and
            ' never a background image.
            If Not form.IsMdiContainer AndAlso _
               formBusqueda Is Nothing AndAlso _
               formModificacion Is Nothing AndAlso _
               formGrid Is Nothing AndAlso _
               formMaestroModi Is Nothing Then
                ' An empty image name means a plain colour; otherwise only the background image
                ' and its layout are set and BackColor is left as it was.
                If EstiloPersonalizadoAplicacion.ImagenFondoFormulario = String.Empty Then
                    form.BackColor = EstiloPersonalizadoAplicacion.ColorFondoFormulario
                Else
                    ' ResourceManager.GetObject returns Nothing for an unknown name, so a misspelt
                    ' resource leaves the form without a background image rather than failing.
                    form.BackgroundImage = Declaraciones.GLOBAL_ResourceManager.GetObject(EstiloPersonalizadoAplicacion.ImagenFondoFormulario)
                    form.BackgroundImageLayout = EstiloPersonalizadoAplicacion.ImagenFondoFormularioEstilo
                End If
            ElseIf formModificacion IsNot Nothing Then
                form.BackColor = EstiloPersonalizadoAplicacion.ColorFondoGalvaraFormModi
            ElseIf formGrid IsNot Nothing Then
                ' A FormGrid takes the content-panel colour, so it matches the ContentPanel of any
                ' ToolStripContainer styled further down.
                form.BackColor = EstiloPersonalizadoAplicacion.ColorFondoContentPanel
            ElseIf formMaestroModi IsNot Nothing Then
                form.BackColor = EstiloPersonalizadoAplicacion.ColorFondoGalvaraFormModi
            End If
        End If
        ' Only direct children are visited here; each Case decides for itself whether to recurse,
        ' so the depth of the walk depends on the child's type.
        For Each c As Control In control.Controls
            ' Any exception while styling one child, such as a failed CType or a control rejecting
            ' Color.Transparent, lands in the Catch below, which still recurses into that child so
            ' the rest of its subtree gets styled.
            Try
                ' TypeName returns the exact runtime class name, so a subclass with a different
                ' name does not match its base's Case and falls to Case Else, where it is only
                ' recursed into, never coloured.
                Select Case TypeName(c)
                    Case "MenuStrip"
                        If EstiloPersonalizadoAplicacion.ImagenFondoMenuStrip = String.Empty Then
                            c.BackColor = EstiloPersonalizadoAplicacion.ColorFondoMenuStrip
                        Else
                            c.BackgroundImage = Declaraciones.GLOBAL_ResourceManager.GetObject(EstiloPersonalizadoAplicacion.ImagenFondoMenuStrip)
                            c.BackgroundImageLayout = EstiloPersonalizadoAplicacion.ImagenFondoMenuStripEstilo
                        End If
                    Case "ContextMenuStrip"
                        If EstiloPersonalizadoAplicacion.ImagenFondoContextMenuStrip = String.Empty Then
                            c.BackColor = EstiloPersonalizadoAplicacion.ColorFondoContextMenuStrip
                        Else
                            c.BackgroundImage = Declaraciones.GLOBAL_ResourceManager.GetObject(EstiloPersonalizadoAplicacion.ImagenFondoContextMenuStrip)
                            c.BackgroundImageLayout = EstiloPersonalizadoAplicacion.ImagenFondoContextMenuStripEstilo
                        End If
                    Case "MenuGrid"
                        If EstiloPersonalizadoAplicacion.ImagenFondoMenuGrid = String.Empty Then
                            c.BackColor = EstiloPersonalizadoAplicacion.ColorFondoMenuGrid
                        Else
                            c.BackgroundImage = Declaraciones.GLOBAL_ResourceManager.GetObject(EstiloPersonalizadoAplicacion.ImagenFondoMenuGrid)
                            c.BackgroundImageLayout = EstiloPersonalizadoAplicacion.ImagenFondoMenuGridEstilo
                        End If
                    ' The three panels are styled and recursed explicitly, and the container
                    ' itself is not recursed, so the left and right panels receive no styling.
                    Case "ToolStripContainer"
                        Dim contenedor As ToolStripContainer = CType(c, ToolStripContainer)
                        contenedor.ContentPanel.BorderStyle = EstiloPersonalizadoAplicacion.EstiloBordeContentPanel
                        If EstiloPersonalizadoAplicacion.ImagenFondoContentPanel = String.Empty Then
                            contenedor.ContentPanel.BackColor = EstiloPersonalizadoAplicacion.ColorFondoContentPanel
                        Else
                            contenedor.ContentPanel.BackgroundImage = Declaraciones.GLOBAL_ResourceManager.GetObject(EstiloPersonalizadoAplicacion.ImagenFondoContentPanel)
                            contenedor.ContentPanel.BackgroundImageLayout = EstiloPersonalizadoAplicacion.ImagenFondoContentPanelEstilo
                        End If
                        ' Recursing into the ContentPanel styles the controls the form hosts in
                        ' its body.
                        AplicaEstilosPersonalizados(contenedor.ContentPanel)

                        If EstiloPersonalizadoAplicacion.ImagenFondoTopToolStripPanel = String.Empty Then
                            contenedor.TopToolStripPanel.BackColor = EstiloPersonalizadoAplicacion.ColorFondoTopToolStripPanel
                        Else
                            contenedor.TopToolStripPanel.BackgroundImage = Declaraciones.GLOBAL_ResourceManager.GetObject(EstiloPersonalizadoAplicacion.ImagenFondoTopToolStripPanel)
                            contenedor.TopToolStripPanel.BackgroundImageLayout = EstiloPersonalizadoAplicacion.ImagenFondoTopToolStripPanelEstilo
                        End If
                        AplicaEstilosPersonalizados(contenedor.TopToolStripPanel)
                        ' The bottom panel only ever gets a colour; unlike the top panel, it has
                        ' no image option.
                        contenedor.BottomToolStripPanel.BackColor = EstiloPersonalizadoAplicacion.ColorFondoBottomToolStripPanel
                        AplicaEstilosPersonalizados(contenedor.BottomToolStripPanel)
                    Case "ToolStripStatusLabel", "ToolStripStatusButton"
                        c.BackColor = Color.Transparent
                    Case "ToolStrip"
                        If EstiloPersonalizadoAplicacion.ImagenFondoToolStrip = String.Empty Then
                            c.BackColor = EstiloPersonalizadoAplicacion.ColorFondoToolStrip
                        Else
                            c.BackgroundImage = Declaraciones.GLOBAL_ResourceManager.GetObject(EstiloPersonalizadoAplicacion.ImagenFondoToolStrip)
                            c.BackgroundImageLayout = EstiloPersonalizadoAplicacion.ImagenFondoToolStripEstilo
                        End If
                        AplicaEstilosPersonalizados(c)
                    ' These two types reuse the ToolStrip colour and image settings but are not
                    ' recursed into, so their child controls keep their own styling.
                    Case "BarraVentanasAbiertas", "ContenedorHerramientas"
                        If EstiloPersonalizadoAplicacion.ImagenFondoToolStrip = String.Empty Then
                            c.BackColor = EstiloPersonalizadoAplicacion.ColorFondoToolStrip
                        Else
                            c.BackgroundImage = Declaraciones.GLOBAL_ResourceManager.GetObject(EstiloPersonalizadoAplicacion.ImagenFondoToolStrip)
                            c.BackgroundImageLayout = EstiloPersonalizadoAplicacion.ImagenFondoToolStripEstilo
                        End If
                    Case "StatusStrip"
                        If EstiloPersonalizadoAplicacion.ImagenFondoStatusStrip = String.Empty Then
                            c.BackColor = EstiloPersonalizadoAplicacion.ColorFondoStatusStrip
                        Else
                            c.BackgroundImage = Declaraciones.GLOBAL_ResourceManager.GetObject(EstiloPersonalizadoAplicacion.ImagenFondoStatusStrip)
                            c.BackgroundImageLayout = EstiloPersonalizadoAplicacion.ImagenFondoStatusStripEstilo
                        End If
                        ' The cast cannot be Nothing because TypeName already matched
                        ' "StatusStrip". Only ToolStripStatusLabel items lose their borders, and
                        ' other item kinds are left alone.
                        Dim statusStrip As StatusStrip = TryCast(c, StatusStrip)
                        For Each item As ToolStripItem In statusStrip.Items
                            Dim etiqueta As ToolStripStatusLabel = TryCast(item, ToolStripStatusLabel)
                            If etiqueta IsNot Nothing Then
                                etiqueta.BorderSides = ToolStripStatusLabelBorderSides.None
                            End If
                        Next
                        AplicaEstilosPersonalizados(c)
                    ' Both steps have their own Try, so a failure inside this GroupBox's subtree
                    ' is swallowed here and the outer Catch does not run the recursion a second
                    ' time.
                    Case "GroupBox"
                        Try
                            c.BackColor = EstiloPersonalizadoAplicacion.ColorFondoGroupBox
                        Catch
                        End Try
                        Try
                            AplicaEstilosPersonalizados(c)
                        Catch
                        End Try
                    Case "Panel"
                        c.BackColor = EstiloPersonalizadoAplicacion.ColorFondoPanel
                        AplicaEstilosPersonalizados(c)
                    ' If the TabControl rejects the transparent colour, the outer Catch still
                    ' recurses into its pages.
                    Case "TabControl"
                        c.BackColor = Color.Transparent
                        AplicaEstilosPersonalizados(c)
                    Case "TabPage"
                        c.BackColor = EstiloPersonalizadoAplicacion.ColorFondoTabPage
                        AplicaEstilosPersonalizados(c)
                    ' TryCast lets a BotonAmpliarTexto that is not a Button still get the button
                    ' colour, without the flat style that only Button exposes.
                    Case "Button", "BotonAmpliarTexto"
                        Dim boton As Button = TryCast(c, Button)
                        If boton IsNot Nothing Then
                            boton.FlatStyle = EstiloPersonalizadoAplicacion.EstiloBordeButton
                            boton.BackColor = EstiloPersonalizadoAplicacion.ColorFondoButton
                        Else
                            c.BackColor = EstiloPersonalizadoAplicacion.ColorFondoButton
                        End If
                    ' A plain DataGridView is not recursed into, whereas MultiDataGridView below
                    ' gets identical settings plus recursion into its children.
                    Case "DataGridView"
                        Dim dat As DataGridView = CType(c, DataGridView)
                        dat.BackgroundColor = EstiloPersonalizadoAplicacion.ColorFondoDataGridView
                        dat.BorderStyle = EstiloPersonalizadoAplicacion.EstiloBordeDataGridView
                        ' Header BackColor values are only painted when EnableHeadersVisualStyles
                        ' is False; with it True the visual-style renderer draws the headers and
                        ' the two header colours below have no visible effect.
                        dat.EnableHeadersVisualStyles = EstiloPersonalizadoAplicacion.HabilitarEstilosDelSistemaDataGridView
                        dat.ColumnHeadersDefaultCellStyle.BackColor = EstiloPersonalizadoAplicacion.ColorFondoCabeceras
                        dat.ColumnHeadersBorderStyle = EstiloPersonalizadoAplicacion.EstiloBordeCabeceras
                        dat.RowHeadersDefaultCellStyle.BackColor = EstiloPersonalizadoAplicacion.ColorFondoCabecerasRegistros
                        dat.RowHeadersBorderStyle = EstiloPersonalizadoAplicacion.EstiloBordeCabecerasRegistros
                        dat.GridColor = EstiloPersonalizadoAplicacion.ColorGridDataGridView
                    Case "MultiDataGridView"
                        ' If MultiDataGridView does not derive from DataGridView, this CType
                        ' throws and the outer Catch falls back to recursion only.
                        Dim dat As DataGridView = CType(c, DataGridView)
                        dat.BackgroundColor = EstiloPersonalizadoAplicacion.ColorFondoDataGridView
                        dat.BorderStyle = EstiloPersonalizadoAplicacion.EstiloBordeDataGridView
                        dat.EnableHeadersVisualStyles = EstiloPersonalizadoAplicacion.HabilitarEstilosDelSistemaDataGridView
                        dat.ColumnHeadersDefaultCellStyle.BackColor = EstiloPersonalizadoAplicacion.ColorFondoCabeceras
                        dat.ColumnHeadersBorderStyle = EstiloPersonalizadoAplicacion.EstiloBordeCabeceras
                        dat.RowHeadersDefaultCellStyle.BackColor = EstiloPersonalizadoAplicacion.ColorFondoCabecerasRegistros
                        dat.RowHeadersBorderStyle = EstiloPersonalizadoAplicacion.EstiloBordeCabecerasRegistros
                        dat.GridColor = EstiloPersonalizadoAplicacion.ColorGridDataGridView
                        AplicaEstilosPersonalizados(c)
                    Case "PanelAsignacion"
                        c.BackColor = Color.Transparent
                        AplicaEstilosPersonalizados(c)
                    Case "Label"
                        ' Only default-looking labels are recoloured: SystemColors.Control, or
                        ' ARGB (0,255,255,255), which is Color.Transparent. A label without its
                        ' own colour reports its parent's, and parents are recoloured before this
                        ' recursion reaches it, so a label inside an already restyled Panel fails
                        ' this test and keeps the inherited colour.
                        If c.BackColor = SystemColors.Control OrElse (c.BackColor.R = 255 And c.BackColor.G = 255 And c.BackColor.B = 255 And c.BackColor.A = 0) Then
                            c.BackColor = EstiloPersonalizadoAplicacion.ColorFondoLabel
                        End If
                    Case "LinkLabel"
                        c.BackColor = EstiloPersonalizadoAplicacion.ColorFondoLinkLabel
                    Case "SplitContainer"
                        c.BackColor = EstiloPersonalizadoAplicacion.ColorFondoSplitContainer
                        AplicaEstilosPersonalizados(c)
                    Case "SplitterPanel"
                        c.BackColor = EstiloPersonalizadoAplicacion.ColorFondoSplitterPanel
                        AplicaEstilosPersonalizados(c)
                    Case "TableLayoutPanel"
                        c.BackColor = EstiloPersonalizadoAplicacion.ColorFondoTableLayoutPanel
                        AplicaEstilosPersonalizados(c)
                    Case "ListView"
                        Dim listview As ListView = CType(c, ListView)
                        listview.BackColor = EstiloPersonalizadoAplicacion.ColorFondoListView
                        listview.BorderStyle = BorderStyle.None
                        AplicaEstilosPersonalizados(c)
                    Case "FlowLayoutPanel"
                        If EstiloPersonalizadoAplicacion.ImagenFondoFlowLayoutPanel = String.Empty Then
                            c.BackColor = EstiloPersonalizadoAplicacion.ColorFondoFlowLayoutPanel
                        Else
                            c.BackgroundImage = Declaraciones.GLOBAL_ResourceManager.GetObject(EstiloPersonalizadoAplicacion.ImagenFondoFlowLayoutPanel)
                            c.BackgroundImageLayout = EstiloPersonalizadoAplicacion.ImagenFondoFlowLayoutPanelEstilo
                        End If
                        AplicaEstilosPersonalizados(c)
                    Case "LabelVerticalImagen"
                        c.BackColor = EstiloPersonalizadoAplicacion.ColorFondoLabelVertical
                    ' Only button-looking check boxes are restyled as buttons; ordinary ones are
                    ' skipped through Continue For and are neither coloured nor recursed into.
                    Case "CheckBox", "CheckBoxI"
                        Dim checkBox As CheckBox = CType(c, CheckBox)
                        If checkBox.Appearance = Appearance.Button Then
                            checkBox.FlatStyle = EstiloPersonalizadoAplicacion.EstiloBordeButton
                            checkBox.BackColor = EstiloPersonalizadoAplicacion.ColorFondoButton
                        Else
                            Continue For
                        End If
                    Case "PictureBox", "PictureBoxI"
                        ' The border is always removed, while the colour follows the same
                        ' default-colour test as Label.
                        Dim imagen As PictureBox = CType(c, PictureBox)
                        imagen.BorderStyle = BorderStyle.None
                        If imagen.BackColor = SystemColors.Control OrElse (imagen.BackColor.R = 255 And imagen.BackColor.G = 255 And imagen.BackColor.B = 255 And imagen.BackColor.A = 0) Then
                            imagen.BackColor = EstiloPersonalizadoAplicacion.ColorFondoPictureBox
                        End If
                    ' The whole subtree of a ControlAsistente is left untouched.
                    Case "ControlAsistente"
                        Continue For
                    ' Unrecognised types keep their own look, but their children are still
                    ' visited.
                    Case Else
                        AplicaEstilosPersonalizados(c)
                End Select
            Catch
                AplicaEstilosPersonalizados(c)
            End Try
        Next

    End Sub

#End Region

    ''' <summary>
    ''' Gestiona el click en el menu contextual de las barras de herramientas del formulario: bloqueo y visibilidad de las barras
    ''' </summary>
    Private Shared Sub ClickMenusFormulario(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs)
        ' Counts the currently visible toolbars, so the last visible one can never be hidden.
        Dim cont As Integer = 0
        Dim contextMenu As ContextMenuStrip = CType(sender, ContextMenuStrip)
        ' The menu must have been opened over a ToolStripPanel of a GalvaraFormBusqueda; any
        ' other source makes these casts throw.
        Dim toolstrip As ToolStripPanel = CType(contextMenu.SourceControl, ToolStripPanel)
        Dim formulario As GalvaraFormBusqueda = CType(toolstrip.ParentForm, GalvaraFormBusqueda)
        Dim contenedor As ToolStripContainer = formulario.ToolStripContainer

        ' Each menu item's Tag holds either the ToolStrip it toggles or a command string
        ' ("Separador", "Bloqueo"); for a toolbar, its Name becomes the Case key.
        Dim toolstripSeleccionado As ToolStrip = TryCast(e.ClickedItem.Tag, ToolStrip)
        Dim toolstripold As ToolStrip
        Dim tag As String

        If toolstripSeleccionado IsNot Nothing Then
            tag = toolstripSeleccionado.Name
        Else
            tag = CType(e.ClickedItem.Tag, String)
        End If
        Select Case tag
            ' Clicks on separator items are ignored.
            Case "Separador"
            Case "Bloqueo"
                Dim grip As ToolStripGripStyle
                ' The item's image acts as its check mark: having an image means the bars are
                ' locked, so the click unlocks them by showing the grips, and the reverse.
                If Not e.ClickedItem.Image Is Nothing Then
                    e.ClickedItem.Image = Nothing
                    grip = ToolStripGripStyle.Visible
                Else
                    e.ClickedItem.Image = My.Resources.CheckSi
                    grip = ToolStripGripStyle.Hidden
                End If
                ' The same grip style goes to every toolbar in the top panel, so locking and
                ' unlocking always apply to all bars together.
                For Each toolstripold In contenedor.TopToolStripPanel.Controls
                    toolstripold.GripStyle = grip
                Next
            Case Else
                For Each toolstripold In contenedor.TopToolStripPanel.Controls
                    If toolstripold.Visible Then
                        cont = cont + 1
                    End If
                Next
                ' With two bars visible, clicking a visible one hides it and clears its mark. With
                ' only one visible, clicking it keeps it shown and just sets the check image
                ' again.
                If toolstripSeleccionado.Visible AndAlso cont > 1 Then
                    e.ClickedItem.Image = Nothing
                    toolstripSeleccionado.Visible = False
                Else
                    e.ClickedItem.Image = My.Resources.CheckSi
                    toolstripSeleccionado.Visible = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Carga los iconos del arbol de botones en el menu
    ''' </summary>
    Public Shared Sub CargaIconosMenuPrincipal(ByRef menu As MenuStrip)
        Dim bmp As Image
        ' Every top-level item must be a ToolStripMenuItem for this loop to proceed, and those
        ' top-level items get no icon themselves; only their dropdown descendants do.
        For Each itemMenu As ToolStripMenuItem In menu.Items
            For Each item As ToolStripItem In itemMenu.DropDownItems
                Try
                    ' The exact type name check skips separators and other item kinds without an
                    ' exception.
                    If TypeName(item) = "ToolStripMenuItem" Then
                        ' The item's Tag is used as a resource name. TryCast leaves bmp Nothing
                        ' when the resource is missing or is not an Image, and in that case the
                        ' item keeps whatever icon it already had.
                        bmp = TryCast(Declaraciones.GLOBAL_ResourceManager.GetObject(CStr(Datos.IsNullOrNothing(item.Tag, String.Empty))), Image)
                        If Not bmp Is Nothing Then
                            item.Image = bmp
                        End If
                        ' An exception anywhere in this item's lookup skips its descendants too,
                        ' because this call is inside the same Try.
                        CargaIconosMenuHijo(CType(item, ToolStripMenuItem))
                    End If
                Catch
                End Try
            Next
        Next
    End Sub

    ''' <summary>
    ''' Carga los iconos del arbol de botones en el menu
    ''' </summary>
    Private Shared Sub CargaIconosMenuHijo(ByRef menu As ToolStripMenuItem)
        Dim bmp As Image
        ' Same per-item rule as CargaIconosMenuPrincipal, applied recursively so submenus of any
        ' depth get their icons.
        For Each item As ToolStripItem In menu.DropDownItems
            Try
                If TypeName(item) = "ToolStripMenuItem" Then
                    bmp = TryCast(Declaraciones.GLOBAL_ResourceManager.GetObject(CStr(Datos.IsNullOrNothing(item.Tag, String.Empty))), Image)
                    If Not bmp Is Nothing Then
                        item.Image = bmp
                    End If
                    CargaIconosMenuHijo(CType(item, ToolStripMenuItem))
                End If
            Catch
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Elimina la barra del formuilario de busqueda
    ''' </summary>
    Public Shared Sub EliminaBarra(ByRef barra As ToolStrip)
        ' The bar stays in its container, empty and hidden, rather than being removed from the
        ' form.
        barra.Items.Clear()
        barra.Visible = False
    End Sub

    ''' <summary>
    ''' Elimina un boton de una determinada barra 
    ''' </summary>
    Public Shared Sub EliminaBotonBarra(ByRef barra As ToolStrip, ByRef boton As ToolStripButton)
        barra.Items.Remove(boton)
        ' For a bar with a single button, removing it leaves Count at 0, so the bar is hidden
        ' instead of showing as an empty strip.
        If barra.Items.Count = 0 Then
            barra.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Método estático que obtiene los parámetros y la describicpión de los filtros informados en una determinada agrupación
    ''' </summary>
    Public Shared Sub CogeInformacionFiltros(ByRef groupBox As GroupBox, ByRef parametros As Datos.GestorParametros, ByRef cadenaFiltrado As String)
        ' When groupBox is Nothing, both parametros and cadenaFiltrado come back exactly as passed
        ' in.
        If groupBox IsNot Nothing Then
            For Each control As Control In groupBox.Controls
                ' Only direct children implementing IFiltro are read; filters nested inside panels
                ' within the GroupBox are not found.
                Dim filtro1 As IFiltro = TryCast(control, IFiltro)
                If filtro1 IsNot Nothing Then
                    ' Parameters from the cloned collection are added to the caller's collection
                    ' under their own ParameterName.
                    For Each parametro As SqlClient.SqlParameter In filtro1.Parametros.Clonar().Values
                        parametros.Add(parametro.ParameterName, parametro)
                    Next
                    ' Filter texts are appended in Controls order with nothing inserted between
                    ' them, so any joining text has to come from each filter's CadenaFiltrado.
                    cadenaFiltrado = cadenaFiltrado & filtro1.CadenaFiltrado
                End If
            Next
        End If
    End Sub

End Class
End Namespace
