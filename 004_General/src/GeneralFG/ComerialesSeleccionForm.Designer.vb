Namespace Global.GeneralFG

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class ComerialesSeleccionForm
        Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda20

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
            Me.uxToolStripContainer = New System.Windows.Forms.ToolStripContainer()
            Me.uxStatusStrip = New System.Windows.Forms.StatusStrip()
            Me.uxToolStripStatusLabelFiltro = New System.Windows.Forms.ToolStripStatusLabel()
            Me.uxToolStripStatusLabelRegistros = New System.Windows.Forms.ToolStripStatusLabel()
            Me.uxToolStripProgressBar = New System.Windows.Forms.ToolStripProgressBar()
            Me.uxgrd = New System.Windows.Forms.DataGridView()
            Me.uxColumnIdComercial = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.uxColumnNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
            Me.uxgbxFiltros = New System.Windows.Forms.GroupBox()
            Me.uxbtnBuscar = New System.Windows.Forms.Button()
            Me.uxToolStripGeneral = New System.Windows.Forms.ToolStrip()
            Me.uxToolStripButtonSalir = New System.Windows.Forms.ToolStripButton()
            Me.uxToolStripDatos = New System.Windows.Forms.ToolStrip()
            Me.uxToolStripButtonFiltrar = New System.Windows.Forms.ToolStripButton()
            Me.uxToolStripButtonBuscar = New System.Windows.Forms.ToolStripButton()
            Me.uxToolStripContainer.BottomToolStripPanel.SuspendLayout()
            Me.uxToolStripContainer.ContentPanel.SuspendLayout()
            Me.uxToolStripContainer.TopToolStripPanel.SuspendLayout()
            Me.uxToolStripContainer.SuspendLayout()
            Me.uxStatusStrip.SuspendLayout()
            CType(Me.uxgrd, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.uxgbxFiltros.SuspendLayout()
            Me.uxToolStripGeneral.SuspendLayout()
            Me.uxToolStripDatos.SuspendLayout()
            Me.SuspendLayout()
            '
            'uxToolStripContainer
            '
            Me.uxToolStripContainer.BottomToolStripPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(216, Byte), Integer))
            Me.uxToolStripContainer.BottomToolStripPanel.Controls.Add(Me.uxStatusStrip)
            Me.uxToolStripContainer.BottomToolStripPanel.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
            '
            'uxToolStripContainer.ContentPanel
            '
            Me.uxToolStripContainer.ContentPanel.BackColor = System.Drawing.SystemColors.Control
            Me.uxToolStripContainer.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxgrd)
            Me.uxToolStripContainer.ContentPanel.Controls.Add(Me.uxgbxFiltros)
            Me.uxToolStripContainer.ContentPanel.Size = New System.Drawing.Size(520, 409)
            Me.uxToolStripContainer.Dock = System.Windows.Forms.DockStyle.Fill
            Me.uxToolStripContainer.LeftToolStripPanelVisible = False
            Me.uxToolStripContainer.Location = New System.Drawing.Point(0, 0)
            Me.uxToolStripContainer.Name = "uxToolStripContainer"
            Me.uxToolStripContainer.RightToolStripPanelVisible = False
            Me.uxToolStripContainer.Size = New System.Drawing.Size(520, 460)
            Me.uxToolStripContainer.TabIndex = 0
            Me.uxToolStripContainer.Text = "ToolStripContainer1"
            '
            'uxToolStripContainer.TopToolStripPanel
            '
            Me.uxToolStripContainer.TopToolStripPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(216, Byte), Integer))
            Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripGeneral)
            Me.uxToolStripContainer.TopToolStripPanel.Controls.Add(Me.uxToolStripDatos)
            Me.uxToolStripContainer.TopToolStripPanel.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
            '
            'uxStatusStrip
            '
            Me.uxStatusStrip.Dock = System.Windows.Forms.DockStyle.None
            Me.uxStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripStatusLabelFiltro, Me.uxToolStripStatusLabelRegistros, Me.uxToolStripProgressBar})
            Me.uxStatusStrip.Location = New System.Drawing.Point(0, 0)
            Me.uxStatusStrip.Name = "uxStatusStrip"
            Me.uxStatusStrip.Size = New System.Drawing.Size(520, 24)
            Me.uxStatusStrip.TabIndex = 0
            '
            'uxToolStripStatusLabelFiltro
            '
            Me.uxToolStripStatusLabelFiltro.Name = "uxToolStripStatusLabelFiltro"
            Me.uxToolStripStatusLabelFiltro.Size = New System.Drawing.Size(220, 19)
            Me.uxToolStripStatusLabelFiltro.Spring = True
            Me.uxToolStripStatusLabelFiltro.Text = "Sin filtro"
            Me.uxToolStripStatusLabelFiltro.TextAlign = System.Drawing.ContentAlignment.TopLeft
            '
            'uxToolStripStatusLabelRegistros
            '
            Me.uxToolStripStatusLabelRegistros.AutoSize = False
            Me.uxToolStripStatusLabelRegistros.Name = "uxToolStripStatusLabelRegistros"
            Me.uxToolStripStatusLabelRegistros.Size = New System.Drawing.Size(180, 19)
            Me.uxToolStripStatusLabelRegistros.Text = "Mostrando 0 registro(s)"
            '
            'uxToolStripProgressBar
            '
            Me.uxToolStripProgressBar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
            Me.uxToolStripProgressBar.AutoSize = False
            Me.uxToolStripProgressBar.Name = "uxToolStripProgressBar"
            Me.uxToolStripProgressBar.Size = New System.Drawing.Size(100, 18)
            '
            'uxgrd
            '
            Me.uxgrd.AllowUserToAddRows = False
            Me.uxgrd.AllowUserToDeleteRows = False
            Me.uxgrd.AllowUserToResizeRows = False
            Me.uxgrd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.uxgrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
            Me.uxgrd.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(184, Byte), Integer))
            Me.uxgrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.uxgrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.uxColumnIdComercial, Me.uxColumnNombre})
            Me.uxgrd.ContextMenuStrip = Me.uxMenuGrid
            Me.uxgrd.GridColor = System.Drawing.Color.LightSkyBlue
            Me.uxgrd.Location = New System.Drawing.Point(3, 85)
            Me.uxgrd.Name = "uxgrd"
            Me.uxgrd.ReadOnly = True
            Me.uxgrd.Size = New System.Drawing.Size(510, 317)
            Me.uxgrd.TabIndex = 1
            '
            'uxColumnIdComercial
            '
            Me.uxColumnIdComercial.DataPropertyName = "idcomercial"
            Me.uxColumnIdComercial.HeaderText = "IdComercial"
            Me.uxColumnIdComercial.Name = "uxColumnIdComercial"
            Me.uxColumnIdComercial.ReadOnly = True
            Me.uxColumnIdComercial.Visible = False
            '
            'uxColumnNombre
            '
            Me.uxColumnNombre.DataPropertyName = "nombre"
            Me.uxColumnNombre.HeaderText = "Academia"
            Me.uxColumnNombre.Name = "uxColumnNombre"
            Me.uxColumnNombre.ReadOnly = True
            '
            'uxMenuGrid
            '
            Me.uxMenuGrid.AllowMerge = False
            Me.uxMenuGrid.DataTableTodo = Nothing
            Me.uxMenuGrid.Grid = Me.uxgrd
            Me.uxMenuGrid.IntegrarMenuAcciones = True
            Me.uxMenuGrid.Name = "uxMenuGrid"
            Me.uxMenuGrid.Size = New System.Drawing.Size(186, 230)
            '
            'uxgbxFiltros
            '
            Me.uxgbxFiltros.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.uxgbxFiltros.BackColor = System.Drawing.SystemColors.Control
            Me.uxgbxFiltros.Controls.Add(Me.uxbtnBuscar)
            Me.uxgbxFiltros.Location = New System.Drawing.Point(3, 3)
            Me.uxgbxFiltros.Name = "uxgbxFiltros"
            Me.uxgbxFiltros.Size = New System.Drawing.Size(510, 76)
            Me.uxgbxFiltros.TabIndex = 0
            Me.uxgbxFiltros.TabStop = False
            '
            'uxbtnBuscar
            '
            Me.uxbtnBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.uxbtnBuscar.Location = New System.Drawing.Point(443, 15)
            Me.uxbtnBuscar.Name = "uxbtnBuscar"
            Me.uxbtnBuscar.Size = New System.Drawing.Size(60, 55)
            Me.uxbtnBuscar.TabIndex = 1
            Me.uxbtnBuscar.Tag = "Buscar"
            Me.uxbtnBuscar.Text = "Buscar"
            Me.uxbtnBuscar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
            Me.uxbtnBuscar.UseVisualStyleBackColor = True
            '
            'uxToolStripGeneral
            '
            Me.uxToolStripGeneral.Dock = System.Windows.Forms.DockStyle.None
            Me.uxToolStripGeneral.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
            Me.uxToolStripGeneral.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonSalir})
            Me.uxToolStripGeneral.Location = New System.Drawing.Point(3, 0)
            Me.uxToolStripGeneral.Name = "uxToolStripGeneral"
            Me.uxToolStripGeneral.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
            Me.uxToolStripGeneral.Size = New System.Drawing.Size(51, 27)
            Me.uxToolStripGeneral.TabIndex = 0
            Me.uxToolStripGeneral.Text = "General"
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
            'uxToolStripDatos
            '
            Me.uxToolStripDatos.Dock = System.Windows.Forms.DockStyle.None
            Me.uxToolStripDatos.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
            Me.uxToolStripDatos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uxToolStripButtonFiltrar, Me.uxToolStripButtonBuscar})
            Me.uxToolStripDatos.Location = New System.Drawing.Point(54, 0)
            Me.uxToolStripDatos.Name = "uxToolStripDatos"
            Me.uxToolStripDatos.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
            Me.uxToolStripDatos.Size = New System.Drawing.Size(51, 27)
            Me.uxToolStripDatos.TabIndex = 1
            Me.uxToolStripDatos.Text = "Datos"
            '
            'uxToolStripButtonFiltrar
            '
            Me.uxToolStripButtonFiltrar.AutoSize = False
            Me.uxToolStripButtonFiltrar.AutoToolTip = False
            Me.uxToolStripButtonFiltrar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            Me.uxToolStripButtonFiltrar.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.uxToolStripButtonFiltrar.Name = "uxToolStripButtonFiltrar"
            Me.uxToolStripButtonFiltrar.Size = New System.Drawing.Size(24, 24)
            Me.uxToolStripButtonFiltrar.Text = "CheckSi16"
            Me.uxToolStripButtonFiltrar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
            Me.uxToolStripButtonFiltrar.ToolTipText = "Mostrar/Ocultar Filtros"
            '
            'uxToolStripButtonBuscar
            '
            Me.uxToolStripButtonBuscar.AutoSize = False
            Me.uxToolStripButtonBuscar.AutoToolTip = False
            Me.uxToolStripButtonBuscar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            Me.uxToolStripButtonBuscar.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.uxToolStripButtonBuscar.Name = "uxToolStripButtonBuscar"
            Me.uxToolStripButtonBuscar.Size = New System.Drawing.Size(24, 24)
            Me.uxToolStripButtonBuscar.Text = "Buscar16"
            Me.uxToolStripButtonBuscar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
            Me.uxToolStripButtonBuscar.ToolTipText = "Buscar"
            '
            'ComerialesSeleccionForm
            '
            Me.Alto = 300
            Me.AltoGrid = 317
            Me.Ancho = 300
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.GridModoSeleccion = Me.uxgrd
            Me.BotonBuscar = Me.uxbtnBuscar
            Me.ClientSize = New System.Drawing.Size(520, 460)
            Me.Controls.Add(Me.uxToolStripContainer)
            Me.DoubleBuffered = True
            Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.GridPrincipal = Me.uxgrd
            Me.GroupBoxFiltros = Me.uxgbxFiltros
            Me.KeyPreview = True
            Me.MinimumSize = New System.Drawing.Size(480, 320)
            Me.ModoSeleccion = True
            Me.EnterParaAsignarEnModoSeleccion = True
            Me.NombreValorModoSeleccion = "idcomercial"
            Me.NombreMostrarModoSeleccion = "nombre"
            Me.Name = "ComerialesSeleccionForm"
            Me.NombreId = "@IdComercial"
            Me.NombreIdRegistro = "idcomercial"
            Me.Posicion = New System.Drawing.Point(15, 15)
            Me.ProcSelect = "up_fx_Academias_Select_Corto"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Tag = "Lugar16"
            Me.Text = "Selección de academia"
            Me.ToolStripContainer = Me.uxToolStripContainer
            Me.ToolStripProgressBar = Me.uxToolStripProgressBar
            Me.ToolStripStatusLabelFiltro = Me.uxToolStripStatusLabelFiltro
            Me.ToolStripStatusLabelRegistros = Me.uxToolStripStatusLabelRegistros
            Me.uxToolStripContainer.BottomToolStripPanel.ResumeLayout(False)
            Me.uxToolStripContainer.BottomToolStripPanel.PerformLayout()
            Me.uxToolStripContainer.ContentPanel.ResumeLayout(False)
            Me.uxToolStripContainer.TopToolStripPanel.ResumeLayout(False)
            Me.uxToolStripContainer.TopToolStripPanel.PerformLayout()
            Me.uxToolStripContainer.ResumeLayout(False)
            Me.uxToolStripContainer.PerformLayout()
            Me.uxStatusStrip.ResumeLayout(False)
            Me.uxStatusStrip.PerformLayout()
            CType(Me.uxgrd, System.ComponentModel.ISupportInitialize).EndInit()
            Me.uxgbxFiltros.ResumeLayout(False)
            Me.uxToolStripGeneral.ResumeLayout(False)
            Me.uxToolStripGeneral.PerformLayout()
            Me.uxToolStripDatos.ResumeLayout(False)
            Me.uxToolStripDatos.PerformLayout()
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents uxToolStripContainer As System.Windows.Forms.ToolStripContainer
        Friend WithEvents uxStatusStrip As System.Windows.Forms.StatusStrip
        Friend WithEvents uxToolStripStatusLabelFiltro As System.Windows.Forms.ToolStripStatusLabel
        Friend WithEvents uxToolStripStatusLabelRegistros As System.Windows.Forms.ToolStripStatusLabel
        Friend WithEvents uxToolStripProgressBar As System.Windows.Forms.ToolStripProgressBar
        Friend WithEvents uxgrd As System.Windows.Forms.DataGridView
        Friend WithEvents uxColumnIdComercial As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents uxColumnNombre As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents uxMenuGrid As Recursos.MenuGrid
        Friend WithEvents uxgbxFiltros As System.Windows.Forms.GroupBox
        Friend WithEvents uxbtnBuscar As System.Windows.Forms.Button
        Friend WithEvents uxToolStripGeneral As System.Windows.Forms.ToolStrip
        Friend WithEvents uxToolStripButtonSalir As System.Windows.Forms.ToolStripButton
        Friend WithEvents uxToolStripDatos As System.Windows.Forms.ToolStrip
        Friend WithEvents uxToolStripButtonFiltrar As System.Windows.Forms.ToolStripButton
        Friend WithEvents uxToolStripButtonBuscar As System.Windows.Forms.ToolStripButton
    End Class

End Namespace
