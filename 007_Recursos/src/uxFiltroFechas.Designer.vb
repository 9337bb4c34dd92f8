<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uxFiltroFechas
    Inherits Recursos.uxFiltro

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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DateTimepicker1 = New Recursos.DateTimePickerI()
        Me.DateTimepicker2 = New Recursos.DateTimePickerI()
        Me.SuspendLayout()
        '
        'chk
        '
        Me.chk.Checked = True
        Me.chk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk.Location = New System.Drawing.Point(0, 3)
        Me.chk.Size = New System.Drawing.Size(77, 17)
        Me.chk.Text = "Fecha Alta"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(168, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "hasta"
        '
        'DateTimepicker1
        '
        Me.DateTimepicker1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimepicker1.DiaInicial = Recursos.DateTimePickerI.TipoDiaInicial.Hoy
        Me.DateTimepicker1.CambiarColorEnFoco = True
        Me.DateTimepicker1.ColorFoco = System.Drawing.Color.LightCyan
        Me.DateTimepicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimepicker1.Location = New System.Drawing.Point(82, 0)
        Me.DateTimepicker1.Name = "DateTimepicker1"
        Me.DateTimepicker1.Size = New System.Drawing.Size(87, 20)
        Me.DateTimepicker1.TabIndex = 5
        Me.DateTimepicker1.Value = New Date(2007, 8, 20, 0, 0, 0, 0)
        '
        'DateTimepicker2
        '
        Me.DateTimepicker2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimepicker2.Checked = False
        Me.DateTimepicker2.DiaInicial = Recursos.DateTimePickerI.TipoDiaInicial.Hoy
        Me.DateTimepicker2.CambiarColorEnFoco = True
        Me.DateTimepicker2.ColorFoco = System.Drawing.Color.LightCyan
        Me.DateTimepicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimepicker2.Location = New System.Drawing.Point(200, 0)
        Me.DateTimepicker2.Name = "DateTimepicker2"
        Me.DateTimepicker2.Size = New System.Drawing.Size(85, 20)
        Me.DateTimepicker2.TabIndex = 6
        Me.DateTimepicker2.Value = New Date(2007, 8, 20, 0, 0, 0, 0)
        '
        'uxfiltrofechas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Checked = True
        Me.Controls.Add(Me.DateTimepicker2)
        Me.Controls.Add(Me.DateTimepicker1)
        Me.Controls.Add(Me.Label1)
        Me.Label = "Fecha Alta"
        Me.Name = "uxfiltrofechas"
        Me.Size = New System.Drawing.Size(285, 20)
        Me.Controls.SetChildIndex(Me.chk, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.DateTimepicker1, 0)
        Me.Controls.SetChildIndex(Me.DateTimepicker2, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DateTimepicker1 As Recursos.DateTimePickerI
    Friend WithEvents DateTimepicker2 As Recursos.DateTimePickerI

End Class
