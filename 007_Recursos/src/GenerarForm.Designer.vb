<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GenerarForm
    Inherits Global.Recursos.Comun.ControlUX.GalvaraForm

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
        Me.uxlstAgrupamiento = New System.Windows.Forms.ListView()
        Me.uxSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.uxchkRefrescar = New Recursos.CheckBoxI()
        Me.uxSplitContainer.Panel1.SuspendLayout()
        Me.uxSplitContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxlstAgrupamiento
        '
        Me.uxlstAgrupamiento.AllowDrop = True
        Me.uxlstAgrupamiento.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlstAgrupamiento.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.uxlstAgrupamiento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.uxlstAgrupamiento.Location = New System.Drawing.Point(0, 0)
        Me.uxlstAgrupamiento.MultiSelect = False
        Me.uxlstAgrupamiento.Name = "uxlstAgrupamiento"
        Me.uxlstAgrupamiento.Size = New System.Drawing.Size(197, 692)
        Me.uxlstAgrupamiento.TabIndex = 9
        Me.uxlstAgrupamiento.UseCompatibleStateImageBehavior = False
        Me.uxlstAgrupamiento.View = System.Windows.Forms.View.List
        '
        'uxSplitContainer
        '
        Me.uxSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uxSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.uxSplitContainer.Name = "uxSplitContainer"
        '
        'uxSplitContainer.Panel1
        '
        Me.uxSplitContainer.Panel1.Controls.Add(Me.uxlstAgrupamiento)
        Me.uxSplitContainer.Panel1.Controls.Add(Me.uxchkRefrescar)
        Me.uxSplitContainer.Panel1MinSize = 20
        Me.uxSplitContainer.Size = New System.Drawing.Size(1008, 726)
        Me.uxSplitContainer.SplitterDistance = 200
        Me.uxSplitContainer.TabIndex = 12
        '
        'uxchkRefrescar
        '
        Me.uxchkRefrescar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxchkRefrescar.AutoSize = True
        Me.uxchkRefrescar.Checked = True
        Me.uxchkRefrescar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uxchkRefrescar.Location = New System.Drawing.Point(22, 706)
        Me.uxchkRefrescar.Name = "uxchkRefrescar"
        Me.uxchkRefrescar.Size = New System.Drawing.Size(148, 17)
        Me.uxchkRefrescar.TabIndex = 11
        Me.uxchkRefrescar.Text = "Actualizar si cambia datos"
        Me.uxchkRefrescar.UseVisualStyleBackColor = True
        '
        'GenerarForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 726)
        Me.Controls.Add(Me.uxSplitContainer)
        Me.Name = "GenerarForm"
        Me.Text = "GenerarForm"
        Me.uxSplitContainer.Panel1.ResumeLayout(False)
        Me.uxSplitContainer.Panel1.PerformLayout()
        Me.uxSplitContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents uxlstAgrupamiento As System.Windows.Forms.ListView
    Protected WithEvents uxSplitContainer As System.Windows.Forms.SplitContainer
    Protected WithEvents uxchkRefrescar As Recursos.CheckBoxI
End Class
