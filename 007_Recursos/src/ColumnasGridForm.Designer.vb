<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColumnasGridForm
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
        Me.uxgbxColumnas = New System.Windows.Forms.GroupBox()
        Me.uxCheckedListBoxColumnas = New System.Windows.Forms.CheckedListBox()
        Me.uxbtnTodosNo = New System.Windows.Forms.Button()
        Me.uxbtnTodosSi = New System.Windows.Forms.Button()
        Me.uxbtnSalir = New System.Windows.Forms.Button()
        Me.uxbtnAceptar = New System.Windows.Forms.Button()
        Me.uxgbxColumnas.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxgbxColumnas
        '
        Me.uxgbxColumnas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbxColumnas.Controls.Add(Me.uxCheckedListBoxColumnas)
        Me.uxgbxColumnas.Location = New System.Drawing.Point(12, 12)
        Me.uxgbxColumnas.Name = "uxgbxColumnas"
        Me.uxgbxColumnas.Size = New System.Drawing.Size(290, 208)
        Me.uxgbxColumnas.TabIndex = 0
        Me.uxgbxColumnas.TabStop = False
        Me.uxgbxColumnas.Text = "Columnas visibles"
        '
        'uxCheckedListBoxColumnas
        '
        Me.uxCheckedListBoxColumnas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxCheckedListBoxColumnas.FormattingEnabled = True
        Me.uxCheckedListBoxColumnas.Location = New System.Drawing.Point(6, 19)
        Me.uxCheckedListBoxColumnas.Name = "uxCheckedListBoxColumnas"
        Me.uxCheckedListBoxColumnas.Size = New System.Drawing.Size(278, 169)
        Me.uxCheckedListBoxColumnas.TabIndex = 0
        '
        'uxbtnTodosNo
        '
        Me.uxbtnTodosNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxbtnTodosNo.Location = New System.Drawing.Point(79, 223)
        Me.uxbtnTodosNo.Name = "uxbtnTodosNo"
        Me.uxbtnTodosNo.Size = New System.Drawing.Size(61, 36)
        Me.uxbtnTodosNo.TabIndex = 14
        Me.uxbtnTodosNo.Tag = "CheckNo16"
        Me.uxbtnTodosNo.Text = "Todos no"
        Me.uxbtnTodosNo.UseVisualStyleBackColor = True
        '
        'uxbtnTodosSi
        '
        Me.uxbtnTodosSi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxbtnTodosSi.Location = New System.Drawing.Point(12, 223)
        Me.uxbtnTodosSi.Name = "uxbtnTodosSi"
        Me.uxbtnTodosSi.Size = New System.Drawing.Size(61, 36)
        Me.uxbtnTodosSi.TabIndex = 13
        Me.uxbtnTodosSi.Tag = "CheckSi16"
        Me.uxbtnTodosSi.Text = "Todos sí"
        Me.uxbtnTodosSi.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.Location = New System.Drawing.Point(241, 223)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(61, 36)
        Me.uxbtnSalir.TabIndex = 16
        Me.uxbtnSalir.Tag = "Salir16"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'uxbtnAceptar
        '
        Me.uxbtnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnAceptar.Location = New System.Drawing.Point(174, 223)
        Me.uxbtnAceptar.Name = "uxbtnAceptar"
        Me.uxbtnAceptar.Size = New System.Drawing.Size(61, 36)
        Me.uxbtnAceptar.TabIndex = 15
        Me.uxbtnAceptar.Tag = "Anadir16"
        Me.uxbtnAceptar.Text = "Aceptar"
        Me.uxbtnAceptar.UseVisualStyleBackColor = True
        '
        'ColumnasGridForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(314, 262)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnAceptar)
        Me.Controls.Add(Me.uxbtnTodosNo)
        Me.Controls.Add(Me.uxbtnTodosSi)
        Me.Controls.Add(Me.uxgbxColumnas)
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "ColumnasGridForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Ver16"
        Me.Text = "Columnas"
        Me.uxgbxColumnas.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxgbxColumnas As System.Windows.Forms.GroupBox
    Friend WithEvents uxCheckedListBoxColumnas As System.Windows.Forms.CheckedListBox
    Friend WithEvents uxbtnTodosNo As System.Windows.Forms.Button
    Friend WithEvents uxbtnTodosSi As System.Windows.Forms.Button
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnAceptar As System.Windows.Forms.Button
End Class
