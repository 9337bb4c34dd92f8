' Wraps a combo box as an optional filter: the inherited check box decides whether the filter
' applies, and the selected value is cached in mivalor whenever the selection changes, then read
' back through Valor or Valorb. When the box is clear, those properties fall back to Nothing or a
' sentinel picked by myDevuelvenulo, SiNo and Devolovernegativo. SiNo switches the combo to a
' fixed two-row Sí/No table. Otherwise the caller supplies the list through DataSource,
' DisplayMember and ValueMember, which pass straight to the inner combo.
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data

<Obsolete("Esta clase se mantiene por razones de compatibilidad. Está obsoleta.")> _
Public Class uxFiltroCombo
    Inherits Recursos.uxFiltro

    Public Event SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Last value taken from cmb.SelectedValue. Valor and Valorb return it while the filter is
    ''' checked, so it reflects the most recent SelectedIndexChanged rather than a fresh read of the
    ''' combo.
    ''' </summary>
    Private mivalor As Integer
    Private bSiNo As Boolean
    Private MyDevolovernegativo As Boolean = False

    Public Sub New()
        InitializeComponent()
        ' Registered after InitializeComponent, because cmb is only created there.
        ControlesEnlazados.Add(cmb)
    End Sub
    Public Property LeftFiltro() As Integer
        Get
            Return cmb.Left
        End Get
        Set(ByVal value As Integer)

            Me.SuspendLayout()
            ' Moves the left edge while keeping the right edge fixed: with Left 70 and Width 200
            ' (right edge 270), setting 100 gives Width 170 and Left 100, still ending at 270.
            ' Width must be computed before Left changes because it uses the old Left.
            cmb.Width = cmb.Width - value + cmb.Left

            cmb.Left = value

            Me.ResumeLayout()

        End Set
    End Property
    ''' <summary>
    ''' Unchecked, it returns Nothing when myDevuelvenulo is set. Otherwise it returns -1 in SiNo
    ''' mode, which is outside the Sí/No values 1 and 0, or when Devolovernegativo is set, and 0
    ''' in any other mode.
    ''' </summary>
    Public ReadOnly Property Valor() As Integer?
        Get
            If chk.Checked Then
                Return mivalor
            Else

                If myDevuelvenulo Then
                    Return Nothing
                Else
                    If bSiNo OrElse MyDevolovernegativo Then
                        Return -1
                    Else
                        Return 0
                    End If
                End If

            End If
        End Get
    End Property

    Public ReadOnly Property Valorb() As Byte?
        Get
            If chk.Checked Then
                ' mivalor is narrowed to Byte here, so selected values must lie between 0 and 255
                ' for this read to succeed.
                Return mivalor
            Else

                If myDevuelvenulo Then
                    Return Nothing
                Else
                    Return CByte(0)
                End If

            End If
        End Get
    End Property

    Public Property DataSource() As DataTable
        Get
            Return cmb.DataSource
        End Get
        Set(ByVal value As DataTable)
            cmb.DataSource = value
        End Set
    End Property
    Public Property DisplayMember() As String
        Get
            Return cmb.DisplayMember
        End Get
        Set(ByVal value As String)
            cmb.DisplayMember = value
        End Set
    End Property

    Public Property Devolovernegativo() As Boolean
        Get
            Return MyDevolovernegativo
        End Get
        Set(ByVal value As Boolean)
            MyDevolovernegativo = value
        End Set
    End Property

    Public Property ValueMember() As String
        Get
            Return cmb.ValueMember
        End Get
        Set(ByVal value As String)
            cmb.ValueMember = value
        End Set
    End Property
    Public Property DropDownStyle() As ComboBoxStyle
        Get
            Return cmb.DropDownStyle
        End Get
        Set(ByVal value As ComboBoxStyle)
            cmb.DropDownStyle = value
        End Set
    End Property
    Public Property Combobox() As Recursos.ComboBoxI
        Get
            Return cmb
        End Get
        Set(ByVal value As Recursos.ComboBoxI)
            cmb = value
        End Set
    End Property

    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged

    End Sub

    Private Sub cmb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb.SelectedIndexChanged
        ' The Object from SelectedValue is converted to Integer implicitly, so the selected item's
        ' value must convert to Integer.
        mivalor = cmb.SelectedValue

        ' Re-raised with this control as sender, so handlers see the filter rather than the inner
        ' combo.
        RaiseEvent SelectedIndexChanged(Me, e)
    End Sub


    Private Sub uxfiltroCombo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


    End Sub
    Public Property SiNo() As Boolean
        Get
            Return bSiNo
        End Get
        Set(ByVal value As Boolean)
            bSiNo = value
            If bSiNo Then

                ' Builds a fixed two-row list, Sí = 1 and No = 0, which the combo is told to use
                ' through CustomTable and UsarCustomTable.
                Dim custTable As New ComboBoxI.CustomTableI()
                Dim row1 As New Recursos.ComboBoxI.CustomTableRow()
                Dim row2 As New Recursos.ComboBoxI.CustomTableRow()

                row1.Nombre = "Sí"
                row1.Valor = 1
                row2.Nombre = "No"
                row2.Valor = 0

                custTable.Add(row1)
                custTable.Add(row2)

                cmb.CustomTable = custTable
                cmb.UsarCustomTable = True
                Me.cmb.SelectedItem = 0

            Else
                ' Turning SiNo off drops both the custom table and any data source, so DataSource
                ' has to be assigned again to bind a list.
                cmb.UsarCustomTable = False
                cmb.DataSource = Nothing

            End If
        End Set
    End Property
End Class
