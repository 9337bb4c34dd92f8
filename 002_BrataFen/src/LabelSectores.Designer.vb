<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LabelSectores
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
        Me.uxcmbSector = New Recursos.LabelCombo
        Me.SuspendLayout()
        '
        'uxchkActivo
        '
        Me.uxchkActivo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxchkActivo.AutoSize = True
        Me.uxchkActivo.Checked = True
        Me.uxchkActivo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uxchkActivo.Location = New System.Drawing.Point(311, 3)
        Me.uxchkActivo.Name = "uxchkActivo"
        Me.uxchkActivo.Size = New System.Drawing.Size(56, 17)
        Me.uxchkActivo.TabIndex = 2
        Me.uxchkActivo.Text = "Activo"
        Me.uxchkActivo.UseVisualStyleBackColor = True
        '
        'uxcmbSector
        '
        Me.uxcmbSector.AnadirElementoSinAsignar = True
        Me.uxcmbSector.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxcmbSector.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbSector.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxcmbSector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.uxcmbSector.Estilo = Recursos.LabelBase.EstiloControl.DropDownList
        Me.uxcmbSector.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Negrita
        Me.uxcmbSector.FormularioLink = Nothing
        Me.uxcmbSector.Label.AutoSize = True
        Me.uxcmbSector.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxcmbSector.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxcmbSector.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxcmbSector.Label.Name = "uxlblEtiqueta"
        Me.uxcmbSector.Label.Size = New System.Drawing.Size(38, 13)
        Me.uxcmbSector.Label.TabIndex = 0
        Me.uxcmbSector.Label.Text = "Sector"
        Me.uxcmbSector.Location = New System.Drawing.Point(0, 0)
        Me.uxcmbSector.MargenPanelControles = -75
        Me.uxcmbSector.Margin = New System.Windows.Forms.Padding(0)
        Me.uxcmbSector.MiembroMostrar = "Denominacion"
        Me.uxcmbSector.MiembroValor = "IdSectorPlanForcem"
        Me.uxcmbSector.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxcmbSector.ModoSeleccionLista = Recursos.Comun.ControlUX.ModoSeleccionLista.ASC
        Me.uxcmbSector.Name = "uxcmbSector"
        Me.uxcmbSector.NombreCampo = "IdSector"
        Me.uxcmbSector.NombreParametro = "@IdSector"
        Me.uxcmbSector.ProcSelect = "up_fx_SectoresPlanesForcem_Select_Corto"
        Me.uxcmbSector.Size = New System.Drawing.Size(308, 24)
        Me.uxcmbSector.TabIndex = 0
        '
        'LabelSectores
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uxchkActivo)
        Me.Controls.Add(Me.uxcmbSector)
        Me.Name = "LabelSectores"
        Me.Size = New System.Drawing.Size(370, 24)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxcmbSector As Recursos.LabelCombo
    Friend WithEvents uxchkActivo As System.Windows.Forms.CheckBox

End Class
