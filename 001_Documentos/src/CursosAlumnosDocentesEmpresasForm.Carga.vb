' Loads and wires up the course form that shows a course's companies, teachers and students. Load
' binds each toolbar button's Click to its handler and stores the same handler in the button's
' Tag. It then removes buttons according to the user type and, when the form opens in ConDatos
' mode, runs the search before initialising the form. The three Carga methods share one pattern:
' in ConDatos mode they replace the whole grid table for the course, and in any other mode they
' fetch one row by id and append it to the table already loaded. All three then record the grid's
' last column index once and reset every column's Tag to 0.
Imports Recursos
Imports Recursos.Comun
Imports Recursos.Comun.ControlUX
Imports Recursos.Declaraciones.Tipos
Imports System.Math

Partial Public Class CursosAlumnosDocentesEmpresasForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

#Region "Propiedades"

#Region "Propiedades Privadas"

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class receive events from these child forms once an
    ''' instance is assigned to the field.
    ''' </summary>
    Private WithEvents myDocumentacionPresencialEmpresaModiForm As DocumentacionPresencialEmpresaModiForm
    Private WithEvents myDocumentacionFechaSolicitanteModiForm As DocumentacionFechaSolicitanteModiForm

    ''' <summary>
    ''' Each call helper is held WithEvents so that events raised by the form it opens can be
    ''' handled in this class.
    ''' </summary>
    Private WithEvents myCallFormHelperFrmAsignaAlumnoCurso As Recursos.Comun.Compatibilidad.CallFormHelper
    Private WithEvents myCallFormHelperFrmAlumnos As Recursos.Comun.Compatibilidad.CallFormHelper
    Private WithEvents myCallFormHelperFrmAsignaDocenteCurso As Recursos.Comun.Compatibilidad.CallFormHelper
    Private WithEvents myCallFormHelperFrmDocentesModi As Recursos.Comun.Compatibilidad.CallFormHelper
    Private WithEvents myCallFormHelperFrmControlCPP As Recursos.Comun.Compatibilidad.CallFormHelper
    Private WithEvents myCallFormHelperFrmAsignaAlumnoCursoModi As Recursos.Comun.Compatibilidad.CallFormHelper
    Private WithEvents myCallFormHelperFrmFinAlu As Recursos.Comun.Compatibilidad.CallFormHelper
    Private WithEvents myCallFormHelperFrmFinalizarTodos As Recursos.Comun.Compatibilidad.CallFormHelper

    ''' <summary>
    ''' Scanning form reference, also held WithEvents so its events can be handled here.
    ''' </summary>
    Private WithEvents myEscanearForm As Escaneado.EscanearForm

#End Region

#Region "Propiedades Publicas"

    Public Property IdCurso() As Integer
        Get
            Return iIdCurso
        End Get
        Set(ByVal value As Integer)
            iIdCurso = value
        End Set
    End Property

    ''' <summary>
    ''' Chooses between a full reload (ConDatos) and a single-row append in the Carga methods. It
    ''' also decides whether Load runs Busqueda and whether Activated repaints. Changing it after
    ''' Load has run does not redo Load's work.
    ''' </summary>
    Public Property ModoApertura() As CursosAlumnosDocentesEmpresasForm.ModoAperturaFormulario
        Get
            Return iModoApertura
        End Get
        Set(ByVal value As CursosAlumnosDocentesEmpresasForm.ModoAperturaFormulario)
            iModoApertura = value
        End Set
    End Property

#End Region

#End Region

#Region "Eventos"

