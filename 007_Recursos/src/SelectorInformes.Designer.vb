<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectorInformes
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
        Me.uxbtnAceptar = New System.Windows.Forms.Button()
        Me.uxbtnCancelar = New System.Windows.Forms.Button()
        Me.uxRadioButtonInformePlantilla = New Recursos.RadioButtonI()
        Me.uxRadioButtonInforme = New Recursos.RadioButtonI()
        Me.SuspendLayout()
        '
        'uxbtnAceptar
        '
        Me.uxbtnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnAceptar.Location = New System.Drawing.Point(89, 63)
        Me.uxbtnAceptar.Name = "uxbtnAceptar"
        Me.uxbtnAceptar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.uxbtnAceptar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnAceptar.TabIndex = 4
        Me.uxbtnAceptar.Tag = "Guardar"
        Me.uxbtnAceptar.Text = "Aceptar"
        Me.uxbtnAceptar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uxbtnAceptar.UseVisualStyleBackColor = True
        '
        'uxbtnCancelar
        '
        Me.uxbtnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnCancelar.Location = New System.Drawing.Point(155, 63)
        Me.uxbtnCancelar.Name = "uxbtnCancelar"
        Me.uxbtnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.uxbtnCancelar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnCancelar.TabIndex = 5
        Me.uxbtnCancelar.Tag = "Salir"
        Me.uxbtnCancelar.Text = "Cancelar"
        Me.uxbtnCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uxbtnCancelar.UseVisualStyleBackColor = True
        '
        'uxRadioButtonInformePlantilla
        '
        Me.uxRadioButtonInformePlantilla.AutoSize = True
        Me.uxRadioButtonInformePlantilla.BackColor = System.Drawing.Color.Transparent
        Me.uxRadioButtonInformePlantilla.Location = New System.Drawing.Point(30, 36)
        Me.uxRadioButtonInformePlantilla.Name = "uxRadioButtonInformePlantilla"
        Me.uxRadioButtonInformePlantilla.Size = New System.Drawing.Size(119, 17)
        Me.uxRadioButtonInformePlantilla.TabIndex = 1
        Me.uxRadioButtonInformePlantilla.TabStop = True
        Me.uxRadioButtonInformePlantilla.Text = "Informe con plantilla"
        Me.uxRadioButtonInformePlantilla.UseVisualStyleBackColor = False
        '
        'uxRadioButtonInforme
        '
        Me.uxRadioButtonInforme.AutoSize = True
        Me.uxRadioButtonInforme.BackColor = System.Drawing.Color.Transparent
        Me.uxRadioButtonInforme.Location = New System.Drawing.Point(30, 13)
        Me.uxRadioButtonInforme.Name = "uxRadioButtonInforme"
        Me.uxRadioButtonInforme.Size = New System.Drawing.Size(110, 17)
        Me.uxRadioButtonInforme.TabIndex = 0
        Me.uxRadioButtonInforme.TabStop = True
        Me.uxRadioButtonInforme.Text = "Informe en blanco"
        Me.uxRadioButtonInforme.UseVisualStyleBackColor = False
        '
        'SelectorInformes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(227, 130)
        Me.Controls.Add(Me.uxbtnCancelar)
        Me.Controls.Add(Me.uxbtnAceptar)
        Me.Controls.Add(Me.uxRadioButtonInformePlantilla)
        Me.Controls.Add(Me.uxRadioButtonInforme)
        Me.MaximizeBox = False
        Me.Name = "SelectorInformes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Nuevo16"
        Me.Text = "Tipo de informe"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxRadioButtonInforme As Recursos.RadioButtonI
    Friend WithEvents uxRadioButtonInformePlantilla As Recursos.RadioButtonI
    Friend WithEvents uxbtnAceptar As System.Windows.Forms.Button
    Friend WithEvents uxbtnCancelar As System.Windows.Forms.Button
End Class
