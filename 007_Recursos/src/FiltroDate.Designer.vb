<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FiltroDate
    Inherits Recursos.FiltroBase

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uxpckFiltro = New Recursos.DateTimePickerI
        Me.uxpnlControles.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxpnlControles
        '
        Me.uxpnlControles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.uxpnlControles.BackColor = System.Drawing.Color.Transparent
        Me.uxpnlControles.Controls.Add(Me.uxpckFiltro)
        Me.uxpnlControles.Size = New System.Drawing.Size(98, 23)
        '
        'uxchkFiltro
        '
        Me.uxchkFiltro.BackColor = System.Drawing.Color.Transparent
        Me.uxchkFiltro.UseVisualStyleBackColor = False
        '
        'uxpckFiltro
        '
        Me.uxpckFiltro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpckFiltro.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxpckFiltro.DiaInicial = Recursos.DateTimePickerI.TipoDiaInicial.Hoy
        Me.uxpckFiltro.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFiltro.Location = New System.Drawing.Point(0, 1)
        Me.uxpckFiltro.Name = "uxpckFiltro"
        Me.uxpckFiltro.ShowCheckBox = True
        Me.uxpckFiltro.Size = New System.Drawing.Size(98, 20)
        Me.uxpckFiltro.TabIndex = 0
        Me.uxpckFiltro.Value = New Date(2008, 8, 21, 0, 0, 0, 0)
        Me.uxpckFiltro.Visible = False
        '
        'FiltroDate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Name = "FiltroDate"
        Me.Size = New System.Drawing.Size(209, 24)
        Me.uxpnlControles.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxpckFiltro As Recursos.DateTimePickerI

End Class
