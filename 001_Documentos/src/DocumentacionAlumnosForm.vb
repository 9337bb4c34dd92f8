' Declares the controls and private state of a search form built on
' Recursos.Comun.ControlUX.GalvaraFormBusqueda. The controls are two DataGridView grids, a filter
' group box and several tool strips of action buttons. Most filters pair a check box with an input
' control of the same subject: a text box, combo box, list box or date picker. The state held
' alongside the controls includes a query object, result tables, child edit forms, form-call
' helpers, column counters, a loading flag, a row index and two private identifiers. Option
' Explicit On still requires every variable to be declared, while Option Strict Off allows late
' binding and implicit narrowing conversions, so type errors in this class can surface at run
' time.
Option Explicit On
Option Strict Off

Imports System.Data.Sql
Imports System.Data.SqlTypes

Imports BrataFen

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DocumentacionAlumnosForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls declared Friend can be reached by any code in the same assembly, whereas those
    ''' declared Private are visible only inside this class, so changing a modifier widens or
    ''' narrows who may touch the control.
    ''' </summary>
    Friend WithEvents uxToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents uxStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents uxToolStripStatusLabelFiltro As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents uxToolStripStatusLabelRegistros As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' The status strip has its own ToolStripProgressBar, separate from the standalone
    ''' uxProgressBar declared further down, so code that reports progress has two bars to choose
    ''' between.
    ''' </summary>
    Friend WithEvents uxToolStripProgressBar As System.Windows.Forms.ToolStripProgressBar
    ''' <summary>
    ''' Declared WithEvents, so the grid's events can be bound with Handles clauses; assigning a
    ''' different grid to the field detaches those handlers from the old instance and attaches them
    ''' to the new one.
    ''' </summary>
    Friend WithEvents uxgrdAlumnos As System.Windows.Forms.DataGridView
    Friend WithEvents uxGroupBoxFiltros As System.Windows.Forms.GroupBox
    Friend WithEvents uxtxtLocalidad As System.Windows.Forms.TextBox
    ''' <summary>
    ''' This check box is Private while its paired text box is Friend, and the same split recurs for
    ''' Nombre and Nif, so code elsewhere in the assembly can read the filter text but not whether
    ''' the filter is switched on.
    ''' </summary>
    Private WithEvents uxchkLocalidad As System.Windows.Forms.CheckBox
    Friend WithEvents uxToolStripGeneral As System.Windows.Forms.ToolStrip
    Friend WithEvents uxToolStripButtonSalir As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripDatos As System.Windows.Forms.ToolStrip
    Friend WithEvents uxToolStripButtonFiltrar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonBuscar As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxbtnBuscar As System.Windows.Forms.Button
    Friend WithEvents uxMenuGrid As Recursos.MenuGrid
    ''' <summary>
    ''' These two combo boxes are plain Windows Forms ComboBox controls, while most other combo
    ''' filters below use Recursos.ComboBoxI, so code that treats every filter combo the same way
    ''' must allow for both types.
    ''' </summary>
    Private WithEvents uxcmbCentroCaptador As System.Windows.Forms.ComboBox
    Private WithEvents uxcmbProvLugar As System.Windows.Forms.ComboBox
    Private WithEvents uxchkProvLugar As System.Windows.Forms.CheckBox
    Private WithEvents uxchkNombre As System.Windows.Forms.CheckBox
    Friend WithEvents uxtxtNombre As System.Windows.Forms.TextBox
    Friend WithEvents uxtxtNif As System.Windows.Forms.TextBox
    Private WithEvents uxchkNif As System.Windows.Forms.CheckBox
    Private WithEvents uxchkEstadoFinal As System.Windows.Forms.CheckBox
    Private WithEvents uxchkEstadofinalTelrivel As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The Desde and Hasta pickers are separate controls, and their pairing as a range comes only
    ''' from their names and the shared check box and label.
    ''' </summary>
    Friend WithEvents uxpckFechaExpDipHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents uxlblFechaExpDip As System.Windows.Forms.Label
    Friend WithEvents uxpckFechaExpDipDesde As System.Windows.Forms.DateTimePicker
    Private WithEvents uxchkFechaExpDiploma As System.Windows.Forms.CheckBox
    Private WithEvents uxchkOrdenEnvioDiploma As System.Windows.Forms.CheckBox
    Friend WithEvents uxcmbIOrdenEnvDiploma As Recursos.ComboBoxI
    Friend WithEvents uxcmbRetrasoOrdenEnvDip As Recursos.ComboBoxI
    Private WithEvents uxchkRetrasoOrdeEnvDip As System.Windows.Forms.CheckBox
    Friend WithEvents uxcmbISmsEnviado As Recursos.ComboBoxI
    Private WithEvents uxchkSMSEnviado As System.Windows.Forms.CheckBox
    Private WithEvents uxcmbIMailEnviado As Recursos.ComboBoxI
    Private WithEvents uxchkMailEnviado As System.Windows.Forms.CheckBox
    Friend WithEvents uxcmbILlamadaRecDocumentacion As Recursos.ComboBoxI
    Private WithEvents uxchkLlamadaReclDocumentacion As System.Windows.Forms.CheckBox
    Friend WithEvents uxcmbIAluCaptado As Recursos.ComboBoxI
    Private WithEvents uxchkAluCaptado As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The estado final filters use Recursos.ListBoxI rather than a combo box, each paired by name
    ''' with one of the two estado final check boxes declared above.
    ''' </summary>
    Friend WithEvents uxlstIEstadoFinal As Recursos.ListBoxI
    Friend WithEvents uxlstIEstadoFinalTelrivel As Recursos.ListBoxI
    Friend WithEvents uxgrdEmpresas As System.Windows.Forms.DataGridView
    Friend WithEvents uxToolStripAlumnos As System.Windows.Forms.ToolStrip
    Private WithEvents uxToolStripLlamadas As System.Windows.Forms.ToolStrip
    Private WithEvents uxToolStripButtonControlLlamadas As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonTipoLlamadas As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonNuevaLlamada As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripMailSms As System.Windows.Forms.ToolStrip
    Private WithEvents uxToolStripButtonEnviarMail As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonEnviarSms As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonControlEnvio As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonEnviosAlumno As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxFiltroPA As BrataFen.FiltroPlanesAcciones
    Friend WithEvents uxFiltroCursos As BrataFen.FiltroCursos
    Private WithEvents uxToolStripButtonEnviosDocumentacion As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonDocumentacionAlumno As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonVisualizadorDocumentacionAlumno As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonDocumentacionEmpresa As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonModificarAlumno As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonModificarAlumnoCurso As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonEstadoFinalAlumno As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonBloqueoAlumno As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonBloqueoAlumnoCurso As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonDocumentacionPendiente As System.Windows.Forms.ToolStripButton
    Private WithEvents uxcmbAlumnoRevisado As Recursos.ComboBoxI
    Private WithEvents uxchkAlumnoRevisado As System.Windows.Forms.CheckBox
    Private WithEvents uxchkEstadoRevision As System.Windows.Forms.CheckBox
    Private WithEvents uxgbxAlumno As System.Windows.Forms.GroupBox
    Private WithEvents uxlblEntregaDiploma As System.Windows.Forms.Label
    Private WithEvents uxlblAutonomo As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents uxcmbDiplomaDescargado As Recursos.ComboBoxI
    Private WithEvents uxchkDiplomaDescargado As System.Windows.Forms.CheckBox
    Private WithEvents uxlblFechaDescargaDiploma As System.Windows.Forms.Label
    Private WithEvents uxcmbEstadoRevision As Recursos.ComboBoxI
    Private WithEvents uxchkFechaDescargaDiploma As System.Windows.Forms.CheckBox
    Private WithEvents uxToolStripButtonVerDocumentacion As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonExcelInformeSolicitudVidalaboral As System.Windows.Forms.ToolStripButton
    Private WithEvents uxlblAlumnoCertificado As System.Windows.Forms.Label
    Private WithEvents uxToolStripButtonExcelInformeSolicitudVidalaboralEmpleados As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonExcelInformeSolicitudVidalaboralCYLAREN As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripAlumnosSeleccionados As System.Windows.Forms.ToolStrip
    Private WithEvents uxToolStripButtonAlumnosTodaSeleccionadaOk As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonAvisoEncuesta As System.Windows.Forms.ToolStripButton
    Private WithEvents uxlblInformacionEnvios As System.Windows.Forms.Label
    ''' <summary>
    ''' A standalone ProgressBar sits beside the informacion envios label, distinct from the
    ''' progress bar inside the status strip.
    ''' </summary>
    Private WithEvents uxProgressBar As System.Windows.Forms.ProgressBar
    Private WithEvents uxToolStripButtonVerCambiosEstado As System.Windows.Forms.ToolStripButton
    Private WithEvents uxlblCursoNoCertificado As System.Windows.Forms.Label
    Private WithEvents uxToolStripButtonCombinarPdf As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonAlumnosTodaSeleccionadaRecibida As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' All the column fields from here on are Friend WithEvents DataGridViewTextBoxColumn, so each
    ''' column's events can be handled on its own and the columns can be reached from elsewhere in
    ''' the assembly.
    ''' </summary>
    Friend WithEvents uxColumnNumeroEmpresa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnPoblacionEmpresa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCPEmpresa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnProvinciaEmpresa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnBloqueadoAlumnoTexto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnBloqueadoAlumnoCursoTexto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoFormativoTeoria As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoFinalTeoria As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoMultiCanal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoFinal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoPlataforma As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnExcesoTexto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnAlumnoDesconectado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnMailEnviadoTexto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEnvioDocumentacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreCentroCaptador As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnTelefonoCentroCaptador As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnPagadoCentroCaptador As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaDescargaDiplomaAlumnoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaEnvioDiplomaAlumnoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnTipoEnvioDiploma As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaRecepcionMinima As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaVerificacionMinima As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaRecepcion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaVerificacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnResultadoVerificacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnMedioConocimientoTipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnMedioConocimientoSubTipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdTipoCursoRegalo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnTipoCursoRegaloTexto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDosPorUnoTexto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnArmario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnBalda As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnPosicion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCaja As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnArmarioCaja As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDescripcionUbicacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNumLlamadas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnMailEnviados As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnSmsEnviados As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnMailErroneos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnSmsErroneos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnObservacionesDocumentacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDocumentacionPendiente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDocumentacionPendienteTexto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreSolicitante As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The ñ in this identifier is legal in Visual Basic, but the source must be saved in an
    ''' encoding that keeps it, or the name will no longer match its uses.
    ''' </summary>
    Friend WithEvents uxColumnAñoPlanAccionCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnLugarImparticion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxfltEncuentraEmpleo As Recursos.FiltroCombo
    Private WithEvents uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonHistoricoDocumentacionAlumnoCurso As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripArchivosDocumentacion As System.Windows.Forms.ToolStrip
    Private WithEvents uxToolStripButtonNuevoArchivoDocumentacion As System.Windows.Forms.ToolStripButton
    Private WithEvents uxToolStripButtonVerArchivosDocumentacion As System.Windows.Forms.ToolStripButton

