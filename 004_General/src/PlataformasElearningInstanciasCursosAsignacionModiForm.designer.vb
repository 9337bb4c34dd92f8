<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlataformasElearningInstanciasCursosAsignacionModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PlataformasElearningInstanciasCursosAsignacionModiForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim ToolTipRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Dim ToolTipRow2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Me.uxbtnGuardar = New System.Windows.Forms.Button()
        Me.uxbtnSalir = New System.Windows.Forms.Button()
        Me.uxgbx = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uxgrdCursos = New System.Windows.Forms.DataGridView()
        Me.uxColumnIdCurso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIdPlataformaElearningInstanciaAccionFormativa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIdPlataformaElearningInstancia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnIdTipoPropietarioAccionFormativa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnCurso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnNombreInstancia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnNombreCampus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnNumeroContenidos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uxColumnAsignar = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbx.SuspendLayout()
        CType(Me.uxgrdCursos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(653, 504)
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
        Me.uxbtnSalir.Location = New System.Drawing.Point(719, 504)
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
        Me.uxgbx.Controls.Add(Me.Label1)
        Me.uxgbx.Controls.Add(Me.uxgrdCursos)
        Me.uxgbx.Location = New System.Drawing.Point(6, 6)
        Me.uxgbx.Name = "uxgbx"
        Me.uxgbx.Size = New System.Drawing.Size(773, 494)
        Me.uxgbx.TabIndex = 0
        Me.uxgbx.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(759, 37)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'uxgrdCursos
        '
        Me.uxgrdCursos.AllowUserToAddRows = False
        Me.uxgrdCursos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxgrdCursos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.uxgrdCursos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxgrdCursos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdCurso, Me.uxColumnIdPlataformaElearningInstanciaAccionFormativa, Me.uxColumnIdPlataformaElearningInstancia, Me.uxColumnIdTipoPropietarioAccionFormativa, Me.uxColumnCurso, Me.uxColumnNombreInstancia, Me.uxColumnNombreCampus, Me.uxColumnNumeroContenidos, Me.uxColumnAsignar})
        Me.uxgrdCursos.Location = New System.Drawing.Point(6, 61)
        Me.uxgrdCursos.Name = "uxgrdCursos"
        Me.uxgrdCursos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.uxgrdCursos.Size = New System.Drawing.Size(760, 427)
        Me.uxgrdCursos.TabIndex = 48
        '
        'uxColumnIdCurso
        '
        Me.uxColumnIdCurso.DataPropertyName = "IdCurso"
        Me.uxColumnIdCurso.HeaderText = "IdCurso"
        Me.uxColumnIdCurso.Name = "uxColumnIdCurso"
        Me.uxColumnIdCurso.ReadOnly = True
        Me.uxColumnIdCurso.Visible = False
        '
        'uxColumnIdPlataformaElearningInstanciaAccionFormativa
        '
        Me.uxColumnIdPlataformaElearningInstanciaAccionFormativa.DataPropertyName = "IdPlataformaElearningInstanciaAccionFormativa"
        Me.uxColumnIdPlataformaElearningInstanciaAccionFormativa.HeaderText = "IdPlataformaElearningInstanciaAccionFormativa"
        Me.uxColumnIdPlataformaElearningInstanciaAccionFormativa.Name = "uxColumnIdPlataformaElearningInstanciaAccionFormativa"
        Me.uxColumnIdPlataformaElearningInstanciaAccionFormativa.ReadOnly = True
        Me.uxColumnIdPlataformaElearningInstanciaAccionFormativa.Visible = False
        '
        'uxColumnIdPlataformaElearningInstancia
        '
        Me.uxColumnIdPlataformaElearningInstancia.DataPropertyName = "IdPlataformaElearningInstancia"
        Me.uxColumnIdPlataformaElearningInstancia.HeaderText = "IdPlataformaElearningInstancia"
        Me.uxColumnIdPlataformaElearningInstancia.Name = "uxColumnIdPlataformaElearningInstancia"
        Me.uxColumnIdPlataformaElearningInstancia.ReadOnly = True
        Me.uxColumnIdPlataformaElearningInstancia.Visible = False
        '
        'uxColumnIdTipoPropietarioAccionFormativa
        '
        Me.uxColumnIdTipoPropietarioAccionFormativa.DataPropertyName = "IdTipoPropietarioAccionFormativa"
        Me.uxColumnIdTipoPropietarioAccionFormativa.HeaderText = "IdTipoPropietarioAccionFormativa"
        Me.uxColumnIdTipoPropietarioAccionFormativa.Name = "uxColumnIdTipoPropietarioAccionFormativa"
        Me.uxColumnIdTipoPropietarioAccionFormativa.ReadOnly = True
        Me.uxColumnIdTipoPropietarioAccionFormativa.Visible = False
        '
        'uxColumnCurso
        '
        Me.uxColumnCurso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnCurso.DataPropertyName = "Curso"
        Me.uxColumnCurso.HeaderText = "Curso"
        Me.uxColumnCurso.Name = "uxColumnCurso"
        Me.uxColumnCurso.ReadOnly = True
        Me.uxColumnCurso.Width = 200
        '
        'uxColumnNombreInstancia
        '
        Me.uxColumnNombreInstancia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNombreInstancia.DataPropertyName = "NombreInstancia"
        Me.uxColumnNombreInstancia.HeaderText = "Instancia"
        Me.uxColumnNombreInstancia.Name = "uxColumnNombreInstancia"
        Me.uxColumnNombreInstancia.ReadOnly = True
        Me.uxColumnNombreInstancia.Width = 150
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
        'uxColumnNumeroContenidos
        '
        Me.uxColumnNumeroContenidos.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnNumeroContenidos.DataPropertyName = "NumeroContenidos"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.uxColumnNumeroContenidos.DefaultCellStyle = DataGridViewCellStyle1
        Me.uxColumnNumeroContenidos.HeaderText = "Nº Contenidos"
        Me.uxColumnNumeroContenidos.Name = "uxColumnNumeroContenidos"
        Me.uxColumnNumeroContenidos.ReadOnly = True
        '
        'uxColumnAsignar
        '
        Me.uxColumnAsignar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.uxColumnAsignar.DataPropertyName = "Asignar"
        Me.uxColumnAsignar.HeaderText = "Asignar"
        Me.uxColumnAsignar.Name = "uxColumnAsignar"
        Me.uxColumnAsignar.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxColumnAsignar.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.uxColumnAsignar.Width = 80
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
        Me.uxMenuGrid.Size = New System.Drawing.Size(61, 4)
        '
        'PlataformasElearningInstanciasCursosAsignacionModiForm
        '
        Me.AcceptButton = Me.uxbtnGuardar
        Me.AutoCubrir = False
        Me.AutoGuardar = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonGuardar = Me.uxbtnGuardar
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.uxgbx)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformacionInformes.CampoEmail = Nothing
        Me.InformacionInformes.CampoIdentificador = Nothing
        Me.InformacionInformes.FiltroComboSociedad = Nothing
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "PlataformasElearningInstanciasCursosAsignacionModiForm"
        Me.NombreId = "@Id"
        Me.NombreIdRegistro = "Id"
        Me.ProcDelete = ""
        Me.ProcInsert = ""
        Me.ProcSelect = ""
        Me.ProcUpdate = ""
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Libros16"
        Me.Text = "Asignar instancias de plataforma elearning"
        Me.TipoAccesoDatos = Recursos.Comun.ControlUX.TipoAccesoDatosFormulario.Directo
        ToolTipRow1.Control = Me.uxbtnGuardar
        ToolTipRow1.Texto = "Guarda los cambios realizados."
        ToolTipRow2.Control = Me.uxbtnSalir
        ToolTipRow2.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(ToolTipRow1)
        Me.ToolTipColeccion.Add(ToolTipRow2)
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbx.ResumeLayout(False)
        CType(Me.uxgrdCursos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
    Friend WithEvents uxgrdCursos As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents uxColumnIdCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdPlataformaElearningInstanciaAccionFormativa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdPlataformaElearningInstancia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdTipoPropietarioAccionFormativa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreInstancia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreCampus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNumeroContenidos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnAsignar As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
