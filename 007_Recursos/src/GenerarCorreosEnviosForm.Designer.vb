<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GenerarCorreosEnviosForm
    Inherits Comun.ControlUX.GalvaraForm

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
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.uxgrd = New System.Windows.Forms.DataGridView
        Me.uxbtnEnviar = New System.Windows.Forms.Button
        Me.uxlblCorreos = New System.Windows.Forms.Label
        Me.uxlblEstado = New System.Windows.Forms.Label
        Me.uxbtnSalir = New System.Windows.Forms.Button
        Me.uxbtnEliminar = New System.Windows.Forms.Button
        Me.uxColumnEmail = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnAsunto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFecha = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnArchivoAdjunto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnRemitenteVisualizar = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnAdjunto = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnMensaje = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnCCO = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnRemitente = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnConfirmacionEntrega = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnIdOrigenImpresion = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnFormularioPadre = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxColumnDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.uxgrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxgrd
        '
        Me.uxgrd.AllowUserToAddRows = False
        Me.uxgrd.AllowUserToDeleteRows = False
        Me.uxgrd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnEmail, Me.uxColumnAsunto, Me.uxColumnFecha, Me.uxColumnArchivoAdjunto, Me.uxColumnRemitenteVisualizar, Me.uxColumnAdjunto, Me.uxColumnMensaje, Me.uxColumnCC, Me.uxColumnCCO, Me.uxColumnRemitente, Me.uxColumnConfirmacionEntrega, Me.uxColumnId, Me.uxColumnIdOrigenImpresion, Me.uxColumnFormularioPadre, Me.uxColumnDescripcion})
        Me.uxgrd.Location = New System.Drawing.Point(12, 12)
        Me.uxgrd.MultiSelect = False
        Me.uxgrd.Name = "uxgrd"
        Me.uxgrd.ReadOnly = True
        Me.uxgrd.Size = New System.Drawing.Size(683, 449)
        Me.uxgrd.TabIndex = 0
        '
        'uxbtnEnviar
        '
        Me.uxbtnEnviar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxbtnEnviar.Location = New System.Drawing.Point(12, 467)
        Me.uxbtnEnviar.Name = "uxbtnEnviar"
        Me.uxbtnEnviar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnEnviar.TabIndex = 1
        Me.uxbtnEnviar.Tag = "Resumir"
        Me.uxbtnEnviar.Text = "Iniciar"
        Me.uxbtnEnviar.UseVisualStyleBackColor = True
        '
        'uxlblCorreos
        '
        Me.uxlblCorreos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblCorreos.AutoSize = True
        Me.uxlblCorreos.Location = New System.Drawing.Point(78, 502)
        Me.uxlblCorreos.Name = "uxlblCorreos"
        Me.uxlblCorreos.Size = New System.Drawing.Size(0, 13)
        Me.uxlblCorreos.TabIndex = 3
        '
        'uxlblEstado
        '
        Me.uxlblEstado.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblEstado.AutoSize = True
        Me.uxlblEstado.Location = New System.Drawing.Point(78, 476)
        Me.uxlblEstado.Name = "uxlblEstado"
        Me.uxlblEstado.Size = New System.Drawing.Size(0, 13)
        Me.uxlblEstado.TabIndex = 4
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.Location = New System.Drawing.Point(635, 467)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnSalir.TabIndex = 5
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'uxbtnEliminar
        '
        Me.uxbtnEliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnEliminar.Location = New System.Drawing.Point(569, 467)
        Me.uxbtnEliminar.Name = "uxbtnEliminar"
        Me.uxbtnEliminar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnEliminar.TabIndex = 6
        Me.uxbtnEliminar.Tag = "CheckNo"
        Me.uxbtnEliminar.Text = "Eliminar"
        Me.uxbtnEliminar.UseVisualStyleBackColor = True
        '
        'uxColumnEmail
        '
        Me.uxColumnEmail.DataPropertyName = "Email"
        Me.uxColumnEmail.HeaderText = "Email"
        Me.uxColumnEmail.Name = "uxColumnEmail"
        Me.uxColumnEmail.ReadOnly = True
        Me.uxColumnEmail.Width = 150
        '
        'uxColumnAsunto
        '
        Me.uxColumnAsunto.DataPropertyName = "Asunto"
        Me.uxColumnAsunto.HeaderText = "Asunto"
        Me.uxColumnAsunto.Name = "uxColumnAsunto"
        Me.uxColumnAsunto.ReadOnly = True
        Me.uxColumnAsunto.Width = 200
        '
        'uxColumnFecha
        '
        Me.uxColumnFecha.DataPropertyName = "Fecha"
        DataGridViewCellStyle11.Format = "G"
        DataGridViewCellStyle11.NullValue = Nothing
        Me.uxColumnFecha.DefaultCellStyle = DataGridViewCellStyle11
        Me.uxColumnFecha.HeaderText = "Fecha"
        Me.uxColumnFecha.Name = "uxColumnFecha"
        Me.uxColumnFecha.ReadOnly = True
        Me.uxColumnFecha.Width = 120
        '
        'uxColumnArchivoAdjunto
        '
        Me.uxColumnArchivoAdjunto.DataPropertyName = "ConAdjunto"
        Me.uxColumnArchivoAdjunto.HeaderText = "Adj."
        Me.uxColumnArchivoAdjunto.Name = "uxColumnArchivoAdjunto"
        Me.uxColumnArchivoAdjunto.ReadOnly = True
        Me.uxColumnArchivoAdjunto.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxColumnArchivoAdjunto.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.uxColumnArchivoAdjunto.Width = 40
        '
        'uxColumnRemitenteVisualizar
        '
        Me.uxColumnRemitenteVisualizar.DataPropertyName = "RemitenteVisualizar"
        Me.uxColumnRemitenteVisualizar.HeaderText = "Remitente"
        Me.uxColumnRemitenteVisualizar.Name = "uxColumnRemitenteVisualizar"
        Me.uxColumnRemitenteVisualizar.ReadOnly = True
        Me.uxColumnRemitenteVisualizar.Width = 150
        '
        'uxColumnAdjunto
        '
        Me.uxColumnAdjunto.DataPropertyName = "Adjunto"
        Me.uxColumnAdjunto.HeaderText = "Adjunto"
        Me.uxColumnAdjunto.Name = "uxColumnAdjunto"
        Me.uxColumnAdjunto.ReadOnly = True
        Me.uxColumnAdjunto.Visible = False
        '
        'uxColumnMensaje
        '
        Me.uxColumnMensaje.DataPropertyName = "Mensaje"
        Me.uxColumnMensaje.HeaderText = "Mensaje"
        Me.uxColumnMensaje.Name = "uxColumnMensaje"
        Me.uxColumnMensaje.ReadOnly = True
        Me.uxColumnMensaje.Visible = False
        '
        'uxColumnCC
        '
        Me.uxColumnCC.DataPropertyName = "CC"
        Me.uxColumnCC.HeaderText = "CC"
        Me.uxColumnCC.Name = "uxColumnCC"
        Me.uxColumnCC.ReadOnly = True
        Me.uxColumnCC.Visible = False
        '
        'uxColumnCCO
        '
        Me.uxColumnCCO.DataPropertyName = "CCO"
        Me.uxColumnCCO.HeaderText = "CCO"
        Me.uxColumnCCO.Name = "uxColumnCCO"
        Me.uxColumnCCO.ReadOnly = True
        Me.uxColumnCCO.Visible = False
        '
        'uxColumnRemitente
        '
        Me.uxColumnRemitente.DataPropertyName = "Remitente"
        Me.uxColumnRemitente.HeaderText = "Remitente"
        Me.uxColumnRemitente.Name = "uxColumnRemitente"
        Me.uxColumnRemitente.ReadOnly = True
        Me.uxColumnRemitente.Visible = False
        Me.uxColumnRemitente.Width = 180
        '
        'uxColumnConfirmacionEntrega
        '
        Me.uxColumnConfirmacionEntrega.DataPropertyName = "ConfirmacionEntrega"
        Me.uxColumnConfirmacionEntrega.HeaderText = "ConfirmacionEntrega"
        Me.uxColumnConfirmacionEntrega.Name = "uxColumnConfirmacionEntrega"
        Me.uxColumnConfirmacionEntrega.ReadOnly = True
        Me.uxColumnConfirmacionEntrega.Visible = False
        '
        'uxColumnId
        '
        Me.uxColumnId.DataPropertyName = "Id"
        Me.uxColumnId.HeaderText = "Id"
        Me.uxColumnId.Name = "uxColumnId"
        Me.uxColumnId.ReadOnly = True
        Me.uxColumnId.Visible = False
        '
        'uxColumnIdOrigenImpresion
        '
        Me.uxColumnIdOrigenImpresion.DataPropertyName = "IdOrigenImpresion"
        Me.uxColumnIdOrigenImpresion.HeaderText = "IdOrigenImpresion"
        Me.uxColumnIdOrigenImpresion.Name = "uxColumnIdOrigenImpresion"
        Me.uxColumnIdOrigenImpresion.ReadOnly = True
        Me.uxColumnIdOrigenImpresion.Visible = False
        '
        'uxColumnFormularioPadre
        '
        Me.uxColumnFormularioPadre.DataPropertyName = "FormularioPadre"
        Me.uxColumnFormularioPadre.HeaderText = "FormularioPadre"
        Me.uxColumnFormularioPadre.Name = "uxColumnFormularioPadre"
        Me.uxColumnFormularioPadre.ReadOnly = True
        Me.uxColumnFormularioPadre.Visible = False
        '
        'uxColumnDescripcion
        '
        Me.uxColumnDescripcion.DataPropertyName = "Descripcion"
        Me.uxColumnDescripcion.HeaderText = "Descripcion"
        Me.uxColumnDescripcion.Name = "uxColumnDescripcion"
        Me.uxColumnDescripcion.ReadOnly = True
        Me.uxColumnDescripcion.Visible = False
        '
        'GenerarCorreosEnviosForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(705, 524)
        Me.Controls.Add(Me.uxbtnEliminar)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxlblEstado)
        Me.Controls.Add(Me.uxlblCorreos)
        Me.Controls.Add(Me.uxbtnEnviar)
        Me.Controls.Add(Me.uxgrd)
        Me.Name = "GenerarCorreosEnviosForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "MailSalidaAzul16"
        Me.Text = "Bandeja salida correos"
        CType(Me.uxgrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxgrd As System.Windows.Forms.DataGridView
    Friend WithEvents uxbtnEnviar As System.Windows.Forms.Button
    Friend WithEvents uxlblCorreos As System.Windows.Forms.Label
    Friend WithEvents uxlblEstado As System.Windows.Forms.Label
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnEliminar As System.Windows.Forms.Button
    Friend WithEvents uxColumnEmail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnAsunto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnArchivoAdjunto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnRemitenteVisualizar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnAdjunto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnMensaje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCCO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnRemitente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnConfirmacionEntrega As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdOrigenImpresion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFormularioPadre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