#Region "Formulario"

    ''' <summary>
    ''' Activated fires every time the form regains focus, for example on return from a child form,
    ''' so in ConDatos mode all four grids are repainted on each activation.
    ''' </summary>
    Private Sub CursosAlumnosDocentesEmpresasForm_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Try
            ' In any other opening mode activation repaints nothing.
            If iModoApertura = ModoAperturaFormulario.ConDatos Then
                PintaGridAlumnos()
                PintaGridCursos()
                PintaGridDocentes()
                PintaGridEmpresas()
            End If
        Catch ex As Exception
            ' Errors are only logged; the form stays open with whatever the grids showed before.
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Load runs once, before the first Activated, so the handlers and Tags exist before any button
    ''' can be used.
    ''' </summary>
    Private Sub PlantillaForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Twelve buttons (Si, No and NR for curso, alumnos, docentes and empresas) share
            ' MarcarTodoComo, which receives the clicked button as sender.
            AddHandler uxToolStripButtonSalidaDocumentacionSolicitante.Click, AddressOf FechasSolicitantes
            AddHandler uxToolStripButtonEnviosDocumentacion.Click, AddressOf EnviosDocumentacion
            AddHandler uxToolStripButtonBloqueoTodosAlumnos.Click, AddressOf BloqueoTodosAlumnos
            AddHandler uxToolStripButtonBloqueoAlumno.Click, AddressOf BloqueoAlumno
            AddHandler uxToolStripButtonBloqueoAlumnoCurso.Click, AddressOf BloqueoAlumnoCurso
            AddHandler UXToolStripButtonInspeccionTelrivel.Click, AddressOf InspeccionesCurso
            AddHandler uxToolStripButtonInspeccionInem.Click, AddressOf InspeccionesInemCurso
            AddHandler uxToolStripButtonEmpresasCurso.Click, AddressOf EmpresasCurso
            AddHandler uxToolStripButtonEmpresasPlan.Click, AddressOf EmpresasPlan
            AddHandler uxToolStripButtonEstadoFinalAlumno.Click, AddressOf EstadoFinalAlumno
            AddHandler uxToolStripButtonEliminarAlumnoCurso.Click, AddressOf AlumnosCursoEliminar
            AddHandler uxToolStripButtonEstadoFinalTodosAlumnos.Click, AddressOf EstadoFinalAlumnosTodos
            AddHandler uxToolStripButtonVisualizadorDocumentacionAlumno.Click, AddressOf DocumentosAdjuntos
            AddHandler uxToolStripButtonAsignarAlumno.Click, AddressOf AlumnosCursoAsignacion
            AddHandler uxToolStripButtonModificarAlumno.Click, AddressOf AlumnosModificar
            AddHandler uxToolStripButtonModificarAlumnoCurso.Click, AddressOf AlumnoCursoModificar
            AddHandler uxToolStripButtonAsignarDocente.Click, AddressOf DocentesCursoAsignacion
            AddHandler uxToolStripButtonModificarDocente.Click, AddressOf DocentesModificar
            AddHandler uxToolStripButtonDocumentacionElearning.Click, AddressOf AlumnosControlCCE
            AddHandler uxToolStripButtonDocumentacionCurso.Click, AddressOf DocumentacionCurso
            AddHandler uxToolStripButtonDocumentacionDocente.Click, AddressOf DocumentacionDocente
            AddHandler uxToolStripButtonDocumentacionEmpresa.Click, AddressOf DocumentacionEmpresa
            AddHandler uxToolStripButtonDocumentacionAlumno.Click, AddressOf DocumentacionAlumno
            AddHandler uxToolStripButtonDocumentacionTodosAlumnos.Click, AddressOf DocumentacionTodosAlumnos
            AddHandler uxToolStripButtonDocumentacionTodasEmpresas.Click, AddressOf DocumentacionTodasEmpresas
            AddHandler uxToolStripButtonCursoTodoSi.Click, AddressOf MarcarTodoComo
            AddHandler uxToolStripButtonCursoTodoNo.Click, AddressOf MarcarTodoComo
            AddHandler uxToolStripButtonCursoTodoNR.Click, AddressOf MarcarTodoComo
            AddHandler uxToolStripButtonAlumnosTodoSi.Click, AddressOf MarcarTodoComo
            AddHandler uxToolStripButtonAlumnosTodoNo.Click, AddressOf MarcarTodoComo
            AddHandler uxToolStripButtonAlumnosTodoNR.Click, AddressOf MarcarTodoComo
            AddHandler uxToolStripButtonDocentesTodoSi.Click, AddressOf MarcarTodoComo
            AddHandler uxToolStripButtonDocentesTodoNo.Click, AddressOf MarcarTodoComo
            AddHandler uxToolStripButtonDocentesTodoNR.Click, AddressOf MarcarTodoComo
            AddHandler uxToolStripButtonEmpresasTodoSi.Click, AddressOf MarcarTodoComo
            AddHandler uxToolStripButtonEmpresasTodoNo.Click, AddressOf MarcarTodoComo
            AddHandler uxToolStripButtonEmpresasTodoNR.Click, AddressOf MarcarTodoComo
            AddHandler uxToolStripButtonVisualizarDocumentacion.Click, AddressOf VisualizarDocumentacion
            AddHandler uxToolStripButtonEscanearDocumentacion.Click, AddressOf EscanearDocumentacion
            AddHandler uxToolStripButtonGuardar.Click, AddressOf Guardar
            AddHandler uxToolStripButtonSalir.Click, AddressOf Salir

            ' The Tag holds the same delegate as the Click binding, so a button's action can be
            ' read back from the button itself as an EventHandler.
            uxToolStripButtonSalidaDocumentacionSolicitante.Tag = New EventHandler(AddressOf FechasSolicitantes)
            uxToolStripButtonEnviosDocumentacion.Tag = New EventHandler(AddressOf EnviosDocumentacion)
            uxToolStripButtonBloqueoTodosAlumnos.Tag = New EventHandler(AddressOf BloqueoTodosAlumnos)
            uxToolStripButtonBloqueoAlumno.Tag = New EventHandler(AddressOf BloqueoAlumno)
            uxToolStripButtonBloqueoAlumnoCurso.Tag = New EventHandler(AddressOf BloqueoAlumnoCurso)
            UXToolStripButtonInspeccionTelrivel.Tag = New EventHandler(AddressOf InspeccionesCurso)
            uxToolStripButtonInspeccionInem.Tag = New EventHandler(AddressOf InspeccionesInemCurso)
            uxToolStripButtonEmpresasCurso.Tag = New EventHandler(AddressOf EmpresasCurso)
            uxToolStripButtonEmpresasPlan.Tag = New EventHandler(AddressOf EmpresasPlan)
            uxToolStripButtonEstadoFinalAlumno.Tag = New EventHandler(AddressOf EstadoFinalAlumno)
            uxToolStripButtonEstadoFinalTodosAlumnos.Tag = New EventHandler(AddressOf EstadoFinalAlumnosTodos)
            uxToolStripButtonVisualizadorDocumentacionAlumno.Tag = New EventHandler(AddressOf DocumentosAdjuntos)
            uxToolStripButtonAsignarAlumno.Tag = New EventHandler(AddressOf AlumnosCursoAsignacion)
            uxToolStripButtonModificarAlumno.Tag = New EventHandler(AddressOf AlumnosModificar)
            uxToolStripButtonModificarAlumnoCurso.Tag = New EventHandler(AddressOf AlumnoCursoModificar)
            uxToolStripButtonAsignarDocente.Tag = New EventHandler(AddressOf DocentesCursoAsignacion)
            uxToolStripButtonModificarDocente.Tag = New EventHandler(AddressOf DocentesModificar)
            uxToolStripButtonDocumentacionElearning.Tag = New EventHandler(AddressOf AlumnosControlCCE)
            uxToolStripButtonDocumentacionCurso.Tag = New EventHandler(AddressOf DocumentacionCurso)
            uxToolStripButtonDocumentacionDocente.Tag = New EventHandler(AddressOf DocumentacionDocente)
            uxToolStripButtonDocumentacionEmpresa.Tag = New EventHandler(AddressOf DocumentacionEmpresa)
            uxToolStripButtonDocumentacionAlumno.Tag = New EventHandler(AddressOf DocumentacionAlumno)
            uxToolStripButtonDocumentacionTodosAlumnos.Tag = New EventHandler(AddressOf DocumentacionTodosAlumnos)
            uxToolStripButtonDocumentacionTodasEmpresas.Tag = New EventHandler(AddressOf DocumentacionTodasEmpresas)
            uxToolStripButtonCursoTodoSi.Tag = New EventHandler(AddressOf MarcarTodoComo)
            uxToolStripButtonCursoTodoNo.Tag = New EventHandler(AddressOf MarcarTodoComo)
            uxToolStripButtonCursoTodoNR.Tag = New EventHandler(AddressOf MarcarTodoComo)
            uxToolStripButtonAlumnosTodoSi.Tag = New EventHandler(AddressOf MarcarTodoComo)
            uxToolStripButtonAlumnosTodoNo.Tag = New EventHandler(AddressOf MarcarTodoComo)
            uxToolStripButtonAlumnosTodoNR.Tag = New EventHandler(AddressOf MarcarTodoComo)
            uxToolStripButtonDocentesTodoSi.Tag = New EventHandler(AddressOf MarcarTodoComo)
            uxToolStripButtonDocentesTodoNo.Tag = New EventHandler(AddressOf MarcarTodoComo)
            uxToolStripButtonDocentesTodoNR.Tag = New EventHandler(AddressOf MarcarTodoComo)
            uxToolStripButtonEmpresasTodoSi.Tag = New EventHandler(AddressOf MarcarTodoComo)
            uxToolStripButtonEmpresasTodoNo.Tag = New EventHandler(AddressOf MarcarTodoComo)
            uxToolStripButtonEmpresasTodoNR.Tag = New EventHandler(AddressOf MarcarTodoComo)
            uxToolStripButtonVisualizarDocumentacion.Tag = New EventHandler(AddressOf VisualizarDocumentacion)
            uxToolStripButtonEscanearDocumentacion.Tag = New EventHandler(AddressOf EscanearDocumentacion)
            uxToolStripButtonGuardar.Tag = New EventHandler(AddressOf Guardar)
            uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)

            ' The e-learning documentation button is removed for every user, before the user-type
            ' check below.
            EliminaBotonBarra(uxToolStripGeneral, uxToolStripButtonDocumentacionElearning)

            ' The FETE user types (central and delegations) lose both inspection buttons and every company action. Or
            ' evaluates all three comparisons.
            If Declaraciones.GLOBAL_IdTipoUsuario = GLOBAL_TipoUsuario.CentralFETE Or Declaraciones.GLOBAL_IdTipoUsuario = GLOBAL_TipoUsuario.DelegacionAutFETE Or Declaraciones.GLOBAL_IdTipoUsuario = GLOBAL_TipoUsuario.DelegacionProvFETE Then
                ' These removals happen only for the three FETE user types; all other users keep
                ' the inspection and company buttons.
                EliminaBotonBarra(uxToolStripInspecciones, uxToolStripButtonInspeccionInem)
                EliminaBotonBarra(uxToolStripInspecciones, UXToolStripButtonInspeccionTelrivel)
                EliminaBotonBarra(uxToolStripEmpresas, uxToolStripButtonEmpresasPlan)
                EliminaBotonBarra(uxToolStripEmpresas, uxToolStripButtonEmpresasCurso)
                EliminaBotonBarra(uxToolStripGeneral, uxToolStripButtonDocumentacionEmpresa)
                EliminaBotonBarra(uxToolStripGeneral, uxToolStripButtonDocumentacionTodasEmpresas)
            End If

            ' The search runs only in ConDatos mode and before InicializaFormulario, so the form
            ' is initialised after the grids have had a chance to be filled.
            If iModoApertura = ModoAperturaFormulario.ConDatos Then
                Busqueda()
            End If
            InicializaFormulario(Me, VersionFormulario.Version10)
            ' This line is reached only if nothing above threw. After an exception the error is
            ' logged and bFormularioCargado keeps its previous value.
            bFormularioCargado = True

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

