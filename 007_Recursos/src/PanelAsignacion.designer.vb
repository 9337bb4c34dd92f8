<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelAsignacion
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
        Me.uxbtnAsignar = New System.Windows.Forms.Button()
        Me.uxbtnEliminar = New System.Windows.Forms.Button()
        Me.uxbtnAsignarTodo = New System.Windows.Forms.Button()
        Me.uxbtnEliminarTodo = New System.Windows.Forms.Button()
        Me.uxlblDisponibles = New System.Windows.Forms.Label()
        Me.uxlblAsignados = New System.Windows.Forms.Label()
        Me.uxgrdDisponibles = New System.Windows.Forms.DataGridView()
        Me.uxgrdAsignados = New System.Windows.Forms.DataGridView()
        Me.uxbtnAsignarDesdeFormulario = New System.Windows.Forms.Button()
        CType(Me.uxgrdDisponibles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxgrdAsignados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxbtnAsignar
        '
        Me.uxbtnAsignar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.uxbtnAsignar.Location = New System.Drawing.Point(152, 150)
        Me.uxbtnAsignar.Name = "uxbtnAsignar"
        Me.uxbtnAsignar.Size = New System.Drawing.Size(40, 40)
        Me.uxbtnAsignar.TabIndex = 4
        Me.uxbtnAsignar.Tag = "Abajo"
        Me.uxbtnAsignar.UseVisualStyleBackColor = True
        '
        'uxbtnEliminar
        '
        Me.uxbtnEliminar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.uxbtnEliminar.Location = New System.Drawing.Point(54, 150)
        Me.uxbtnEliminar.Name = "uxbtnEliminar"
        Me.uxbtnEliminar.Size = New System.Drawing.Size(40, 40)
        Me.uxbtnEliminar.TabIndex = 3
        Me.uxbtnEliminar.Tag = "ArribaRojo"
        Me.uxbtnEliminar.UseVisualStyleBackColor = True
        '
        'uxbtnAsignarTodo
        '
        Me.uxbtnAsignarTodo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.uxbtnAsignarTodo.Location = New System.Drawing.Point(200, 150)
        Me.uxbtnAsignarTodo.Name = "uxbtnAsignarTodo"
        Me.uxbtnAsignarTodo.Size = New System.Drawing.Size(40, 40)
        Me.uxbtnAsignarTodo.TabIndex = 5
        Me.uxbtnAsignarTodo.Tag = "AbajoDoble"
        Me.uxbtnAsignarTodo.UseVisualStyleBackColor = True
        '
        'uxbtnEliminarTodo
        '
        Me.uxbtnEliminarTodo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.uxbtnEliminarTodo.Location = New System.Drawing.Point(6, 150)
        Me.uxbtnEliminarTodo.Name = "uxbtnEliminarTodo"
        Me.uxbtnEliminarTodo.Size = New System.Drawing.Size(40, 40)
        Me.uxbtnEliminarTodo.TabIndex = 2
        Me.uxbtnEliminarTodo.Tag = "ArribaDobleRojo"
        Me.uxbtnEliminarTodo.UseVisualStyleBackColor = True
        '
        'uxlblDisponibles
        '
        Me.uxlblDisponibles.AutoSize = True
        Me.uxlblDisponibles.Location = New System.Drawing.Point(6, 2)
        Me.uxlblDisponibles.Name = "uxlblDisponibles"
        Me.uxlblDisponibles.Size = New System.Drawing.Size(61, 13)
        Me.uxlblDisponibles.TabIndex = 0
        Me.uxlblDisponibles.Text = "Disponibles"
        '
        'uxlblAsignados
        '
        Me.uxlblAsignados.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxlblAsignados.AutoSize = True
        Me.uxlblAsignados.Location = New System.Drawing.Point(6, 189)
        Me.uxlblAsignados.Name = "uxlblAsignados"
        Me.uxlblAsignados.Size = New System.Drawing.Size(56, 13)
        Me.uxlblAsignados.TabIndex = 6
        Me.uxlblAsignados.Text = "Asignados"
        '
        'uxgrdDisponibles
        '
        Me.uxgrdDisponibles.AllowUserToAddRows = False
        Me.uxgrdDisponibles.AllowUserToDeleteRows = False
        Me.uxgrdDisponibles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdDisponibles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrdDisponibles.Location = New System.Drawing.Point(6, 17)
        Me.uxgrdDisponibles.Name = "uxgrdDisponibles"
        Me.uxgrdDisponibles.ReadOnly = True
        Me.uxgrdDisponibles.Size = New System.Drawing.Size(234, 130)
        Me.uxgrdDisponibles.TabIndex = 1
        '
        'uxgrdAsignados
        '
        Me.uxgrdAsignados.AllowUserToAddRows = False
        Me.uxgrdAsignados.AllowUserToDeleteRows = False
        Me.uxgrdAsignados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdAsignados.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrdAsignados.Location = New System.Drawing.Point(6, 205)
        Me.uxgrdAsignados.Name = "uxgrdAsignados"
        Me.uxgrdAsignados.ReadOnly = True
        Me.uxgrdAsignados.Size = New System.Drawing.Size(234, 121)
        Me.uxgrdAsignados.TabIndex = 7
        '
        'uxbtnAsignarDesdeFormulario
        '
        Me.uxbtnAsignarDesdeFormulario.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.uxbtnAsignarDesdeFormulario.Location = New System.Drawing.Point(103, 150)
        Me.uxbtnAsignarDesdeFormulario.Name = "uxbtnAsignarDesdeFormulario"
        Me.uxbtnAsignarDesdeFormulario.Size = New System.Drawing.Size(40, 40)
        Me.uxbtnAsignarDesdeFormulario.TabIndex = 8
        Me.uxbtnAsignarDesdeFormulario.Tag = "Asignar"
        Me.uxbtnAsignarDesdeFormulario.UseVisualStyleBackColor = True
        Me.uxbtnAsignarDesdeFormulario.Visible = False
        '
        'PanelAsignacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxbtnAsignarDesdeFormulario)
        Me.Controls.Add(Me.uxbtnEliminarTodo)
        Me.Controls.Add(Me.uxbtnAsignarTodo)
        Me.Controls.Add(Me.uxbtnAsignar)
        Me.Controls.Add(Me.uxbtnEliminar)
        Me.Controls.Add(Me.uxgrdAsignados)
        Me.Controls.Add(Me.uxgrdDisponibles)
        Me.Controls.Add(Me.uxlblAsignados)
        Me.Controls.Add(Me.uxlblDisponibles)
        Me.MinimumSize = New System.Drawing.Size(246, 330)
        Me.Name = "PanelAsignacion"
        Me.Size = New System.Drawing.Size(246, 330)
        CType(Me.uxgrdDisponibles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxgrdAsignados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxbtnAsignar As System.Windows.Forms.Button
    Friend WithEvents uxbtnEliminar As System.Windows.Forms.Button
    Friend WithEvents uxbtnAsignarTodo As System.Windows.Forms.Button
    Friend WithEvents uxbtnEliminarTodo As System.Windows.Forms.Button
    Friend WithEvents uxlblDisponibles As System.Windows.Forms.Label
    Friend WithEvents uxlblAsignados As System.Windows.Forms.Label
    Friend WithEvents uxgrdDisponibles As System.Windows.Forms.DataGridView
    Friend WithEvents uxgrdAsignados As System.Windows.Forms.DataGridView
    Friend WithEvents uxbtnAsignarDesdeFormulario As System.Windows.Forms.Button

End Class
