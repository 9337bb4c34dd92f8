<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DocumentacionSeleccionaPropietariosModiForm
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
        Dim GalvaraToolTipRow1 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Dim GalvaraToolTipRow2 As Recursos.Comun.ControlUX.ToolTipRow = New Recursos.Comun.ControlUX.ToolTipRow()
        Me.uxbtnGuardar = New System.Windows.Forms.Button()
        Me.uxbtnSalir = New System.Windows.Forms.Button()
        Me.uxgbx = New System.Windows.Forms.GroupBox()
        Me.uxchkCursos = New Recursos.CheckBoxI()
        Me.uxchkEmpresasCurso = New Recursos.CheckBoxI()
        Me.uxchkEmpresas = New Recursos.CheckBoxI()
        Me.uxchkDocentesCurso = New Recursos.CheckBoxI()
        Me.uxchkDocentes = New Recursos.CheckBoxI()
        Me.uxchkAlumnosPreinscritosCurso = New Recursos.CheckBoxI()
        Me.uxchkAlumnosCurso = New Recursos.CheckBoxI()
        Me.uxchkAlumnos = New Recursos.CheckBoxI()
        Me.uxErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.uxMenuGrid = New Recursos.MenuGrid(Me.components)
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxgbx.SuspendLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxbtnGuardar
        '
        Me.uxbtnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnGuardar.Location = New System.Drawing.Point(279, 314)
        Me.uxbtnGuardar.Name = "uxbtnGuardar"
        Me.uxbtnGuardar.Size = New System.Drawing.Size(60, 55)
        Me.uxbtnGuardar.TabIndex = 1
        Me.uxbtnGuardar.Tag = "Ver"
        Me.uxbtnGuardar.Text = "Ver doc."
        Me.uxbtnGuardar.UseVisualStyleBackColor = True
        '
        'uxbtnSalir
        '
        Me.uxbtnSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxbtnSalir.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uxbtnSalir.Location = New System.Drawing.Point(345, 314)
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
        Me.uxgbx.Controls.Add(Me.uxchkCursos)
        Me.uxgbx.Controls.Add(Me.uxchkEmpresasCurso)
        Me.uxgbx.Controls.Add(Me.uxchkEmpresas)
        Me.uxgbx.Controls.Add(Me.uxchkDocentesCurso)
        Me.uxgbx.Controls.Add(Me.uxchkDocentes)
        Me.uxgbx.Controls.Add(Me.uxchkAlumnosPreinscritosCurso)
        Me.uxgbx.Controls.Add(Me.uxchkAlumnosCurso)
        Me.uxgbx.Controls.Add(Me.uxchkAlumnos)
        Me.uxgbx.Location = New System.Drawing.Point(6, 6)
        Me.uxgbx.Name = "uxgbx"
        Me.uxgbx.Size = New System.Drawing.Size(399, 304)
        Me.uxgbx.TabIndex = 0
        Me.uxgbx.TabStop = False
        Me.uxgbx.Text = "Documentación"
        '
        'uxchkCursos
        '
        Me.uxchkCursos.AutoSize = True
        Me.uxchkCursos.Location = New System.Drawing.Point(21, 29)
        Me.uxchkCursos.Name = "uxchkCursos"
        Me.uxchkCursos.Size = New System.Drawing.Size(73, 17)
        Me.uxchkCursos.TabIndex = 7
        Me.uxchkCursos.Text = "De cursos"
        Me.uxchkCursos.UseVisualStyleBackColor = True
        '
        'uxchkEmpresasCurso
        '
        Me.uxchkEmpresasCurso.AutoSize = True
        Me.uxchkEmpresasCurso.Location = New System.Drawing.Point(21, 261)
        Me.uxchkEmpresasCurso.Name = "uxchkEmpresasCurso"
        Me.uxchkEmpresasCurso.Size = New System.Drawing.Size(120, 17)
        Me.uxchkEmpresasCurso.TabIndex = 6
        Me.uxchkEmpresasCurso.Text = "De empresas  curso"
        Me.uxchkEmpresasCurso.UseVisualStyleBackColor = True
        '
        'uxchkEmpresas
        '
        Me.uxchkEmpresas.AutoSize = True
        Me.uxchkEmpresas.Location = New System.Drawing.Point(21, 238)
        Me.uxchkEmpresas.Name = "uxchkEmpresas"
        Me.uxchkEmpresas.Size = New System.Drawing.Size(88, 17)
        Me.uxchkEmpresas.TabIndex = 5
        Me.uxchkEmpresas.Text = "De empresas"
        Me.uxchkEmpresas.UseVisualStyleBackColor = True
        '
        'uxchkDocentesCurso
        '
        Me.uxchkDocentesCurso.AutoSize = True
        Me.uxchkDocentesCurso.Location = New System.Drawing.Point(21, 185)
        Me.uxchkDocentesCurso.Name = "uxchkDocentesCurso"
        Me.uxchkDocentesCurso.Size = New System.Drawing.Size(115, 17)
        Me.uxchkDocentesCurso.TabIndex = 4
        Me.uxchkDocentesCurso.Text = "De docentes curso"
        Me.uxchkDocentesCurso.UseVisualStyleBackColor = True
        '
        'uxchkDocentes
        '
        Me.uxchkDocentes.AutoSize = True
        Me.uxchkDocentes.Location = New System.Drawing.Point(21, 162)
        Me.uxchkDocentes.Name = "uxchkDocentes"
        Me.uxchkDocentes.Size = New System.Drawing.Size(86, 17)
        Me.uxchkDocentes.TabIndex = 3
        Me.uxchkDocentes.Text = "De docentes"
        Me.uxchkDocentes.UseVisualStyleBackColor = True
        '
        'uxchkAlumnosPreinscritosCurso
        '
        Me.uxchkAlumnosPreinscritosCurso.AutoSize = True
        Me.uxchkAlumnosPreinscritosCurso.Location = New System.Drawing.Point(21, 113)
        Me.uxchkAlumnosPreinscritosCurso.Name = "uxchkAlumnosPreinscritosCurso"
        Me.uxchkAlumnosPreinscritosCurso.Size = New System.Drawing.Size(194, 17)
        Me.uxchkAlumnosPreinscritosCurso.TabIndex = 2
        Me.uxchkAlumnosPreinscritosCurso.Text = "De alumnos preinscritos en el curso"
        Me.uxchkAlumnosPreinscritosCurso.UseVisualStyleBackColor = True
        '
        'uxchkAlumnosCurso
        '
        Me.uxchkAlumnosCurso.AutoSize = True
        Me.uxchkAlumnosCurso.Location = New System.Drawing.Point(21, 90)
        Me.uxchkAlumnosCurso.Name = "uxchkAlumnosCurso"
        Me.uxchkAlumnosCurso.Size = New System.Drawing.Size(110, 17)
        Me.uxchkAlumnosCurso.TabIndex = 1
        Me.uxchkAlumnosCurso.Text = "De alumnos curso"
        Me.uxchkAlumnosCurso.UseVisualStyleBackColor = True
        '
        'uxchkAlumnos
        '
        Me.uxchkAlumnos.AutoSize = True
        Me.uxchkAlumnos.Location = New System.Drawing.Point(21, 67)
        Me.uxchkAlumnos.Name = "uxchkAlumnos"
        Me.uxchkAlumnos.Size = New System.Drawing.Size(81, 17)
        Me.uxchkAlumnos.TabIndex = 0
        Me.uxchkAlumnos.Text = "De alumnos"
        Me.uxchkAlumnos.UseVisualStyleBackColor = True
        '
        'uxErrorProvider
        '
        Me.uxErrorProvider.BlinkRate = 200
        Me.uxErrorProvider.ContainerControl = Me
        '
        'uxMenuGrid
        '
        Me.uxMenuGrid.AllowMerge = False
        Me.uxMenuGrid.Grid = Nothing
        Me.uxMenuGrid.Name = "uxMenuGrid"
        Me.uxMenuGrid.Size = New System.Drawing.Size(186, 230)
        '
        'DocumentacionSeleccionaPropietariosModiForm
        '
        Me.AcceptButton = Me.uxbtnGuardar
        Me.AutoCubrir = False
        Me.AutoGuardar = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BotonGuardar = Me.uxbtnGuardar
        Me.BotonSalir = Me.uxbtnSalir
        Me.ClientSize = New System.Drawing.Size(410, 372)
        Me.Controls.Add(Me.uxgbx)
        Me.Controls.Add(Me.uxbtnSalir)
        Me.Controls.Add(Me.uxbtnGuardar)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InformacionInformes.CampoEmail = Nothing
        Me.InformacionInformes.CampoIdentificador = Nothing
        Me.InformacionInformes.FiltroComboSociedad = Nothing
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "DocumentacionSeleccionaPropietariosModiForm"
        Me.NombreId = "@IdPrueba"
        Me.NombreIdRegistro = "IdPrueba"
        Me.PreguntaGuardar = "¿Confirma que desea ver la documentacion?"
        Me.PreguntarAlGuardar = False
        Me.ProcDelete = "up_fx_Prueba_Delete"
        Me.ProcInsert = "up_fx_Prueba_Insert"
        Me.ProcSelect = "up_fx_Prueba_Select"
        Me.ProcUpdate = "up_fx_Prueba_Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "PDF16"
        Me.Text = "Selección de propietarios"
        Me.TipoAccesoDatos = Recursos.Comun.ControlUX.TipoAccesoDatosFormulario.Heredar
        GalvaraToolTipRow1.Control = Me.uxbtnGuardar
        GalvaraToolTipRow1.Texto = "Guarda los cambios realizados."
        GalvaraToolTipRow2.Control = Me.uxbtnSalir
        GalvaraToolTipRow2.Texto = "Cierra el formulario actual."
        Me.ToolTipColeccion.Add(GalvaraToolTipRow1)
        Me.ToolTipColeccion.Add(GalvaraToolTipRow2)
        CType(Me.myPictureBoxOpciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxgbx.ResumeLayout(False)
        Me.uxgbx.PerformLayout()
        CType(Me.uxErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    Friend WithEvents uxbtnSalir As System.Windows.Forms.Button
    Friend WithEvents uxbtnGuardar As System.Windows.Forms.Button
    Friend WithEvents uxgbx As System.Windows.Forms.GroupBox
    Friend WithEvents uxchkCursos As Recursos.CheckBoxI
    Friend WithEvents uxchkEmpresasCurso As Recursos.CheckBoxI
    Friend WithEvents uxchkEmpresas As Recursos.CheckBoxI
    Friend WithEvents uxchkDocentesCurso As Recursos.CheckBoxI
    Friend WithEvents uxchkDocentes As Recursos.CheckBoxI
    Friend WithEvents uxchkAlumnosPreinscritosCurso As Recursos.CheckBoxI
    Friend WithEvents uxchkAlumnosCurso As Recursos.CheckBoxI
    Friend WithEvents uxchkAlumnos As Recursos.CheckBoxI

End Class
