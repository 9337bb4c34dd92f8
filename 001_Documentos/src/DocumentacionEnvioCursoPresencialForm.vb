' Shows the records of one course in a grid and lets the user create, view, modify and delete
' them. `IdCurso` must be set before the form loads, because both the title lookup and the grid
' query filter on it. On load the form appends the course's code and name to its caption, binds a
' `ThreadConsulta` to `ProcSelect`, `myDataTable` and the grid, wires the toolbar buttons and runs
' the first search. When the search finishes, the thread's table replaces `myDataTable`. After
' that, `ActualizaGrid` keeps single rows current by id and `ActualizaContador` keeps the status
' text current.
#Region " Clase DocumentacionEnvioCursoPresencialForm "

Imports Recursos.Comun

Imports System.Data.SqlClient
Public Class DocumentacionEnvioCursoPresencialForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

#Region " Declaraciones "

    ''' <summary>
    ''' Starts with no columns. It is replaced by the thread's result when a search finishes, or by
    ''' a fresh query in `ActualizaGrid` when it has no rows.
    ''' </summary>
    Private myDataTable As New DataTable
    Private myDataTableTitulo As DataTable
    Private WithEvents myThreadConsulta As Recursos.Comun.Threads.ThreadConsulta
    Private WithEvents myModiForm As DocumentacionEnvioCursoPresencialModiForm
    ''' <summary>
    ''' Course filter used by the title lookup, by every search and by each detail form opened from
    ''' here.
    ''' </summary>
    Private iIdCurso As Integer

#End Region

