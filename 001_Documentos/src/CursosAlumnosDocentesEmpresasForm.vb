' Declares the designer-side part of a search form derived from GalvaraFormBusqueda: a
' constructor, the Dispose override, the grid columns and toolbar controls created by the
' designer, and the form's private state. That state is four DataTables, a dictionary keyed by
' CallFormHelper, several integer ids, an opening mode, four column-index and flag pairs, and two
' form-wide flags. Field initializers create the tables and the dictionary before the constructor
' body runs, so the controls and the data containers both exist once construction finishes.
Imports System.Drawing.Imaging
Imports Escaneado
Imports Recursos.AccesoDatos
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.Compatibilidad
Imports Recursos.Comun.Imaging
Imports General.AppConfigForm
Imports General.Procesos
Imports Recursos.Comun.Extensions
Imports Recursos.Comun.ControlUX.Extensiones
Imports Recursos.Comun.Threads

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CursosAlumnosDocentesEmpresasForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

    ''' <summary>
    ''' VB runs field initializers after the base constructor and before this body, so the
    ''' DataTables and the dictionary already exist when InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' Components are released only when disposing is True. On the finalizer path disposing
            ' is False, so managed objects are left alone. The Nothing check covers a form whose
            ' designer registered no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These are grid columns declared WithEvents, so event handlers in other parts of this partial
    ''' class can attach to them with Handles clauses.
    ''' </summary>
    Friend WithEvents uxColumnCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDenominacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCentro As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaInicio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaFin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoValor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnModalidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaSalidaS20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEnvioAnexo1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnnumregistros20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnTipoPlan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdAlumnoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNumeroFila As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNifAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDireccionAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCpAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnPoblacionAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEmpresaAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnSBloqueadoAlumnoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnSBloqueadoAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoFinal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEstadoMulticanal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnBloqueadoAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnBloqueadoAlumnoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnAutonomoAlumno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnEntregaDiploma As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaDescargaDiplomaAlumnoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnFechaEnvioDiplomaAlumnoCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' This is a Recursos.LabelText control, a type from the Recursos library rather than a
    ''' standard Windows Forms control.
    ''' </summary>
    Friend WithEvents uxtxtCodigoBarras As Recursos.LabelText
    Friend WithEvents uxColumnIdDocenteCurso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreDocente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNifDocente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnDireccionDocente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnCpDocente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnPoblacionDocente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnTelefonoDocente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnIdDocente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uxColumnNombreTipoDocente As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' An ErrorProvider shows an error icon next to any control it is given a message for, and
    ''' clears it when the message is set to an empty string.
    ''' </summary>
    Friend WithEvents uxErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents uxpckFechaPasoFacturasDocumentacion As Recursos.LabelDate
    Friend WithEvents uxToolStripButtonGuardar As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' This progress bar sits beside the save button. The designer creates it, but nothing here
    ''' moves it.
    ''' </summary>
    Friend WithEvents uxProgressBarGuardar As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' There are twelve buttons in total, declared as four groups of three with one Si, one No and
    ''' one NR button per group.
    ''' </summary>
    Friend WithEvents uxToolStripButtonCursoTodoSi As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonCursoTodoNo As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonCursoTodoNR As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonAlumnosTodoSi As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonAlumnosTodoNo As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonAlumnosTodoNR As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonEmpresasTodoSi As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonEmpresasTodoNo As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonEmpresasTodoNR As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonDocentesTodoSi As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonDocentesTodoNo As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonDocentesTodoNR As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonEscanearDocumentacion As System.Windows.Forms.ToolStripButton
    Friend WithEvents uxToolStripButtonVisualizarDocumentacion As System.Windows.Forms.ToolStripButton

#Region " Definiciones de variables "

    ''' <summary>
    ''' These tables are created empty when the form is constructed, so they are not Nothing before
    ''' any data is loaded into them.
    ''' </summary>
    Private myDataTableCurso As New DataTable
    Private myDataTableAlumnos As New DataTable
    Private myDataTableDocentes As New DataTable
    Private myDataTableEmpresas As New DataTable

    ''' <summary>
    ''' Dictionary.Add throws ArgumentException when a CallFormHelper key is already present,
    ''' whereas assigning through the indexer replaces the stored Integer.
    ''' </summary>
    Private myListaIds As New Dictionary(Of CallFormHelper, Integer)

    ''' <summary>
    ''' These integer ids default to 0 until they are assigned, so a 0 here cannot be told apart
    ''' from an id that was never set.
    ''' </summary>
    Private iIdCurso As Integer
    Private iIdAlumnoCurso As Integer
    Private iIdDocenteCurso As Integer
    Private iIdEmpresa As Integer
    Private iIdDocumentacion As Integer
    ''' <summary>
    ''' Until assigned, this holds the ModoAperturaFormulario member whose underlying value is 0.
    ''' </summary>
    Private iModoApertura As ModoAperturaFormulario

    ''' <summary>
    ''' The Boolean companion is needed because 0 is a valid DataGridView column index. With an
    ''' index of 0 and a flag of False, no column has been stored. With an index of 0 and a flag of
    ''' True, the first column has.
    ''' </summary>
    Private iColumnaCurso As Integer
    Private bGuardadaColumnaCurso As Boolean

    Private iColumnaAlumno As Integer
    Private bGuardadaColumnaAlumno As Boolean

    Private iColumnaDocente As Integer
    Private bGuardadaColumnaDocente As Boolean

    Private iColumnaEmpresa As Integer
    Private bGuardadaColumnaEmpresa As Boolean

    ''' <summary>
    ''' This starts as False for every new instance of the form.
    ''' </summary>
    Private bFormularioCargado As Boolean

    ''' <summary>
    ''' Like the other flags, this defaults to False, meaning no change is recorded until code sets
    ''' it.
    ''' </summary>
    Private bCambiosRealizados As Boolean
#End Region

End Class
