''' <summary>
''' Lets the user choose a background and a text colour for the selected cells of a grid that the
''' caller assigns through DataGridView before the form is shown. Each colour button keeps its
''' chosen colour in its own BackColor: it is seeded from the first selected cell when the form is
''' shown and changed through a colour dialog. Painting copies both colours into every selected
''' cell, clears the selection and closes the form.
''' </summary>
Public Class PintarConfigForm

    Private myDataGridView As System.Windows.Forms.DataGridView
    Public Property DataGridView() As System.Windows.Forms.DataGridView
        Get
            Return myDataGridView
        End Get
        Set(ByVal value As System.Windows.Forms.DataGridView)
            myDataGridView = value
        End Set
    End Property

    Private Sub PintarConfigForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.Cursor = Cursors.AppStarting
            Me.SuspendLayout()

            Comun.ControlUX.CargaIconos(Me)


            Me.ResumeLayout()
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try

    End Sub

    Private Sub PintarConfigForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Set once shown, as the form's styles give every button their colour then. With no
        ' selected cell the colour buttons keep the styles' colour.
        If Me.myDataGridView.SelectedCells.Count > 0 Then
            ' InheritedStyle gives the colour the cell actually displays, including row, column
            ' and grid defaults, not only the cell's own Style.
            uxButtonColorFondo.BackColor = Me.myDataGridView.SelectedCells.Item(0).InheritedStyle.BackColor
            uxButtonColorLetra.BackColor = Me.myDataGridView.SelectedCells.Item(0).InheritedStyle.ForeColor
        End If
    End Sub

    Private Sub uxButtonColorFondo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxButtonColorFondo.Click

        Dim oColorDialog As New ColorDialog

        If oColorDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Cancelling the dialog leaves the button's previous colour.
            uxButtonColorFondo.BackColor = oColorDialog.Color
        End If

    End Sub

    Private Sub uxButtonColorLetra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxButtonColorLetra.Click
        Dim oColorDialog As New ColorDialog

        If oColorDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            uxButtonColorLetra.BackColor = oColorDialog.Color
        End If
    End Sub

    Private Sub uxButtonPintar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxButtonPintar.Click

        For Each myCell As DataGridViewCell In Me.myDataGridView.SelectedCells


            ' Setting the cell's own Style overrides inherited colours, and the text colour is
            ' read from the letter button's BackColor, where it is stored.
            myCell.Style.BackColor = uxButtonColorFondo.BackColor
            myCell.Style.ForeColor = uxButtonColorLetra.BackColor

        Next

        ' Cleared so the new colours show instead of the selection highlight.
        Me.myDataGridView.ClearSelection()
        Me.Close()

    End Sub

    Private Sub uxButtonSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxButtonSalir.Click
        Me.Close()
    End Sub

End Class
