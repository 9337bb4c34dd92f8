' Declares the controls and private state of a search form built on GalvaraFormBusqueda: tool
' strip buttons for calls, mail, SMS and files, the grid columns for per-student data, and data
' objects for course, students, teachers and companies. Every control field is Friend WithEvents,
' so handlers that use Handles clauses bind to whichever object the field holds. Each of the four
' entities has its own DataSet, DataTable, table-name constant and column index paired with a
' Boolean. Only the two collections get initial values, so Booleans start False, Integers 0,
' object references Nothing and the nullable date empty.
Imports System.Data.SqlClient
Imports Recursos
Imports RecursosGalvara.Comun.DatosPeticionConsulta
Imports RecursosGalvara.Comun.DatosPeticionConsultaAsyn
Imports RecursosGalvara.Comun.DatosResultadoConsulta
Imports RecursosGalvara.Comun.DatosResultadoConsultaAsyn
Imports RecursosGalvara.Comun.Hilo
Imports RecursosGalvara.Comun.Hilo.ColaProcesos
Imports RecursosGalvara.Comun.ComunBD
Imports RecursosGalvara.Comun.Negocio.Documentacion
Imports RecursosGalvara.Comun.Negocio.ComunGeneral
Imports Recursos.CorreoEmail.ControlEnvio
Imports Recursos.CorreoEmail.Sms.ControlSms
Imports RecursosGalvara.Comun.Negocio.Formacion.Limpieza
Imports Recursos.Comun.Compatibilidad
Imports RecursosGalvara.Comun.Negocio.Documentacion.PanelArchivos
Imports RecursosGalvara.Comun.Negocio.Formacion.Llamadas
Imports Recursos.CorreoEmail
Imports RecursosGalvara.Comun.Negocio.Formacion.CorreoEmail
Imports Recursos.Formacion
Imports BrataFen.Documentos.SolicitudVidaLaboral
Imports RecursosGalvara.Comun.Negocio.ComunInicio
Imports RecursosGalvara.Comun.Negocio.ProcesosAutomaticos

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DocumentacionPresencialControlDetalleForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents fields, assigning a new ToolStripButton moves any Handles-bound
    ''' handlers from the old instance to the new one, and setting the field to Nothing leaves no
    ''' button wired to them.
    ''' </summary>
    Friend WithEvents uxToolStripButtonTipoLlamadas As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonControlLlamadas As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Declaring the buttons after this ToolStrip does not put them in it; which buttons it shows
    ''' is set by its Items collection.
    ''' </summary>
    Friend WithEvents uxToolStripMailSms As System.Windows.Forms.ToolStrip
    Friend WithEvents uxToolStripButtonEnviarMail As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonEnviarSms As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonControlEnvio As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonEnviosAlumno As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonAvisoEncuesta As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxlblInformacionEnvios As System.Windows.Forms.Label
    ''' <summary>
    ''' Setting ProgressBar.Value outside Minimum to Maximum (0 to 100 by default) throws
    ''' ArgumentOutOfRangeException, so values need clamping to that range first.
    ''' </summary>
    Friend WithEvents uxProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents uxToolStripArchivos As System.Windows.Forms.ToolStrip
    Friend WithEvents uxToolStripButtonArchivosCursosAlumnos As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripArchivosDocumentacion As System.Windows.Forms.ToolStrip
    Friend WithEvents uxToolStripButtonNuevoArchivoDocumentacion As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonVerArchivosDocumentacion As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonAbrirArchivosDocumentacion As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxColumnIdAlumnoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdCursoGridAlumnos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdTipoEstadoCertificacionCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' This is the only image column; its cells render an Image rather than text, and an empty
    ''' value shows the column's null image instead of blank text.
    ''' </summary>
    Friend WithEvents uxColumnVerDocumentacionAlumno As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents uxColumnNumeroFila As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNifAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDireccionAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCpAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnPoblacionAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnTelefonoAlumnoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEmailAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEmpresaAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' These S-prefixed blocked columns and the unprefixed blocked columns further down are
    ''' separate fields, so reading a cell needs the exact column of each pair.
    ''' </summary>
    Friend WithEvents uxColumnSBloqueadoAlumnoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnSBloqueadoAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnAluFinalizado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNoValido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoFinalTelrivel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoFormativoTeoria As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoFinalTeoria As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoMulticanal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoFinal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnExcesoTexto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnBloqueadoAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnBloqueadoAlumnoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnAutonomoAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEntregaDiploma As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaDescargaDiplomaAlumnoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaEnvioDiplomaAlumnoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnObservacionesDocumentacion As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Grid display order follows each column's DisplayIndex, not the order of these declarations,
    ''' so these last two fields need not be the rightmost columns.
    ''' </summary>
    Friend WithEvents uxColumnFechaEnvioInformeSolicitudVidaLaboralTSS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaDevolucionInformeSolicitudVidaLaboralTSS As System.Windows.Forms.DataGridViewTextBoxColumn

    Private bCargando As Boolean
    ''' <summary>
    ''' Each DataSet and DataTable starts as Nothing, so reading Rows or Tables before one is
    ''' assigned throws NullReferenceException.
    ''' </summary>
    Private myDataSetCurso As System.Data.DataSet
    Private myDataSetAlumnos As System.Data.DataSet
    Private myDataSetDocentes As System.Data.DataSet
    Private myDataSetEmpresas As System.Data.DataSet
    ''' <summary>
    ''' The documentation states have a DataTable but no DataSet field, unlike the course, student,
    ''' teacher and company data.
    ''' </summary>
    Private myDataTableEstadosDocumentacion As System.Data.DataTable
    Private myDataTableCurso As System.Data.DataTable
    Private myDataTableAlumnos As System.Data.DataTable
    Private myDataTableDocentes As System.Data.DataTable
    Private myDataTableEmpresas As System.Data.DataTable
    ''' <summary>
    ''' Dictionary.Add throws ArgumentException when the same helper is added twice, and reading a
    ''' helper that is not a key through the indexer throws KeyNotFoundException, so lookups need
    ''' TryGetValue or ContainsKey.
    ''' </summary>
    Private myListaIds As New Dictionary(Of Recursos.Comun.Compatibilidad.CallFormHelper, Integer)
    ''' <summary>
    ''' An unset Integer is 0, so this field alone cannot tell a course id of 0 from one never
    ''' assigned.
    ''' </summary>
    Private iIdCurso As Integer
    Private bContraseñaMarcadoDocumentacionCorrecta As Boolean
    ''' <summary>
    ''' Column index 0 is both the default and a valid DataGridView column index, so the paired
    ''' bGuardadaColumna flag is the only thing that separates a stored 0 from an unset one. The
    ''' same holds for the student, teacher and company pairs.
    ''' </summary>
    Private iColumnaCurso As Integer
    Private bGuardadaColumnaCurso As Boolean
    Private iColumnaAlumno As Integer
    Private bGuardadaColumnaAlumno As Boolean
    Private iColumnaDocente As Integer
    Private bGuardadaColumnaDocente As Boolean
    Private iColumnaEmpresa As Integer
    Private bGuardadaColumnaEmpresa As Boolean

#Region "Constantes"
    ''' <summary>
    ''' The five table names are distinct compile-time constants, so changing one changes every use
    ''' of that constant at once.
    ''' </summary>
    Private Const sNombreTablaCurso As String = "Curso"
    Private Const sNombreTablaAlumnos As String = "Alumnos"
    Private Const sNombreTablaDocentes As String = "Docentes"
    Private Const sNombreTablaEmpresas As String = "Empresas"
    Private Const sNombreTablaEstadosDocumentacion As String = "EstadosDocumentacion"
#End Region

#Region "Variables"
    ''' <summary>
    ''' Comparing two Date? values with = gives Nothing when either has no value, and an If treats
    ''' that as False. Two empty dates therefore never compare equal with =, so that case needs
    ''' HasValue checks or Nullable.Equals.
    ''' </summary>
    Private dtFechaPasoFacturasDocumentacionOriginal As Date?
    Private bFormularioCargado As Boolean
    Private bCambiosRealizados As Boolean
    ''' <summary>
    ''' List(Of T) accepts duplicates, so the same cell added twice is stored twice unless it is
    ''' checked before Add; GuardarDatos empties it once the cells are stored.
    ''' </summary>
    Private myListaCeldasModificadas As New List(Of CeldaModificada)
#End Region

End Class
