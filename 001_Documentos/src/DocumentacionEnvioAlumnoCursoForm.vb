Imports Recursos.Declaraciones
Imports Recursos.Comun
Imports Recursos.Comun.Datos
Imports Recursos.Comun.Threads
Imports Recursos.Comun.ControlUX

Public Class DocumentacionEnvioAlumnoCursoForm
    Inherits GalvaraFormBusqueda

    ''' <summary>
    ''' WithEvents is required so that ThreadConsulta_FinBusqueda can use Handles on this field.
    ''' </summary>
    Private WithEvents myThreadConsulta As ThreadConsulta

    Private myDataTable As New DataTable
    Private WithEvents myModiForm As DocumentacionEnvioAlumnoCursoModiForm

    ''' <summary>
    ''' IdAlumnoCurso must be set before the form loads. The first search filters on it and every
    ''' detail form opened from here receives it.
    ''' </summary>
    Private iIdAlumnoCurso As Integer
    Public Property IdAlumnoCurso() As Integer
        Get
            Return iIdAlumnoCurso
        End Get
        Set(ByVal lidAlumnoCurso As Integer)
            iIdAlumnoCurso = lidAlumnoCurso
        End Set
    End Property

    Private sNombreCompletoAlumno As String
    Public Property NombreCompletoAlumno() As String
        Get
            Return sNombreCompletoAlumno
        End Get
        Set(ByVal lsNombreCompletoAlumno As String)
            sNombreCompletoAlumno = lsNombreCompletoAlumno
        End Set
    End Property

    ''' <summary>
    '''  Abre el formulario para un nuevo registro.
    ''' </summary>
    ''' <history>
    '''     16/01/2009  Creado
    ''' </history>
    Private Sub Nuevo(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            myModiForm = New DocumentacionEnvioAlumnoCursoModiForm

            With myModiForm
                AddHandler .FinGuardado, AddressOf ModiForm_FinGuardado_Nuevo
                AddHandler .FormClosed, AddressOf ModiForm_FormClosed

                .IdAlumnoCurso = iIdAlumnoCurso
                ' Id 0 together with the FinGuardado_Nuevo handler opens the detail form for a new
                ' record.
                .Id = 0
                .MdiParent = GLOBAL_FormularioPrincipalInstancia
                .Show()
            End With

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    '''  Muestra el formulario con los datos del registro seleccionado.
    ''' </summary>
    ''' <history>
    '''     16/01/2009  Creado
    ''' </history>
    Private Sub Ver(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim drwActual As DataRow = CogeRegistroActual(uxgrdEnvios)

            If drwActual Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Modificación")
                Exit Sub
            End If

            myModiForm = New DocumentacionEnvioAlumnoCursoModiForm

            With myModiForm
                ' View mode attaches no FinGuardado handler because nothing is saved, so the grid
                ' is not refreshed.
                AddHandler .FormClosed, AddressOf ModiForm_FormClosed

                .Id = drwActual.Item(NombreIdRegistro)
                .IdAlumnoCurso = iIdAlumnoCurso
                .MdiParent = GLOBAL_FormularioPrincipalInstancia
                .ModoVer = True

                ' The id of every record opened in a detail form is added to ColeccionIds.
                ColeccionIds.Add(.Id)

                .Show()
            End With

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    '''  Muestra el formulario con los datos del registro seleccionado.
    ''' </summary>
    ''' <history>
    '''     16/01/2009  Creado
    ''' </history>
    Private Sub Modificar(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim drwActual As DataRow = CogeRegistroActual(uxgrdEnvios)

            If drwActual Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Modificación")
                Exit Sub
            End If

            myModiForm = New DocumentacionEnvioAlumnoCursoModiForm

            With myModiForm
                AddHandler .FinGuardado, AddressOf ModiForm_FinGuardado_Modi
                AddHandler .FormClosed, AddressOf ModiForm_FormClosed

                .Id = drwActual.Item(NombreIdRegistro)
                .IdAlumnoCurso = iIdAlumnoCurso
                .MdiParent = GLOBAL_FormularioPrincipalInstancia

                ColeccionIds.Add(.Id)

                .Show()
            End With

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    '''  Elimina el registro seleccionado.
    ''' </summary>
    ''' <history>
    '''     16/01/2009  Creado
    ''' </history>
    Private Sub Eliminar(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim drwActual As DataRow = CogeRegistroActual(uxgrdEnvios)

            If drwActual Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Modificación")
                Exit Sub
            End If

            If Me.AvisoEnUso("No se puede eliminar el registro seleccionado porque se está visualizando.", drwActual) = True Then
                Exit Sub
            End If

            If MsgBox("¿Confirma la eliminación del registro?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Confirmación") = MsgBoxResult.Yes Then
                Me.Cursor = Cursors.WaitCursor

                ' The record is removed from the database first. The grid row is deleted only if
                ' that call returns without an exception.
                Execute(ProcDelete, NombreId, CStr(drwActual.Item(NombreIdRegistro)))
                drwActual.Delete()
                ' A row marked Deleted still counts in Rows.Count until AcceptChanges removes it.
                ' Without this call the counter would still show, for example, 5 after deleting
                ' one of 5 rows.
                myDataTable.AcceptChanges()
                ActualizaContador()

                Me.Cursor = Cursors.Default
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    '''  Cierra el formulario actual.
    ''' </summary>
    ''' <history>
    '''     16/01/2009  Creado
    ''' </history>
    Private Sub Salir(ByVal sender As Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    ''' <summary>
    '''  Realiza una búsqueda.
    ''' </summary>
    ''' <history>
    '''     23/04/2009  Creado
    ''' </history>
    Private Sub Buscar(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Busqueda(sender, e)
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    '''  Carga del formulario.
    ''' </summary>
    ''' <history>
    '''     16/01/2009  Creado
    ''' </history>
    Private Sub PlantillaForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.AppStarting

            ' VB treats Nothing as equal to String.Empty here, so an unset name also leaves the
            ' title unchanged.
            If sNombreCompletoAlumno <> String.Empty Then
                PonerValor(Me.Text & " de " & sNombreCompletoAlumno, Me)
            End If

            ' The thread must exist before Busqueda runs, because Busqueda reads its Estado.
            myThreadConsulta = New ThreadConsulta(Me, ProcSelect, myDataTable)
            myThreadConsulta.DataGridView = uxgrdEnvios
            myThreadConsulta.ToolStripProgressBar = uxToolStripProgressBar
            myThreadConsulta.ToolStripStatusLabel = uxToolStripStatusLabelRegistros
            myThreadConsulta.FormatearColumnas = True

            'Iniciamos los eventos clic de todos los botones de la toolbar
            AddHandler uxToolStripButtonNuevo.Click, AddressOf Nuevo
            AddHandler uxToolStripButtonVer.Click, AddressOf Ver
            AddHandler uxToolStripButtonModificar.Click, AddressOf Modificar
            AddHandler uxToolStripButtonEliminar.Click, AddressOf Eliminar
            AddHandler uxToolStripButtonSalir.Click, AddressOf Salir

            'Iniciamos el tag de los botones que lanzan formularios modales
            uxToolStripButtonNuevo.Tag = New EventHandler(AddressOf Nuevo)
            uxToolStripButtonVer.Tag = New EventHandler(AddressOf Ver)
            uxToolStripButtonModificar.Tag = New EventHandler(AddressOf Modificar)
            uxToolStripButtonEliminar.Tag = New EventHandler(AddressOf Eliminar)
            uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)

            InicializaFormulario(Me)

            ' Busqueda
            Busqueda(sender, e)

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    '''  Búsqueda de registros.
    ''' </summary>
    ''' <history>
    '''     16/01/2009  Creado
    ''' </history>
    Private Sub Busqueda(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim GestorParametros As New GestorParametros

        Try
            ' Parameters are built only while the thread has not started. Later searches rerun
            ' with the parameters already assigned.
            If myThreadConsulta.Estado = ThreadConsulta.EstadoThread.Parado Then
                GestorParametros = New GestorParametros

                ' The progress bar starts at 10 while the query is prepared.
                uxToolStripProgressBar.Value = 10

                InicializaCadenaFiltro(uxToolStripStatusLabelFiltro.Text)

                '' Aquí agregaremos los parámetros.
                GestorParametros.Add("@IdAlumnoCurso", iIdAlumnoCurso)

                myThreadConsulta.GestorParametros = GestorParametros

                FinalizaCadenaFiltro(uxToolStripStatusLabelFiltro.Text)
            End If

            myThreadConsulta.Ejecuta()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    '''  Actualiza un registro del grid.
    ''' </summary>
    ''' <history>
    '''     06/06/2010  Creado
    ''' </history>
    Public Overrides Sub ActualizaGrid(ByRef id As Integer)
        'Comprueba si la ficha ha sido insertada.
        Dim actualizaFila As DataRow = CompruebaValorRegistro(myDataTable, NombreIdRegistro, id)

        If actualizaFila Is Nothing Then  'Si la ficha es nueva...

            Cursor = Cursors.WaitCursor()

            'Obtenemos los datos del registro recién insertado
            Dim myTable As DataTable = Datos.Select(ProcSelect, NombreId, CStr(id))

            'Si el data source no estuviera ligado...
            If myDataTable.Rows.Count = 0 Then
                ' An empty table is replaced by the fetched one and rebound, so the first inserted
                ' row appears in the grid.
                myDataTable = myTable
                CargaGrid(myDataTable, uxgrdEnvios)
            Else
                ' Rows(0) requires the select to return the row that was just saved.
                myDataTable.ImportRow(myTable.Rows(0)) 'Si estuviera ligado, la primera fila la añadimos a la lista.
            End If

            ActualizaContador()

            Cursor = Cursors.Default()

        Else

            Cursor = Cursors.WaitCursor()

            'Obtenemos los datos del registro modificado.
            '   >>> (Esta manera me parece más rápida que llamar a un procedimiento para que actualice
            '   >>> la fila seleccionada)
            Dim myTable As DataTable = Datos.Select(ProcSelect, NombreId, CStr(actualizaFila(NombreIdRegistro)))

            'Cargamos los datos del registro en el grid.
            FormateaDataTable(myTable, uxgrdEnvios)

            ' Copying ItemArray assumes the fetched table has the same columns in the same order.
            ' FormateaDataTable runs first so the values match the grid's column setup.
            actualizaFila.ItemArray = myTable.Rows(0).ItemArray

            Cursor = Cursors.Default()

        End If
    End Sub

    ''' <summary>
    '''  Actualiza el contador de registros.
    ''' </summary>
    ''' <history>
    '''     16/01/2009  Creado
    ''' </history>
    Public Overrides Sub ActualizaContador()
        ' The count is taken from myDataTable, so it is only right while that field holds the
        ' table bound to the grid.
        uxToolStripStatusLabelRegistros.Text = "Mostrando " & myDataTable.Rows.Count & " registro(s)"
    End Sub

    ''' <summary>
    '''  Si la búsqueda se ha realizado con éxito, cargamos los datos.
    ''' </summary>
    ''' <history>
    '''     24/05/2010  Creado
    ''' </history>
    Public Overrides Sub ThreadConsulta_FinBusqueda(ByVal sender As Object, ByVal e As System.EventArgs) Handles myThreadConsulta.FinBusqueda
        ' This replaces the table reference that ActualizaGrid, ActualizaContador and deletions
        ' work on. Without it they would act on the empty table created with the form.
        myDataTable = myThreadConsulta.DataTable
    End Sub
End Class
