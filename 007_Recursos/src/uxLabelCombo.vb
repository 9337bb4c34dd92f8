''' <summary>
''' Wraps a labelled combo box and exposes the inner ComboBoxI. It can fill the combo with a fixed
''' Yes/No list and can block typing through a shared key handler. It re-raises the combo's
''' SelectedIndexChanged with this control as sender.
''' </summary>
<System.Obsolete("Esta clase se mantiene por razones de compatibilidad. Está obsoleta.")> _
Public Class uxLabelCombo
    Inherits Recursos.uxLabel
    Public Event SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Private bSiNo As Boolean
    Private bPermitirEscritura As Boolean = True
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ControlEnlazado = cmb
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub
    Public ReadOnly Property ComboBox() As ComboBoxI
        Get
            Return cmb
        End Get
    End Property
    Public Property SiNo() As Boolean
        Get
            Return bSiNo
        End Get
        Set(ByVal Value As Boolean)
            bSiNo = Value
            If bSiNo Then
                ' Columns are added without a type, so they are String columns and SelectedValue
                ' reads "1" for Sí and "0" for No, not integers.
                Dim dtSiNo As New DataTable
                dtSiNo.Columns.Add("id")
                dtSiNo.Columns.Add("valor")
                dtSiNo.Rows.Add()
                dtSiNo.Rows(0).Item(0) = 1
                dtSiNo.Rows(0).Item(1) = "Sí"
                dtSiNo.Rows.Add()
                dtSiNo.Rows(1).Item(0) = 0
                dtSiNo.Rows(1).Item(1) = "No"
                cmb.ValueMember = dtSiNo.Columns(0).ColumnName
                cmb.DisplayMember = dtSiNo.Columns(1).ColumnName
                cmb.DataSource = dtSiNo
                cmb.SelectedItem = 0
            Else
                ' Turning SiNo off unbinds the combo entirely, dropping any list it held, not only
                ' the Yes/No one.
                cmb.ValueMember = ""
                cmb.DisplayMember = ""
                cmb.DataSource = Nothing
            End If
        End Set
    End Property
    ''' <summary>
    ''' False attaches Comun.Eventos.ComboEscribe to KeyPress once; True removes it again.
    ''' </summary>
    Public Property PermitirEscritura() As Boolean
        Get
            Return bPermitirEscritura
        End Get
        Set(ByVal value As Boolean)
            bPermitirEscritura = value
            ' Removing before adding means repeated sets never attach the handler twice, and
            ' removing a handler that is not attached does nothing.
            RemoveHandler Me.ComboBox.KeyPress, AddressOf Comun.Eventos.ComboEscribe
            If bPermitirEscritura = False Then
                AddHandler Me.ComboBox.KeyPress, AddressOf Comun.Eventos.ComboEscribe
            End If
        End Set
    End Property
    Private Sub cmb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb.SelectedIndexChanged
        ' Subscribers receive this control as sender rather than the inner combo.
        RaiseEvent SelectedIndexChanged(Me, e)
    End Sub
End Class
