<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VisualizadorActiveReportForm
    Inherits Recursos.Comun.ControlUX.GalvaraForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxRpxView = New DataDynamics.ActiveReports.Viewer.Viewer()
        Me.uxPdfExport = New DataDynamics.ActiveReports.Export.Pdf.PdfExport()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxRpxView
        '
        Me.uxRpxView.BackColor = System.Drawing.SystemColors.Control
        Me.uxRpxView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxRpxView.Document = New DataDynamics.ActiveReports.Document.Document("ARNet Document")
        Me.uxRpxView.Location = New System.Drawing.Point(0, 0)
        Me.uxRpxView.Name = "uxRpxView"
        Me.uxRpxView.ReportViewer.CurrentPage = 0
        Me.uxRpxView.ReportViewer.DisplayUnits = DataDynamics.ActiveReports.Viewer.DisplayUnits.Metric
        Me.uxRpxView.ReportViewer.MultiplePageCols = 3
        Me.uxRpxView.ReportViewer.MultiplePageRows = 2
        Me.uxRpxView.ReportViewer.RulerVisible = False
        Me.uxRpxView.ReportViewer.ViewType = DataDynamics.ActiveReports.Viewer.ViewType.Normal
        Me.uxRpxView.Size = New System.Drawing.Size(988, 637)
        Me.uxRpxView.TabIndex = 0
        Me.uxRpxView.TableOfContents.Text = "Tabla de contenidos"
        Me.uxRpxView.TableOfContents.Width = 200
        Me.uxRpxView.TabTitleLength = 35
        Me.uxRpxView.Toolbar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'uxPdfExport
        '
        Me.uxPdfExport.Options.Application = "Onix ERP"
        Me.uxPdfExport.Options.CenterWindow = True
        '
        'VisualizadorActiveReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(988, 637)
        Me.Controls.Add(Me.uxRpxView)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Name = "VisualizadorActiveReportForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Presupuesto16"
        Me.Text = "Visualizador"
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxRpxView As DataDynamics.ActiveReports.Viewer.Viewer
    Friend WithEvents uxPdfExport As DataDynamics.ActiveReports.Export.Pdf.PdfExport
End Class
