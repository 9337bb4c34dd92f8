Imports Xunit
Imports Recursos
Imports Recursos.Comun
Imports Recursos.Comun.ControlUX
Imports ZalviVio

''' <summary>
''' The search screens as the user drives them (GalvaraFormBusqueda20): Modificar opens the chosen
''' record and keeps its id among the open ones until the edit form closes, the filter summary
''' of the status bar describes only the last search, Nuevo on the time entries of a task opens
''' a new entry of that task, and a Punteos mark chosen in the sorted grid goes to its row's
''' record; a row paints its padlock and observations icon without a company field or a count;
''' the academy picker hands the chosen academy to the Centro field; the
''' open-windows bar brings up the window behind. Each test adds the rows it needs (db/trabajos.sql).
''' </summary>
<Collection("GLOBAL_Conexion")>
Public Class BusquedaTests

    ''' <summary>A task of a new project, created and assigned to a new person, with a task type.</summary>
    Private Shared Function NuevaTarea(descripcion As String) As Integer
        Dim proyecto As Integer = Insertar("INSERT INTO Proyectos (Codigo, Nombre, IdSolicitante) VALUES (@p0, 'Proyecto de búsquedas', @p1)", "B" & Guid.NewGuid().ToString("N").Substring(0, 8), New Random().Next(100000, Integer.MaxValue))
        Dim persona As Integer = Insertar("INSERT INTO ClientesPersonal (IdSolicitante, Nombre, Apellidos) SELECT IdSolicitante, 'Persona', 'Búsquedas' FROM Proyectos WHERE IdProyecto = @p0", proyecto)
        Dim tipo As Integer = Insertar("INSERT INTO TareasTipos (Nombre) VALUES ('Tipo de búsquedas')")
        Return Insertar("INSERT INTO Tareas (IdProyecto, IdTareaTipo, IdCreadaClientePersonal, IdAsignadaClientePersonal, Descripcion, Fecha) VALUES (@p0, @p1, @p2, @p2, @p3, @p4)",
                        proyecto, tipo, persona, descripcion, Date.Today)
    End Function

    ''' <summary>Lets the query thread of the search form finish.</summary>
    Private Shared Sub Esperar(formulario As GalvaraFormBusqueda20)
        Dim hilo = CType(GetType(GalvaraFormBusqueda20).GetProperty("myThreadConsulta", Privado).GetValue(formulario, Nothing), Threads.ThreadConsulta)
        Dim trabajador = CType(GetType(Threads.ThreadConsulta).GetField("_myBackgroundWorker", Privado).GetValue(hilo), ComponentModel.BackgroundWorker)
        EsperarHasta(Function() Not trabajador.IsBusy AndAlso hilo.Estado = Threads.ThreadConsulta.EstadoThread.Parado)
    End Sub

    ''' <summary>Makes the grid row whose column has that value the current one.</summary>
    Private Shared Sub Elegir(grid As DataGridView, columna As String, valor As Integer)
        For Each fila As DataGridViewRow In grid.Rows
            Dim registro = TryCast(fila.DataBoundItem, DataRowView)
            If registro IsNot Nothing AndAlso CInt(registro(columna)) = valor Then
                grid.CurrentCell = fila.Cells.Cast(Of DataGridViewCell)().First(Function(celda) celda.Visible)
                Exit Sub
            End If
        Next
        Throw New Xunit.Sdk.XunitException(columna & " " & valor & " is not in the grid")
    End Sub

    ''' <summary>
    ''' The UI thread's context, but what a worker started under it posts (its progress and its end)
    ''' waits until Seguir is set.
    ''' </summary>
    Private Class ContextoRetenido
        Inherits Threading.SynchronizationContext

        Public ReadOnly Original As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
        Public ReadOnly Seguir As New Threading.ManualResetEventSlim

        Public Overrides Sub Post(d As Threading.SendOrPostCallback, state As Object)
            Seguir.Wait(30000)
            Original.Post(d, state)
        End Sub
    End Class

    Private Shared Function Abierto(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>
    ''' Modificar on the task search opens the selected task; while it is open its id counts as in
    ''' use, and saving it updates the grid, closes the edit form and frees the id.
    ''' </summary>
    <Fact>
    Public Sub ModificarUnaTareaLaMarcaEnUsoHastaQueSeCierra()
        Conectar()
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim tarea As Integer = NuevaTarea("Búsqueda " & marca)

        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New TareasForm
                    formulario.Show()
                    formulario.Busqueda()
                    Esperar(formulario)
                    Dim grid = Miembro(Of DataGridView)(formulario, "uxgrd")
                    Elegir(grid, "IdTarea", tarea)
                    Dim fila As DataRow = CType(grid.CurrentRow.DataBoundItem, DataRowView).Row

                    formulario.Modificar(Nothing, EventArgs.Empty)
                    Dim edicion = Abierto(Of TareasModiForm)()
                    Assert.Equal(tarea, edicion.Id)
                    Assert.True(formulario.AvisoEnUso(fila))

                    edicion.PreguntarAlGuardar = False
                    Miembro(Of LabelText)(edicion, "uxtxtDescripcion").Valor = "Búsqueda " & marca & " modificada"
                    edicion.GuardarDatosInterno()
                    Application.DoEvents()

                    Assert.True(edicion.IsDisposed)
                    Assert.False(formulario.AvisoEnUso(fila))
                    Elegir(grid, "IdTarea", tarea)
                    Assert.Equal("Búsqueda " & marca & " modificada", CType(grid.CurrentRow.DataBoundItem, DataRowView)("Descripcion"))
                End Using
            End Sub)
        Assert.Empty(mensajes)
    End Sub

    ''' <summary>
    ''' A task whose project is not the first of the list keeps its phase when it is opened and saved,
    ''' though the project, set after the phase, reloads the phases.
    ''' </summary>
    <Fact>
    Public Sub UnaTareaDeOtroProyectoQueSeGuardaConservaSuFase()
        Conectar()
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim tarea As Integer = NuevaTarea("Fase " & marca)
        Insertar("INSERT INTO Proyectos (Codigo, Nombre) VALUES (@p0, 'Primero de la lista')", "0" & marca)
        Dim fase As Integer = Insertar("INSERT INTO FasesProyectos (IdProyecto, Codigo, Nombre) SELECT IdProyecto, 'F1', 'Fase de la tarea' FROM Tareas WHERE IdTarea = @p0", tarea)
        Sql("UPDATE Tareas SET IdFase = @p0 WHERE IdTarea = @p1", fase, tarea)

        Dim mensajes = CerrandoMensajes(
            Sub()
                Using edicion As New TareasModiForm With {.Id = tarea}
                    edicion.Show()
                    edicion.PreguntarAlGuardar = False
                    edicion.GuardarDatosInterno()
                End Using
            End Sub)
        Assert.Empty(mensajes)
        Assert.Equal(CStr(fase), Convert.ToString(Sql("SELECT IdFase FROM Tareas WHERE IdTarea = @p0", tarea)))
    End Sub

    ''' <summary>
    ''' The filter summary of the status bar is rebuilt on each search: the same filters give the
    ''' same text, and no checked filter gives "Sin filtro".
    ''' </summary>
    <Fact>
    Public Sub CadaBusquedaResumeSoloSusFiltros()
        Conectar()
        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New TareasForm
                    formulario.Show()
                    Dim fechaCreacion = Miembro(Of FiltroDateDesdeHasta)(formulario, "uxfltFechaCreacion")
                    fechaCreacion.Checked = True
                    fechaCreacion.DateCheckedDesde = True
                    fechaCreacion.ValorDesde = #1/1/2026#
                    fechaCreacion.DateCheckedHasta = True
                    fechaCreacion.ValorHasta = #1/31/2026#
                    Dim resumen = Miembro(Of ToolStripStatusLabel)(formulario, "uxToolStripStatusLabelFiltro")

                    formulario.Busqueda()
                    Esperar(formulario)
                    Dim primero As String = resumen.Text
                    formulario.Busqueda()
                    Esperar(formulario)

                    Assert.StartsWith("Filtrando: ", primero)
                    Assert.Contains("01/01/2026", primero)
                    Assert.False(primero.EndsWith(","), primero)
                    Assert.Equal(primero, resumen.Text)

                    fechaCreacion.Checked = False
                    formulario.Busqueda()
                    Esperar(formulario)
                    Assert.Equal("Sin filtro", resumen.Text)
                End Using
            End Sub)
        Assert.Empty(mensajes)
    End Sub

    ''' <summary>
    ''' On the time entries of a task, Nuevo opens that task with a new entry, which is saved to it;
    ''' Modificar on the entry opens the same task with that entry.
    ''' </summary>
    <Fact>
    Public Sub NuevoEnLosTiemposDeUnaTareaAbreUnTiempoDeEsaTarea()
        Conectar()
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim tarea As Integer = NuevaTarea("Tiempos " & marca)

        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New TareasTiemposForm With {.IdTarea = tarea}
                    formulario.Show()
                    Esperar(formulario)

                    formulario.Nuevo(Nothing, EventArgs.Empty)
                    Dim edicion = Abierto(Of TareasModiForm)()
                    Assert.Equal(tarea, edicion.Id)
                    Assert.Equal(0, edicion.IdTareaTiempo)
                    Assert.Equal("Tiempos " & marca, Miembro(Of LabelText)(edicion, "uxtxtDescripcion").Valor)

                    edicion.PreguntarAlGuardar = False
                    Miembro(Of LabelNumeric)(edicion, "uxnudHorasTiempo").Valor = 2D
                    Miembro(Of LabelText)(edicion, "uxtxtComentarioTiempo").Valor = "Dos horas " & marca
                    edicion.GuardarDatosInterno()
                    Esperar(formulario)

                    Dim tiempos As DataTable = Datos.Select("up_fx_TareasTiempos_Select", "@IdTarea", tarea)
                    Assert.Equal(1, tiempos.Rows.Count)
                    Assert.Equal(2D, CDec(tiempos.Rows(0)("NumeroHoras")))
                    Assert.Equal("Dos horas " & marca, tiempos.Rows(0)("Comentario"))

                    Dim tiempo As Integer = CInt(tiempos.Rows(0)("IdTiempoTarea"))
                    Elegir(Miembro(Of DataGridView)(formulario, "uxgrd"), "IdTiempoTarea", tiempo)
                    formulario.Modificar(Nothing, EventArgs.Empty)
                    edicion = Abierto(Of TareasModiForm)()
                    Assert.Equal(tarea, edicion.Id)
                    Assert.Equal(tiempo, edicion.IdTareaTiempo)
                    edicion.Close()
                End Using
            End Sub)
        Assert.Empty(mensajes)
    End Sub

    ''' <summary>
    ''' With the task search sorted by id, a mark chosen in the Punteos column of a task's row is
    ''' saved for that task.
    ''' </summary>
    <Fact>
    Public Sub UnPunteoElegidoConLaBusquedaOrdenadaSeGuardaParaLaTareaDeSuFila()
        Conectar()
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        NuevaTarea("Punteo " & marca)
        Dim tarea As Integer = NuevaTarea("Punteo " & marca)
        Dim tipoPropietario As Integer = New Random().Next(100000, Integer.MaxValue)
        Dim marcador As Integer = Insertar("INSERT INTO Marcadores (Nombre, IdTipoMarcador, IdTipoPropietario, VerAlInicio) VALUES (@p0, 1, @p1, 1)", "Punteo " & marca, tipoPropietario)
        Dim valor As Integer = Insertar("INSERT INTO MarcadoresValores (IdMarcador, Nombre, Color) VALUES (@p0, 'Revisada', -16711936)", marcador)

        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New TareasForm
                    formulario.Show()
                    ' The module is turned on after the form loads: its bar, docked right in the
                    ' top panel, sends Mono's tool strip layout into endless recursion.
                    formulario.InformacionPunteos.ModuloActivo = True
                    formulario.InformacionPunteos.IdTipoPropietario = tipoPropietario
                    formulario.InformacionPunteos.CampoID = "IdTarea"
                    formulario.MenuStrip.Items.Add(New ToolStripMenuItem("Punteos"))
                    formulario.InformacionPunteos.CargaMenuMostrarMarcador(formulario)
                    formulario.Busqueda()
                    Esperar(formulario)
                    Dim grid = Miembro(Of DataGridView)(formulario, "uxgrd")
                    grid.Sort(grid.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "IdTarea"), ComponentModel.ListSortDirection.Ascending)
                    Elegir(grid, "IdTarea", tarea)
                    Dim fila As Integer = grid.CurrentRow.Index
                    Assert.NotEqual(tarea, CInt(CType(grid.DataSource, DataTable).Rows(fila)("IdTarea")))

                    Dim punteo As DataGridViewColumn = grid.Columns("uxColumnPunteos")
                    grid.Rows(fila).Cells(punteo.Index).Value = valor
                    Invocar(formulario.InformacionPunteos, "grid_CellEndEdit", grid, New DataGridViewCellEventArgs(punteo.Index, fila))
                End Using
            End Sub)
        Assert.Empty(mensajes)
        Assert.Equal(CStr(tarea), Convert.ToString(Sql("SELECT IdPropietario FROM Marcas WHERE IdMarcadorValor = @p0", valor)))
    End Sub

    ''' <summary>
    ''' With lock checking on and no company field, the row header gets its padlock; with the
    ''' observations module on, a row whose observation count is null opens its notes and gets the
    ''' icon of none.
    ''' </summary>
    <Fact>
    Public Sub CadaFilaPintaSusIconosAunqueLeFalteUnDatoOpcional()
        Conectar()
        NuevaTarea("Pintado " & Guid.NewGuid().ToString("N").Substring(0, 8))
        Dim pintadas As New List(Of Boolean)
        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New TareasForm, lienzo As New Bitmap(200, 50), grafico As Graphics = Graphics.FromImage(lienzo)
                    formulario.InformacionObservaciones.ModuloObservacionesActivo = True
                    formulario.InformacionObservaciones.IconosLLamativos = True
                    formulario.Show()
                    formulario.Busqueda()
                    Esperar(formulario)
                    Dim grid = Miembro(Of DataGridView)(formulario, "uxgrd")
                    Dim icono As Integer = grid.Columns("uxColumnIconoObservacion").Index
                    grid.Rows(0).Cells("uxColumnNumeroObservaciones").Value = DBNull.Value
                    Invocar(formulario.InformacionObservaciones, "MostrarObservaciones", grid, New DataGridViewCellMouseEventArgs(icono, 0, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)))
                    formulario.InformacionObservaciones.CerrarFormularioObservaciones()
                    ' Hidden, so that only the paints below run.
                    formulario.Hide()
                    formulario.ComprobarBloqueoRegistros = True
                    formulario.CampoFechaBloqueo = "Fecha"
                    For Each columna As Integer In {-1, icono}
                        Dim pintado As New DataGridViewCellPaintingEventArgs(grid, grafico, New Rectangle(0, 0, 200, 50), New Rectangle(0, 0, 40, 20), 0, columna,
                            DataGridViewElementStates.Visible, Nothing, Nothing, String.Empty, grid.DefaultCellStyle, New DataGridViewAdvancedBorderStyle, DataGridViewPaintParts.All)
                        Invocar(formulario, "myDataGridView_CellPainting", grid, pintado)
                        pintadas.Add(pintado.Handled)
                    Next
                    Assert.Equal(Color.White, grid.Rows(0).Cells("uxColumnIconoObservacion").Style.BackColor)
                End Using
            End Sub)
        Assert.Empty(mensajes)
        Assert.Equal({True, True}, pintadas.ToArray())
    End Sub

    ''' <summary>
    ''' Selección de academia, opened by Enter in the Centro field of the documentation search, has
    ''' one Asignar, and the academy it assigns stays chosen in the field.
    ''' </summary>
    <Fact>
    Public Sub LaSeleccionDeAcademiaAsignaLaElegida()
        Conectar()
        Insertar("INSERT INTO Comerciales (Nombre) VALUES ('Academia de selección 1')")
        Dim academia As Integer = Insertar("INSERT INTO Comerciales (Nombre) VALUES ('Academia de selección 2')")
        Dim frm As GeneralFG.ComerialesSeleccionForm = Nothing
        Dim asignar As List(Of ToolStripButton) = Nothing
        Using control As New Documentos.DocumentacionPresencialControlForm
            control.Show()
            Dim centro = Miembro(Of BrataFen.FiltroCursos)(control, "uxFiltroCursos")
            centro.CheckBoxCentro.Checked = True

            Dim mensajes = CerrandoMensajes(
                Sub()
                    Using reloj As New Timer With {.Interval = 200}
                        AddHandler reloj.Tick, Sub()
                                                   reloj.Stop()
                                                   frm = Abierto(Of GeneralFG.ComerialesSeleccionForm)()
                                                   Esperar(frm)
                                                   Elegir(Miembro(Of DataGridView)(frm, "uxgrd"), "idcomercial", academia)
                                                   asignar = frm.ToolStripContainer.TopToolStripPanel.Controls.OfType(Of ToolStrip)().
                                                       SelectMany(Function(barra) barra.Items.OfType(Of ToolStripButton)()).Where(Function(boton) boton.ToolTipText = "Asignar").ToList()
                                                   asignar.First().PerformClick()
                                                   If frm.Visible Then frm.Close()
                                               End Sub
                        reloj.Start()
                        Teclear(centro.ComboBoxCentro, vbCr)
                    End Using
                End Sub)

            Assert.Empty(mensajes)
            Assert.Single(asignar)
            Assert.Equal(academia, CInt(centro.ComboBoxCentro.SelectedValue))
        End Using
    End Sub

    ''' <summary>
    ''' The open-windows bar follows the window brought to the front: after the other window is
    ''' activated, the button of the one behind brings it up instead of minimizing it; once
    ''' minimized, its button brings it back to its size and place.
    ''' </summary>
    <Fact>
    Public Sub LaBarraDeVentanasTraeDelanteLaVentanaDeDetras()
        Using principal As New Form With {.IsMdiContainer = True}, barra As New BarraVentanasAbiertas
            principal.Controls.Add(barra)
            Declaraciones.GLOBAL_BarraVentanasAbiertas = barra
            Try
                principal.Show()
                Dim primera As New GalvaraForm With {.Text = "Primera", .MdiParent = principal}
                Dim segunda As New GalvaraForm With {.Text = "Segunda", .MdiParent = principal}
                primera.Show()
                segunda.Show()
                primera.Activate()
                Application.DoEvents()

                barra.Items.OfType(Of ToolStripButton)().Single(Function(b) b.Text = "Segunda").PerformClick()
                Application.DoEvents()
                Assert.Equal(FormWindowState.Normal, segunda.WindowState)
                Assert.Same(segunda, principal.ActiveMdiChild)

                Dim limites As Rectangle = segunda.Bounds
                segunda.WindowState = FormWindowState.Minimized
                barra.Items.OfType(Of ToolStripButton)().Single(Function(b) b.Text = "Segunda").PerformClick()
                Assert.Equal(limites, segunda.Bounds)
            Finally
                Declaraciones.GLOBAL_BarraVentanasAbiertas = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A query thread that returns a DataSet shows on its status label, and keeps as its last count,
    ''' the rows of its main table.
    ''' </summary>
    <Fact>
    Public Sub UnaConsultaDeDataSetCuentaLasFilasDeSuTablaPrincipal()
        Conectar()
        Using formulario As New Form, barra As New StatusStrip
            Dim etiqueta As New ToolStripStatusLabel
            barra.Items.Add(etiqueta)
            Dim hilo As New Threads.ThreadConsulta(formulario, "up_ArbolConsulta_DocumentacionConsulta_Partes", New DataSet, 0)
            hilo.GestorParametros = New Datos.GestorParametros
            hilo.GestorParametros.Add("@IdCurso", 0)
            hilo.ToolStripStatusLabel = etiqueta
            Dim terminada As Boolean
            AddHandler hilo.FinBusqueda, Sub() terminada = True
            hilo.Ejecuta()
            EsperarHasta(Function() terminada)
            Dim tipos As Integer = Convert.ToInt32(Sql("SELECT COUNT(*) FROM ArbolConsultaTipos"))
            Assert.True(tipos > 0)
            Assert.Equal(tipos, hilo.RegistrosUltimaEjecucion)
            Assert.StartsWith("Registros: " & tipos & " ", etiqueta.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Buscar pressed twice at once on a query thread built without a table: the second press
    ''' cancels the search before its query runs, and the search ends cancelled and stopped. (Under
    ''' Mono an exception in the completed handler is lost instead of reaching the unhandled-error
    ''' dialog, so without an end the search just stays running.)
    ''' </summary>
    <Fact>
    Public Sub UnaBusquedaCanceladaAntesDeSuConsultaTerminaCancelada()
        Conectar()
        Using formulario As New Form, grid As New DataGridView
            formulario.Controls.Add(grid)
            Dim hilo As New Threads.ThreadConsulta(formulario, "up_ArbolConsulta_DocumentacionConsulta_Partes")
            hilo.GestorParametros = New Datos.GestorParametros
            hilo.GestorParametros.Add("@IdCurso", 0)
            hilo.DataGridView = grid
            Dim cancelada As Boolean
            AddHandler hilo.FinCancelacion, Sub() cancelada = True
            ' The worker is held at its first progress report, before its query, until the
            ' second press has asked to cancel.
            Dim contexto As New ContextoRetenido
            Threading.SynchronizationContext.SetSynchronizationContext(contexto)
            hilo.Ejecuta()
            Threading.SynchronizationContext.SetSynchronizationContext(contexto.Original)
            hilo.Ejecuta()
            contexto.Seguir.Set()
            EsperarHasta(Function() cancelada)
            Assert.True(cancelada)
            Assert.Equal(Threads.ThreadConsulta.EstadoThread.Parado, hilo.Estado)
        End Using
    End Sub

    ''' <summary>A basic thread runs a task that takes its parameter by reference and hands back what it wrote.</summary>
    <Fact>
    Public Sub UnHiloBasicoEjecutaLaTareaDeParametroPorReferencia()
        Using formulario As New Form
            Dim hilo As New Threads.ThreadBasico(formulario, New Threads.TareaBasicaParametroReferencia(Sub(ByRef valor As Object) valor = CInt(valor) + 1), 41)
            Dim terminada As Boolean
            AddHandler hilo.FinTarea, Sub() terminada = True
            hilo.Ejecuta()
            EsperarHasta(Function() terminada)
            Assert.Equal(42, CInt(hilo.Parametro))
        End Using
    End Sub

    ''' <summary>A basic thread reports itself working from the moment its task starts until it ends.</summary>
    <Fact>
    Public Sub UnHiloBasicoEstaTrabajandoMientrasCorreSuTarea()
        Using formulario As New Form, seguir As New Threading.ManualResetEventSlim
            Dim hilo As New Threads.ThreadBasico(formulario, New Threads.TareaBasica(Sub() seguir.Wait(30000)))
            Dim terminada As Boolean
            AddHandler hilo.FinTarea, Sub() terminada = True
            hilo.Ejecuta()
            Dim estado As Threads.ThreadBasico.EstadoThread = hilo.Estado
            seguir.Set()
            EsperarHasta(Function() terminada)
            Assert.Equal(Threads.ThreadBasico.EstadoThread.Trabajando, estado)
            Assert.Equal(Threads.ThreadBasico.EstadoThread.Parado, hilo.Estado)
        End Using
    End Sub

    ''' <summary>A basic thread whose task fails shows the task's error, and still ends its task.</summary>
    <Fact>
    Public Sub UnHiloBasicoCuyaTareaFallaMuestraElError()
        Using formulario As New Form
            Dim hilo As New Threads.ThreadBasico(formulario, New Threads.TareaBasicaRetorno(Function() As Object
                                                                                               Throw New InvalidOperationException("La tarea de prueba ha fallado")
                                                                                           End Function))
            Dim terminada As Boolean
            AddHandler hilo.FinTarea, Sub() terminada = True
            Dim mensajes As List(Of String) = CerrandoMensajes(Sub()
                                                                   hilo.Ejecuta()
                                                                   EsperarHasta(Function() terminada)
                                                               End Sub)
            Assert.True(terminada)
            Assert.Contains(mensajes, Function(m) m.Contains("La tarea de prueba ha fallado"))
        End Using
    End Sub

End Class
