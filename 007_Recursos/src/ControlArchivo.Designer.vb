<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlArchivo
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlArchivo))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.uxlblNombre = New System.Windows.Forms.Label()
        Me.uxPictureBoxIcono = New System.Windows.Forms.PictureBox()
        Me.uxlblTamaño = New System.Windows.Forms.Label()
        Me.uxPictureBoxBola = New System.Windows.Forms.PictureBox()
        Me.uxPictureBoxModificar = New System.Windows.Forms.PictureBox()
        Me.uxPictureBoxEliminar = New System.Windows.Forms.PictureBox()
        Me.uxlblVersion = New System.Windows.Forms.Label()
        Me.uxgrdDetalles = New System.Windows.Forms.DataGridView()
        Me.uxColumnIdArchivoPropietario2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnCodigo2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIdArchivoPadre2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnCarpeta2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnNombre2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnDocumento2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnVersion2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIcono2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.uxColumnAbrir2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.uxColumnDescargar2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.uxColumnImprimir2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.uxColumnEnviarCorreo2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.uxColumnUsuarioModificacion2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnTipoUsuarioModificacion2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnFechaCreacion2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnFechaModificacion2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnFechaCreacionRegistro2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnFechaModificacionRegistro2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.uxPictureBoxIcono, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxPictureBoxBola, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxPictureBoxModificar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxPictureBoxEliminar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxgrdDetalles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxlblNombre
        '
        Me.uxlblNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblNombre.Location = New System.Drawing.Point(41, 3)
        Me.uxlblNombre.Margin = New System.Windows.Forms.Padding(0)
        Me.uxlblNombre.Name = "uxlblNombre"
        Me.uxlblNombre.Size = New System.Drawing.Size(148, 13)
        Me.uxlblNombre.TabIndex = 0
        Me.uxlblNombre.Text = "Nombre"
        Me.uxlblNombre.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'uxPictureBoxIcono
        '
        Me.uxPictureBoxIcono.Location = New System.Drawing.Point(23, 2)
        Me.uxPictureBoxIcono.Name = "uxPictureBoxIcono"
        Me.uxPictureBoxIcono.Size = New System.Drawing.Size(18, 18)
        Me.uxPictureBoxIcono.TabIndex = 1
        Me.uxPictureBoxIcono.TabStop = False
        '
        'uxlblTamaño
        '
        Me.uxlblTamaño.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblTamaño.AutoSize = True
        Me.uxlblTamaño.Location = New System.Drawing.Point(224, 3)
        Me.uxlblTamaño.Name = "uxlblTamaño"
        Me.uxlblTamaño.Size = New System.Drawing.Size(46, 13)
        Me.uxlblTamaño.TabIndex = 4
        Me.uxlblTamaño.Text = "Tamaño"
        Me.uxlblTamaño.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'uxPictureBoxBola
        '
        Me.uxPictureBoxBola.Image = CType(resources.GetObject("uxPictureBoxBola.Image"), System.Drawing.Image)
        Me.uxPictureBoxBola.Location = New System.Drawing.Point(4, 2)
        Me.uxPictureBoxBola.Name = "uxPictureBoxBola"
        Me.uxPictureBoxBola.Size = New System.Drawing.Size(18, 18)
        Me.uxPictureBoxBola.TabIndex = 5
        Me.uxPictureBoxBola.TabStop = False
        '
        'uxPictureBoxModificar
        '
        Me.uxPictureBoxModificar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxPictureBoxModificar.Image = CType(resources.GetObject("uxPictureBoxModificar.Image"), System.Drawing.Image)
        Me.uxPictureBoxModificar.Location = New System.Drawing.Point(274, 0)
        Me.uxPictureBoxModificar.Name = "uxPictureBoxModificar"
        Me.uxPictureBoxModificar.Size = New System.Drawing.Size(20, 20)
        Me.uxPictureBoxModificar.TabIndex = 6
        Me.uxPictureBoxModificar.TabStop = False
        '
        'uxPictureBoxEliminar
        '
        Me.uxPictureBoxEliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxPictureBoxEliminar.Image = CType(resources.GetObject("uxPictureBoxEliminar.Image"), System.Drawing.Image)
        Me.uxPictureBoxEliminar.Location = New System.Drawing.Point(297, 0)
        Me.uxPictureBoxEliminar.Name = "uxPictureBoxEliminar"
        Me.uxPictureBoxEliminar.Size = New System.Drawing.Size(20, 20)
        Me.uxPictureBoxEliminar.TabIndex = 7
        Me.uxPictureBoxEliminar.TabStop = False
        '
        'uxlblVersion
        '
        Me.uxlblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxlblVersion.AutoSize = True
        Me.uxlblVersion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uxlblVersion.Location = New System.Drawing.Point(196, 3)
        Me.uxlblVersion.Name = "uxlblVersion"
        Me.uxlblVersion.Size = New System.Drawing.Size(28, 13)
        Me.uxlblVersion.TabIndex = 8
        Me.uxlblVersion.Text = "Vers"
        Me.uxlblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'uxgrdDetalles
        '
        Me.uxgrdDetalles.AllowDrop = True
        Me.uxgrdDetalles.AllowUserToAddRows = False
        Me.uxgrdDetalles.AllowUserToDeleteRows = False
        Me.uxgrdDetalles.AllowUserToResizeRows = False
        Me.uxgrdDetalles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxgrdDetalles.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.uxgrdDetalles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrdDetalles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdArchivoPropietario2, Me.uxColumnCodigo2, Me.uxColumnIdArchivoPadre2, Me.uxColumnCarpeta2, Me.uxColumnNombre2, Me.uxColumnDocumento2, Me.uxColumnVersion2, Me.uxColumnIcono2, Me.uxColumnAbrir2, Me.uxColumnDescargar2, Me.uxColumnImprimir2, Me.uxColumnEnviarCorreo2, Me.uxColumnUsuarioModificacion2, Me.uxColumnTipoUsuarioModificacion2, Me.uxColumnFechaCreacion2, Me.uxColumnFechaModificacion2, Me.uxColumnFechaCreacionRegistro2, Me.uxColumnFechaModificacionRegistro2})
        Me.uxgrdDetalles.GridColor = System.Drawing.Color.LightSkyBlue
        Me.uxgrdDetalles.Location = New System.Drawing.Point(0, 26)
        Me.uxgrdDetalles.Name = "uxgrdDetalles"
        Me.uxgrdDetalles.ReadOnly = True
        Me.uxgrdDetalles.Size = New System.Drawing.Size(300, 122)
        Me.uxgrdDetalles.TabIndex = 9
        Me.uxgrdDetalles.Visible = False
        '
        'uxColumnIdArchivoPropietario2
        '
        Me.uxColumnIdArchivoPropietario2.DataPropertyName = "IdArchivoPropietario"
        Me.uxColumnIdArchivoPropietario2.HeaderText = "IdArchivoPropietario"
        Me.uxColumnIdArchivoPropietario2.Name = "uxColumnIdArchivoPropietario2"
        Me.uxColumnIdArchivoPropietario2.ReadOnly = True
        Me.uxColumnIdArchivoPropietario2.Visible = False
        '
        'uxColumnCodigo2
        '
        Me.uxColumnCodigo2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCodigo2.DataPropertyName = "IdArchivo"
        Me.uxColumnCodigo2.HeaderText = "Código"
        Me.uxColumnCodigo2.Name = "uxColumnCodigo2"
        Me.uxColumnCodigo2.ReadOnly = True
        Me.uxColumnCodigo2.Width = 60
        '
        'uxColumnIdArchivoPadre2
        '
        Me.uxColumnIdArchivoPadre2.DataPropertyName = "IdArchivoPadre"
        Me.uxColumnIdArchivoPadre2.HeaderText = "IdArchivoPadre"
        Me.uxColumnIdArchivoPadre2.Name = "uxColumnIdArchivoPadre2"
        Me.uxColumnIdArchivoPadre2.ReadOnly = True
        Me.uxColumnIdArchivoPadre2.Visible = False
        '
        'uxColumnCarpeta2
        '
        Me.uxColumnCarpeta2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCarpeta2.DataPropertyName = "Carpeta"
        Me.uxColumnCarpeta2.HeaderText = "Carpeta"
        Me.uxColumnCarpeta2.Name = "uxColumnCarpeta2"
        Me.uxColumnCarpeta2.ReadOnly = True
        Me.uxColumnCarpeta2.Width = 55
        '
        'uxColumnNombre2
        '
        Me.uxColumnNombre2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombre2.DataPropertyName = "Nombre"
        Me.uxColumnNombre2.HeaderText = "Nombre"
        Me.uxColumnNombre2.Name = "uxColumnNombre2"
        Me.uxColumnNombre2.ReadOnly = True
        Me.uxColumnNombre2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxColumnNombre2.Width = 200
        '
        'uxColumnDocumento2
        '
        Me.uxColumnDocumento2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDocumento2.DataPropertyName = "Documento"
        DataGridViewCellStyle1.Format = "d"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.uxColumnDocumento2.DefaultCellStyle = DataGridViewCellStyle1
        Me.uxColumnDocumento2.HeaderText = "Documento"
        Me.uxColumnDocumento2.Name = "uxColumnDocumento2"
        Me.uxColumnDocumento2.ReadOnly = True
        Me.uxColumnDocumento2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'uxColumnVersion2
        '
        Me.uxColumnVersion2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnVersion2.DataPropertyName = "VersionTotal"
        Me.uxColumnVersion2.HeaderText = "Versión"
        Me.uxColumnVersion2.Name = "uxColumnVersion2"
        Me.uxColumnVersion2.ReadOnly = True
        Me.uxColumnVersion2.Width = 24
        '
        'uxColumnIcono2
        '
        Me.uxColumnIcono2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIcono2.HeaderText = ""
        Me.uxColumnIcono2.Name = "uxColumnIcono2"
        Me.uxColumnIcono2.ReadOnly = True
        Me.uxColumnIcono2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxColumnIcono2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.uxColumnIcono2.ToolTipText = "Icono"
        Me.uxColumnIcono2.Width = 23
        '
        'uxColumnAbrir2
        '
        Me.uxColumnAbrir2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnAbrir2.HeaderText = ""
        Me.uxColumnAbrir2.Name = "uxColumnAbrir2"
        Me.uxColumnAbrir2.ReadOnly = True
        Me.uxColumnAbrir2.ToolTipText = "Abrir"
        Me.uxColumnAbrir2.Width = 23
        '
        'uxColumnDescargar2
        '
        Me.uxColumnDescargar2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDescargar2.HeaderText = ""
        Me.uxColumnDescargar2.Name = "uxColumnDescargar2"
        Me.uxColumnDescargar2.ReadOnly = True
        Me.uxColumnDescargar2.ToolTipText = "Descargar"
        Me.uxColumnDescargar2.Width = 23
        '
        'uxColumnImprimir2
        '
        Me.uxColumnImprimir2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnImprimir2.HeaderText = ""
        Me.uxColumnImprimir2.Name = "uxColumnImprimir2"
        Me.uxColumnImprimir2.ReadOnly = True
        Me.uxColumnImprimir2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxColumnImprimir2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.uxColumnImprimir2.ToolTipText = "Imprimir"
        Me.uxColumnImprimir2.Width = 23
        '
        'uxColumnEnviarCorreo2
        '
        Me.uxColumnEnviarCorreo2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEnviarCorreo2.HeaderText = ""
        Me.uxColumnEnviarCorreo2.Name = "uxColumnEnviarCorreo2"
        Me.uxColumnEnviarCorreo2.ReadOnly = True
        Me.uxColumnEnviarCorreo2.ToolTipText = "Enviar correo"
        Me.uxColumnEnviarCorreo2.Width = 23
        '
        'uxColumnUsuarioModificacion2
        '
        Me.uxColumnUsuarioModificacion2.DataPropertyName = "UsuarioModificacion"
        Me.uxColumnUsuarioModificacion2.HeaderText = "Usuario mod."
        Me.uxColumnUsuarioModificacion2.Name = "uxColumnUsuarioModificacion2"
        Me.uxColumnUsuarioModificacion2.ReadOnly = True
        '
        'uxColumnTipoUsuarioModificacion2
        '
        Me.uxColumnTipoUsuarioModificacion2.DataPropertyName = "TipoUsuarioModificacion"
        Me.uxColumnTipoUsuarioModificacion2.HeaderText = "T. usuario mod."
        Me.uxColumnTipoUsuarioModificacion2.Name = "uxColumnTipoUsuarioModificacion2"
        Me.uxColumnTipoUsuarioModificacion2.ReadOnly = True
        '
        'uxColumnFechaCreacion2
        '
        Me.uxColumnFechaCreacion2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaCreacion2.DataPropertyName = "FechaCreacionArchivo"
        Me.uxColumnFechaCreacion2.HeaderText = "F. creación arch."
        Me.uxColumnFechaCreacion2.Name = "uxColumnFechaCreacion2"
        Me.uxColumnFechaCreacion2.ReadOnly = True
        Me.uxColumnFechaCreacion2.Width = 120
        '
        'uxColumnFechaModificacion2
        '
        Me.uxColumnFechaModificacion2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaModificacion2.DataPropertyName = "FechaModificacionArchivo"
        Me.uxColumnFechaModificacion2.HeaderText = "F. modificación arch."
        Me.uxColumnFechaModificacion2.Name = "uxColumnFechaModificacion2"
        Me.uxColumnFechaModificacion2.ReadOnly = True
        Me.uxColumnFechaModificacion2.Width = 135
        '
        'uxColumnFechaCreacionRegistro2
        '
        Me.uxColumnFechaCreacionRegistro2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaCreacionRegistro2.DataPropertyName = "FechaCreacionRegistro"
        Me.uxColumnFechaCreacionRegistro2.HeaderText = "F. creación reg."
        Me.uxColumnFechaCreacionRegistro2.Name = "uxColumnFechaCreacionRegistro2"
        Me.uxColumnFechaCreacionRegistro2.ReadOnly = True
        Me.uxColumnFechaCreacionRegistro2.Width = 115
        '
        'uxColumnFechaModificacionRegistro2
        '
        Me.uxColumnFechaModificacionRegistro2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaModificacionRegistro2.DataPropertyName = "FechaModificacionRegistro"
        Me.uxColumnFechaModificacionRegistro2.HeaderText = "F.modificación reg."
        Me.uxColumnFechaModificacionRegistro2.Name = "uxColumnFechaModificacionRegistro2"
        Me.uxColumnFechaModificacionRegistro2.ReadOnly = True
        Me.uxColumnFechaModificacionRegistro2.Width = 135
        '
        'ControlArchivo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.uxgrdDetalles)
        Me.Controls.Add(Me.uxlblVersion)
        Me.Controls.Add(Me.uxPictureBoxModificar)
        Me.Controls.Add(Me.uxPictureBoxBola)
        Me.Controls.Add(Me.uxPictureBoxIcono)
        Me.Controls.Add(Me.uxlblTamaño)
        Me.Controls.Add(Me.uxlblNombre)
        Me.Controls.Add(Me.uxPictureBoxEliminar)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ControlArchivo"
        Me.Size = New System.Drawing.Size(320, 20)
        CType(Me.uxPictureBoxIcono, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxPictureBoxBola, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxPictureBoxModificar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxPictureBoxEliminar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxgrdDetalles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxlblNombre As System.Windows.Forms.Label
    Friend WithEvents uxPictureBoxIcono As System.Windows.Forms.PictureBox
    Friend WithEvents uxlblTamaño As System.Windows.Forms.Label
    Friend WithEvents uxPictureBoxBola As System.Windows.Forms.PictureBox
    Friend WithEvents uxPictureBoxModificar As System.Windows.Forms.PictureBox
    Friend WithEvents uxPictureBoxEliminar As System.Windows.Forms.PictureBox
    Friend WithEvents uxlblVersion As System.Windows.Forms.Label
    Friend WithEvents uxgrdDetalles As System.Windows.Forms.DataGridView
    Friend WithEvents uxColumnIdArchivoPropietario2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCodigo2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdArchivoPadre2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCarpeta2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombre2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDocumento2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnVersion2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIcono2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents uxColumnAbrir2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents uxColumnDescargar2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents uxColumnImprimir2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents uxColumnEnviarCorreo2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents uxColumnUsuarioModificacion2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnTipoUsuarioModificacion2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaCreacion2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaModificacion2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaCreacionRegistro2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaModificacionRegistro2 As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