#Region " Eventos de los controles "

    ''' <summary>
    ''' Opens an empty detail form (Id 0) for the current course. Its `FinGuardado` is routed to the
    ''' "new record" handler so the saved row can be added to the grid.
    ''' </summary>
    Private Sub Nuevo(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            myModiForm = New DocumentacionEnvioCursoPresencialModiForm
            With myModiForm
                AddHandler .FinGuardado, AddressOf Me.ModiForm_FinGuardado_Nuevo
                AddHandler .FormClosed, AddressOf Me.ModiForm_FormClosed
                .IdCurso = Me.iIdCurso
                .Id = 0
                .MdiParent = GLOBAL_FormularioPrincipalInstancia
                .Show()
            End With
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the selected record read-only. No `FinGuardado` handler is attached, since nothing is
    ''' saved from this mode. The id is recorded in `ColeccionIds` before the form is shown.
    ''' </summary>
    Private Sub Ver(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim drGridRow As DataRow = CogeRegistroActual(uxgrdEnvios)
            If drGridRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
                Exit Sub
            End If
            myModiForm = New DocumentacionEnvioCursoPresencialModiForm()
            With myModiForm
                AddHandler .FormClosed, AddressOf Me.ModiForm_FormClosed
                .Id = drGridRow(NombreIdRegistro)
                .IdCurso = Me.iIdCurso
                .MdiParent = GLOBAL_FormularioPrincipalInstancia
                .ModoVer = True
                ColeccionIds.Add(.Id)
                .Show()
            End With
        Catch ex As Exception

            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same as `Ver`, but editable and with the "modify" save handler, so the edited row can be
    ''' refreshed in the grid.
    ''' </summary>
    Private Sub Modificar(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim drGridRow As DataRow = CogeRegistroActual(uxgrdEnvios)
            If drGridRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
                Exit Sub
            End If
            myModiForm = New DocumentacionEnvioCursoPresencialModiForm()
            With myModiForm
                AddHandler .FinGuardado, AddressOf Me.ModiForm_FinGuardado_Modi
                AddHandler .FormClosed, AddressOf Me.ModiForm_FormClosed
                .Id = drGridRow(NombreIdRegistro)
                .IdCurso = Me.iIdCurso
                .MdiParent = GLOBAL_FormularioPrincipalInstancia
                ColeccionIds.Add(.Id)
                .Show()
            End With
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub Eliminar(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim drGridRow As DataRow = CogeRegistroActual(uxgrdEnvios)
            If drGridRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
                Exit Sub
            End If
            ' Leaves without deleting when `AvisoEnUso` reports the row, showing the given
            ' message.
            If AvisoEnUso("No se puede eliminar el registro seleccionado porque se está visualizando.", drGridRow) Then Exit Sub
            If MsgBox("¿Confirma la eliminación del registro?", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Confirmación") = MsgBoxResult.Yes Then
                Me.Cursor = Cursors.WaitCursor
                ' The database delete runs first. Only if it returns without error is the row
                ' removed locally.
                Execute(ProcDelete, NombreId, CStr(drGridRow(NombreIdRegistro)))
                drGridRow.Delete()
                ' `Delete` only marks the row. `AcceptChanges` drops it from `Rows`, so the count
                ' shown next goes down by one.
                myDataTable.AcceptChanges()
                ActualizaContador()
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub Salir(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

#End Region

#Region " Busquedas "

    Private Sub Buscar(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Busqueda(sender, e)
        Catch ex As Exception
            Dim exp As Exception = ex
            Log(exp, Me)
        End Try
    End Sub

#End Region

#Region " Form load "

    Private Sub PlantillaForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.AppStarting
            ' The caption gets " de " plus `CodigosYNombre` only when the course query returns at
            ' least one row; otherwise the base text stays.
            myDataTableTitulo = Datos.Select("up_fx_CursosDeAccion_Select", "@IdCurso", Me.IdCurso)
            If myDataTableTitulo.Rows.Count > 0 Then
                Dim titulo As String = String.Concat(MyBase.Text, " de ", myDataTableTitulo.Rows(0)("CodigosYNombre"))
                PonerValor(titulo, Me)
            End If


            ' Must exist before `Busqueda` runs, because `Busqueda` reads its `Estado`.
            myThreadConsulta = New Recursos.Comun.Threads.ThreadConsulta(Me, Me.ProcSelect, Me.myDataTable)
            With myThreadConsulta
                .DataGridView = uxgrdEnvios
                .ToolStripProgressBar = uxToolStripProgressBar
                .ToolStripStatusLabel = uxToolStripStatusLabelRegistros
                .FormatearColumnas = True
            End With
            AddHandler uxToolStripButtonNuevo.Click, AddressOf Nuevo
            AddHandler uxToolStripButtonVer.Click, AddressOf Ver
            AddHandler uxToolStripButtonModificar.Click, AddressOf Modificar
            AddHandler uxToolStripButtonEliminar.Click, AddressOf Eliminar
            AddHandler uxToolStripButtonSalir.Click, AddressOf Salir

            ' Each button also keeps its own handler as a delegate in `Tag`, matching the `Click`
            ' handlers added above.
            uxToolStripButtonNuevo.Tag = New EventHandler(AddressOf Nuevo)
            uxToolStripButtonVer.Tag = New EventHandler(AddressOf Ver)
            uxToolStripButtonModificar.Tag = New EventHandler(AddressOf Modificar)
            uxToolStripButtonEliminar.Tag = New EventHandler(AddressOf Eliminar)
            uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
            InicializaFormulario(Me, VersionFormulario.Version10)
            ' First load of the grid with the current course filter.
            Busqueda(sender, e)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

#End Region

#Region " Métodos "

    ''' <summary>
    ''' Parameters and filter text are rebuilt only while the thread is stopped. `Ejecuta` is called
    ''' in either case.
    ''' </summary>
    Private Sub Busqueda(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oParam As New Datos.GestorParametros
        Try
            If myThreadConsulta.Estado = Threads.ThreadConsulta.EstadoThread.Parado Then
                oParam = New Datos.GestorParametros
                uxToolStripProgressBar.Value = 10
                InicializaCadenaFiltro(uxToolStripStatusLabelFiltro.Text)
                oParam.Add("@IdCurso", Me.iIdCurso)
                myThreadConsulta.GestorParametros = oParam
                FinalizaCadenaFiltro(uxToolStripStatusLabelFiltro.Text)
            End If
            myThreadConsulta.Ejecuta()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

#End Region

#Region " Métodos virtuales "


    ''' <summary>
    ''' If the id is not in the table, the row is fetched and added. Otherwise the existing row is
    ''' overwritten in place. Example: with 3 rows and new id 57 absent, one row is imported and the
    ''' counter shows 4.
    ''' </summary>
    Public Overrides Sub ActualizaGrid(ByRef id As Integer)
        Dim drGridRow As DataRow = Datos.CompruebaValorRegistro(myDataTable, NombreIdRegistro, id)
        If drGridRow Is Nothing Then
            Me.Cursor = Cursors.WaitCursor
            Dim dt As DataTable = Datos.Select(ProcSelect, NombreId, CStr(id))
            ' An empty table may still be the column-less initial one, and `ImportRow` would have
            ' no columns to fill. So the query result becomes the table and is rebound to the
            ' grid.
            If myDataTable.Rows.Count = 0 Then
                myDataTable = dt
                CargaGrid(myDataTable, uxgrdEnvios)
            Else
                myDataTable.ImportRow(dt.Rows(0))
            End If
            ActualizaContador()
            Me.Cursor = Cursors.Default
        Else
            Me.Cursor = Cursors.WaitCursor
            Dim dt As DataTable = Datos.Select(ProcSelect, Me.NombreId, CStr(drGridRow(NombreIdRegistro)))
            ' Formatted like the grid before copying, so the overwritten values keep the grid's
            ' column layout.
            FormateaDataTable(dt, uxgrdEnvios)
            ' Assumes the query returns the row; `dt.Rows(0)` fails if it was deleted meanwhile.
            drGridRow.ItemArray = dt.Rows(0).ItemArray
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Public Overrides Sub ActualizaContador()
        ' Counts every row now in `Rows`; rows deleted and accepted are no longer included.
        uxToolStripStatusLabelRegistros.Text = "Mostrando " & myDataTable.Rows.Count & " registro(s)"
    End Sub

    Public Overrides Sub ThreadConsulta_FinBusqueda(ByVal sender As Object, ByVal e As EventArgs) Handles myThreadConsulta.FinBusqueda
        ' Adopting the thread's table lets later deletes and refreshes act on the same rows the
        ' grid shows.
        myDataTable = myThreadConsulta.DataTable
    End Sub

#End Region

#Region " Propiedades "

    Public Property IdCurso() As Integer
        Get
            Return iIdCurso
        End Get
        Set(ByVal Value As Integer)
            iIdCurso = Value
        End Set
    End Property

#End Region


End Class
#End Region
