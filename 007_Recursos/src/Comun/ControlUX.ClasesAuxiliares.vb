' Helper types nested in ControlUX. CogerRecurso reads a localized string from an assembly's
' resources with a fallback, and CalculaColorContrastadoTexto picks black or white text for a
' background colour. InfoRegistro is an id/name pair. DatoContactoManager ties the rows of a
' DataTable to a dropdown menu and two text boxes, with row i matching menu item i.
' TreeViewManager spreads a user's check on a tree node to its ancestors and descendants.
' EfectoGraficoAtencion blinks a coloured frame behind a control with a timer, and
' EstiloPersonalizadoAplicacion holds shared colours and layouts.
Imports Recursos.Comun.Datos

Namespace Comun

  Partial Public Class ControlUX

    ''' <summary>
    ''' Looks up clave in the resource base name archivo of ensamblado, using the culture named by
    ''' GLOBAL_IdiomaActual, but only while GLOBAL_PermitirEscogerIdiomas is True. Otherwise valor
    ''' stays empty and the caller's fallback is returned. Failures inside GetString are swallowed,
    ''' so a bad key or a missing resource set also ends in the fallback.
    ''' </summary>
    Public Overloads Shared Function CogerRecurso(ByVal clave As String, ByVal valorSiNoEncontrado As String, ByVal ensamblado As System.Reflection.Assembly, ByVal archivo As String) As String
      Dim valor As String = String.Empty
      Dim gestorRecursos As System.Resources.ResourceManager
      Try
        If GLOBAL_PermitirEscogerIdiomas = True Then
          ' A new ResourceManager is built on every call, with no caching between lookups.
          gestorRecursos = New System.Resources.ResourceManager(archivo, ensamblado)
          Dim cultureinfo As New System.Globalization.CultureInfo(GLOBAL_IdiomaActual)
          Try
            valor = gestorRecursos.GetString(clave, cultureinfo)
          Catch

          End Try
        End If
        ' With VB string comparison, a Nothing returned by GetString for a missing key equals
        ' String.Empty, so that case also returns valorSiNoEncontrado.
        If valor = String.Empty Then
          Return valorSiNoEncontrado
        Else

          Return valor
        End If
      Catch
        ' Errors outside the inner Try, such as an unknown culture name in GLOBAL_IdiomaActual,
        ' return an empty string here, not the fallback value.
        Return String.Empty
      Finally
        gestorRecursos = Nothing
      End Try
    End Function

    ''' <summary>
    ''' Applies GLOBAL_IdiomaActual as the UI culture. Unlike CogerRecurso it has no error handling,
    ''' so a bad culture name reaches the caller.
    ''' </summary>
    Public Shared Sub ActualizaIdiomaAplicacion()
      My.Application.ChangeUICulture(GLOBAL_IdiomaActual)

    End Sub

    ''' <summary>
    ''' Starts from black and leaves it for White or a colour whose Name is "0", as an empty Color
    ''' reports. Otherwise it compares HSL brightness with a threshold that depends on the hue band.
    ''' Pure blue (hue 240, brightness 0.5) falls below 0.7 and gets white. Pure yellow (hue 60,
    ''' brightness 0.5) is not below 0.3 and gets black. Pure red (hue 0, brightness 0.5) is not
    ''' below 0.5 and gets black.
    ''' </summary>
    Public Shared Function CalculaColorContrastadoTexto(ByVal backColor As Color) As Color
      Dim colorTexto As Color = Color.Black
      Try
        If backColor <> Color.White AndAlso backColor.Name <> "0" Then
          Dim umbral As Single
          If Datos.Between(backColor.GetHue(), 45, 75) Then
            umbral = 0.3F
          ElseIf Datos.Between(backColor.GetHue(), 220, 280) Then
            umbral = 0.7F
          Else
            umbral = 0.5F
          End If
          If backColor.GetBrightness() < umbral Then
            colorTexto = Color.White
          Else
            colorTexto = Color.Black
          End If
        End If
      Catch ex As Exception
        ' Errors are logged and the colour chosen so far, black by default, is returned.
        ControlErrores.LogModulo(ex)
      End Try
      Return colorTexto
    End Function

    ''' <summary>
    ''' Plain holder pairing an integer id with a name, both set in the constructor and writable
    ''' afterwards.
    ''' </summary>
    Public Class InfoRegistro

      Private iId As Integer
      Private sNombre As String

      Public Property Id() As Integer
        Get
          Return iId
        End Get
        Set(ByVal Value As Integer)
          iId = Value
        End Set
      End Property

      Public Property Nombre() As String
        Get
          Return sNombre
        End Get
        Set(ByVal Value As String)
          sNombre = Value
        End Set
      End Property

      Public Sub New(ByVal idRegistro As Integer, ByVal nombreRegistro As String)
        iId = idRegistro
        sNombre = nombreRegistro
      End Sub

    End Class


#Region "DatoContactoManager"
    ''' <summary>
    ''' Keeps one DataTable row per dropdown item in the same order and reads the columns Nombre,
    ''' Dato and Descripcion. An item's text gets a leading "*" when its row has a non-empty Dato.
    ''' Edits in the text boxes are written back to the selected row when each box loses focus.
    ''' </summary>
    Public Class DatoContactoManager

      ''' <summary>
      ''' Index of the row currently shown. It is set by EventoMenuClick and used by both LostFocus
      ''' handlers, so it is valid only while menu items and table rows stay aligned one to one.
      ''' </summary>
      Private iIndice As Integer
      Private myDataTable As DataTable
      Private myToolStripMenuItem As ToolStripMenuItem
      Private WithEvents myTextBoxDato As TextBox
      Private WithEvents myTextBoxDescripcion As TextBox
      Private WithEvents myButton As Button

      ''' <summary>
      ''' Only the references are kept. The table needs at least one row, and the menu should start
      ''' with no dropdown items, because item 0 is selected right after Inicializa adds one item
      ''' per row.
      ''' </summary>
      Public Sub New(ByRef dataTable As DataTable, ByRef menu As ToolStripMenuItem, ByRef textBoxDato As TextBox, ByRef textBoxDescripcion As TextBox, ByRef button As Button)

        ' Transporte de parámetros
        myDataTable = dataTable
        myToolStripMenuItem = menu
        myTextBoxDato = textBoxDato
        myTextBoxDescripcion = textBoxDescripcion
        myButton = button

        ' Must run before the first selection, which looks up item 0 and row 0.
        Inicializa()

        ' Selecciona el primer tipo de contacto.

        EventoMenuClick(myToolStripMenuItem.DropDownItems(0), Nothing)

      End Sub

      ''' <summary>
      ''' Adds one dropdown item per row in table order and hooks each to EventoMenuClick. For
      ''' example, rows (Teléfono, "123") and (Fax, null) give the items "*Teléfono" and "Fax".
      ''' </summary>
      Private Sub Inicializa()

        Dim drFila As DataRow

        For Each drFila In myDataTable.Rows
          ' A null Dato and an empty Dato both count as no data, so neither gets the "*" marker.
          If drFila.IsNull("Dato") Then
            myToolStripMenuItem.DropDownItems.Add(CType(drFila("Nombre"), String))
          Else
            If CType(drFila("Dato"), String) = String.Empty Then
              myToolStripMenuItem.DropDownItems.Add(CType(drFila("Nombre"), String))
            Else
              myToolStripMenuItem.DropDownItems.Add("*" & CType(drFila("Nombre"), String))
            End If
          End If

          ' Asigna la sub al evento click de cada subelemento del objeto ToolStripMenuItem
          AddHandler myToolStripMenuItem.DropDownItems(myToolStripMenuItem.DropDownItems.Count - 1).Click, AddressOf EventoMenuClick

        Next drFila

      End Sub


      ''' <summary>
      ''' The position of the clicked item in the dropdown is used as the row index. DBNull fields
      ''' are shown as empty text, and the parent menu caption becomes the plain Nombre without the
      ''' "*".
      ''' </summary>
      Private Sub EventoMenuClick(ByVal sender As Object, ByVal e As EventArgs)

        ' Recupera el subelemento que lanzó la sub
        Dim objeto As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        ' Recupera el índice dentro del ToolStripMenuItem
        iIndice = myToolStripMenuItem.DropDownItems.IndexOf(objeto)

        ' Muestra el dato Interno del ToolStripMenuItem seleccionado en el TextBox.
        Dim drAux As DataRow = myDataTable.Rows(iIndice)

        If drAux.IsNull("Dato") Then
          myTextBoxDato.Text = String.Empty
        Else
          myTextBoxDato.Text = CType(drAux("Dato"), String)
        End If

        If drAux.IsNull("Descripcion") Then
          myTextBoxDescripcion.Text = String.Empty
        Else
          myTextBoxDescripcion.Text = CType(drAux("Descripcion"), String)
        End If

        ' Asigna el nombre al ToolStripMenuItem
        drAux = Nothing
        myToolStripMenuItem.Text = CType(myDataTable.Rows(iIndice)("Nombre"), String)
        ' Focus goes to the Dato box, so its LostFocus handler will later write back into this
        ' same row.
        myTextBoxDato.Focus()

      End Sub

      '////////////////////////////////////////////////////////////////////
      ' Los siguientes eventos hacen el control general del grupo.
      '////////////////////////////////////////////////////////////////////

      Private Sub myTextBoxDato_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles myTextBoxDato.LostFocus
        ' Keeps row and marker in step with the rule in Inicializa. Text is stored and the item
        ' gets "*"; empty text stores DBNull and the plain name is restored.
        If myTextBoxDato.Text <> String.Empty Then
          ' vemos si el dato Interno tiene texto.
          myDataTable.Rows(iIndice)("Dato") = myTextBoxDato.Text
          myToolStripMenuItem.DropDownItems(iIndice).Text = "*" & CType(myDataTable.Rows(iIndice)("Nombre"), String)
        Else
          myDataTable.Rows(iIndice)("Dato") = System.DBNull.Value
          myToolStripMenuItem.DropDownItems(iIndice).Text = CType(myDataTable.Rows(iIndice)("Nombre"), String)
        End If
      End Sub

      ''' <summary>
      ''' A description is kept only while the Dato box has text. Otherwise it is cleared to DBNull
      ''' even if something was typed.
      ''' </summary>
      Private Sub myTextBoxDescripcion_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles myTextBoxDescripcion.LostFocus
        ' Solo introducimos la descripcion si hay un Dato
        If myTextBoxDato.Text <> String.Empty Then
          If myTextBoxDescripcion.Text <> "" Then
            myDataTable.Rows(iIndice)("Descripcion") = myTextBoxDescripcion.Text
          Else
            myDataTable.Rows(iIndice)("Descripcion") = System.DBNull.Value
          End If
        Else
          myDataTable.Rows(iIndice)("Descripcion") = System.DBNull.Value
        End If
      End Sub

      ''' <summary>
      ''' Opens the type list, so the button works as a second way into the same menu.
      ''' </summary>
      Private Sub myButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myButton.Click
        myToolStripMenuItem.ShowDropDown()
      End Sub

    End Class
#End Region

#Region "TreeViewManager"
    ''' <summary>
    ''' When AutoSeleccion is on, a user check on a node is cancelled and replaced by a cascade.
    ''' Checking a node checks all its ancestors and descendants. Unchecking a node unchecks its
    ''' descendants, and also its parent when no sibling stays checked. DespuesCheck is raised for
    ''' each node the cascade sets, and AutoSeleccionRealizada once per user action.
    ''' </summary>
    Public Class TreeViewManager

      ''' <summary>
      ''' Raised once after a cascade started by a user check, after every DespuesCheck of that
      ''' cascade.
      ''' </summary>
      Public Event AutoSeleccionRealizada(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
      ''' <summary>
      ''' Raised for each node this class sets, with TreeViewAction.Unknown, because the TreeView's
      ''' own check was cancelled.
      ''' </summary>
      Public Event DespuesCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)

      Private WithEvents myTreeView As TreeView
      Private bAutoSeleccion As Boolean
      ''' <summary>
      ''' True while a cascade runs. Each Checked assignment inside it fires BeforeCheck again, and
      ''' this flag makes that handler and the public cascade methods return at once.
      ''' </summary>
      Private bSwitch As Boolean
      ''' <summary>
      ''' True while BeforeCheck is running its own cascade, so it does not start a second one.
      ''' </summary>
      Private bSwitchEvento As Boolean

      Public ReadOnly Property TreeView() As TreeView
        Get
          Return myTreeView
        End Get
      End Property

      Public Property AutoSeleccion() As Boolean
        Get
          Return bAutoSeleccion
        End Get
        Set(ByVal Value As Boolean)
          bAutoSeleccion = Value
        End Set
      End Property

      Public Sub New(ByRef treeView As TreeView)
        myTreeView = treeView
        bAutoSeleccion = False
      End Sub

      ''' <summary>
      ''' autoSeleccion is passed ByRef but only read.
      ''' </summary>
      Public Sub New(ByRef treeView As TreeView, ByRef autoSeleccion As Boolean)
        myTreeView = treeView
        bAutoSeleccion = autoSeleccion
      End Sub

      ''' <summary>
      ''' Does nothing when no node is selected.
      ''' </summary>
      Public Sub SeleccionaGrupoNodos()
        If myTreeView.SelectedNode Is Nothing Then
          Exit Sub
        End If
        Me.SeleccionaGrupoNodos(myTreeView.SelectedNode)
      End Sub

      ''' <summary>
      ''' Ancestors are gathered from the parent up to the root, then checked root first, then the
      ''' node, then its descendants depth-first. For Root &gt; A &gt; B, with B having a child C, a
      ''' call on B checks Root, A, B, C. DespuesCheck is raised even for nodes that were already
      ''' checked.
      ''' </summary>
      Public Sub SeleccionaGrupoNodos(ByRef nodoActual As TreeNode)
        Dim al As New ArrayList
        Dim x As Integer
        Dim nodo As TreeNode

        If bSwitch = True Then
          Exit Sub
        Else
          bSwitch = True
        End If

        nodo = nodoActual

        If Not nodo.Parent Is Nothing Then

          While Not nodo.Parent Is Nothing
            nodo = nodo.Parent
            al.Add(nodo)
          End While

          If al.Count > 0 Then

            For x = al.Count - 1 To 0 Step -1
              nodo = CType(al(x), TreeNode)
              nodo.Checked = True
              RaiseEvent DespuesCheck(Me, New TreeViewEventArgs(nodo, TreeViewAction.Unknown))
            Next x

          End If

        End If

        nodoActual.Checked = True
        RaiseEvent DespuesCheck(Me, New TreeViewEventArgs(nodoActual, TreeViewAction.Unknown))

        For Each nodo In nodoActual.Nodes
          nodo.Checked = True
          RaiseEvent DespuesCheck(Me, New TreeViewEventArgs(nodo, TreeViewAction.Unknown))
          SeleccionaGrupoNodosHijos(nodo)
        Next

        bSwitch = False

      End Sub

      ''' <summary>
      ''' Pre-order walk: each child is checked and reported before its own children.
      ''' </summary>
      Private Sub SeleccionaGrupoNodosHijos(ByRef nodoPadre As TreeNode)

        Dim nodo As TreeNode

        For Each nodo In nodoPadre.Nodes
          nodo.Checked = True
          RaiseEvent DespuesCheck(Me, New TreeViewEventArgs(nodo, TreeViewAction.Unknown))
          SeleccionaGrupoNodosHijos(nodo)
        Next

      End Sub

      Public Sub DeseleccionaGrupoNodos()
        If myTreeView.SelectedNode Is Nothing Then
          Exit Sub
        End If
        Me.DeseleccionaGrupoNodos(myTreeView.SelectedNode)
      End Sub

      ''' <summary>
      ''' Descendants are gathered in post-order, then unchecked in reverse so each node goes before
      ''' its descendants. For N with children A (child A1) and B, the list is A1, A, B, and the
      ''' unchecking order is B, A, A1, then N.
      ''' </summary>
      Public Sub DeseleccionaGrupoNodos(ByRef nodoActual As TreeNode)

        Dim al As New ArrayList
        Dim x As Integer
        Dim nodo As TreeNode

        If bSwitch = True Then
          ' Hay otro evento funcionando.
          Exit Sub
        Else
          bSwitch = True
        End If

        For Each nodo In nodoActual.Nodes
          DeseleccionaGrupoNodosHijos(nodo, al)
          al.Add(nodo)
        Next

        If al.Count > 0 Then
          For x = al.Count - 1 To 0 Step -1
            nodo = CType(al(x), TreeNode)
            nodo.Checked = False
            RaiseEvent DespuesCheck(Me, New TreeViewEventArgs(nodo, TreeViewAction.Unknown))
          Next x
        End If

        nodoActual.Checked = False
        RaiseEvent DespuesCheck(Me, New TreeViewEventArgs(nodoActual, TreeViewAction.Unknown))


        Dim bMantenerPadre As Boolean
        ' Only the immediate parent is reconsidered. Grandparents stay checked even if their whole
        ' branch is now unchecked.
        If Not nodoActual.Parent Is Nothing Then

          ' The loop also sees nodoActual, which is already unchecked, so only a checked sibling
          ' keeps the parent checked.
          For Each nodo In nodoActual.Parent.Nodes
            If nodo.Checked = True Then
              ' El padre no cambia de estado.
              bMantenerPadre = True
              Exit For
            End If
          Next

          If bMantenerPadre = False Then
            nodoActual.Parent.Checked = False
            RaiseEvent DespuesCheck(Me, New TreeViewEventArgs(nodoActual.Parent, TreeViewAction.Unknown))
          End If

        End If

        bSwitch = False

      End Sub

      ''' <summary>
      ''' Appends each node after all its descendants, sharing one list across the recursion.
      ''' </summary>
      Private Sub DeseleccionaGrupoNodosHijos(ByRef nodoPadre As TreeNode, ByRef arrayList As ArrayList)

        Dim nodo As TreeNode

        For Each nodo In nodoPadre.Nodes
          DeseleccionaGrupoNodosHijos(nodo, arrayList)
          arrayList.Add(nodo)
        Next

      End Sub

      ''' <summary>
      ''' Checks every node in the tree whatever the AutoSeleccion setting. Unlike
      ''' SeleccionaGrupoNodos, it raises DespuesCheck only for nodes whose state actually changes.
      ''' </summary>
      Public Sub SeleccionarTodo()

        If bSwitch = True Then
          Exit Sub
        Else
          bSwitch = True
        End If

        Dim nodo As TreeNode

        For Each nodo In myTreeView.Nodes
          If nodo.Checked = False Then
            nodo.Checked = True
            RaiseEvent DespuesCheck(Me, New TreeViewEventArgs(nodo, TreeViewAction.Unknown))
          End If
          Me.SeleccionarTodoHijos(nodo)
        Next

        bSwitch = False

      End Sub

      ''' <summary>
      ''' Same walk for the subtrees of each root node.
      ''' </summary>
      Private Sub SeleccionarTodoHijos(ByRef nodoPadre As TreeNode)

        Dim nodo As TreeNode

        For Each nodo In nodoPadre.Nodes
          If nodo.Checked = False Then
            nodo.Checked = True
            RaiseEvent DespuesCheck(Me, New TreeViewEventArgs(nodo, TreeViewAction.Unknown))
          End If
          Me.SeleccionarTodoHijos(nodo)
        Next

      End Sub

      ''' <summary>
      ''' e.Node.Checked still holds the state before the click, so an unchecked node gets the
      ''' select cascade and a checked one the deselect cascade.
      ''' </summary>
      Private Sub myTreeView_BeforeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles myTreeView.BeforeCheck

        ' Si hay AutoSelccion y este evento no provoca el lanzamiento de otro evento similar
        ' haremos que el evento sea mas amplio y cubra todo el grupo.

        If AutoSeleccion = True AndAlso bSwitchEvento = False AndAlso bSwitch = False Then
          ' Cancelling drops the user's own toggle. The node's final state comes from the explicit
          ' assignment inside the cascade, whose BeforeCheck is ignored because bSwitch is then
          ' set.
          e.Cancel = True
          bSwitchEvento = True
          If e.Node.Checked = False Then
            Me.SeleccionaGrupoNodos(e.Node)
          Else
            Me.DeseleccionaGrupoNodos(e.Node)
          End If

          RaiseEvent AutoSeleccionRealizada(Me, New TreeViewEventArgs(e.Node, System.Windows.Forms.TreeViewAction.Unknown))
          bSwitchEvento = False
        End If

      End Sub

    End Class
#End Region

#Region "EstiloPersonalizadoAplicacion"
    ''' <summary>
    ''' Shared, writable palette read from elsewhere. Color is a value type, so fields set from
    ''' Color1–Color4 copy those values at type initialisation, and changing Color1 later does not
    ''' change ColorFondoFormulario or the other copies.
    ''' </summary>
    Public NotInheritable Class EstiloPersonalizadoAplicacion

      '///////////////////////////////////////////////
      '// Estilos Generales
      '///////////////////////////////////////////////

      ' Colores comunes, (Quitar Azules).
      Public Shared Color1 As Color = Color.FromArgb(249, 249, 255) ' GhostWhite
      Public Shared Color2 As Color = Color.FromArgb(242, 242, 255)
      Public Shared Color3 As Color = Color.FromArgb(237, 237, 248) ' Gris claro
      Public Shared Color4 As Color = Color.FromArgb(216, 216, 229) ' Gris
      ' Color usado en el dataGrid general
      Public Shared ColorGrid As Color = Color.FromArgb(228, 228, 235)


      '****************************************************
      'Fondo de formulario
      '****************************************************

      Public Shared ColorFondoFormulario As Color = Color1
      Public Shared ImagenFondoFormulario As String = String.Empty
      Public Shared ImagenFondoFormularioEstilo As ImageLayout = ImageLayout.Stretch


      '****************************************************
      '****************************************************
      'MenuStrip
      '****************************************************
      '****************************************************

      Public Shared ColorFondoMenuStrip As Color = Color4
      Public Shared ImagenFondoMenuStrip As String = String.Empty
      Public Shared ImagenFondoMenuStripEstilo As ImageLayout = ImageLayout.Stretch

      '****************************************************
      '****************************************************
      'ContextMenuStrip
      '****************************************************
      '****************************************************
      Public Shared ColorFondoContextMenuStrip As Color = Color2
      Public Shared ImagenFondoContextMenuStrip As String = String.Empty
      Public Shared ImagenFondoContextMenuStripEstilo As ImageLayout = ImageLayout.Stretch
      Public Shared ColorFondoMenuGrid As Color = Color2
      Public Shared ImagenFondoMenuGrid As String = String.Empty
      Public Shared ImagenFondoMenuGridEstilo As ImageLayout = ImageLayout.Stretch

      '****************************************************
      '****************************************************
      'ContentPanel
      '****************************************************
      '****************************************************

      Public Shared EstiloBordeContentPanel As BorderStyle = BorderStyle.None
      Public Shared ColorFondoContentPanel As Color = Color1
      Public Shared ImagenFondoContentPanel As String = String.Empty
      Public Shared ImagenFondoContentPanelEstilo As ImageLayout = ImageLayout.Stretch

      '****************************************************
      '****************************************************
      'ToolStripPanel
      '****************************************************
      '****************************************************

      Public Shared ColorFondoTopToolStripPanel As Color = Color3
      Public Shared ImagenFondoTopToolStripPanel As String = String.Empty
      Public Shared ImagenFondoTopToolStripPanelEstilo As ImageLayout = ImageLayout.Stretch
      Public Shared ColorFondoBottomToolStripPanel As Color = Color3

      '****************************************************
      '****************************************************
      ' ToolStrip
      '****************************************************
      '****************************************************

      Public Shared ColorFondoToolStrip As Color = Color3
      Public Shared ImagenFondoToolStrip As String = String.Empty
      Public Shared ImagenFondoToolStripEstilo As ImageLayout = ImageLayout.Stretch

      '****************************************************
      '****************************************************
      ' StatusStrip
      '****************************************************
      '****************************************************

      Public Shared ColorFondoStatusStrip As Color = Color3
      Public Shared ImagenFondoStatusStrip As String = String.Empty
      Public Shared ImagenFondoStatusStripEstilo As ImageLayout = ImageLayout.Stretch


      '////////////////////////////////////////////////
      'Controles comunes
      '////////////////////////////////////////////////

      '****************************************************
      '****************************************************
      'ColorFondoGalvaraFormModi
      '****************************************************
      '****************************************************
      Public Shared ColorFondoGalvaraFormModi As Color = Color1
      Public Shared ColorFondoGroupBox As Color = Color.Transparent
      Public Shared ColorFondoPanel As Color = Color.Transparent


      '****************************************************
      '****************************************************
      'Button
      '****************************************************
      '****************************************************
      Public Shared EstiloBordeButton As FlatStyle = FlatStyle.Popup
      Public Shared ColorFondoButton As Color = Color2
      '****************************************************
      '****************************************************
      'DataGridView
      '****************************************************
      '****************************************************
      Public Shared ColorFondoDataGridView As Color = Color3
      ' Tal y como lo tenemos puesto Set de momento asignamos el color
      ' a las lineas del grid, por que cogeria toda la lista de estudios
      Public Shared ColorGridDataGridView As Color = ColorGrid
      Public Shared ColorGridDesactualizadoDataGridView As Color = Color.Gray
      Public Shared EstiloBordeDataGridView As BorderStyle = BorderStyle.None
      Public Shared HabilitarEstilosDelSistemaDataGridView As Boolean = False

      ' Fondo de las cabeceras.
      Public Shared ColorFondoCabeceras As Color = Color4
      Public Shared EstiloBordeCabeceras As DataGridViewHeaderBorderStyle = DataGridViewHeaderBorderStyle.Single
      ' Fondo de las cabeceras de los registros.
      Public Shared ColorFondoCabecerasRegistros As Color = Color4
      Public Shared EstiloBordeCabecerasRegistros As DataGridViewHeaderBorderStyle = DataGridViewHeaderBorderStyle.Single

      '****************************************************
      '****************************************************
      'Label
      '****************************************************
      '****************************************************
      Public Shared ColorFondoLabel As Color = Color.Transparent
      Public Shared ColorFondoLinkLabel As Color = Color.Transparent
      Public Shared ColorFondoTabPage As Color = Color1
      Public Shared ColorFondoSplitContainer As Color = Color.Transparent
      Public Shared ColorFondoSplitterPanel As Color = Color.Transparent
      Public Shared ColorFondoTableLayoutPanel As Color = Color.Transparent
      Public Shared ColorFondoListView As Color = Color1

      '****************************************************
      '****************************************************
      'FlowLayoutPanel
      '****************************************************
      '****************************************************
      Public Shared ColorFondoFlowLayoutPanel As Color = Color1
      Public Shared ImagenFondoFlowLayoutPanel As String = String.Empty
      Public Shared ImagenFondoFlowLayoutPanelEstilo As ImageLayout = ImageLayout.Stretch
      '****************************************************
      '****************************************************
      'LabelVertical
      '****************************************************
      '****************************************************
      Public Shared ColorFondoLabelVertical As Color = Color.Transparent
      Public Shared ColorFondoPictureBox As Color = Color3
    End Class


#End Region


#Region "Clase Efecto Gráfico Atención"

    ''' <summary>
    ''' Shows a Label of the chosen colour, sized larger than the control by AnchoBorde on each
    ''' side, in the same parent and just behind it. Each timer tick toggles its visibility, which
    ''' draws a blinking frame around the control. At the end the label is either left showing or
    ''' removed, and the timer stopped.
    ''' </summary>
    Public Class EfectoGraficoAtencion

      Private myControl As Control
      Private WithEvents myTimer As Timer
      ''' <summary>
      ''' Timer interval in milliseconds, copied to the timer only in Iniciar, so later changes
      ''' apply at the next start.
      ''' </summary>
      Private iIntervalo As Integer = 500
      ''' <summary>
      ''' Visibility toggles happen on counter values 0 through Repeticiones, so the default of 5
      ''' gives 6 toggles: shown, hidden, shown, hidden, shown, hidden.
      ''' </summary>
      Private iRepeticiones As Integer = 5
      ''' <summary>
      ''' Example: a control at (100,50) sized 80x20 with width 5 gets a label at (95,45) sized
      ''' 90x30.
      ''' </summary>
      Private iAnchoBorde As Integer = 5
      Private myColor As Color = Color.Yellow
      Private iContadorRepeticiones As Integer
      Private myLabel As New Label
      ''' <summary>
      ''' When True, every tick after the blinking sets the label visible again and the timer is not
      ''' stopped, so the frame stays shown.
      ''' </summary>
      Private bMantenerAlFinalizarEfecto As Boolean

      Public Property Control() As Control
        Get
          Return myControl
        End Get
        Set(ByVal Value As Control)
          myControl = Value
        End Set
      End Property

      Public Property Intervalo() As Integer
        Get
          Return iIntervalo
        End Get
        Set(ByVal Value As Integer)
          iIntervalo = Value
        End Set
      End Property

      Public Property Repeticiones() As Integer
        Get
          Return iRepeticiones
        End Get
        Set(ByVal Value As Integer)
          iRepeticiones = Value
        End Set
      End Property

      Public Property AnchoBorde() As Integer
        Get
          Return iAnchoBorde
        End Get
        Set(ByVal Value As Integer)
          iAnchoBorde = Value
        End Set
      End Property

      Public Property Color() As Color
        Get
          Return myColor
        End Get
        Set(ByVal Value As Color)
          myColor = Value
        End Set
      End Property

      Public Property MantenerAlFinalizarEfecto() As Boolean
        Get
          Return bMantenerAlFinalizarEfecto
        End Get
        Set(ByVal Value As Boolean)
          bMantenerAlFinalizarEfecto = Value
        End Set
      End Property

      Public Sub New(ByRef control As Windows.Forms.Control)
        myControl = control
        myTimer = New Timer
      End Sub

      ''' <summary>
      ''' Resets the count and restarts the timer. It recreates the label if a finished run removed
      ''' it, so the effect can run again.
      ''' </summary>
      Public Sub Iniciar()
        iContadorRepeticiones = 0
        If myLabel Is Nothing Then myLabel = New Label
        myTimer.Interval = iIntervalo
        myTimer.Start()
      End Sub

      Private Sub myTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles myTimer.Tick
        ' Dibujamos el Label al lado del control.
        If myControl.Parent Is Nothing Then Exit Sub

        ' Position and size are recalculated on every tick in the parent's coordinates, so the
        ' frame follows the control if it moves or resizes.
        If iContadorRepeticiones <= iRepeticiones Then

          myLabel.AutoSize = False
          myLabel.BorderStyle = BorderStyle.None
          myLabel.BackColor = myColor
          myLabel.Location = Point.Subtract(myControl.Location, New System.Drawing.Size(iAnchoBorde, iAnchoBorde))
          myLabel.Size = System.Drawing.Size.Add(myControl.Size, New System.Drawing.Size(iAnchoBorde * 2, iAnchoBorde * 2))

          If Not myControl.Parent.Controls.Contains(myLabel) Then
            myControl.Parent.Controls.Add(myLabel)
          End If

          If myLabel.Visible Then
            myLabel.Visible = False
          Else
            myLabel.Visible = True
            ' The label is brought to the front first and the control after it, leaving the label
            ' directly behind the control, where only the border strip shows.
            myLabel.BringToFront()
            myControl.BringToFront()
          End If

        ElseIf bMantenerAlFinalizarEfecto Then
          myLabel.Visible = True
        Else
          ' Removing the label from the parent and dropping the reference ends the effect. Iniciar
          ' builds a fresh label for any later run.
          myControl.Parent.Controls.Remove(myLabel)
          myLabel = Nothing ' Provocamos que el finalizador lo destruya.
          myTimer.Stop()
        End If

        ' Counts every tick that reaches this point, including those after the blinking has ended.
        iContadorRepeticiones += 1
      End Sub


    End Class

#End Region


  End Class

End Namespace
