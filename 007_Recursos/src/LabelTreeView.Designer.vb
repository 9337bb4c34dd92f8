Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LabelTreeView
    Inherits LabelBase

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
        Me.uxbtnBuscar = New System.Windows.Forms.Button()
        Me.uxtxtFiltro = New Recursos.TextBoxI()
        Me.uxpnlControles.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxpnlControles
        '
        Me.uxpnlControles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxpnlControles.BackColor = System.Drawing.Color.Transparent
        Me.uxpnlControles.Controls.Add(Me.uxtxtFiltro)
        Me.uxpnlControles.Controls.Add(Me.uxbtnBuscar)
        '
        'uxlblEtiqueta
        '
        Me.uxlblEtiqueta.BackColor = System.Drawing.Color.Transparent
        Me.uxlblEtiqueta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        '
        'uxbtnBuscar
        '
        Me.uxbtnBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnBuscar.Location = New System.Drawing.Point(116, 1)
        Me.uxbtnBuscar.Name = "uxbtnBuscar"
        Me.uxbtnBuscar.Size = New System.Drawing.Size(23, 21)
        Me.uxbtnBuscar.TabIndex = 2
        Me.uxbtnBuscar.Tag = "Buscar16"
        Me.uxbtnBuscar.UseVisualStyleBackColor = True
        '
        'uxtxtFiltro
        '
        Me.uxtxtFiltro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtFiltro.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtFiltro.Location = New System.Drawing.Point(0, 1)
        Me.uxtxtFiltro.Name = "uxtxtFiltro"
        Me.uxtxtFiltro.ReadOnly = True
        Me.uxtxtFiltro.Size = New System.Drawing.Size(115, 20)
        Me.uxtxtFiltro.TabIndex = 3
        Me.uxtxtFiltro.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'LabelTreeView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Name = "LabelTreeView"
        Me.uxpnlControles.ResumeLayout(False)
        Me.uxpnlControles.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents uxbtnBuscar As System.Windows.Forms.Button
    Protected WithEvents uxtxtFiltro As Recursos.TextBoxI

End Class
