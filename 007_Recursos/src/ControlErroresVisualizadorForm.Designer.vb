<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlErroresVisualizadorForm
    Inherits Recursos.Comun.ControlUX.GalvaraForm

    'Form invalida a Dispose para limpiar la lista de componentes.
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
        Me.uxbtnVerDetalles = New System.Windows.Forms.Button()
        Me.uxlblMensaje = New System.Windows.Forms.Label()
        Me.uxgbx = New System.Windows.Forms.GroupBox()
        Me.uxbtnAceptar = New System.Windows.Forms.Button()
        Me.uxpckImagen = New System.Windows.Forms.PictureBox()
        Me.uxbtnNo = New System.Windows.Forms.Button()
        Me.uxtxtDetalles = New Recursos.LabelText()
        Me.uxgbx.SuspendLayout()
        CType(Me.uxpckImagen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxbtnVerDetalles
        '
        Me.uxbtnVerDetalles.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnVerDetalles.Location = New System.Drawing.Point(227, 63)
        Me.uxbtnVerDetalles.Name = "uxbtnVerDetalles"
        Me.uxbtnVerDetalles.Size = New System.Drawing.Size(68, 25)
        Me.uxbtnVerDetalles.TabIndex = 0
        Me.uxbtnVerDetalles.Text = "Detalles >>"
        Me.uxbtnVerDetalles.UseVisualStyleBackColor = True
        '
        'uxlblMensaje
        '
        Me.uxlblMensaje.AutoSize = True
        Me.uxlblMensaje.Location = New System.Drawing.Point(64, 26)
        Me.uxlblMensaje.Name = "uxlblMensaje"
        Me.uxlblMensaje.Size = New System.Drawing.Size(47, 13)
        Me.uxlblMensaje.TabIndex = 1
        Me.uxlblMensaje.Text = "Mensaje"
        '
        'uxgbx
        '
        Me.uxgbx.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbx.Controls.Add(Me.uxbtnNo)
        Me.uxgbx.Controls.Add(Me.uxbtnAceptar)
        Me.uxgbx.Controls.Add(Me.uxbtnVerDetalles)
        Me.uxgbx.Controls.Add(Me.uxpckImagen)
        Me.uxgbx.Controls.Add(Me.uxlblMensaje)
        Me.uxgbx.Location = New System.Drawing.Point(1, 0)
        Me.uxgbx.Name = "uxgbx"
        Me.uxgbx.Size = New System.Drawing.Size(375, 91)
        Me.uxgbx.TabIndex = 5
        Me.uxgbx.TabStop = False
        '
        'uxbtnAceptar
        '
        Me.uxbtnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnAceptar.Location = New System.Drawing.Point(301, 63)
        Me.uxbtnAceptar.Name = "uxbtnAceptar"
        Me.uxbtnAceptar.Size = New System.Drawing.Size(68, 25)
        Me.uxbtnAceptar.TabIndex = 3
        Me.uxbtnAceptar.Text = "Aceptar"
        Me.uxbtnAceptar.UseVisualStyleBackColor = True
        '
        'uxpckImagen
        '
        Me.uxpckImagen.Location = New System.Drawing.Point(2, 11)
        Me.uxpckImagen.Name = "uxpckImagen"
        Me.uxpckImagen.Size = New System.Drawing.Size(59, 50)
        Me.uxpckImagen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.uxpckImagen.TabIndex = 2
        Me.uxpckImagen.TabStop = False
        '
        'uxbtnNo
        '
        Me.uxbtnNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnNo.Location = New System.Drawing.Point(153, 63)
        Me.uxbtnNo.Name = "uxbtnNo"
        Me.uxbtnNo.Size = New System.Drawing.Size(68, 25)
        Me.uxbtnNo.TabIndex = 4
        Me.uxbtnNo.Text = "No"
        Me.uxbtnNo.UseVisualStyleBackColor = True
        Me.uxbtnNo.Visible = False
        '
        'uxtxtDetalles
        '
        Me.uxtxtDetalles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtDetalles.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtDetalles.Bloqueado = True
        Me.uxtxtDetalles.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.uxtxtDetalles.ColorFoco = System.Drawing.Color.LightCyan
        Me.uxtxtDetalles.Estilo = Recursos.LabelBase.EstiloControl.Horizontal
        Me.uxtxtDetalles.EstiloEtiqueta = Recursos.LabelBase.EstiloControlEtiqueta.Clasico
        Me.uxtxtDetalles.Formato = Nothing
        Me.uxtxtDetalles.Label.AutoSize = True
        Me.uxtxtDetalles.Label.BackColor = System.Drawing.Color.Transparent
        Me.uxtxtDetalles.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.uxtxtDetalles.Label.Location = New System.Drawing.Point(0, 3)
        Me.uxtxtDetalles.Label.Name = "uxlblEtiqueta"
        Me.uxtxtDetalles.Label.Size = New System.Drawing.Size(0, 13)
        Me.uxtxtDetalles.Label.TabIndex = 0
        Me.uxtxtDetalles.Location = New System.Drawing.Point(7, 91)
        Me.uxtxtDetalles.MargenPanelControles = -110
        Me.uxtxtDetalles.Margin = New System.Windows.Forms.Padding(0)
        Me.uxtxtDetalles.MinimumSize = New System.Drawing.Size(0, 24)
        Me.uxtxtDetalles.Multiline = True
        Me.uxtxtDetalles.Name = "uxtxtDetalles"
        Me.uxtxtDetalles.NombreCampo = Nothing
        Me.uxtxtDetalles.NombreParametro = Nothing
        Me.uxtxtDetalles.Size = New System.Drawing.Size(366, 107)
        Me.uxtxtDetalles.TabIndex = 4
        Me.uxtxtDetalles.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.uxtxtDetalles.TipoDatosValidacion = Recursos.TextBoxI.TipoDatos.Caracter
        '
        'ControlErroresVisualizadorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(381, 92)
        Me.Controls.Add(Me.uxtxtDetalles)
        Me.Controls.Add(Me.uxgbx)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ControlErroresVisualizadorForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "DbInterrogacion16"
        Me.Text = "Control errores"
        Me.uxgbx.ResumeLayout(False)
        Me.uxgbx.PerformLayout()
        CType(Me.uxpckImagen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxbtnVerDetalles As System.Windows.Forms.Button
    Friend WithEvents uxlblMensaje As System.Windows.Forms.Label
    Friend WithEvents uxpckImagen As System.Windows.Forms.PictureBox
    Friend WithEvents uxtxtDetalles As Recursos.LabelText
    Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
    Friend WithEvents uxbtnAceptar As System.Windows.Forms.Button
    Friend WithEvents uxbtnNo As System.Windows.Forms.Button
End Class
