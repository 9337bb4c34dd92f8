' A labelled control that lets the user pick one node from a hierarchy shown in a borderless
' pop-up form that holds a TreeView. The tree is filled in one of two ways: from a stored
' procedure, through CargaDatos and the recursive CargaArbol, or by whoever handles
' DatosNecesitados. The search button places and shows the pop-up. Double-clicking a node, or
' setting Valor (which finds the node with BuscarNodo and replays the double-click handler),
' stores the node's Tag, writes its path to the text box, raises SelectedValueChanged and hides
' the pop-up. Enlaces, PonerValor and BorrarValor tie that value to a database field.
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data
Imports Recursos.Comun
Imports Recursos.Comun.Datos

<ToolboxItem(True), DefaultEvent("SelectedValueChanged")> _
Public Class LabelTreeView
    Inherits LabelBase

#Region " Constructor "
    Public Sub New()

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub
#End Region

#Region " Delegados de Eventos "
    Public Delegate Sub DatosNecesitadosEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised by CargaDatos instead of querying when AutoCargarDatos is False, so the owner can
    ''' fill TreeView itself.
    ''' </summary>
    Public Event DatosNecesitados As DatosNecesitadosEventHandler
    Public Delegate Sub SelectedValueChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised only when a selection is accepted or cleared, not when a node is merely highlighted.
    ''' </summary>
    Public Shadows Event SelectedValueChanged As SelectedValueChangedEventHandler
#End Region

#Region " Atributos "
    Private bAutoCargarDatos As Boolean
    ''' <summary>
    ''' Tag of the last accepted node, or Nothing; highlighting another node without accepting it
    ''' leaves this unchanged.
    ''' </summary>
    Private mySelectedValue As Object
    Private myTreeForm As Form = New Form
    Private WithEvents myTree As TreeView = New TreeView
    ''' <summary>
    ''' Created only at run time in Cargar, so code touching these must allow for Nothing.
    ''' </summary>
    Private WithEvents myContextMenuStrip As ContextMenuStrip
    Private WithEvents myMenuActualizar As ToolStripMenuItem
#End Region

