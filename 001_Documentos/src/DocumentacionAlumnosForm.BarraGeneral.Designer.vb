Partial Public Class DocumentacionAlumnosForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentBarraGeneral()
        '
        'uxToolStripArchivosDocumentacion
        '
        Me.uxToolStripArchivosDocumentacion.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripArchivosDocumentacion.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripArchivosDocumentacion.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonNuevoArchivoDocumentacion, Me.uxToolStripButtonVerArchivosDocumentacion})
        Me.uxToolStripArchivosDocumentacion.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripArchivosDocumentacion.Location = New System.Drawing.Point(834, 0)
        Me.uxToolStripArchivosDocumentacion.Name = "uxToolStripArchivosDocumentacion"
        Me.uxToolStripArchivosDocumentacion.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripArchivosDocumentacion.Size = New System.Drawing.Size(51, 27)
        Me.uxToolStripArchivosDocumentacion.TabIndex = 8
        Me.uxToolStripArchivosDocumentacion.Text = "Archivos de documentación"
        '
        'uxToolStripButtonNuevoArchivoDocumentacion
        '
        Me.uxToolStripButtonNuevoArchivoDocumentacion.AutoSize = False
        Me.uxToolStripButtonNuevoArchivoDocumentacion.AutoToolTip = False
        Me.uxToolStripButtonNuevoArchivoDocumentacion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonNuevoArchivoDocumentacion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonNuevoArchivoDocumentacion.Name = "uxToolStripButtonNuevoArchivoDocumentacion"
        Me.uxToolStripButtonNuevoArchivoDocumentacion.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonNuevoArchivoDocumentacion.Text = "PresupuestoNuevo16"
        Me.uxToolStripButtonNuevoArchivoDocumentacion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonNuevoArchivoDocumentacion.ToolTipText = "Nuevo archivo de documentación"
        '
        'uxToolStripButtonVerArchivosDocumentacion
        '
        Me.uxToolStripButtonVerArchivosDocumentacion.AutoSize = False
        Me.uxToolStripButtonVerArchivosDocumentacion.AutoToolTip = False
        Me.uxToolStripButtonVerArchivosDocumentacion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonVerArchivosDocumentacion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonVerArchivosDocumentacion.Name = "uxToolStripButtonVerArchivosDocumentacion"
        Me.uxToolStripButtonVerArchivosDocumentacion.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonVerArchivosDocumentacion.Text = "Presupuesto16"
        Me.uxToolStripButtonVerArchivosDocumentacion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonVerArchivosDocumentacion.ToolTipText = "Ver archivos de documentación"
        '
        'uxToolStripGeneral
        '
        Me.uxToolStripGeneral.Dock = System.Windows.Forms.DockStyle.None
        Me.uxToolStripGeneral.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.uxToolStripGeneral.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonEnviosDocumentacion, Me.uxToolStripButtonVerDocumentacion, Me.uxToolStripButtonDocumentacionAlumno, Me.uxToolStripButtonHistoricoDocumentacionAlumnoCurso, Me.uxToolStripButtonVisualizadorDocumentacionAlumno, Me.uxToolStripButtonDocumentacionEmpresa, Me.uxToolStripButtonSalir})
        Me.uxToolStripGeneral.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.uxToolStripGeneral.Location = New System.Drawing.Point(885, 0)
        Me.uxToolStripGeneral.Name = "uxToolStripGeneral"
        Me.uxToolStripGeneral.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.uxToolStripGeneral.Size = New System.Drawing.Size(171, 27)
        Me.uxToolStripGeneral.TabIndex = 7
        Me.uxToolStripGeneral.Text = "General"
        '
        'uxToolStripButtonEnviosDocumentacion
        '
        Me.uxToolStripButtonEnviosDocumentacion.AutoSize = False
        Me.uxToolStripButtonEnviosDocumentacion.AutoToolTip = False
        Me.uxToolStripButtonEnviosDocumentacion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonEnviosDocumentacion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonEnviosDocumentacion.Name = "uxToolStripButtonEnviosDocumentacion"
        Me.uxToolStripButtonEnviosDocumentacion.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonEnviosDocumentacion.Text = "Correo16"
        Me.uxToolStripButtonEnviosDocumentacion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonEnviosDocumentacion.ToolTipText = "Envíos de documentación"
        '
        'uxToolStripButtonVerDocumentacion
        '
        Me.uxToolStripButtonVerDocumentacion.AutoSize = False
        Me.uxToolStripButtonVerDocumentacion.AutoToolTip = False
        Me.uxToolStripButtonVerDocumentacion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonVerDocumentacion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonVerDocumentacion.Name = "uxToolStripButtonVerDocumentacion"
        Me.uxToolStripButtonVerDocumentacion.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonVerDocumentacion.Text = "CarpetaAzulLupa16"
        Me.uxToolStripButtonVerDocumentacion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonVerDocumentacion.ToolTipText = "Ver documentación"
        '
        'uxToolStripButtonDocumentacionAlumno
        '
        Me.uxToolStripButtonDocumentacionAlumno.AutoSize = False
        Me.uxToolStripButtonDocumentacionAlumno.AutoToolTip = False
        Me.uxToolStripButtonDocumentacionAlumno.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonDocumentacionAlumno.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonDocumentacionAlumno.Name = "uxToolStripButtonDocumentacionAlumno"
        Me.uxToolStripButtonDocumentacionAlumno.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonDocumentacionAlumno.Text = "CarpetaAmarilla16"
        Me.uxToolStripButtonDocumentacionAlumno.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonDocumentacionAlumno.ToolTipText = "Documentación del alumno"
        '
        'uxToolStripButtonHistoricoDocumentacionAlumnoCurso
        '
        Me.uxToolStripButtonHistoricoDocumentacionAlumnoCurso.AutoSize = False
        Me.uxToolStripButtonHistoricoDocumentacionAlumnoCurso.AutoToolTip = False
        Me.uxToolStripButtonHistoricoDocumentacionAlumnoCurso.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonHistoricoDocumentacionAlumnoCurso.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonHistoricoDocumentacionAlumnoCurso.Name = "uxToolStripButtonHistoricoDocumentacionAlumnoCurso"
        Me.uxToolStripButtonHistoricoDocumentacionAlumnoCurso.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonHistoricoDocumentacionAlumnoCurso.Text = "PortapapelesReloj16"
        Me.uxToolStripButtonHistoricoDocumentacionAlumnoCurso.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonHistoricoDocumentacionAlumnoCurso.ToolTipText = "Histórico de cambios de la documentación del alumno"
        '
        'uxToolStripButtonVisualizadorDocumentacionAlumno
        '
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno.AutoSize = False
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno.AutoToolTip = False
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno.Name = "uxToolStripButtonVisualizadorDocumentacionAlumno"
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno.Text = "CarpetaGris16"
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonVisualizadorDocumentacionAlumno.ToolTipText = "Visualizador de la documentación del alumno"
        '
        'uxToolStripButtonDocumentacionEmpresa
        '
        Me.uxToolStripButtonDocumentacionEmpresa.AutoSize = False
        Me.uxToolStripButtonDocumentacionEmpresa.AutoToolTip = False
        Me.uxToolStripButtonDocumentacionEmpresa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonDocumentacionEmpresa.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonDocumentacionEmpresa.Name = "uxToolStripButtonDocumentacionEmpresa"
        Me.uxToolStripButtonDocumentacionEmpresa.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonDocumentacionEmpresa.Text = "CarpetaRoja16"
        Me.uxToolStripButtonDocumentacionEmpresa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonDocumentacionEmpresa.ToolTipText = "Documentación de la empresa"
        '
        'uxToolStripButtonSalir
        '
        Me.uxToolStripButtonSalir.AutoSize = False
        Me.uxToolStripButtonSalir.AutoToolTip = False
        Me.uxToolStripButtonSalir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.uxToolStripButtonSalir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.uxToolStripButtonSalir.Name = "uxToolStripButtonSalir"
        Me.uxToolStripButtonSalir.Size = New System.Drawing.Size(24, 24)
        Me.uxToolStripButtonSalir.Text = "Salir16"
        Me.uxToolStripButtonSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.uxToolStripButtonSalir.ToolTipText = "Salir"
        '
        'DocumentacionAlumnosForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1144, 830)
        Me.Controls.Add(Me.uxToolStripContainer)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridPrincipal = Me.uxgrdAlumnos
        Me.GroupBoxFiltros = Me.uxGroupBoxFiltros
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "DocumentacionAlumnosForm"
        Me.NombreId = "@IdAlumnoCurso"
        Me.NombreIdRegistro = "IdAlumnoCurso"
        Me.ProcDelete = ""
        Me.ProcInsert = ""
        Me.ProcSelect = "up_fx_DocumentacionAlumnosConsulta_Select_Dinamico"
        Me.ProcUpdate = ""
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "CarpetaAmarilla16"
        Me.Text = "Documentación de alumnos"
        Me.ToolStripContainer = Me.uxToolStripContainer
        Me.uxToolStripContainer.BottomToolStripPanel.ResumeLayout(False)
        Me.uxToolStripContainer.BottomToolStripPanel.PerformLayout()
        Me.uxToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.uxToolStripContainer.TopToolStripPanel.ResumeLayout(False)
        Me.uxToolStripContainer.TopToolStripPanel.PerformLayout()
        Me.uxToolStripContainer.ResumeLayout(False)
        Me.uxToolStripContainer.PerformLayout()
        Me.uxStatusStrip.ResumeLayout(False)
        Me.uxStatusStrip.PerformLayout()
        Me.uxTabPanel.ResumeLayout(False)
        Me.uxTabGrid.ResumeLayout(False)
        CType(Me.uxgrdAlumnos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxgrdEmpresas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbxAlumno.ResumeLayout(False)
        Me.uxgbxAlumno.PerformLayout()
        Me.uxTabArbol.ResumeLayout(False)
        Me.uxGroupBoxFiltros.ResumeLayout(False)
        Me.uxGroupBoxFiltros.PerformLayout()
        Me.uxToolStripAlumnosSeleccionados.ResumeLayout(False)
        Me.uxToolStripAlumnosSeleccionados.PerformLayout()
        Me.uxToolStripMailSms.ResumeLayout(False)
        Me.uxToolStripMailSms.PerformLayout()
        Me.uxToolStripLlamadas.ResumeLayout(False)
        Me.uxToolStripLlamadas.PerformLayout()
        Me.uxToolStripAlumnos.ResumeLayout(False)
        Me.uxToolStripAlumnos.PerformLayout()
        Me.uxToolStripDatos.ResumeLayout(False)
        Me.uxToolStripDatos.PerformLayout()
        Me.uxToolStripInformes.ResumeLayout(False)
        Me.uxToolStripInformes.PerformLayout()
        Me.uxToolStripGeneral.ResumeLayout(False)
        Me.uxToolStripGeneral.PerformLayout()
        Me.uxToolStripArchivosDocumentacion.ResumeLayout(False)
        Me.uxToolStripArchivosDocumentacion.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
