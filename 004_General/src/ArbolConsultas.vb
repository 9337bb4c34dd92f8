''' <summary>
''' Tree of the records a query returns. TablaConsulta holds one row per node: Id, IdTipo and
''' Nombre of the record, and IdPadre and IdTipoPadre of the node it hangs from (null for a
''' top node). Top nodes hang from Raiz when it is set. MaximoNivel limits the depth shown
''' (0 shows every level).
''' </summary>
Public Class ArbolConsultas
    Inherits TreeView

    ''' <summary>
    ''' Type of a node: the IdTipo of its row.
    ''' </summary>
    Public Class TipoNodo
        Public Property IdTipo As Integer

        Public Sub New(ByVal idTipo As Integer)
            Me.IdTipo = idTipo
        End Sub
    End Class

    ''' <summary>
    ''' A node of the tree: the record it stands for (Id, Nombre) and its type.
    ''' </summary>
    Public Class NodoArbol
        Inherits TreeNode

        Public Property Id As Integer
        Public Property Nombre As String
        Public Property Tipo As TipoNodo

        Public Sub New(ByVal id As Integer, ByVal idTipo As Integer, ByVal nombre As String)
            MyBase.New(nombre)
            Me.Id = id
            Me.Nombre = nombre
            Me.Tipo = New TipoNodo(idTipo)
        End Sub
    End Class

    Private myTablaConsulta As DataTable
    Private myRaiz As NodoArbol
    Private iMaximoNivel As Integer

    Public Property MaximoNivel As Integer
        Get
            Return iMaximoNivel
        End Get
        Set(ByVal value As Integer)
            iMaximoNivel = value
            CargarArbol()
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Raiz As NodoArbol
        Get
            Return myRaiz
        End Get
        Set(ByVal value As NodoArbol)
            myRaiz = value
            CargarArbol()
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property TablaConsulta As DataTable
        Get
            Return myTablaConsulta
        End Get
        Set(ByVal value As DataTable)
            myTablaConsulta = value
            CargarArbol()
        End Set
    End Property

    ''' <summary>
    ''' Selects the node of the record id and type; with nodoPadre, only among its descendants.
    ''' Nothing happens when no node matches.
    ''' </summary>
    Public Sub SeleccionaNodo(ByVal id As Integer, ByVal idTipo As Integer, Optional ByVal nodoPadre As NodoArbol = Nothing)
        Dim myNodo As NodoArbol = BuscarNodo(If(nodoPadre Is Nothing, Me.Nodes, nodoPadre.Nodes), id, idTipo)
        If myNodo IsNot Nothing Then
            myNodo.EnsureVisible()
            Me.SelectedNode = myNodo
        End If
    End Sub

    Private Function BuscarNodo(ByVal nodos As TreeNodeCollection, ByVal id As Integer, ByVal idTipo As Integer) As NodoArbol
        For Each myNodo As TreeNode In nodos
            Dim myNodoArbol As NodoArbol = TryCast(myNodo, NodoArbol)
            If myNodoArbol IsNot Nothing AndAlso myNodoArbol.Id = id AndAlso myNodoArbol.Tipo.IdTipo = idTipo Then Return myNodoArbol
            Dim myEncontrado As NodoArbol = BuscarNodo(myNodo.Nodes, id, idTipo)
            If myEncontrado IsNot Nothing Then Return myEncontrado
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Rebuilds the nodes from TablaConsulta under Raiz.
    ''' </summary>
    Private Sub CargarArbol()
        Me.BeginUpdate()
        Try
            Me.Nodes.Clear()
            Dim myNodosRaiz As TreeNodeCollection = Me.Nodes
            If myRaiz IsNot Nothing Then
                myRaiz.Nodes.Clear()
                Me.Nodes.Add(myRaiz)
                myNodosRaiz = myRaiz.Nodes
            End If
            If myTablaConsulta Is Nothing Then Exit Sub

            Dim myNodos As New Dictionary(Of String, NodoArbol)
            Dim myListaNodos As New List(Of KeyValuePair(Of NodoArbol, String))
            For Each myDataRow As DataRow In myTablaConsulta.Rows
                Dim myNodo As New NodoArbol(CInt(myDataRow("Id")), CInt(myDataRow("IdTipo")), Recursos.Comun.Datos.CogeTextoSinNulos(myDataRow("Nombre")))
                Dim sClave As String = myNodo.Tipo.IdTipo & "|" & myNodo.Id
                If Not myNodos.ContainsKey(sClave) Then myNodos.Add(sClave, myNodo)
                Dim sClavePadre As String = String.Empty
                If Not IsDBNull(myDataRow("IdPadre")) Then sClavePadre = CStr(myDataRow("IdTipoPadre")) & "|" & CStr(myDataRow("IdPadre"))
                myListaNodos.Add(New KeyValuePair(Of NodoArbol, String)(myNodo, sClavePadre))
            Next

            For Each myPar In myListaNodos
                If myPar.Value <> String.Empty AndAlso myNodos.ContainsKey(myPar.Value) Then
                    myNodos(myPar.Value).Nodes.Add(myPar.Key)
                Else
                    myNodosRaiz.Add(myPar.Key)
                End If
            Next

            If iMaximoNivel > 0 Then RecortarNiveles(Me.Nodes, 1)
        Finally
            Me.EndUpdate()
        End Try
    End Sub

    Private Sub RecortarNiveles(ByVal nodos As TreeNodeCollection, ByVal nivel As Integer)
        For Each myNodo As TreeNode In nodos
            If nivel >= iMaximoNivel Then
                myNodo.Nodes.Clear()
            Else
                RecortarNiveles(myNodo.Nodes, nivel + 1)
            End If
        Next
    End Sub

End Class
