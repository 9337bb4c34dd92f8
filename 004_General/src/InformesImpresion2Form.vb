Imports Recursos
Imports Recursos.Comun

''' <summary>
''' Report window of a search form (opened by the framework by name from General.dll): the
''' reports of the print origin and the source records, both with a print mark, and the actions
''' of ImpresionInformes on them. With MostrarOpcionesInformesPersonalizados the user can also
''' add and delete custom reports.
''' </summary>
Public Class InformesImpresion2Form
    Inherits Recursos.Comun.ControlUX.GalvaraForm

#Region "Propiedades"
    ''' <summary>
    ''' These three properties are read only in the Load handler, so they must be set before the
    ''' form is shown. If ImpresionInformes is left as Nothing, Load throws, and the error is only
    ''' logged.
    ''' </summary>
    Public Property MostrarOpcionesInformesPersonalizados As Boolean
    Public Property DataGridView As DataGridView
    Public Property ImpresionInformes As ImpresionInformes
#End Region

#Region "Eventos"
    ''' <summary>
    ''' ImpresionInformes first receives the caller's grid and is then initialised. If
    ''' EstaInicializado is still false afterwards, the window closes without binding either grid.
    ''' </summary>
    Private Sub InformesImpresion2Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Comun.ControlUX.CargaIconos(Me)
            uxToolStripButtonAnadirInforme.Visible = MostrarOpcionesInformesPersonalizados
            uxToolStripButtonEliminarInforme.Visible = MostrarOpcionesInformesPersonalizados

            ImpresionInformes.DataGridView = DataGridView
            ImpresionInformes.Inicializar()
            If Not ImpresionInformes.EstaInicializado Then
                Me.Close()
                Exit Sub
            End If
            CargarGrids()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxToolStripButtonVisualizar.Click, uxToolStripButtonImprimir.Click, uxToolStripButtonPDF.Click, uxToolStripButtonEmail.Click, uxToolStripButtonAvisos.Click, uxToolStripButtonGuardarDisco.Click, uxToolStripButtonGuardarArchivos.Click
        Try
            ' Pending cell edits in both grids, such as a print mark still being ticked, are
            ' committed before the action reads the tables.
            uxgrdInformes.EndEdit()
            uxgrdElementos.EndEdit()
            Me.Cursor = Cursors.WaitCursor
            ' Only the action of the button that raised the event runs. The cursor is restored in
            ' Finally whether it succeeds or throws.
            If sender Is uxToolStripButtonVisualizar Then
                ImpresionInformes.Visualizar()
            ElseIf sender Is uxToolStripButtonImprimir Then
                ImpresionInformes.Imprimir()
            ElseIf sender Is uxToolStripButtonPDF Then
                ImpresionInformes.GenerarPDF()
            ElseIf sender Is uxToolStripButtonEmail Then
                ImpresionInformes.EnviarEmailOutlook()
            ElseIf sender Is uxToolStripButtonAvisos Then
                ImpresionInformes.EnviarEmailAvisos()
            ElseIf sender Is uxToolStripButtonGuardarDisco Then
                ImpresionInformes.GuardarEnDisco()
            ElseIf sender Is uxToolStripButtonGuardarArchivos Then
                ImpresionInformes.AdjuntarInformesAArchivos()
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Adds a report file of the user's own to the print origin.
    ''' </summary>
    Private Sub uxToolStripButtonAnadirInforme_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxToolStripButtonAnadirInforme.Click
        Try
            Using myOpenFileDialog As New OpenFileDialog
                ' The dialog offers only these five report extensions.
                myOpenFileDialog.Filter = "Informes (*.rpt;*.rpx;*.doc;*.docx;*.xml)|*.rpt;*.rpx;*.doc;*.docx;*.xml"
                If myOpenFileDialog.ShowDialog <> DialogResult.OK Then Exit Sub
                ' The file name without its extension is proposed as the description. An empty
                ' answer adds nothing, and InputBox also returns empty on Cancel.
                Dim sDescripcion As String = InputBox("Descripción del informe:", "Añadir informe", IO.Path.GetFileNameWithoutExtension(myOpenFileDialog.FileName))
                If sDescripcion = String.Empty Then Exit Sub
                ' The grids are reloaded only when the add call returns a non-empty string.
                If ImpresionInformes.AñadirInformePersonalizadoSimple(myOpenFileDialog.FileName, sDescripcion, False) <> String.Empty Then Recargar()
            End Using
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxToolStripButtonEliminarInforme_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxToolStripButtonEliminarInforme.Click
        Try
            Dim myRow As DataRow = ControlUX.CogeRegistroActual(uxgrdInformes)
            ' Only rows whose Personalizado column is 1 can be deleted. A null value counts as 0
            ' and is rejected like any standard report.
            If myRow Is Nothing OrElse CInt(Datos.IsNullOrNothing(myRow("Personalizado"), 0)) <> 1 Then
                MsgBox("Seleccione un informe personalizado.", MsgBoxStyle.Information, "Eliminar informe")
                Exit Sub
            End If
            If MsgBox("¿Desea eliminar el informe seleccionado?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Eliminar informe") <> MsgBoxResult.Yes Then Exit Sub
            ' A False result leaves the grids untouched and tells the user.
            If ImpresionInformes.EliminarInformePersonalizado(CInt(myRow("IdInforme"))) Then
                Recargar()
            Else
                MsgBox("No se ha podido eliminar el informe.", MsgBoxStyle.Information, "Eliminar informe")
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxToolStripButtonSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxToolStripButtonSalir.Click
        Me.Close()
    End Sub
#End Region

    Private Sub Recargar()
        ' Inicializar runs again, and both grids are rebound to the tables it then exposes, so
        ' added or deleted custom reports show up.
        ImpresionInformes.Inicializar()
        CargarGrids()
    End Sub

    Private Sub CargarGrids()
        ' The grids are bound to the tables held by ImpresionInformes, so print marks ticked in
        ' the grids are written to those same tables that its actions read.
        uxgrdInformes.DataSource = ImpresionInformes.DataTableInformes
        uxgrdElementos.DataSource = ImpresionInformes.DataTableElementosOrigen
    End Sub

End Class
