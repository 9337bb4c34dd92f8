' Hosts a report layout designer. On load it attaches the toolbox and toolbars, then reads the
' layout file at Ruta into a new report. It points the report's SQL data source at the
' application's current connection, fills in parameter values and hands the report to the
' designer. A save button added to the toolbar writes the edited layout either back to Ruta or to
' a file the user chooses, depending on GuardarEnBD. Ruta must be set before the form loads, and
' errors are logged rather than raised.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.DataSources
Imports Recursos.Comun
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.ControlErrores
Imports Recursos.Declaraciones
Imports Recursos.Comun.WindowsAPI
Imports <xmlns:ns="Interfaz.Report">

Friend Class DiseñadorActiveReportForm : Inherits GalvaraForm

    Public Property Ruta As String
    ''' <summary>
    ''' Each key is looked up as a parameter name in the loaded layout and given the matching value;
    ''' Nothing skips this step.
    ''' </summary>
    Public Property ParametrosReport As Dictionary(Of String, String)
    ''' <summary>
    ''' True makes saving overwrite Ruta silently; false asks the user for a destination .rpx file.
    ''' </summary>
    Public Property GuardarEnBD As Boolean

    Private Sub PlantillaModiForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            CargaIconos(Me)

            uxDesigner.Toolbox = uxToolbox

            Dim uxToolStrip As New ToolStrip
            ' A toolbar holding only an image button that runs OnSave.
            uxToolStrip.Items.Add(Nothing, DataDynamics.ActiveReports.Design.Images.Save, AddressOf OnSave)

            With uxToolStripContainer.TopToolStripPanel
                ' The second argument of Join picks the row: three designer toolbars and the save
                ' bar share row 0, and the last two go on row 1.
                .Join(uxDesigner.CreateToolStrips(CType(5, DataDynamics.ActiveReports.Design.DesignerToolStrips))(0), 0)
                .Join(uxDesigner.CreateToolStrips(CType(4, DataDynamics.ActiveReports.Design.DesignerToolStrips))(0), 0)
                .Join(uxDesigner.CreateToolStrips(CType(3, DataDynamics.ActiveReports.Design.DesignerToolStrips))(0), 0)
                .Join(uxToolStrip, 0)
                .Join(uxDesigner.CreateToolStrips(CType(7, DataDynamics.ActiveReports.Design.DesignerToolStrips))(0), 1)
                .Join(uxDesigner.CreateToolStrips(CType(6, DataDynamics.ActiveReports.Design.DesignerToolStrips))(0), 1)
            End With

            EditarReport()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Sub EditarReport()

        Dim rep As New ActiveReport
        Dim ds As SqlDBDataSource

        Try

            ' When a temporary ODBC name is configured, it must be created for the current server
            ' and database first; failure leaves the designer empty.
            If Not String.IsNullOrEmpty(GLOBAL_OdbcTemporalAplicacion) AndAlso Not CrearODBCUsuario(GLOBAL_OdbcTemporalAplicacion, GLOBAL_Conexion.CogerServidor, GLOBAL_Conexion.BaseDatos) Then
                MsgBox("Se produjo un error al visualizar el report.", MsgBoxStyle.Exclamation, "Error")
                Exit Sub
            End If

            Using reader As New Xml.XmlTextReader(Ruta)
                rep.LoadLayout(reader)
            End Using
            ' The cast expects the layout to declare a SQL data source; any other kind throws,
            ' gets logged, and the designer gets no report.
            ds = CType(rep.DataSource, SqlDBDataSource)
            ' Replaces the stored connection so the layout runs against the current database.
            ds.ConnectionString = GLOBAL_Conexion.CogeConexion.ConnectionString

            If (Not ParametrosReport Is Nothing) Then
                For Each i As String In ParametrosReport.Keys()
                    rep.Parameters(i).Value = ParametrosReport(i)
                Next
            End If

            ' No prompt is shown, since the values come from ParametrosReport.
            rep.ShowParameterUI = False
            uxDesigner.Report = rep
        Catch ex As Exception
            Log(ex, Me)

        End Try
    End Sub

    Private Sub OnSave(sender As Object, e As EventArgs)
        Try
            ' Nothing is written unless the user confirms.
            If MsgBox("¿Desea guardar los cambios realizados?", MsgBoxStyle.YesNo, "Guardar cambios") = MsgBoxResult.Yes Then
                If Not GuardarEnBD Then
                    Dim saveReportDialog As New SaveFileDialog
                    saveReportDialog.DefaultExt = "rpx"
                    saveReportDialog.Filter = "RPX files (*.rpx)|*.rpx"
                    If saveReportDialog.ShowDialog() = DialogResult.OK Then
                        Using writer As New Xml.XmlTextWriter(saveReportDialog.FileName, Nothing)
                            Me.uxDesigner.Report.SaveLayout(writer)
                        End Using
                    End If
                Else
                    ' Overwrites the file the layout was loaded from.
                    Using writer As New Xml.XmlTextWriter(Ruta, Nothing)
                        Me.uxDesigner.Report.SaveLayout(writer)
                    End Using
                End If
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

End Class