#Region " Propiedades "
    <Description("Obtiene el control asociado."), Browsable(False)> _
    Public ReadOnly Property TextBox() As TextBoxI
        Get
            Return uxtxtFiltro
        End Get
    End Property
    <Browsable(False), Description("Obtiene el control asociado.")> _
    Public ReadOnly Property TreeView() As TreeView
        Get
            Return myTree
        End Get
    End Property
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False), Description("Obtiene o establece el valor seleccionado del control.")> _
    Public Overrides Property Valor() As Object
        Get
            Return mySelectedValue
        End Get
        Set(ByVal value As Object)
            ' Selects the node whose Tag matches value (no node if nothing matches or value is
            ' Nothing), then reuses the double-click handler so the same acceptance rules apply. A
            ' matched branch with PermiteSeleccionarRama False changes nothing and raises no
            ' event.
            myTree.SelectedNode = BuscarNodo(value)
            myTree_NodeMouseDoubleClick(Nothing, Nothing)
        End Set
    End Property
    <Browsable(False), Description("Obtiene el valor del control (para uso interno)."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Protected Overrides ReadOnly Property ValorInterno() As Object
        Get
            Return Valor
        End Get
    End Property
    <Browsable(False), Description("Obtiene el valor seleccionado del control con el tipo Nullable(Of Integer)."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property ValorNullableOfInteger() As Nullable(Of Integer)
        Get
            Dim myInt As Nullable(Of Integer) = Nothing
            ' IsNumeric also accepts numeric strings, so a Tag of "12" gives 12; Nothing and the
            ' DBNull Tag of "Sin Asignar" are not numeric and give Nothing or 0 depending on
            ' DevolverNulos.
            If IsNumeric(mySelectedValue) Then
                myInt = mySelectedValue
            ElseIf DevolverNulos Then
                myInt = Nothing
            Else
                myInt = 0
            End If
            Return myInt
        End Get
    End Property
    <Browsable(False), Description("Obtiene el valor seleccionado del control con el tipo Nullable(Of Byte)."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property ValorNullableOfByte() As Nullable(Of Byte)
        Get
            Dim myByte As Nullable(Of Byte) = Nothing
            ' Same rules as ValorNullableOfInteger, converting to Byte.
            If IsNumeric(mySelectedValue) Then
                myByte = mySelectedValue
            ElseIf DevolverNulos Then
                myByte = Nothing
            Else
                myByte = 0
            End If
            Return myByte
        End Get
    End Property
    <Browsable(True), Description("Obtiene o establece el modo de selección cuando se utiliza el método PonerValor. Puede ser por texto o por valor.")> Public Property ModoSeleccionLista() As ControlUX.ModoSeleccionLista = ControlUX.ModoSeleccionLista.Valor
    <Browsable(False), Description("Obtiene los enlaces de guardado para conexiones de acceso directo a BB.DD."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Overrides ReadOnly Property Enlaces() As GestorEnlaces
        Get
            ' These checks run on every read, even when AutoGuardar is False.
            If sNombreCampo = String.Empty Then Throw New Exception("La propiedad NombreCampo no puede ser una cadena vacía.")
            If sNombreParametro = String.Empty Then Throw New Exception("La propiedad NombreParametro no puede ser una cadena vacía.")

            Dim myColeccionEnlaces As New GestorEnlaces
            ' Gives one binding only when AutoGuardar is set, otherwise an empty collection; with
            ' no highlighted node the binding carries DBNull.
            If AutoGuardar Then
                If myTree.SelectedNode IsNot Nothing Then
                    myColeccionEnlaces.Add(sNombreCampo, sNombreParametro).Valor = Valor
                Else
                    myColeccionEnlaces.Add(sNombreCampo, sNombreParametro).Valor = DBNull.Value
                End If
            End If
            Return myColeccionEnlaces
        End Get
    End Property
    ''' <summary>
    ''' When False, only leaf nodes (no children) can be accepted as the value.
    ''' </summary>
    <Description("Obtiene o establece si se permite selección de ramas."), Browsable(True)> Public Property PermiteSeleccionarRama() As Boolean = False
    <Category("Varios (acceso a datos)"), Description("Obtiene o establece si el control cargará los datos del control automáticamente."), Browsable(True), DefaultValue(False)> Public Property AutoCargarDatos() As Boolean
        Get
            Return bAutoCargarDatos
        End Get
        Set(ByVal value As Boolean)
            bAutoCargarDatos = value
            ' Keeps the Actualizar menu item visible only while automatic loading is on.
            Call ControlarVisibilidadContextMenuStrip()
        End Set
    End Property
    <Category("Varios (acceso a datos)"), Description("Obtiene o establece el nombre del procedimiento almacenado con el que se cargarán los datos en el control."), Browsable(True)> Public Property ProcSelect As String
    <Category("Varios (acceso a datos)"), Description("Obtiene o establece el nombre del miembro que se usa para mostrar los datos en el control."), Browsable(True)> Public Property MiembroMostrar As String
    <Category("Varios (acceso a datos)"), Description("Obtiene o establece el nombre del miembro que se usa para obtener el identificador de los datos en el control."), Browsable(True)> Public Property MiembroValor As String
    <Category("Varios (acceso a datos)"), Description("Obtiene o establece el nombre del miembro que se usa para obtener el identificador de los datos en el control."), Browsable(True)> Public Property MiembroValorPadre As String
    <Category("Varios (acceso a datos)"), Description("Obtiene o establece si se añadirá el elemento sin asignar en los datos cargados en el control."), Browsable(True), DefaultValue(False)> Public Property AnadirElementoSinAsignar() As Boolean
    <Category("Varios (acceso a datos)"), Description("Colección de parámetros del procedimiento Select."), Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> Public Property ParametrosSelect() As New MultiDataParametrosSelect
#End Region

#Region " Eventos "
    ''' <summary>
    ''' Sets up the pop-up: manual start position so uxbtnBuscar_Click can place it, tree docked to
    ''' fill it, and hidden on Deactivate so clicking elsewhere closes it. Errors are ignored.
    ''' </summary>
    Private Sub LabelTreeView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            myTreeForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            myTreeForm.StartPosition = FormStartPosition.Manual
            myTreeForm.Controls.Add(myTree)
            myTree.Dock = DockStyle.Fill
            AddHandler myTreeForm.Deactivate, AddressOf myTreeForm.Hide
        Catch ex As Exception
            ' No hacer nada!!!!!
        End Try
    End Sub
    ''' <summary>
    ''' Skipped at design time; loads data before building the context menu, whose Actualizar item
    ''' then follows AutoCargarDatos.
    ''' </summary>
    Protected Overrides Sub Cargar()
        If Not GLOBAL_TiempoDiseno Then
            Call CargaDatos()
            Me.myContextMenuStrip = New ContextMenuStrip
            Me.myMenuActualizar = New ToolStripMenuItem
            Me.myMenuActualizar.Text = "Actualizar"
            Me.myContextMenuStrip.Items.Add(Me.myMenuActualizar)
            Me.ContextMenuStrip = Me.myContextMenuStrip
            Call ControlarVisibilidadContextMenuStrip()
        End If
    End Sub
    ''' <summary>
    ''' Called both by a real double-click and by the Valor setter with Nothing arguments, so sender
    ''' and e may be Nothing.
    ''' </summary>
    Private Sub myTree_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles myTree.NodeMouseDoubleClick
        Try
            If myTree.SelectedNode Is Nothing Then
                uxtxtFiltro.Text = String.Empty
                mySelectedValue = Nothing
            ElseIf (Me.PermiteSeleccionarRama Or myTree.SelectedNode.Nodes.Count = 0) Then
                myTree.SelectedNode.EnsureVisible()
                ' FullPath joins the texts of all ancestors with the tree's PathSeparator, e.g.
                ' "Zona\Sala" for node Sala under Zona.
                uxtxtFiltro.Text = myTree.SelectedNode.FullPath
                mySelectedValue = myTree.SelectedNode.Tag
            End If
        Catch ex As Exception
            ' Any failure leaves the control with no value and an empty text.
            uxtxtFiltro.Text = String.Empty
            mySelectedValue = Nothing
        End Try
        ' Repeats the acceptance test so that the event and hiding happen only for a clearing or
        ' an accepted node; double-clicking a branch that cannot be selected keeps the pop-up
        ' open.
        If myTree.SelectedNode Is Nothing OrElse (Me.PermiteSeleccionarRama OrElse myTree.SelectedNode.Nodes.Count = 0) Then
            RaiseEvent SelectedValueChanged(sender, e)
            myTreeForm.Hide()
        End If
    End Sub
#End Region

#Region " Metodos "
    ' Carga los datos
    Public Overridable Sub CargaDatos()
        Try
            ' With automatic loading, a missing connection or ProcSelect throws into the Catch
            ' below and is only logged. Otherwise the owner is asked to fill the tree.
            If bAutoCargarDatos Then
                Me.Cursor = Cursors.WaitCursor
                If Not (GLOBAL_Conexion Is Nothing) AndAlso Not String.IsNullOrEmpty(ProcSelect) Then
                    myTree.Nodes.Clear()
                    If AnadirElementoSinAsignar Then
                        ' Optional first root whose DBNull Tag lets BuscarNodo match a DBNull
                        ' value, e.g. a null field passed through PonerValor.
                        myTree.Nodes.Add("Sin Asignar")
                        myTree.Nodes(0).Tag = DBNull.Value
                    End If
                    ' Roots are rows whose parent column is null or 0; the parameter set is passed
                    ' through Clonar() before querying.
                    myTree.Nodes.AddRange(CargaArbol(0, Datos.Select(ProcSelect, ParametrosSelect.Parametros.Clonar())))
                Else
                    Throw New Exception("La propiedad ProcSelect debe contener un nombre de procedimiento válido.")
                End If
                Me.Cursor = Cursors.Default
            Else
                RaiseEvent DatosNecesitados(Me, EventArgs.Empty)
            End If
        Catch ex As Exception
            ' Restores the cursor on failure as well, since the normal restore line is skipped.
            Me.Cursor = Cursors.Default
            LogModulo(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Forces one automatic load regardless of AutoCargarDatos, then puts the setting back.
    ''' </summary>
    Public Sub CargaDatosAhora()
        Dim automatico As Boolean = bAutoCargarDatos
        bAutoCargarDatos = True
        Call CargaDatos()
        bAutoCargarDatos = automatico
    End Sub

    Public Overrides Sub PonerValor(ByVal dataRow As System.Data.DataRow)
        If dataRow Is Nothing Then
            BorrarValor()
        Else
            ' Only the Valor mode is handled; any other mode leaves the current value as it is.
            Select Case ModoSeleccionLista
                Case ControlUX.ModoSeleccionLista.Valor : Valor = dataRow(sNombreCampo)
            End Select
        End If
    End Sub
    Public Overrides Sub BorrarValor()
        ' IgnorarBorrarValor lets the value survive a clearing request.
        If Not IgnorarBorrarValor Then
            Valor = Nothing
        End If
    End Sub

    Private Sub ControlarVisibilidadContextMenuStrip()
        If Not myMenuActualizar Is Nothing Then
            myMenuActualizar.Visible = bAutoCargarDatos
        End If
    End Sub
    Private Sub myMenuActualizar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myMenuActualizar.Click
        Try
            ' Refreshes only when a procedure is configured; any error is ignored.
            If Not String.IsNullOrEmpty(ProcSelect) Then
                Call CargaDatosAhora()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first search: each node is compared, then its subtree is searched before its next
    ''' sibling, and the first match is returned. Numeric Tag and value are compared after CInt, so
    ''' Tag 5 matches "5"; other values use Equals. Errors end the search and return what was found
    ''' so far.
    ''' </summary>
    Private Function BuscarNodo(ByVal value As Object, Optional ByVal padre As TreeNode = Nothing) As TreeNode
        Dim myNode As TreeNode = Nothing
        Try
            If Not value Is Nothing Then
                Dim nodes As TreeNodeCollection
                If padre Is Nothing Then
                    nodes = myTree.Nodes
                Else
                    nodes = padre.Nodes
                End If
                If nodes.Count > 0 Then
                    For i As Integer = 0 To nodes.Count - 1
                        ' Stops the loop once a match has been found in this node or in a subtree
                        ' searched below.
                        If myNode IsNot Nothing Then Exit For
                        If Not nodes(i).Tag Is Nothing Then
                            If (IsNumeric(nodes(i).Tag) AndAlso IsNumeric(value) AndAlso CInt(nodes(i).Tag) = CInt(value)) OrElse _
                                nodes(i).Tag.Equals(value) Then
                                myNode = nodes(i)
                                Continue For
                            End If
                        End If
                        myNode = BuscarNodo(value, nodes(i))
                    Next
                End If
            End If
        Catch ex As Exception
            ' Capturar error
        End Try
        Return myNode
    End Function
    ''' <summary>
    ''' Builds the nodes whose parent equals valorPadre and recurses on each row's own value. Rows
    ''' (1, null), (2, 1) and (3, 1) give root 1 with children 2 and 3. The local myTree here is a
    ''' node, not the class field. Errors are logged, and the nodes built so far are returned.
    ''' </summary>
    Private Function CargaArbol(ByVal valorPadre As Integer, ByRef myTableDatos As DataTable) As TreeNode()
        Dim myColNodes As New List(Of TreeNode)
        Dim myTree As TreeNode
        Dim myDataRow As DataRow
        Try
            ' DataTable filter expression; ISNULL maps a null parent to 0, so null and 0 both mean
            ' root.
            For Each myDataRow In myTableDatos.Select("ISNULL(" & MiembroValorPadre & ",0)=" & valorPadre)
                myTree = New TreeNode(myDataRow.Item(MiembroMostrar).ToString)
                myTree.Tag = myDataRow.Item(MiembroValor)
                myColNodes.Add(myTree)
                ' The row's value is converted to Integer for the next level, so MiembroValor must
                ' hold integer-convertible data.
                myTree.Nodes.AddRange(CargaArbol(myDataRow.Item(MiembroValor), myTableDatos))
            Next
        Catch ex As Exception
            LogModulo(ex, Me)
        End Try
        Return myColNodes.ToArray
    End Function
#End Region

    Private Sub uxbtnBuscar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxbtnBuscar.Click
        Try
            ' The pop-up takes its left edge from the control, its top from 1 pixel below the text
            ' box, and its width from the control, with a fixed height of 100.
            Dim pntControl As Point = Me.PointToScreen(Point.Empty)
            Dim pntCalendar As Point = uxtxtFiltro.PointToScreen(Point.Empty)
            pntControl.Offset(0, Me.Height - 1)
            myTreeForm.Location = New Point(pntControl.X, pntCalendar.Y + uxtxtFiltro.Height + 1)
            myTreeForm.Size = New Size(Me.Width, 100)
            myTreeForm.Show()
        Catch ex As Exception

        End Try
    End Sub

End Class
