<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uxLabelDTPicker
    Inherits Recursos.uxLabel

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.DateTimepicker1 = New Recursos.DateTimePickerI
        Me.DateTimepickerI1 = New Recursos.DateTimePickerI
        Me.SuspendLayout()
        '
        'DateTimepicker1
        '
        Me.DateTimepicker1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimepicker1.DiaInicial = Recursos.DateTimePickerI.TipoDiaInicial.Hoy
        Me.DateTimepicker1.CambiarColorEnFoco = True
        Me.DateTimepicker1.ColorFoco = System.Drawing.Color.LightCyan
        Me.DateTimepicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimepicker1.Location = New System.Drawing.Point(70, 0)
        Me.DateTimepicker1.Name = "DateTimepicker1"
        Me.DateTimepicker1.Size = New System.Drawing.Size(114, 20)
        Me.DateTimepicker1.TabIndex = 2
        Me.DateTimepicker1.Value = New Date(2007, 11, 22, 0, 0, 0, 0)
        '
        'DateTimepickerI1
        '
        Me.DateTimepickerI1.Checked = False
        Me.DateTimepickerI1.DiaInicial = Recursos.DateTimePickerI.TipoDiaInicial.Hoy
        Me.DateTimepickerI1.CambiarColorEnFoco = True
        Me.DateTimepickerI1.ColorFoco = System.Drawing.Color.LightCyan
        Me.DateTimepickerI1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimepickerI1.Location = New System.Drawing.Point(70, 0)
        Me.DateTimepickerI1.Name = "DateTimepickerI1"
        Me.DateTimepickerI1.Size = New System.Drawing.Size(114, 20)
        Me.DateTimepickerI1.TabIndex = 2
        Me.DateTimepickerI1.Value = New Date(2007, 11, 22, 0, 0, 0, 0)
        '
        'uxLabelDTPicker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DateTimepicker1)
        Me.Name = "uxlabeldtpicker"
        Me.Controls.SetChildIndex(Me.DateTimepicker1, 0)
        Me.Controls.SetChildIndex(Me.label1, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DateTimepicker1 As Recursos.DateTimePickerI
    Friend WithEvents DateTimepickerI1 As Recursos.DateTimePickerI
End Class
