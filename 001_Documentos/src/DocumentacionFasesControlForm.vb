''' <summary>
''' Shows the documentation phases of the courses (end dates and staff of phases 1 and 2), read
''' from the same procedure DocumentacionFasesModiForm edits one course with; no course given
''' means all of them.
''' </summary>
Public Class DocumentacionFasesControlForm

    Private Sub DocumentacionFasesControlForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            uxgrdFases.DataSource = Recursos.Comun.Datos.Select("up_fx_DocumentacionFases_Select")
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

End Class
