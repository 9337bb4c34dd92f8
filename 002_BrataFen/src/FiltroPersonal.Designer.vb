<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FiltroPersonal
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
        Me.uxfltPersonal = New Recursos.FiltroCombo
        Me.SuspendLayout()
        '
        'uxchkActivo
        '
        Me.uxchkActivo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkActivo.AutoSize = True
        Me.uxchkActivo.Checked = True
        Me.uxchkActivo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uxchkActivo.Location = New System.Drawing.Point(313, 3)
        Me.uxchkActivo.Name = "uxchkActivo"
        Me.uxchkActivo.Size = New System.Drawing.Size(56, 17)
        Me.uxchkActivo.TabIndex = 1
        Me.uxchkActivo.Text = "Activo"
        Me.uxchkActivo.UseVisualStyleBackColor = True
        Me.uxchkActivo.Visible = False
        '
        'uxfltPersonal
        '
        Me.uxfltPersonal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxfltPersonal.BackColor = System.Drawing.Color.Transparent
        Me.uxfltPersonal.CheckBox.AutoSize = True
        Me.uxfltPersonal.CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.uxfltPersonal.CheckBox.Location = New System.Drawing.Point(0, 3)
        Me.uxfltPersonal.CheckBox.Name = "uxchkFiltro"
        Me.uxfltPersonal.CheckBox.Size = New System.Drawing.Size(67, 17)
        Me.uxfltPersonal.CheckBox.TabIndex = 0
        Me.uxfltPersonal.CheckBox.Text = "Personal"
        Me.uxfltPersonal.CheckBox.UseVisualStyleBackColor = False
        Me.uxfltPersonal.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxfltPersonal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxfltPersonal.Estilo = Recursos.FiltroBase.EstiloControl.Combo
        Me.uxfltPersonal.Location = New System.Drawing.Point(0, 0)
        Me.uxfltPersonal.MargenPanelControles = -45
        Me.uxfltPersonal.Margin = New System.Windows.Forms.Padding(0)
        Me.uxfltPersonal.MiembroMostrar = "Nombre"
        Me.uxfltPersonal.MiembroValor = "IdPersonal"
        Me.uxfltPersonal.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxfltPersonal.Name = "uxfltPersonal"
        Me.uxfltPersonal.NombreParametro = Nothing
        Me.uxfltPersonal.ProcSelect = "up_fx_Personal_Select"
        Me.uxfltPersonal.SeleccionarSiempre = True
        Me.uxfltPersonal.Size = New System.Drawing.Size(310, 24)
        Me.uxfltPersonal.TabIndex = 0
        Me.uxfltPersonal.UsarComboEscribe = True
        '
        'FiltroPersonal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxchkActivo)
        Me.Controls.Add(Me.uxfltPersonal)
        Me.Name = "FiltroPersonal"
        Me.Size = New System.Drawing.Size(370, 24)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxfltPersonal As Recursos.FiltroCombo
    Friend WithEvents uxchkActivo As System.Windows.Forms.CheckBox
End Class
