<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class FiltroPlanes
    Inherits System.Windows.Forms.UserControl

    'UserControl1 reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.uxCheckBoxAño = New System.Windows.Forms.CheckBox
        Me.uxCheckedListBoxAño = New System.Windows.Forms.CheckedListBox
        Me.uxCheckBoxPlanes = New System.Windows.Forms.CheckBox
        Me.uxCheckBoxActivos = New System.Windows.Forms.CheckBox
        Me.uxCheckBoxPropios = New System.Windows.Forms.CheckBox
        Me.uxCheckedListBoxPlanes = New System.Windows.Forms.CheckedListBox
        Me.SuspendLayout()
        '
        'uxCheckBoxAño
        '
        Me.uxCheckBoxAño.AutoSize = True
        Me.uxCheckBoxAño.Checked = True
        Me.uxCheckBoxAño.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uxCheckBoxAño.Location = New System.Drawing.Point(4, 5)
        Me.uxCheckBoxAño.Name = "uxCheckBoxAño"
        Me.uxCheckBoxAño.Size = New System.Drawing.Size(45, 17)
        Me.uxCheckBoxAño.TabIndex = 0
        Me.uxCheckBoxAño.Text = "Año"
        Me.uxCheckBoxAño.UseVisualStyleBackColor = True
        '
        'uxCheckedListBoxAño
        '
        Me.uxCheckedListBoxAño.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxCheckedListBoxAño.FormattingEnabled = True
        Me.uxCheckedListBoxAño.Location = New System.Drawing.Point(55, 5)
        Me.uxCheckedListBoxAño.Name = "uxCheckedListBoxAño"
        Me.uxCheckedListBoxAño.Size = New System.Drawing.Size(120, 34)
        Me.uxCheckedListBoxAño.TabIndex = 1
        '
        'uxCheckBoxPlanes
        '
        Me.uxCheckBoxPlanes.AutoSize = True
        Me.uxCheckBoxPlanes.Checked = True
        Me.uxCheckBoxPlanes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uxCheckBoxPlanes.Location = New System.Drawing.Point(181, 5)
        Me.uxCheckBoxPlanes.Name = "uxCheckBoxPlanes"
        Me.uxCheckBoxPlanes.Size = New System.Drawing.Size(58, 17)
        Me.uxCheckBoxPlanes.TabIndex = 2
        Me.uxCheckBoxPlanes.Text = "Planes"
        Me.uxCheckBoxPlanes.UseVisualStyleBackColor = True
        '
        'uxCheckBoxActivos
        '
        Me.uxCheckBoxActivos.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxCheckBoxActivos.Checked = True
        Me.uxCheckBoxActivos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uxCheckBoxActivos.Location = New System.Drawing.Point(429, 5)
        Me.uxCheckBoxActivos.Name = "uxCheckBoxActivos"
        Me.uxCheckBoxActivos.Size = New System.Drawing.Size(61, 17)
        Me.uxCheckBoxActivos.TabIndex = 4
        Me.uxCheckBoxActivos.Text = "Activos"
        Me.uxCheckBoxActivos.UseVisualStyleBackColor = True
        '
        'uxCheckBoxPropios
        '
        Me.uxCheckBoxPropios.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxCheckBoxPropios.Location = New System.Drawing.Point(429, 21)
        Me.uxCheckBoxPropios.Name = "uxCheckBoxPropios"
        Me.uxCheckBoxPropios.Size = New System.Drawing.Size(61, 17)
        Me.uxCheckBoxPropios.TabIndex = 5
        Me.uxCheckBoxPropios.Text = "Propios"
        Me.uxCheckBoxPropios.UseVisualStyleBackColor = True
        '
        'uxCheckedListBoxPlanes
        '
        Me.uxCheckedListBoxPlanes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxCheckedListBoxPlanes.FormattingEnabled = True
        Me.uxCheckedListBoxPlanes.Location = New System.Drawing.Point(236, 5)
        Me.uxCheckedListBoxPlanes.Name = "uxCheckedListBoxPlanes"
        Me.uxCheckedListBoxPlanes.Size = New System.Drawing.Size(187, 34)
        Me.uxCheckedListBoxPlanes.TabIndex = 3
        '
        'FiltroPlanes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxCheckedListBoxPlanes)
        Me.Controls.Add(Me.uxCheckBoxPropios)
        Me.Controls.Add(Me.uxCheckBoxActivos)
        Me.Controls.Add(Me.uxCheckBoxPlanes)
        Me.Controls.Add(Me.uxCheckedListBoxAño)
        Me.Controls.Add(Me.uxCheckBoxAño)
        Me.Name = "FiltroPlanes"
        Me.Size = New System.Drawing.Size(493, 49)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxCheckBoxAño As System.Windows.Forms.CheckBox
    Friend WithEvents uxCheckedListBoxAño As System.Windows.Forms.CheckedListBox
    Friend WithEvents uxCheckBoxPlanes As System.Windows.Forms.CheckBox
    Friend WithEvents uxCheckBoxActivos As System.Windows.Forms.CheckBox
    Friend WithEvents uxCheckBoxPropios As System.Windows.Forms.CheckBox
    Friend WithEvents uxCheckedListBoxPlanes As System.Windows.Forms.CheckedListBox

End Class
