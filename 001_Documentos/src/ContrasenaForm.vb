''' <summary>
''' Pide una contraseña antes de una acción protegida. El llamador fija Contrasena, muestra el
''' formulario con ShowDialog y lee ContrasenaCorrecta, que solo es True si lo escrito coincide.
''' </summary>
Public Class ContrasenaForm

    Private sContrasena As String = String.Empty
    Private bContrasenaCorrecta As Boolean

    Public WriteOnly Property Contrasena() As String
        Set(ByVal value As String)
            sContrasena = value
        End Set
    End Property

    Public ReadOnly Property ContrasenaCorrecta() As Boolean
        Get
            Return bContrasenaCorrecta
        End Get
    End Property

    Private Sub uxButtonAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxButtonAceptar.Click
        bContrasenaCorrecta = sContrasena <> String.Empty AndAlso String.Equals(uxtxtContrasena.Text, sContrasena, StringComparison.Ordinal)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub uxButtonCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxButtonCancelar.Click
        bContrasenaCorrecta = False
    End Sub

End Class