#Region " Declaraciones "

    ''' <summary>
    ''' Declared WithEvents but with no instance, so the field is Nothing until something assigns
    ''' it, and handlers bound by Handles clauses only receive events after that assignment.
    ''' Assigning a new query object moves those handlers to it and stops events from the previous
    ''' one.
    ''' </summary>
    Private WithEvents myThreadConsulta As Recursos.Comun.Threads.ThreadConsulta
    ''' <summary>
    ''' The result table is created with the form, since the search clears it first; the other two
    ''' are Nothing until something assigns them, so any read before the first load must allow for
    ''' that.
    ''' </summary>
    Private myDataTable As New DataTable
    ''' <summary>
    ''' Neither table is declared WithEvents, so any of their events, row changes for example, would
    ''' need AddHandler rather than a Handles clause.
    ''' </summary>
    Private myDataTableEmpresas As DataTable
    Private myDataTableEstadosDocumentacion As DataTable

    ''' <summary>
    ''' The two child edit forms are declared WithEvents with no instance. Assigning a new form
    ''' detaches handlers from any earlier one, so events from an earlier form that is still open
    ''' stop reaching this class.
    ''' </summary>
    Private WithEvents myDocumentacionPresencialAlumnoModiForm As DocumentacionPresencialAlumnoModiForm
    Private WithEvents myDocumentacionPresencialEmpresaModiForm As DocumentacionPresencialEmpresaModiForm

    ''' <summary>
    ''' Three separate helper fields, rather than one reused field, let Handles clauses bind to the
    ''' events of each call independently, and replacing one helper leaves the handlers of the other
    ''' two untouched.
    ''' </summary>
    Private WithEvents myCallFormHelperFrmAlumnoCurso As Recursos.Comun.Compatibilidad.CallFormHelper
    Private WithEvents myCallFormHelperFrmAlumnos As Recursos.Comun.Compatibilidad.CallFormHelper
    Private WithEvents myCallFormHelperFrmAlumnoCursoEstadoFinal As Recursos.Comun.Compatibilidad.CallFormHelper

    ''' <summary>
    ''' Both counts are 0 until assigned, so any code that uses them as column offsets before then
    ''' works from column 0.
    ''' </summary>
    Private iNumColumnasFijasAlumnos As Integer
    Private iNumColumnasFijasEmpresas As Integer

    ''' <summary>
    ''' bCargando starts False. iFila starts at 0, which is also the index of the first grid row, so
    ''' a value of 0 alone cannot mark that no row was chosen.
    ''' </summary>
    Private bCargando As Boolean
    Private iFila As Integer

    ''' <summary>
    ''' These file forms are not declared WithEvents and are Nothing until created; their events, if
    ''' needed, must be wired with AddHandler.
    ''' </summary>
    Private myFormArchivos_Arriba As General.Archivos2Form
    Private myFormArchivos_Centro As General.Archivos2Form
    ''' <summary>
    ''' In Visual Basic .NET the As clause applies to every name in the list, so both panels are
    ''' typed GroupBox.
    ''' </summary>
    Private myPanel_Arriba, myPanel_Centro As GroupBox
    ''' <summary>
    ''' Not declared WithEvents, so a Click handler for this button has to be attached with
    ''' AddHandler rather than a Handles clause.
    ''' </summary>
    Private myBotonDocumentacion As Button
#End Region

#Region " Propiedades "

    ''' <summary>
    ''' Auto-implemented and Private, so only this class reads or sets it. Its value is 0 until
    ''' assigned, which makes an unset id indistinguishable from an id of 0.
    ''' </summary>
    Private Property IdAlumno() As Integer

    ''' <summary>
    ''' Also auto-implemented and Private, starting at 0 until something assigns it, so a check for
    ''' 0 cannot tell a missing call from a call whose id is 0.
    ''' </summary>
    Private Property IdLlamadaCentralita() As Integer

#End Region

End Class
