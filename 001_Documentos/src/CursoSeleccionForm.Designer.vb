<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CursoSeleccionForm
    Inherits System.Windows.Forms.Form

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uxlblCurso = New System.Windows.Forms.Label()
        Me.uxcmbCurso = New System.Windows.Forms.ComboBox()
        Me.uxButtonVisualizar = New System.Windows.Forms.Button()
        Me.uxButtonSalir = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'uxlblCurso
        '
        Me.uxlblCurso.AutoSize = True
        Me.uxlblCurso.Location = New System.Drawing.Point(12, 15)
        Me.uxlblCurso.Name = "uxlblCurso"
        Me.uxlblCurso.Size = New System.Drawing.Size(37, 13)
        Me.uxlblCurso.TabIndex = 0
        Me.uxlblCurso.Text = "Curso:"
        '
        'uxcmbCurso
        '
        Me.uxcmbCurso.FormattingEnabled = True
        Me.uxcmbCurso.Location = New System.Drawing.Point(55, 12)
        Me.uxcmbCurso.Name = "uxcmbCurso"
        Me.uxcmbCurso.Size = New System.Drawing.Size(380, 21)
        Me.uxcmbCurso.TabIndex = 1
        '
        'uxButtonVisualizar
        '
        Me.uxButtonVisualizar.Location = New System.Drawing.Point(279, 44)
        Me.uxButtonVisualizar.Name = "uxButtonVisualizar"
        Me.uxButtonVisualizar.Size = New System.Drawing.Size(75, 23)
        Me.uxButtonVisualizar.TabIndex = 2
        Me.uxButtonVisualizar.Text = "Visualizar"
        Me.uxButtonVisualizar.UseVisualStyleBackColor = True
        '
        'uxButtonSalir
        '
        Me.uxButtonSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxButtonSalir.Location = New System.Drawing.Point(360, 44)
        Me.uxButtonSalir.Name = "uxButtonSalir"
        Me.uxButtonSalir.Size = New System.Drawing.Size(75, 23)
        Me.uxButtonSalir.TabIndex = 3
        Me.uxButtonSalir.Text = "Salir"
        Me.uxButtonSalir.UseVisualStyleBackColor = True
        '
        'CursoSeleccionForm
        '
        Me.AcceptButton = Me.uxButtonVisualizar
        Me.CancelButton = Me.uxButtonSalir
        Me.ClientSize = New System.Drawing.Size(447, 79)
        Me.Controls.Add(Me.uxButtonSalir)
        Me.Controls.Add(Me.uxButtonVisualizar)
        Me.Controls.Add(Me.uxcmbCurso)
        Me.Controls.Add(Me.uxlblCurso)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CursoSeleccionForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Selección de curso"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxlblCurso As System.Windows.Forms.Label
    Friend WithEvents uxcmbCurso As System.Windows.Forms.ComboBox
    Friend WithEvents uxButtonVisualizar As System.Windows.Forms.Button
    Friend WithEvents uxButtonSalir As System.Windows.Forms.Button
End Class
