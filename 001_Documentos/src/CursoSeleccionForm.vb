''' <summary>
''' Previews a report document (.rpt) of the document library for one course: the user picks the
''' course and the report opens in the viewer filtered by it, as the phase-1 report does.
''' </summary>
Public Class CursoSeleccionForm

    ''' <summary>
    ''' IdDocumentoGestion of the document to preview.
    ''' </summary>
    Public Property Id() As Integer

    Private Sub CursoSeleccionForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            uxcmbCurso.DisplayMember = "CodigosYNombre"
            uxcmbCurso.ValueMember = "IdCurso"
            uxcmbCurso.DataSource = Recursos.Comun.Datos.Select("up_fx_CursosDeAccion_Select")
            AddHandler uxcmbCurso.KeyPress, AddressOf Recursos.Comun.Eventos.ComboEscribe
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxButtonVisualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxButtonVisualizar.Click
        Try
            If uxcmbCurso.SelectedValue Is Nothing Then
                MsgBox("Seleccione un curso.", MsgBoxStyle.Information, "Visualizar")
                Exit Sub
            End If

            Dim myDocumento As DataRow = Recursos.Comun.Datos.SelectRegistro("up_fx_DocumentosGestion_Select", "@IdDocumentoGestion", Id)
            If myDocumento Is Nothing Then Exit Sub

            ' The documents are uploaded to the "listados" folder under the stored name plus its
            ' version (see DocumentosGestionModiForm).
            Dim oVisualizadorForm As New Recursos.VisualizadorForm
            oVisualizadorForm.Filtro = "{CursosDeAccion.IdCurso} = " & CStr(uxcmbCurso.SelectedValue)
            oVisualizadorForm.Ruta = Recursos.Declaraciones.GLOBAL_Ruta & "\Listados\" & CStr(myDocumento("ruta")) & CStr(myDocumento("versiondocumento")) & CStr(myDocumento("nombreextension"))
            oVisualizadorForm.Show()
            Me.Close()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

End Class
