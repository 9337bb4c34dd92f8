<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentosGestionTiposForm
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
        Me.uxButtonNuevo = New System.Windows.Forms.Button()
        Me.uxButtonModificar = New System.Windows.Forms.Button()
        Me.uxLabelTipoDocumento = New System.Windows.Forms.Label()
        Me.uxtxtNombre = New System.Windows.Forms.TextBox()
        Me.uxButtonEliminar = New System.Windows.Forms.Button()
        Me.uxComboBoxTiposDocumentos = New System.Windows.Forms.ComboBox()
        Me.uxButtonSalir = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'uxButtonNuevo
        '
        Me.uxButtonNuevo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxButtonNuevo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.uxButtonNuevo.Location = New System.Drawing.Point(310, 6)
        Me.uxButtonNuevo.Name = "uxButtonNuevo"
        Me.uxButtonNuevo.Size = New System.Drawing.Size(60, 55)
        Me.uxButtonNuevo.TabIndex = 2
        Me.uxButtonNuevo.Tag = "Nuevo"
        Me.uxButtonNuevo.Text = "Nuevo"
        Me.uxButtonNuevo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uxButtonNuevo.UseVisualStyleBackColor = True
        '
        'uxButtonModificar
        '
        Me.uxButtonModificar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxButtonModificar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.uxButtonModificar.Location = New System.Drawing.Point(374, 6)
        Me.uxButtonModificar.Name = "uxButtonModificar"
        Me.uxButtonModificar.Size = New System.Drawing.Size(60, 55)
        Me.uxButtonModificar.TabIndex = 3
        Me.uxButtonModificar.Tag = "Modificar"
        Me.uxButtonModificar.Text = "Modificar"
        Me.uxButtonModificar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uxButtonModificar.UseVisualStyleBackColor = True
        '
        'uxLabelTipoDocumento
        '
        Me.uxLabelTipoDocumento.AutoSize = True
        Me.uxLabelTipoDocumento.Location = New System.Drawing.Point(12, 27)
        Me.uxLabelTipoDocumento.Name = "uxLabelTipoDocumento"
        Me.uxLabelTipoDocumento.Size = New System.Drawing.Size(86, 13)
        Me.uxLabelTipoDocumento.TabIndex = 0
        Me.uxLabelTipoDocumento.Text = "Tipo Documento"
        '
        'uxtxtNombre
        '
        Me.uxtxtNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxtxtNombre.Location = New System.Drawing.Point(104, 24)
        Me.uxtxtNombre.Name = "uxtxtNombre"
        Me.uxtxtNombre.Size = New System.Drawing.Size(189, 20)
        Me.uxtxtNombre.TabIndex = 1
        '
        'uxButtonEliminar
        '
        Me.uxButtonEliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxButtonEliminar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.uxButtonEliminar.Location = New System.Drawing.Point(438, 6)
        Me.uxButtonEliminar.Name = "uxButtonEliminar"
        Me.uxButtonEliminar.Size = New System.Drawing.Size(60, 55)
        Me.uxButtonEliminar.TabIndex = 4
        Me.uxButtonEliminar.Tag = "CheckNo"
        Me.uxButtonEliminar.Text = "Eliminar"
        Me.uxButtonEliminar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uxButtonEliminar.UseVisualStyleBackColor = True
        '
        'uxComboBoxTiposDocumentos
        '
        Me.uxComboBoxTiposDocumentos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxComboBoxTiposDocumentos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.uxComboBoxTiposDocumentos.FormattingEnabled = True
        Me.uxComboBoxTiposDocumentos.Location = New System.Drawing.Point(12, 67)
        Me.uxComboBoxTiposDocumentos.Name = "uxComboBoxTiposDocumentos"
        Me.uxComboBoxTiposDocumentos.Size = New System.Drawing.Size(485, 235)
        Me.uxComboBoxTiposDocumentos.TabIndex = 5
        '
        'uxButtonSalir
        '
        Me.uxButtonSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxButtonSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxButtonSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.uxButtonSalir.Location = New System.Drawing.Point(437, 308)
        Me.uxButtonSalir.Name = "uxButtonSalir"
        Me.uxButtonSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxButtonSalir.TabIndex = 6
        Me.uxButtonSalir.Tag = "Salir"
        Me.uxButtonSalir.Text = "Salir"
        Me.uxButtonSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.uxButtonSalir.UseVisualStyleBackColor = True
        '
        'DocGestionTiposForm
        '
        Me.AcceptButton = Me.uxButtonNuevo
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(512, 366)
        Me.Controls.Add(Me.uxButtonSalir)
        Me.Controls.Add(Me.uxComboBoxTiposDocumentos)
        Me.Controls.Add(Me.uxButtonEliminar)
        Me.Controls.Add(Me.uxtxtNombre)
        Me.Controls.Add(Me.uxLabelTipoDocumento)
        Me.Controls.Add(Me.uxButtonModificar)
        Me.Controls.Add(Me.uxButtonNuevo)
        Me.Name = "DocGestionTiposForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "CarpetaAzul16"
        Me.Text = "Gestión de tipos de documentos"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxButtonNuevo As System.Windows.Forms.Button
    Friend WithEvents uxButtonModificar As System.Windows.Forms.Button
    Friend WithEvents uxLabelTipoDocumento As System.Windows.Forms.Label
    Friend WithEvents uxtxtNombre As System.Windows.Forms.TextBox
    Friend WithEvents uxButtonEliminar As System.Windows.Forms.Button
    Friend WithEvents uxComboBoxTiposDocumentos As System.Windows.Forms.ComboBox
    Friend WithEvents uxButtonSalir As System.Windows.Forms.Button
End Class
