Imports Recursos.Comun

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FondoPanelDeControlForm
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
        Me.uxSplitContainer = New System.Windows.Forms.SplitContainer
        Me.uxSplitContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxSplitContainer
        '
        Me.uxSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.uxSplitContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.uxSplitContainer.Name = "uxSplitContainer"
        Me.uxSplitContainer.Panel1MinSize = 0
        Me.uxSplitContainer.Size = New System.Drawing.Size(563, 417)
        Me.uxSplitContainer.SplitterDistance = 0
        Me.uxSplitContainer.SplitterWidth = 3
        Me.uxSplitContainer.TabIndex = 1
        '
        'PanelDeControlForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(563, 417)
        Me.Controls.Add(Me.uxSplitContainer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PanelDeControlForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Ordenador16"
        Me.Text = "Panel de control"
        Me.uxSplitContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxSplitContainer As System.Windows.Forms.SplitContainer

End Class
