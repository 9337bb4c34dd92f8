<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlataformasElearningInstanciasCursosMatriculacionesModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim uxColumnIdExternoUsuarioCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim uxColumnIdExternoContenidoCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim uxColumnIdExternoGrupoCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim uxColumnFechaMatriculacionCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim uxColumnFechaBajaCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim ToolTipRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Dim ToolTipRow2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Me.uxbtnGuardar = New System.Windows.Forms.Button()
        Me.uxbtnSalir = New System.Windows.Forms.Button()
        Me.uxgbx = New System.Windows.Forms.GroupBox()
        Me.uxgrdUsuariosCursos = New System.Windows.Forms.DataGridView()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        Me.uxColumnIdUsuarioCurso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIdCurso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIdUsuario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnCurso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnAccionFormativa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnEstadoCurso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnFechaInicio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnFechaFin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnNombreCompletoUsuario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnDocumentoIdentidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIdExternoUsuario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIdPlataformaElearningInstancia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnPlataformaElearningInstancia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnNombreCampus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIdPlataformaElearningInstanciaCursoContenido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIdExternoContenido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnNombreContenido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIdExternoGrupo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnNombreGrupo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnFechaMatriculacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnFechaBaja = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnMatricular = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.uxColumnDesmatricular = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbx.SuspendLayout()
        CType(Me.uxgrdUsuariosCursos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(877, 666)
        Me.uxbtnGuardar.Name = "uxbtnGuardar"
        Me.uxbtnGuardar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnGuardar.TabIndex = 1
        Me.uxbtnGuardar.Tag = "Guardar"
        Me.uxbtnGuardar.Text = "Guardar"
        Me.uxbtnGuardar.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxbtnSalir.Location = New System.Drawing.Point(943, 666)
        Me.uxbtnSalir.Name = "uxbtnSalir"
        Me.uxbtnSalir.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnSalir.TabIndex = 2
        Me.uxbtnSalir.Tag = "Salir"
        Me.uxbtnSalir.Text = "Salir"
        Me.uxbtnSalir.UseVisualStyleBackColor = True
        '
        'uxgbx
        '
        Me.uxgbx.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgbx.Controls.Add(Me.uxgrdUsuariosCursos)
        Me.uxgbx.Location = New System.Drawing.Point(6, 6)
        Me.uxgbx.Name = "uxgbx"
        Me.uxgbx.Size = New System.Drawing.Size(997, 656)
        Me.uxgbx.TabIndex = 0
        Me.uxgbx.TabStop = False
        '
        'uxgrdUsuariosCursos
        '
        Me.uxgrdUsuariosCursos.AllowUserToAddRows = False
        Me.uxgrdUsuariosCursos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdUsuariosCursos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.uxgrdUsuariosCursos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrdUsuariosCursos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdUsuarioCurso, Me.uxColumnIdCurso, Me.uxColumnIdUsuario, Me.uxColumnCurso, Me.uxColumnAccionFormativa, Me.uxColumnEstadoCurso, Me.uxColumnFechaInicio, Me.uxColumnFechaFin, Me.uxColumnNombreCompletoUsuario, Me.uxColumnDocumentoIdentidad, Me.uxColumnIdExternoUsuario, Me.uxColumnIdPlataformaElearningInstancia, Me.uxColumnPlataformaElearningInstancia, Me.uxColumnNombreCampus, Me.uxColumnIdPlataformaElearningInstanciaCursoContenido, Me.uxColumnIdExternoContenido, Me.uxColumnNombreContenido, Me.uxColumnIdExternoGrupo, Me.uxColumnNombreGrupo, Me.uxColumnFechaMatriculacion, Me.uxColumnFechaBaja, Me.uxColumnMatricular, Me.uxColumnDesmatricular})
        Me.uxgrdUsuariosCursos.Location = New System.Drawing.Point(7, 20)
        Me.uxgrdUsuariosCursos.Name = "uxgrdUsuariosCursos"
        Me.uxgrdUsuariosCursos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.uxgrdUsuariosCursos.Size = New System.Drawing.Size(984, 630)
        Me.uxgrdUsuariosCursos.TabIndex = 49
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxMenuGrid
        '
        Me.uxMenuGrid.DataTableTodo = Nothing
        Me.uxMenuGrid.Grid = Nothing
        Me.uxMenuGrid.ModificandoDataSource = False
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(186, 186)
        '
        'uxColumnIdUsuarioCurso
        '
        Me.uxColumnIdUsuarioCurso.DataPropertyName = "IdUsuarioCurso"
        Me.uxColumnIdUsuarioCurso.HeaderText = "IdUsuarioCurso"
        Me.uxColumnIdUsuarioCurso.Name = "uxColumnIdUsuarioCurso"
        Me.uxColumnIdUsuarioCurso.ReadOnly = True
        Me.uxColumnIdUsuarioCurso.Visible = False
        '
        'uxColumnIdCurso
        '
        Me.uxColumnIdCurso.DataPropertyName = "IdCurso"
        Me.uxColumnIdCurso.HeaderText = "IdCurso"
        Me.uxColumnIdCurso.Name = "uxColumnIdCurso"
        Me.uxColumnIdCurso.ReadOnly = True
        Me.uxColumnIdCurso.Visible = False
        '
        'uxColumnIdUsuario
        '
        Me.uxColumnIdUsuario.DataPropertyName = "IdUsuario"
        Me.uxColumnIdUsuario.HeaderText = "IdUsuario"
        Me.uxColumnIdUsuario.Name = "uxColumnIdUsuario"
        Me.uxColumnIdUsuario.ReadOnly = True
        Me.uxColumnIdUsuario.Visible = False
        '
        'uxColumnCurso
        '
        Me.uxColumnCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCurso.DataPropertyName = "Curso"
        Me.uxColumnCurso.HeaderText = "Curso"
        Me.uxColumnCurso.Name = "uxColumnCurso"
        Me.uxColumnCurso.ReadOnly = True
        Me.uxColumnCurso.Width = 150
        '
        'uxColumnAccionFormativa
        '
        Me.uxColumnAccionFormativa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnAccionFormativa.DataPropertyName = "AccionFormativa"
        Me.uxColumnAccionFormativa.HeaderText = "Denominación"
        Me.uxColumnAccionFormativa.Name = "uxColumnAccionFormativa"
        Me.uxColumnAccionFormativa.ReadOnly = True
        Me.uxColumnAccionFormativa.Width = 150
        '
        'uxColumnEstadoCurso
        '
        Me.uxColumnEstadoCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnEstadoCurso.DataPropertyName = "EstadoCurso"
        Me.uxColumnEstadoCurso.HeaderText = "Estado"
        Me.uxColumnEstadoCurso.Name = "uxColumnEstadoCurso"
        Me.uxColumnEstadoCurso.ReadOnly = True
        Me.uxColumnEstadoCurso.Width = 70
        '
        'uxColumnFechaInicio
        '
        Me.uxColumnFechaInicio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaInicio.DataPropertyName = "FechaInicio"
        Me.uxColumnFechaInicio.HeaderText = "Fecha inicio"
        Me.uxColumnFechaInicio.Name = "uxColumnFechaInicio"
        Me.uxColumnFechaInicio.ReadOnly = True
        Me.uxColumnFechaInicio.Width = 85
        '
        'uxColumnFechaFin
        '
        Me.uxColumnFechaFin.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaFin.DataPropertyName = "FechaFin"
        Me.uxColumnFechaFin.HeaderText = "Fecha fin"
        Me.uxColumnFechaFin.Name = "uxColumnFechaFin"
        Me.uxColumnFechaFin.ReadOnly = True
        Me.uxColumnFechaFin.Width = 75
        '
        'uxColumnNombreCompletoUsuario
        '
        Me.uxColumnNombreCompletoUsuario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombreCompletoUsuario.DataPropertyName = "NombreCompletoUsuario"
        Me.uxColumnNombreCompletoUsuario.HeaderText = "Nombre completo"
        Me.uxColumnNombreCompletoUsuario.Name = "uxColumnNombreCompletoUsuario"
        Me.uxColumnNombreCompletoUsuario.ReadOnly = True
        Me.uxColumnNombreCompletoUsuario.Width = 150
        '
        'uxColumnDocumentoIdentidad
        '
        Me.uxColumnDocumentoIdentidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDocumentoIdentidad.DataPropertyName = "DocumentoIdentidad"
        Me.uxColumnDocumentoIdentidad.HeaderText = "Docum. ident."
        Me.uxColumnDocumentoIdentidad.Name = "uxColumnDocumentoIdentidad"
        Me.uxColumnDocumentoIdentidad.ReadOnly = True
        Me.uxColumnDocumentoIdentidad.Width = 75
        '
        'uxColumnIdExternoUsuario
        '
        Me.uxColumnIdExternoUsuario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdExternoUsuario.DataPropertyName = "IdExternoUsuario"
        uxColumnIdExternoUsuarioCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.uxColumnIdExternoUsuario.DefaultCellStyle = uxColumnIdExternoUsuarioCellStyle
        Me.uxColumnIdExternoUsuario.HeaderText = "Id usuario plat."
        Me.uxColumnIdExternoUsuario.Name = "uxColumnIdExternoUsuario"
        Me.uxColumnIdExternoUsuario.ReadOnly = True
        Me.uxColumnIdExternoUsuario.Width = 80
        '
        'uxColumnIdPlataformaElearningInstancia
        '
        Me.uxColumnIdPlataformaElearningInstancia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdPlataformaElearningInstancia.DataPropertyName = "IdPlataformaElearningInstancia"
        Me.uxColumnIdPlataformaElearningInstancia.HeaderText = "IdPlataformaElearningInstancia"
        Me.uxColumnIdPlataformaElearningInstancia.Name = "uxColumnIdPlataformaElearningInstancia"
        Me.uxColumnIdPlataformaElearningInstancia.ReadOnly = True
        Me.uxColumnIdPlataformaElearningInstancia.Visible = False
        '
        'uxColumnPlataformaElearningInstancia
        '
        Me.uxColumnPlataformaElearningInstancia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnPlataformaElearningInstancia.DataPropertyName = "PlataformaElearningInstancia"
        Me.uxColumnPlataformaElearningInstancia.HeaderText = "Instancia"
        Me.uxColumnPlataformaElearningInstancia.Name = "uxColumnPlataformaElearningInstancia"
        Me.uxColumnPlataformaElearningInstancia.ReadOnly = True
        Me.uxColumnPlataformaElearningInstancia.Width = 150
        '
        'uxColumnNombreCampus
        '
        Me.uxColumnNombreCampus.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombreCampus.DataPropertyName = "NombreCampus"
        Me.uxColumnNombreCampus.HeaderText = "Campus/Empresa"
        Me.uxColumnNombreCampus.Name = "uxColumnNombreCampus"
        Me.uxColumnNombreCampus.ReadOnly = True
        Me.uxColumnNombreCampus.Width = 150
        '
        'uxColumnIdPlataformaElearningInstanciaCursoContenido
        '
        Me.uxColumnIdPlataformaElearningInstanciaCursoContenido.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdPlataformaElearningInstanciaCursoContenido.DataPropertyName = "IdPlataformaElearningInstanciaCursoContenido"
        Me.uxColumnIdPlataformaElearningInstanciaCursoContenido.HeaderText = "IdPlataformaElearningInstanciaCursoContenido"
        Me.uxColumnIdPlataformaElearningInstanciaCursoContenido.Name = "uxColumnIdPlataformaElearningInstanciaCursoContenido"
        Me.uxColumnIdPlataformaElearningInstanciaCursoContenido.ReadOnly = True
        Me.uxColumnIdPlataformaElearningInstanciaCursoContenido.Visible = False
        '
        'uxColumnIdExternoContenido
        '
        Me.uxColumnIdExternoContenido.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdExternoContenido.DataPropertyName = "IdExternoContenido"
        uxColumnIdExternoContenidoCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.uxColumnIdExternoContenido.DefaultCellStyle = uxColumnIdExternoContenidoCellStyle
        Me.uxColumnIdExternoContenido.HeaderText = "Id cont. plat."
        Me.uxColumnIdExternoContenido.Name = "uxColumnIdExternoContenido"
        Me.uxColumnIdExternoContenido.ReadOnly = True
        Me.uxColumnIdExternoContenido.Width = 80
        '
        'uxColumnNombreContenido
        '
        Me.uxColumnNombreContenido.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombreContenido.DataPropertyName = "NombreContenido"
        Me.uxColumnNombreContenido.HeaderText = "Nombre contenido"
        Me.uxColumnNombreContenido.Name = "uxColumnNombreContenido"
        Me.uxColumnNombreContenido.ReadOnly = True
        Me.uxColumnNombreContenido.Width = 120
        '
        'uxColumnIdExternoGrupo
        '
        Me.uxColumnIdExternoGrupo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnIdExternoGrupo.DataPropertyName = "IdExternoGrupo"
        uxColumnIdExternoGrupoCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.uxColumnIdExternoGrupo.DefaultCellStyle = uxColumnIdExternoGrupoCellStyle
        Me.uxColumnIdExternoGrupo.HeaderText = "Id grupo plat."
        Me.uxColumnIdExternoGrupo.Name = "uxColumnIdExternoGrupo"
        Me.uxColumnIdExternoGrupo.ReadOnly = True
        Me.uxColumnIdExternoGrupo.Width = 80
        '
        'uxColumnNombreGrupo
        '
        Me.uxColumnNombreGrupo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombreGrupo.DataPropertyName = "NombreGrupo"
        Me.uxColumnNombreGrupo.HeaderText = "Nombre grupo"
        Me.uxColumnNombreGrupo.Name = "uxColumnNombreGrupo"
        Me.uxColumnNombreGrupo.ReadOnly = True
        Me.uxColumnNombreGrupo.Width = 120
        '
        'uxColumnFechaMatriculacion
        '
        Me.uxColumnFechaMatriculacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaMatriculacion.DataPropertyName = "FechaMatriculacion"
        uxColumnFechaMatriculacionCellStyle.Format = "d"
        uxColumnFechaMatriculacionCellStyle.NullValue = Nothing
        Me.uxColumnFechaMatriculacion.DefaultCellStyle = uxColumnFechaMatriculacionCellStyle
        Me.uxColumnFechaMatriculacion.HeaderText = "Fecha matriculación"
        Me.uxColumnFechaMatriculacion.Name = "uxColumnFechaMatriculacion"
        Me.uxColumnFechaMatriculacion.ReadOnly = True
        Me.uxColumnFechaMatriculacion.Width = 70
        '
        'uxColumnFechaBaja
        '
        Me.uxColumnFechaBaja.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnFechaBaja.DataPropertyName = "FechaBaja"
        uxColumnFechaBajaCellStyle.Format = "d"
        uxColumnFechaBajaCellStyle.NullValue = Nothing
        Me.uxColumnFechaBaja.DefaultCellStyle = uxColumnFechaBajaCellStyle
        Me.uxColumnFechaBaja.HeaderText = "Fecha baja"
        Me.uxColumnFechaBaja.Name = "uxColumnFechaBaja"
        Me.uxColumnFechaBaja.ReadOnly = True
        Me.uxColumnFechaBaja.Width = 70
        '
        'uxColumnMatricular
        '
        Me.uxColumnMatricular.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnMatricular.DataPropertyName = "Matricular"
        Me.uxColumnMatricular.HeaderText = "Matricular"
        Me.uxColumnMatricular.Name = "uxColumnMatricular"
        Me.uxColumnMatricular.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxColumnMatricular.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.uxColumnMatricular.Width = 80
        '
        'uxColumnDesmatricular
        '
        Me.uxColumnDesmatricular.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnDesmatricular.DataPropertyName = "Desmatricular"
        Me.uxColumnDesmatricular.HeaderText = "Desmatricular"
        Me.uxColumnDesmatricular.Name = "uxColumnDesmatricular"
        Me.uxColumnDesmatricular.Width = 80
        '
        'PlataformasElearningInstanciasCursosMatriculacionesModiForm
        '
        Me.AcceptButton = Me.uxbtnGuardar
        Me.AutoCubrir = False
        Me.AutoGuardar = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonGuardar = Me.uxbtnGuardar
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(1008, 724)
        Me.Controls.Add(Me.uxgbx)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformacionInformes.CampoEmail = Nothing
        Me.InformacionInformes.CampoIdentificador = Nothing
        Me.InformacionInformes.FiltroComboSociedad = Nothing
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "PlataformasElearningInstanciasCursosMatriculacionesModiForm"
        Me.NombreId = ""
        Me.NombreIdRegistro = ""
        Me.ProcDelete = ""
        Me.ProcInsert = ""
        Me.ProcSelect = ""
        Me.ProcUpdate = ""
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Matricular usuarios en instancias de plataformas elearning"
        Me.TipoAccesoDatos = Recursos.Comun.ControlUX.TipoAccesoDatosFormulario.Directo
        ToolTipRow1.Control = Me.uxbtnGuardar
        ToolTipRow1.Texto = "Guarda los cambios realizados."
        ToolTipRow2.Control = Me.uxbtnSalir
        ToolTipRow2.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(ToolTipRow1)
        Me.ToolTipColeccion.Add(ToolTipRow2)
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbx.ResumeLayout(False)
        CType(Me.uxgrdUsuariosCursos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
    Friend WithEvents uxgrdUsuariosCursos As System.Windows.Forms.DataGridView
    Friend WithEvents uxColumnIdUsuarioCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdUsuario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnAccionFormativa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaInicio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaFin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreCompletoUsuario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDocumentoIdentidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdExternoUsuario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdPlataformaElearningInstancia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnPlataformaElearningInstancia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreCampus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdPlataformaElearningInstanciaCursoContenido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdExternoContenido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreContenido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdExternoGrupo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreGrupo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaMatriculacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaBaja As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnMatricular As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents uxColumnDesmatricular As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
