Partial Class DocumentacionAlumnosForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

    Friend WithEvents uxTabPanel As System.Windows.Forms.TabControl
    Friend WithEvents uxTabGrid As System.Windows.Forms.TabPage
    Friend WithEvents uxTabArbol As System.Windows.Forms.TabPage
    Friend WithEvents uxArbolConsulta As General.ArbolConsultas
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents uxpnlArchivos As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents uxToolStripButtonExcelInformeSolicitudVidalaboralFEHR As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxlstIEstadoFinalTeoria As Recursos.ListBoxI
    Friend WithEvents uxchkEstadoFinalTeoria As System.Windows.Forms.CheckBox
    Friend WithEvents uxfltEmailAlumno As Recursos.FiltroText
    Friend WithEvents uxfltDesempleadoLargaDuracion As Recursos.FiltroCombo
    Friend WithEvents uxColumnIdAlumnoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdEmpresa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdEmpresaConvocatoria As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdComercialMec As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdAno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdPlan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdAccion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnAluFinalizado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoFinalTelrivel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnBloqueadoAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnBloqueadoAlumnoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnAutonomoAlumnoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEntregaDiplomaAlumnoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreAno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreTipoPlan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCodPlan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCodAcc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreModalidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDenominacionAccion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCodCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCodigoAutonomico As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnServicioCambioTexto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaInicio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaFin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdTipoEstadoCertificacionCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoCertificacionCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCustodiaPlan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreCompletoAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNifAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnTelefonoFijoAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnTelefonoMovilAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEmailAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDireccionAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCPAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnPoblacionAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnProvinciaAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCIFEmpresa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreEmpresa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDireccionEmpresa As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
