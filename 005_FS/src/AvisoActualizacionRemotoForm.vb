''' <summary>
''' Shown by the main window when an update of the program is started from another machine:
''' the program closes when this notice is closed.
''' </summary>
Public Class AvisoActualizacionRemotoForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormAvisoActualizacionRemoto

    Private WithEvents uxlblAviso As New Label With {.Location = New Point(12, 12), .Size = New Size(330, 48), .Text = "Se va a actualizar el programa. La aplicación se cerrará al aceptar este aviso."}
    Private WithEvents uxbtnAceptar As New Button With {.Text = "Aceptar", .Location = New Point(267, 66), .Size = New Size(75, 23)}

    Public Sub New()
        MyBase.New()
        Me.Text = "Actualización del programa"
        Me.ClientSize = New Size(354, 101)
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.Font = New Font("Tahoma", 8.25!)
        Me.Controls.AddRange(New Control() {uxlblAviso, uxbtnAceptar})
    End Sub

    Private Sub uxbtnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxbtnAceptar.Click
        Me.Close()
    End Sub

End Class
