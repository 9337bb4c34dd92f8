<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uxLabelBusca
    Inherits Recursos.uxLabel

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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdbuscar = New System.Windows.Forms.Button
        Me.lbtexto = New Recursos.TextBoxI
        Me.SuspendLayout()
        '
        'cmdbuscar
        '
        Me.cmdbuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdbuscar.Location = New System.Drawing.Point(192, 1)
        Me.cmdbuscar.Name = "cmdbuscar"
        Me.cmdbuscar.Size = New System.Drawing.Size(21, 21)
        Me.cmdbuscar.TabIndex = 31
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
        Me.lbtexto.Location = New System.Drawing.Point(60, 0)
        Me.lbtexto.Name = "lbtexto"
        Me.lbtexto.Size = New System.Drawing.Size(126, 20)
        Me.lbtexto.TabIndex = 33
        Me.lbtexto.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'uxLabelBusca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.lbtexto)
        Me.Controls.Add(Me.cmdbuscar)
        Me.Name = "uxlabelbusca"
        Me.Size = New System.Drawing.Size(213, 21)
        Me.Controls.SetChildIndex(Me.label1, 0)
        Me.Controls.SetChildIndex(Me.cmdbuscar, 0)
        Me.Controls.SetChildIndex(Me.lbtexto, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdbuscar As System.Windows.Forms.Button
    Friend WithEvents lbtexto As Recursos.TextBoxI
End Class
