''' <summary>
''' Wraps a check box together with a set of linked controls so that ticking it shows those controls
''' and unticking hides them. When the box changes, every control in the collection takes the new
''' state, the first one in the collection gets focus, and the change is re-raised to clients as
''' CheckedChanged. Checked and Visibilidad both write to the box and to bVisibilidad, so the stored
''' flag follows whichever one was set last. Derived controls fill ControlesEnlazados in their
''' constructor so that the box toggles their own controls.
''' </summary>
<Global.System.ComponentModel.ToolboxItem(False), Global.System.Obsolete("Esta clase se mantiene por razones de compatibilidad. Está obsoleta.")> _
Public Class uxFiltro

    Private myColeccioncontroles As coleccioncontroles
    Private bVisibilidad As Boolean = True
    Public Event CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' When true, derived controls report Nothing instead of 0 for an unticked filter.
    ''' </summary>
    Protected myDevuelvenulo As Boolean = False
    Protected myEnabledCheck As Boolean = True

    Public Sub New()
        ' Llamada necesaria para el diseñador del formulario
        InitializeComponent()
        ' Inicializar
        myColeccioncontroles = New coleccioncontroles()
    End Sub

    Public Property EnabledCheck() As Boolean
        Get
            Return myEnabledCheck
        End Get
        Set(ByVal Value As Boolean)
            myEnabledCheck = Value
            ' Keeps the flag and the live check box in step, so disabling stops the user from
            ' toggling the filter.
            chk.Enabled = myEnabledCheck
        End Set
    End Property

    Public Property Devuelvenulo() As Boolean
        Get
            Return myDevuelvenulo
        End Get
        Set(ByVal Value As Boolean)
            myDevuelvenulo = Value
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Protected Property ControlesEnlazados() As coleccioncontroles
        Get
            Return myColeccioncontroles
        End Get
        Set(ByVal Value As coleccioncontroles)
            myColeccioncontroles = Value
        End Set
    End Property

    Public Property Checked() As Boolean
        Get
            Return chk.Checked
        End Get
        Set(ByVal Value As Boolean)
            chk.Checked = Value
            ' bVisibilidad is updated here as well, so reading Visibilidad after setting Checked
            ' reports the same state.
            bVisibilidad = Value
        End Set
    End Property

    <System.ComponentModel.Category("Comportamiento"), _
    System.ComponentModel.Browsable(True), _
    System.ComponentModel.Description("Indica si se muestra el control o controles de los filtros..")> _
    Public Property Visibilidad() As Boolean
        Get
            Return bVisibilidad
        End Get
        Set(ByVal Value As Boolean)
            Dim c As Control
            bVisibilidad = Value
            ' Setting Checked only makes chk raise CheckedChanged if the value really changes, so
            ' the loop below applies the visibility even when the box already held it.
            Checked = bVisibilidad
            For Each c In myColeccioncontroles
                c.Visible = bVisibilidad
            Next
        End Set
    End Property

    <System.ComponentModel.Category("Comportamiento"),
System.ComponentModel.Browsable(True),
System.ComponentModel.Description("Muestas o asigna la etiqueta del check del filtro.")>
    Public Property [Label]() As String
        Get
            Return chk.Text
        End Get
        Set(ByVal Value As String)
            chk.Text = Value
        End Set
    End Property

    Private Sub chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged
        'cargo las propiedades de los controles
        Dim c As Control
        ' Acts as a flag: it starts at 0 and becomes 1 once the first control has been focused, so
        ' only that control takes focus.
        Dim bNoFocus As Byte = 0
        For Each c In myColeccioncontroles
            c.Visible = chk.Checked
            If bNoFocus = 0 Then
                c.Focus()
                bNoFocus = 1
            End If
        Next
        ' Passes on the check box as sender, not this control, so handlers see chk.
        RaiseEvent CheckedChanged(sender, e)
    End Sub

    <Global.System.Obsolete("Esta clase se mantiene por razones de compatibilidad. Está obsoleta.")> _
    Public Class coleccioncontroles
        Inherits CollectionBase
        Public Function Add(ByVal Value As Control) As Integer
            List.Add(Value)
            ' Always returns 1 whatever the position of the new item, so callers cannot use the
            ' result as an index.
            Add = 1
        End Function
    End Class

End Class
