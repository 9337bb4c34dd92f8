''' <summary>
''' Ayuda > Acerca de: the program's name and version.
''' </summary>
Public Class AboutForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormAbout

    ''' <summary>
    ''' The controls are built in code and added in the constructor. The name label sits at the top,
    ''' the version label 32 pixels below it, and the close button at the lower right of the 309 by
    ''' 111 client area.
    ''' </summary>
    Private WithEvents uxlblAplicacion As New Label With {.AutoSize = True, .Location = New Point(12, 12), .Font = New Font("Tahoma", 12.0!, FontStyle.Bold)}
    Private WithEvents uxlblVersion As New Label With {.AutoSize = True, .Location = New Point(12, 44)}
    Private WithEvents uxbtnCerrar As New Button With {.Text = "Cerrar", .Location = New Point(222, 76), .Size = New Size(75, 23)}

    Public Sub New()
        MyBase.New()
        Me.Text = "Acerca de"
        Me.ClientSize = New Size(309, 111)
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.Font = New Font("Tahoma", 8.25!)
        Me.Controls.AddRange(New Control() {uxlblAplicacion, uxlblVersion, uxbtnCerrar})
    End Sub

    Private Sub AboutForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        uxlblAplicacion.Text = Recursos.Declaraciones.GLOBAL_NombreAplicacion
        uxlblVersion.Text = "Versión " & My.Application.Info.Version.ToString
    End Sub

    Private Sub uxbtnCerrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxbtnCerrar.Click
        Me.Close()
    End Sub

End Class
