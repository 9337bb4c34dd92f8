<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LabelPersonal
    Inherits System.Windows.Forms.UserControl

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
        Me.uxchkActivo = New System.Windows.Forms.CheckBox
        Me.uxcmbPersonal = New Recursos.LabelCombo
        Me.SuspendLayout()
        '
        'uxchkActivo
        '
        Me.uxchkActivo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkActivo.AutoSize = True
        Me.uxchkActivo.Checked = True
        Me.uxchkActivo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uxchkActivo.Location = New System.Drawing.Point(311, 4)
        Me.uxchkActivo.Name = "uxchkActivo"
        Me.uxchkActivo.Size = New System.Drawing.Size(56, 17)
        Me.uxchkActivo.TabIndex = 2
        Me.uxchkActivo.Text = "Activo"
        Me.uxchkActivo.UseVisualStyleBackColor = True
        '
        'uxcmbPersonal
        '
        Me.uxcmbPersonal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbPersonal.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbPersonal.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbPersonal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbPersonal.Estilo = Recursos.LabelBase.EstiloControl.EstiloGris
        Me.uxcmbPersonal.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.WindowsActivo
        Me.uxcmbPersonal.Label.AutoSize = True
        Me.uxcmbPersonal.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbPersonal.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxcmbPersonal.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbPersonal.Label.Name = "uxlblEtiqueta"
        Me.uxcmbPersonal.Label.Size = New System.Drawing.Size(48, 13)
        Me.uxcmbPersonal.Label.TabIndex = 0
        Me.uxcmbPersonal.Label.Text = "Personal"
        Me.uxcmbPersonal.Location = New System.Drawing.Point(0, 0)
        Me.uxcmbPersonal.MargenPanelControles = -60
        Me.uxcmbPersonal.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbPersonal.MiembroMostrar = "Nombre"
        Me.uxcmbPersonal.MiembroValor = "IdPersonal"
        Me.uxcmbPersonal.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbPersonal.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.[Auto]
        Me.uxcmbPersonal.Name = "uxcmbPersonal"
        Me.uxcmbPersonal.NombreCampo = "IdPersonal"
        Me.uxcmbPersonal.NombreParametro = "@IdPersonal"
        Me.uxcmbPersonal.ProcSelect = "up_fx_Personal_Select"
        Me.uxcmbPersonal.Size = New System.Drawing.Size(308, 24)
        Me.uxcmbPersonal.TabIndex = 0
        Me.uxcmbPersonal.UsarComboEscribe = True
        '
        'LabelPersonal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxchkActivo)
        Me.Controls.Add(Me.uxcmbPersonal)
        Me.Name = "LabelPersonal"
        Me.Size = New System.Drawing.Size(370, 24)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxcmbPersonal As Recursos.LabelCombo
    Friend WithEvents uxchkActivo As System.Windows.Forms.CheckBox

End Class
