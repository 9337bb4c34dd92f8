Partial Class DocumentacionAlumnosForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

    Friend WithEvents uxchkDocumentacionPendiente As System.Windows.Forms.CheckBox
    Friend WithEvents uxcmbDocumentacionPendiente As Recursos.ComboBoxI
    Friend WithEvents uxchkDocumentacion As System.Windows.Forms.CheckBox
    Friend WithEvents uxcmbDocumentacion As Recursos.ComboBoxI
    Friend WithEvents uxpckOrdenEnvioDiplomaFechaHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxlblOrdenEnvioDiplomaFecha As System.Windows.Forms.Label
    Friend WithEvents uxpckOrdenEnvioDiplomaFechaDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxlstDocumentacion As System.Windows.Forms.ListBox
    Friend WithEvents uxToolStripInformes As System.Windows.Forms.ToolStrip
    Friend WithEvents uxlstDatosMostrar As Recursos.ListBoxI
    Friend WithEvents uxColumnEmpIdConvocatoria As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEmpIdEmpresa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEmpNombreConvocatoria As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnnEmpDocIdentificacionEmpresa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEmpTelefonoConvocatoria As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEmpDomicilioConvocatoria As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumEmpCPConvocatoria As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEmpPoblacionConvocatoria As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEmpNombreProvinciaConvocatoria As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEmpDocumentacionPendienteTexto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEmpDocumentacionPendiente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxchkAlumnosRequerirDocumentacion As System.Windows.Forms.CheckBox
    Friend WithEvents uxchkCentroCaptador As System.Windows.Forms.CheckBox
    Friend WithEvents uxpckFechaDescargaDiplomaHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxpckFechaDescargaDiplomaDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxfltCodigoBarras As Recursos.FiltroText
    Friend WithEvents uxToolStripButtonExcelDocumentacionPendiente As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxfltServicioCambio As Recursos.FiltroCombo
    Friend WithEvents uxfltMedioConicimiento As Recursos.FiltroCombo
    Friend WithEvents uxfltIdTipoEstadoFinalPlan As Recursos.FiltroCombo
    Friend WithEvents uxfltIdTipoCustodiaPlan As Recursos.FiltroCombo
    Friend WithEvents uxfltIdTipoEstadoCertificacionCurso As Recursos.FiltroCombo
    Friend WithEvents uxlblCursoCertificado As System.Windows.Forms.Label
    Friend WithEvents uxfltTipoEnvioDioploma As Recursos.FiltroCombo
    Friend WithEvents uxfltCIFEmpresa As Recursos.FiltroText
End Class
