<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class uxFiltroBusca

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
        Me.cmdbuscar = New System.Windows.Forms.Button()
        Me.lbtexto = New Recursos.TextBoxI()
        Me.SuspendLayout()
        '
        'chk
        '
        Me.chk.Checked = True
        Me.chk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk.TabIndex = 1
        '
        'cmdbuscar
        '
        Me.cmdbuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdbuscar.Location = New System.Drawing.Point(169, 0)
        Me.cmdbuscar.Name = "cmdbuscar"
        Me.cmdbuscar.Size = New System.Drawing.Size(21, 21)
        Me.cmdbuscar.TabIndex = 3
        Me.cmdbuscar.Tag = "Buscar16"
        Me.cmdbuscar.UseVisualStyleBackColor = True
        '
        'lbtexto
        '
        Me.lbtexto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbtexto.Bloqueado = False
        Me.lbtexto.ForzarCero = False
        Me.lbtexto.Decimales = 0
        Me.lbtexto.Enteros = 0
        Me.lbtexto.CambiarColorEnFoco = True
        Me.lbtexto.ColorFoco = System.Drawing.Color.LightCyan
        Me.lbtexto.Location = New System.Drawing.Point(58, 0)
        Me.lbtexto.Name = "lbtexto"
        Me.lbtexto.Size = New System.Drawing.Size(105, 20)
        Me.lbtexto.TabIndex = 4
        Me.lbtexto.TipoDatosValidacion = TextBoxI.TipoDatos.Caracter
        '
        'uxfiltrobusca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Checked = True
        Me.Controls.Add(Me.lbtexto)
        Me.Controls.Add(Me.cmdbuscar)
        Me.Name = "uxfiltrobusca"
        Me.Size = New System.Drawing.Size(190, 20)
        Me.Controls.SetChildIndex(Me.chk, 0)
        Me.Controls.SetChildIndex(Me.cmdbuscar, 0)
        Me.Controls.SetChildIndex(Me.lbtexto, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents cmdbuscar As System.Windows.Forms.Button
    Protected WithEvents lbtexto As TextBoxI
End Class
