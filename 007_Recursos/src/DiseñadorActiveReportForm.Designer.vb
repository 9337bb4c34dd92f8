<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiseñadorActiveReportForm
    Inherits Comun.ControlUX.GalvaraForm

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
        Me.uxStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.uxToolStripContainer = New System.Windows.Forms.ToolStripContainer()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.uxPropertyGrid = New System.Windows.Forms.PropertyGrid()
        Me.Splitter3 = New System.Windows.Forms.Splitter()
        Me.uxReportExplorer = New DataDynamics.ActiveReports.Design.ReportExplorer()
        Me.uxDesigner = New DataDynamics.ActiveReports.Design.Designer()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.uxToolbox = New DataDynamics.ActiveReports.Design.Toolbox.Toolbox()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxToolStripContainer.ContentPanel.SuspendLayout()
        Me.uxToolStripContainer.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.uxToolbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxStatusStrip
        '
        Me.uxStatusStrip.Location = New System.Drawing.Point(0, 708)
        Me.uxStatusStrip.Name = "uxStatusStrip"
        Me.uxStatusStrip.Size = New System.Drawing.Size(1008, 22)
        Me.uxStatusStrip.TabIndex = 0
        Me.uxStatusStrip.Text = "StatusStrip1"
        '
        'uxToolStripContainer
        '
        '
        'uxToolStripContainer.ContentPanel
        '
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.Splitter2)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.Splitter1)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.Panel3)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.Panel2)
        Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.Panel1)
        Me.uxToolStripContainer.ContentPanel.Size = New System.Drawing.Size(1008, 683)
        Me.uxToolStripContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxToolStripContainer.Location = New System.Drawing.Point(0, 0)
        Me.uxToolStripContainer.Name = "uxToolStripContainer"
        Me.uxToolStripContainer.Size = New System.Drawing.Size(1008, 708)
        Me.uxToolStripContainer.TabIndex = 1
        Me.uxToolStripContainer.Text = "ToolStripContainer1"
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter2.Location = New System.Drawing.Point(805, 0)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(3, 683)
        Me.Splitter2.TabIndex = 0
        Me.Splitter2.TabStop = False
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(200, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 683)
        Me.Splitter1.TabIndex = 0
        Me.Splitter1.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.uxPropertyGrid)
        Me.Panel3.Controls.Add(Me.Splitter3)
        Me.Panel3.Controls.Add(Me.uxReportExplorer)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(808, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(200, 683)
        Me.Panel3.TabIndex = 2
        '
        'uxPropertyGrid
        '
        Me.uxPropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxPropertyGrid.Location = New System.Drawing.Point(0, 226)
        Me.uxPropertyGrid.Name = "uxPropertyGrid"
        Me.uxPropertyGrid.Size = New System.Drawing.Size(200, 457)
        Me.uxPropertyGrid.TabIndex = 2
        '
        'Splitter3
        '
        Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter3.Location = New System.Drawing.Point(0, 223)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(200, 3)
        Me.Splitter3.TabIndex = 1
        Me.Splitter3.TabStop = False
        '
        'uxReportExplorer
        '
        Me.uxReportExplorer.Dock = System.Windows.Forms.DockStyle.Top
        Me.uxReportExplorer.Location = New System.Drawing.Point(0, 0)
        Me.uxReportExplorer.ModifyParameters = False
        Me.uxReportExplorer.Name = "uxReportExplorer"
        Me.uxReportExplorer.ReportDesigner = Me.uxDesigner
        Me.uxReportExplorer.Size = New System.Drawing.Size(200, 223)
        Me.uxReportExplorer.TabIndex = 0
        '
        'uxDesigner
        '
        Me.uxDesigner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxDesigner.EnableScripting = False
        Me.uxDesigner.IsDirty = True
        Me.uxDesigner.Location = New System.Drawing.Point(0, 0)
        Me.uxDesigner.LockControls = False
        Me.uxDesigner.Name = "uxDesigner"
        Me.uxDesigner.PropertyGrid = Me.uxPropertyGrid
        Me.uxDesigner.ReportTabsVisible = True
        Me.uxDesigner.ShowDataSourceIcon = False
        Me.uxDesigner.Size = New System.Drawing.Size(808, 683)
        Me.uxDesigner.TabIndex = 0
        Me.uxDesigner.Toolbox = Nothing
        Me.uxDesigner.ToolBoxItem = Nothing
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.uxDesigner)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(200, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(808, 683)
        Me.Panel2.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.uxToolbox)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 683)
        Me.Panel1.TabIndex = 0
        '
        'uxToolbox
        '
        Me.uxToolbox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxToolbox.Location = New System.Drawing.Point(0, 0)
        Me.uxToolbox.Name = "uxToolbox"
        Me.uxToolbox.Size = New System.Drawing.Size(200, 683)
        Me.uxToolbox.TabIndex = 0
        '
        'DiseñadorActiveReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.uxToolStripContainer)
        Me.Controls.Add(Me.uxStatusStrip)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Name = "DiseñadorActiveReportForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Presupuesto16"
        Me.Text = "Diseñador"
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.uxToolStripContainer.ResumeLayout(False)
        Me.uxToolStripContainer.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.uxToolbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents uxStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents uxPropertyGrid As System.Windows.Forms.PropertyGrid
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents uxReportExplorer As DataDynamics.ActiveReports.Design.ReportExplorer
    Friend WithEvents uxDesigner As DataDynamics.ActiveReports.Design.Designer
    Friend WithEvents uxToolbox As DataDynamics.ActiveReports.Design.Toolbox.Toolbox
End Class
