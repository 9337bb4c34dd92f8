<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentacionFasesControlForm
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
        Me.uxgrdFases = New System.Windows.Forms.DataGridView()
        Me.uxButtonSalir = New System.Windows.Forms.Button()
        CType(Me.uxgrdFases, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxgrdFases
        '
        Me.uxgrdFases.AllowUserToAddRows = False
        Me.uxgrdFases.AllowUserToDeleteRows = False
        Me.uxgrdFases.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdFases.Location = New System.Drawing.Point(12, 12)
        Me.uxgrdFases.Name = "uxgrdFases"
        Me.uxgrdFases.ReadOnly = True
        Me.uxgrdFases.Size = New System.Drawing.Size(760, 400)
        Me.uxgrdFases.TabIndex = 0
        '
        'uxButtonSalir
        '
        Me.uxButtonSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxButtonSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxButtonSalir.Location = New System.Drawing.Point(697, 420)
        Me.uxButtonSalir.Name = "uxButtonSalir"
        Me.uxButtonSalir.Size = New System.Drawing.Size(75, 23)
        Me.uxButtonSalir.TabIndex = 1
        Me.uxButtonSalir.Text = "Salir"
        Me.uxButtonSalir.UseVisualStyleBackColor = True
        '
        'DocumentacionFasesControlForm
        '
        Me.CancelButton = Me.uxButtonSalir
        Me.ClientSize = New System.Drawing.Size(784, 455)
        Me.Controls.Add(Me.uxButtonSalir)
        Me.Controls.Add(Me.uxgrdFases)
        Me.Name = "DocumentacionFasesControlForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Fases de la documentación"
        CType(Me.uxgrdFases, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxgrdFases As System.Windows.Forms.DataGridView
    Friend WithEvents uxButtonSalir As System.Windows.Forms.Button
End Class
