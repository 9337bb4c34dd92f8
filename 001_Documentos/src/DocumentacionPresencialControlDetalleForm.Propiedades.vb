' Part of a search form that keeps a course identifier and a password-check flag, and holds
' event-bound helpers for opening related forms and a panel of assigned files. Whenever the form
' is activated or repainted, it redraws its four grids in a fixed order: students, courses,
' teachers, companies.
Imports System.Data.SqlClient
Imports Recursos
Imports Recursos.Comun.Interfaces


Imports Escaneado
Imports BrataFen
Imports General.LibreriaGlobal.Enumerados
Imports GeneralFG.Comun



Partial Public Class DocumentacionPresencialControlDetalleForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda
    ''' <summary>
    ''' Declaring these WithEvents lets handler methods attach to their events through Handles
    ''' clauses.
    ''' </summary>
    Private WithEvents myCallFormHelperFrmAsignaDocenteCurso As Recursos.Comun.Compatibilidad.CallFormHelper
    Private WithEvents myCallFormHelperFrmDocentesModi As Recursos.Comun.Compatibilidad.CallFormHelper
    Private WithEvents myCallFormHelperFrmControlCPP As Recursos.Comun.Compatibilidad.CallFormHelper
    Private WithEvents myCallFormHelperFrmAsignaAlumnoCursoModi As Recursos.Comun.Compatibilidad.CallFormHelper
    Private WithEvents myCallFormHelperFrmFinAlu As Recursos.Comun.Compatibilidad.CallFormHelper
    Private WithEvents myCallFormHelperFrmFinalizarTodos As Recursos.Comun.Compatibilidad.CallFormHelper
    Private WithEvents myPanelArchivosAsignados As Recursos.PanelArchivosAsignados
    Private WithEvents myBotonPanelArchivos As System.Windows.Forms.ToolStripButton

    Public Property IdCurso() As Integer
        Get
            Return iIdCurso
        End Get
        Set(ByVal value As Integer)
            ' The value is stored as given with no validation, so zero or negative identifiers are
            ' kept.
            iIdCurso = value
        End Set
    End Property

    Public Property ContraseñaMarcadoDocumentacionCorrecta() As Boolean
        Get
            Return bContraseñaMarcadoDocumentacionCorrecta
        End Get
        Set(ByVal value As Boolean)
            ' Setting this flag only stores it; nothing here redraws the grids.
            bContraseñaMarcadoDocumentacionCorrecta = value
        End Set
    End Property

    Private Sub DocumentacionPresencialControlDetalleForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        PintaGridAlumnos()
        PintaGridCursos()
        PintaGridDocentes()
        PintaGridEmpresas()
    End Sub

    Private Sub DocumentacionPresencialControlDetalleForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Paint fires on every redraw, so all four grid routines run far more often than on
        ' activation alone.
        PintaGridAlumnos()
        PintaGridCursos()
        PintaGridDocentes()
        PintaGridEmpresas()
    End Sub

    ''' <summary>
    ''' Auto-implemented property that reads 0 until assigned.
    ''' </summary>
    Public Property IdPnl As Integer

End Class
