<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FiltroDateDesdeHasta
    Inherits Recursos.FiltroBase

    'UserControl reemplaza al método Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uxpckFiltroDesde = New Recursos.DateTimePickerI
        Me.uxlblFiltro = New System.Windows.Forms.Label
        Me.uxpckFiltroHasta = New Recursos.DateTimePickerI
        Me.uxpnlControles.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxpnlControles
        '
        Me.uxpnlControles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpnlControles.BackColor = System.Drawing.Color.Transparent
        Me.uxpnlControles.Controls.Add(Me.uxpckFiltroHasta)
        Me.uxpnlControles.Controls.Add(Me.uxpckFiltroDesde)
        Me.uxpnlControles.Controls.Add(Me.uxlblFiltro)
        Me.uxpnlControles.Size = New System.Drawing.Size(207, 23)
        '
        'uxchkFiltro
        '
        Me.uxchkFiltro.BackColor = System.Drawing.Color.Transparent
        Me.uxchkFiltro.UseVisualStyleBackColor = False
        '
        'uxpckFiltroDesde
        '
        Me.uxpckFiltroDesde.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxpckFiltroDesde.DiaInicial = Recursos.DateTimePickerI.TipoDiaInicial.Hoy
        Me.uxpckFiltroDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFiltroDesde.Location = New System.Drawing.Point(0, 1)
        Me.uxpckFiltroDesde.Name = "uxpckFiltroDesde"
        Me.uxpckFiltroDesde.ShowCheckBox = True
        Me.uxpckFiltroDesde.Size = New System.Drawing.Size(98, 20)
        Me.uxpckFiltroDesde.TabIndex = 0
        Me.uxpckFiltroDesde.Value = New Date(2008, 8, 21, 0, 0, 0, 0)
        Me.uxpckFiltroDesde.Visible = False
        '
        'uxlblFiltro
        '
        Me.uxlblFiltro.AutoSize = True
        Me.uxlblFiltro.Location = New System.Drawing.Point(96, 5)
        Me.uxlblFiltro.Name = "uxlblFiltro"
        Me.uxlblFiltro.Size = New System.Drawing.Size(13, 13)
        Me.uxlblFiltro.TabIndex = 1
        Me.uxlblFiltro.Text = "a"
        Me.uxlblFiltro.Visible = False
        '
        'uxpckFiltroHasta
        '
        Me.uxpckFiltroHasta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpckFiltroHasta.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxpckFiltroHasta.DiaInicial = Recursos.DateTimePickerI.TipoDiaInicial.Hoy
        Me.uxpckFiltroHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.uxpckFiltroHasta.Location = New System.Drawing.Point(109, 1)
        Me.uxpckFiltroHasta.Name = "uxpckFiltroHasta"
        Me.uxpckFiltroHasta.ShowCheckBox = True
        Me.uxpckFiltroHasta.Size = New System.Drawing.Size(98, 20)
        Me.uxpckFiltroHasta.TabIndex = 2
        Me.uxpckFiltroHasta.Value = New Date(2008, 8, 21, 0, 0, 0, 0)
        Me.uxpckFiltroHasta.Visible = False
        '
        'FiltroDateDesdeHasta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Name = "FiltroDateDesdeHasta"
        Me.Size = New System.Drawing.Size(318, 24)
        Me.uxpnlControles.ResumeLayout(False)
        Me.uxpnlControles.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxpckFiltroHasta As Recursos.DateTimePickerI
    Friend WithEvents uxpckFiltroDesde As Recursos.DateTimePickerI
    Friend WithEvents uxlblFiltro As System.Windows.Forms.Label

End Class
