<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VisualizadorReportForm
    Inherits Comun.ControlUX.GalvaraForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxCrystalReportViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxCrystalReportViewer
        '
        Me.uxCrystalReportViewer.ActiveViewIndex = -1
        Me.uxCrystalReportViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uxCrystalReportViewer.DisplayGroupTree = False
        Me.uxCrystalReportViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxCrystalReportViewer.Location = New System.Drawing.Point(0, 0)
        Me.uxCrystalReportViewer.Name = "uxCrystalReportViewer"
        Me.uxCrystalReportViewer.SelectionFormula = ""
        Me.uxCrystalReportViewer.ShowGroupTreeButton = False
        Me.uxCrystalReportViewer.Size = New System.Drawing.Size(988, 637)
        Me.uxCrystalReportViewer.TabIndex = 0
        Me.uxCrystalReportViewer.ViewTimeSelectionFormula = ""
        '
        'VisualizadorReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(988, 637)
        Me.Controls.Add(Me.uxCrystalReportViewer)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Name = "VisualizadorReportForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Presupuesto16"
        Me.Text = "Visualizador"
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Private WithEvents uxCrystalReportViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer

End Class