#End Region

#Region "Carga"

    ''' <summary>
    ''' In ConDatos mode it reloads every company of the course and rebinds the grid. Otherwise it
    ''' selects one company by course and company id and appends it to the existing table.
    ''' </summary>
    Private Sub CargaEmpresas()
        Try
            If iModoApertura = ModoAperturaFormulario.ConDatos Then

                ' The table is replaced rather than merged, so rows appended earlier in single-row
                ' mode are discarded on a full load.
                myDataTableEmpresas = Datos.Select("up_fx_EmpresasConvocatorias_Select", "@IdCurso", iIdCurso)
                CargaGrid(myDataTableEmpresas, uxgrdEmpresas, True, MetodoFormato.Nuevo)

            Else
                Dim myDatatable As DataTable
                myDatatable = Datos.Select("up_fx_EmpresasConvocatorias_Select", "@IdCurso", iIdCurso, "@IdEmpresa", iIdEmpresa)
                ' ImportRow copies the row into the table already bound to the grid, so the new
                ' company appears without rebinding. If the select returns no row, Rows(0) throws
                ' and the error is logged. The same happens if myDataTableEmpresas was never
                ' filled.
                myDataTableEmpresas.ImportRow(myDatatable.Rows(0))
            End If

            ' The last column index is captured only on the first load. For example, with 8
            ' columns it stores 7, and later loads keep 7 even if the column count changes.
            If (Not bGuardadaColumnaEmpresa) Then
                iColumnaEmpresa = uxgrdEmpresas.ColumnCount - 1
                bGuardadaColumnaEmpresa = True
            End If

            ' Every column's Tag is reset to 0 on each load, in both modes, after the column index
            ' is captured.
            For Each column As DataGridViewColumn In uxgrdEmpresas.Columns
                column.Tag = 0
            Next


        Catch ex As Exception
            ' Any failure, including a missing row, is logged and the method returns without
            ' rethrowing.
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Same two-mode pattern for teachers. The full load filters by course, while the single-row
    ''' load uses only the teacher-course id.
    ''' </summary>
    Private Sub CargaDocentes()
        Try
            If iModoApertura = ModoAperturaFormulario.ConDatos Then

                myDataTableDocentes = Datos.Select("up_fx_DocentesCurso_Select", "@IdCurso", iIdCurso)
                ' The true argument and MetodoFormato.Nuevo match the other two grids, so all
                ' three are bound the same way.
                CargaGrid(myDataTableDocentes, uxgrdDocentes, True, MetodoFormato.Nuevo)
            Else
                Dim myDatatable As DataTable
                ' The single-row select takes @IdDocenteCurso alone, with no course id, so
                ' iIdDocenteCurso must identify the row by itself.
                myDatatable = Datos.Select("up_fx_DocentesCurso_Select", "@IdDocenteCurso", iIdDocenteCurso)
                ' The imported row goes into the table from the last full load. If that load never
                ' happened, or this select is empty, the exception is logged.
                myDataTableDocentes.ImportRow(myDatatable.Rows(0))
            End If

            If (Not bGuardadaColumnaDocente) Then
                ' Stored once, like iColumnaEmpresa: ColumnCount - 1 at the first load, whatever
                ' mode that load used.
                iColumnaDocente = uxgrdDocentes.ColumnCount - 1
                bGuardadaColumnaDocente = True
            End If

            ' The teacher columns' Tags are reset to 0 after every load.
            For Each column As DataGridViewColumn In uxgrdDocentes.Columns
                column.Tag = 0
            Next


        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub CargaAlumnos()
        Try
            ' Select al cargar formulario y si no
            If iModoApertura = ModoAperturaFormulario.ConDatos Then
                ' Select al cargar formulario
                myDataTableAlumnos = Datos.Select("up_fx_AlumnosCurso_Select", "@IdCurso", iIdCurso)
                ' Rebinding replaces any rows appended earlier through the single-row branch.
                CargaGrid(myDataTableAlumnos, uxgrdAlumnos, True, MetodoFormato.Nuevo)
            Else
                Dim myDatatable As DataTable
                ' iIdAlumnoCurso alone identifies the row; the course id is not passed here.
                myDatatable = Datos.Select("up_fx_AlumnosCurso_Select", "@IdAlumnoCurso", iIdAlumnoCurso)
                ' Rows(0) assumes the select returned a row; an empty result throws, and the error
                ' is logged below.
                myDataTableAlumnos.ImportRow(myDatatable.Rows(0))
            End If

            If (Not bGuardadaColumnaAlumno) Then
                ' The first load fixes iColumnaAlumno, and the guard flag keeps later loads from
                ' recomputing it.
                iColumnaAlumno = uxgrdAlumnos.ColumnCount - 1
                bGuardadaColumnaAlumno = True
            End If

            ' As in the other two grids, every column Tag goes back to 0 on each load.
            For Each column As DataGridViewColumn In uxgrdAlumnos.Columns
                column.Tag = 0
            Next

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

End Class
