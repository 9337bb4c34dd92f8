Imports System.ComponentModel

Public Class AboutMenuGridForm

    Private Sub AboutForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Dim Description As String = "Menú contextual de opciones para control DataGridView en tecnología .NET Framework 2.0. Todos los derechos reservados."
        Dim ProductName As String = "Galvara Grid"

        ' GetObject returns Object, so this assignment to Image relies on implicit conversion.
        Me.uxPictureBoxLogo.Image = GLOBAL_ResourceManager.GetObject("FondoLateral")

        Me.Text = String.Format("Acerca de {0}", ProductName)
        Me.uxLabelNombreProducto.Text = ProductName
        Me.uxLabelVersion.Text = String.Format("Versión {0}", My.Application.Info.Version.ToString)
        Me.uxLabelCopyright.Text = My.Application.Info.Copyright
        Me.uxLabelNombreCompañia.Text = My.Application.Info.CompanyName
        Me.uxTextBoxDescripcionTextBox.Text = Description


    End Sub

    Private Sub AceptarButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxButtonAceptar.Click
        Me.Close()
    End Sub

End Class
