Imports Xunit
Imports Recursos
Imports Recursos.Comun
Imports FG = BrataFen.ComunFG.Datos

''' <summary>
''' The jobs that read and write the program's database (db/trabajos.sql), through the SqlServer
''' stand-in: tasks and their time entries (006_ZalviVio), the documentation states (001_Documentos)
''' and the course and export helpers of BrataFen.ComunFG.Datos. Each test adds the rows it needs.
''' </summary>
<Collection("GLOBAL_Conexion")>
Public Class TrabajosTests

#Region "Tareas (006_ZalviVio)"

    ''' <summary>A project of a new solicitant, and a person of that solicitant's staff.</summary>
    Private Shared Function NuevoProyecto(codigo As String) As Integer
        Return Insertar("INSERT INTO Proyectos (Codigo, Nombre, IdSolicitante) VALUES (@p0, 'Proyecto de pruebas', @p1)", codigo, New Random().Next(100000, Integer.MaxValue))
    End Function

    Private Shared Function NuevaPersona(proyecto As Integer, nombre As String) As Integer
        Return Insertar("INSERT INTO ClientesPersonal (IdSolicitante, Nombre, Apellidos) SELECT IdSolicitante, @p1, 'Pruebas' FROM Proyectos WHERE IdProyecto = @p0", proyecto, nombre)
    End Function

    Private Shared Sub AbrirTarea(formulario As ZalviVio.TareasModiForm)
        formulario.Show()
        Application.DoEvents()
        formulario.PreguntarAlGuardar = False
    End Sub

    ''' <summary>
    ''' A new task is saved through the form's links with the values chosen in its lists; opened
    ''' again on its id it shows them, and a change is saved over the same task.
    ''' </summary>
    <Fact>
    Public Sub GuardarTareaLaInsertaYAlAbrirlaDeNuevoLaModifica()
        Conectar()
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim proyecto As Integer = NuevoProyecto("P" & marca)
        Dim fase As Integer = Insertar("INSERT INTO FasesProyectos (IdProyecto, Codigo, Nombre) VALUES (@p0, 'F1', 'Análisis')", proyecto)
        Dim creador As Integer = NuevaPersona(proyecto, "Creador " & marca)
        Dim asignada As Integer = NuevaPersona(proyecto, "Asignada " & marca)
        Dim tipo As Integer = Insertar("INSERT INTO TareasTipos (Nombre) VALUES (@p0)", "Tipo " & marca)
        Dim idTarea As Integer

        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New ZalviVio.TareasModiForm
                    AbrirTarea(formulario)
                    Miembro(Of LabelCombo)(formulario, "uxcmbProyecto").Valor = proyecto
                    Miembro(Of LabelCombo)(formulario, "uxcmbFase").Valor = fase
                    Miembro(Of LabelCombo)(formulario, "uxcmbCreadaPor").Valor = creador
                    Miembro(Of LabelCombo)(formulario, "uxcmbAsignadaA").Valor = asignada
                    Miembro(Of LabelCombo)(formulario, "uxcmbTipoTarea").Valor = tipo
                    Miembro(Of LabelText)(formulario, "uxtxtDescripcion").Valor = "Tarea " & marca
                    formulario.GuardarDatosInterno()
                    idTarea = formulario.Id
                End Using
            End Sub)
        Assert.Empty(mensajes)
        Assert.True(idTarea > 0)
        Dim tarea As DataRow = Datos.SelectRegistro("up_fx_Tareas_Select", "@IdTarea", idTarea)
        Assert.Equal("Tarea " & marca, tarea("Descripcion"))
        Assert.Equal({proyecto, fase, creador, asignada, tipo},
                     {CInt(tarea("IdProyecto")), CInt(tarea("IdFase")), CInt(tarea("IdCreadaClientePersonal")), CInt(tarea("IdAsignadaClientePersonal")), CInt(tarea("IdTareaTipo"))})
        Assert.Equal(Today, CDate(tarea("Fecha")).Date)

        mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New ZalviVio.TareasModiForm With {.Id = idTarea}
                    AbrirTarea(formulario)
                    Assert.Equal(asignada, CInt(Miembro(Of LabelCombo)(formulario, "uxcmbAsignadaA").Valor))
                    Dim descripcion = Miembro(Of LabelText)(formulario, "uxtxtDescripcion")
                    Assert.Equal("Tarea " & marca, descripcion.Valor)
                    descripcion.Valor = "Tarea " & marca & " revisada"
                    formulario.GuardarDatosInterno()
                End Using
            End Sub)
        Assert.Empty(mensajes)
        Dim tareas As DataTable = Datos.Select("up_fx_Tareas_Select", "@IdProyecto", proyecto)
        Assert.Equal(1, tareas.Rows.Count)
        Assert.Equal(idTarea, CInt(tareas.Rows(0)("IdTarea")))
        Assert.Equal("Tarea " & marca & " revisada", tareas.Rows(0)("Descripcion"))
        Assert.Equal(asignada, CInt(tareas.Rows(0)("IdAsignadaClientePersonal")))
    End Sub

    ''' <summary>
    ''' A new task's real hours are saved as its first time entry, on its start date: real hours
    ''' past a day's 8 hours stop the save with the reason on the real hours, as that entry would
    ''' be refused.
    ''' </summary>
    <Fact>
    Public Sub TareaNuevaConMasHorasRealesQueLaJornadaNoSeValida()
        Conectar()
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim proyecto As Integer = NuevoProyecto("R" & marca)
        Dim persona As Integer = NuevaPersona(proyecto, "Reales " & marca)
        Dim tipo As Integer = Insertar("INSERT INTO TareasTipos (Nombre) VALUES (@p0)", "Tipo " & marca)

        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New ZalviVio.TareasModiForm
                    AbrirTarea(formulario)
                    Miembro(Of LabelCombo)(formulario, "uxcmbProyecto").Valor = proyecto
                    Miembro(Of LabelCombo)(formulario, "uxcmbCreadaPor").Valor = persona
                    Miembro(Of LabelCombo)(formulario, "uxcmbAsignadaA").Valor = persona
                    Miembro(Of LabelCombo)(formulario, "uxcmbTipoTarea").Valor = tipo
                    Miembro(Of LabelText)(formulario, "uxtxtDescripcion").Valor = "Tarea " & marca
                    Dim inicio = Miembro(Of LabelDate)(formulario, "uxpckFechaInicio").DateTimePicker
                    inicio.Checked = True
                    inicio.Value = Today.AddDays(-1)
                    Application.DoEvents()
                    Dim reales = Miembro(Of LabelNumeric)(formulario, "uxnudHorasReales")
                    Assert.True(reales.Enabled)
                    Dim errores = Miembro(Of ErrorProvider)(formulario, "uxErrorProvider")

                    reales.Valor = 9D
                    Assert.False(formulario.ValidarDatos())
                    Assert.NotEqual(String.Empty, errores.GetError(reales))

                    reales.Valor = 2D
                    Assert.True(formulario.ValidarDatos())
                    Assert.Equal(String.Empty, errores.GetError(reales))
                End Using
            End Sub)
        Assert.Empty(mensajes)
    End Sub

    ''' <summary>
    ''' A time entry is refused when, with the hours already entered that day for the tasks of the
    ''' person it is assigned to, it passes 8 hours; other days, and the entry being edited, don't
    ''' count.
    ''' </summary>
    <Fact>
    Public Sub TiempoDeTareaRechazaMasDeOchoHorasDeUnaPersonaEnUnDia()
        Conectar()
        Dim dia As Date = #3/2/2026#
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim proyecto As Integer = NuevoProyecto("J" & marca)
        Dim persona As Integer = NuevaPersona(proyecto, "Jornada " & marca)
        Dim tarea As Integer = Insertar("INSERT INTO Tareas (IdAsignadaClientePersonal, Descripcion, Fecha) VALUES (@p0, 'Con tiempos', @p1)", persona, dia)
        Dim tiempo As Integer = Insertar("INSERT INTO TareasTiempos (IdTarea, Fecha, NumeroHoras, Comentario) VALUES (@p0, @p1, 6, '')", tarea, dia)

        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New ZalviVio.TareasModiForm
                    AbrirTarea(formulario)
                    Miembro(Of LabelCombo)(formulario, "uxcmbProyecto").Valor = proyecto
                    Miembro(Of LabelCombo)(formulario, "uxcmbAsignadaA").Valor = persona
                    Dim errores = Miembro(Of ErrorProvider)(formulario, "uxErrorProvider")
                    Dim horas = Miembro(Of Control)(formulario, "uxnudHorasTiempo")
                    Dim validar = Function(numero As Decimal, fecha As Date) CBool(Invocar(formulario, "ValidarDatosTiempos", numero, fecha))

                    Assert.False(validar(3D, dia))
                    Assert.Equal("No puede introducir más de 8 horas por día.", errores.GetError(horas))
                    Assert.True(validar(2D, dia))
                    Assert.Equal(String.Empty, errores.GetError(horas))
                    Assert.True(validar(3D, dia.AddDays(1)))

                    formulario.IdTareaTiempo = tiempo
                    Assert.True(validar(8D, dia))
                End Using
            End Sub)
        Assert.Empty(mensajes)
    End Sub

    ''' <summary>
    ''' One digit typed over the 0,00 of a new task's estimated hours is the hours the form reads.
    ''' </summary>
    <Fact>
    Public Sub UnaCifraTecleadaEnLasHorasEsSuValor()
        Conectar()
        Using formulario As New ZalviVio.TareasModiForm
            AbrirTarea(formulario)
            Dim horas = Miembro(Of LabelNumeric)(formulario, "uxnudHorasEstimadas")
            horas.NumericUpDown.Select()
            Teclear(horas.NumericUpDown, "3")
            Assert.Equal(3D, horas.Valor)
        End Using
    End Sub

    ''' <summary>
    ''' A letter typed in a search-as-you-type list picks the first item that starts with it; in
    ''' the empty list of a project with no staff it finds nothing, with no error.
    ''' </summary>
    <Fact>
    Public Sub TeclearEnUnaListaEligeLaPrimeraQueEmpiezaPorLoTecleado()
        Conectar()
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim proyecto As Integer = NuevoProyecto("L" & marca)
        NuevaPersona(proyecto, "Ana")
        Dim bruno As Integer = NuevaPersona(proyecto, "Bruno")
        Dim sinPersonal As Integer = NuevoProyecto("V" & marca)

        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New ZalviVio.TareasModiForm
                    AbrirTarea(formulario)
                    Dim proyectos = Miembro(Of LabelCombo)(formulario, "uxcmbProyecto")
                    Dim asignada = Miembro(Of LabelCombo)(formulario, "uxcmbAsignadaA")
                    proyectos.Valor = proyecto
                    Teclear(asignada.ComboBox, "b")
                    Assert.Equal(bruno, CInt(asignada.Valor))

                    proyectos.Valor = sinPersonal
                    Teclear(asignada.ComboBox, "b")
                    Assert.Equal(-1, asignada.ComboBox.SelectedIndex)
                End Using
            End Sub)
        Assert.Empty(mensajes)
    End Sub

#End Region

#Region "Documentación (001_Documentos)"

    ''' <summary>
    ''' Marking the selected documents of the students as received and saving stores the state of
    ''' each one: the record already there is updated, a missing one is added, and an empty cell
    ''' (a document not asked of that student) is left alone.
    ''' </summary>
    <Fact>
    Public Sub MarcarDocumentacionRecibidaLaGuardaPorAlumno()
        Conectar()
        Dim documentacion As Integer = Insertar("INSERT INTO DocumentacionNecesariaCurso (Nombre) VALUES ('Copia del DNI')")
        Dim alumnos As Integer() = {documentacion * 10 + 1, documentacion * 10 + 2, documentacion * 10 + 3}
        Dim registro = Function(alumno As Integer) Datos.SelectRegistro("up_fx_DocumentacionRegistro_Select", "@IdAlumnoCurso", alumno, "@IdDocumentacion", documentacion)
        Dim pedida As New Datos.GestorParametros
        pedida.Add("@IdDocumentacion", documentacion)
        pedida.Add("@IdAlumnoCurso", alumnos(0))
        pedida.Add("@Recibido", 0)
        Datos.Execute("up_fx_DocumentacionRegistro_InsertYUpdate", pedida)
        Dim anterior As Integer = CInt(registro(alumnos(0))("IdDocumentacionRegistro"))

        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New Documentos.DocumentacionPresencialControlDetalleForm
                    ' The states the form's Load reads before its search.
                    formulario.GetType().GetField("myDataTableEstadosDocumentacion", Privado).SetValue(formulario, Datos.Select("up_fx_DocumentacionRegistro_Estados_Select"))
                    Dim grid = Miembro(Of DataGridView)(formulario, "uxgrdAlumnos")
                    Dim columnaId = Miembro(Of DataGridViewColumn)(formulario, "uxColumnIdAlumnoCurso")
                    Dim columnaDocumento As New DataGridViewTextBoxColumn With {.Name = "Documentacion" & documentacion, .Tag = documentacion}
                    grid.Columns.Add(columnaDocumento)
                    For Each par In {Tuple.Create(alumnos(0), "0"), Tuple.Create(alumnos(1), "4"), Tuple.Create(alumnos(2), "")}
                        Dim fila = grid.Rows(grid.Rows.Add())
                        fila.Cells(columnaId.Index).Value = par.Item1
                        fila.Cells(columnaDocumento.Index).Value = par.Item2
                        fila.Cells(columnaDocumento.Index).Selected = True
                    Next

                    Invocar(formulario, "MarcarSeleccionadoComo", Miembro(Of ToolStripButton)(formulario, "uxToolStripButtonAlumnosTodaSeleccionadaRecibida"), EventArgs.Empty)
                    Invocar(formulario, "GuardarDatos")
                End Using
            End Sub)

        Assert.Empty(mensajes)
        Assert.Equal(anterior, CInt(registro(alumnos(0))("IdDocumentacionRegistro")))
        Assert.Equal(3, CInt(registro(alumnos(0))("Recibido")))
        Assert.Equal(3, CInt(registro(alumnos(1))("Recibido")))
        Assert.Equal("Copia del DNI", registro(alumnos(1))("DescripcionDocumentacion"))
        Assert.Null(registro(alumnos(2)))
    End Sub

#End Region

#Region "BrataFen.ComunFG.Datos"

    <Fact>
    Public Sub CambiarEstadoCursoGuardaElEstadoDelCurso()
        Conectar()
        Dim curso As Integer = Insertar("INSERT INTO Cursos (IdAccion, CodCurso) VALUES (0, 'EST')")

        FG.CambiarEstadoCurso(curso, FG.EstadoCurso.Justificado)
        Assert.Equal(5, Convert.ToInt32(Sql("SELECT EstadoCur FROM Cursos WHERE IdCurso = @p0", curso)))
        FG.CambiarEstadoCurso(curso, FG.EstadoCurso.Fase2_Concluido)
        Assert.Equal(4, Convert.ToInt32(Sql("SELECT EstadoCur FROM Cursos WHERE IdCurso = @p0", curso)))
    End Sub

    ''' <summary>
    ''' The academies list fills the ComboBox with the procedure's rows (name shown, id as value,
    ''' the first one chosen); a user of type 4 sees only the FETE academies.
    ''' </summary>
    <Fact>
    Public Sub CargaAcademiasLlenaElComboYAlUsuarioTipo4SoloLasFete()
        Conectar()
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim fete As Integer = Insertar("INSERT INTO Comerciales (Nombre, AcademiaFete) VALUES (@p0, 1)", "Fete " & marca)
        Dim otra As Integer = Insertar("INSERT INTO Comerciales (Nombre, AcademiaFete) VALUES (@p0, 0)", "Otra " & marca)

        For Each tipoUsuario In {1, 4}
            Declaraciones.GLOBAL_IdTipoUsuario = tipoUsuario
            Using combo As New ComboBox With {.BindingContext = New BindingContext}
                Dim tabla As DataTable = FG.CargaAcademias(combo)

                Assert.Equal(tabla.Rows.Count, combo.Items.Count)
                Assert.Equal(0, combo.SelectedIndex)
                Assert.Equal(CStr(tabla.Rows(0)("nombre")), combo.Text)
                Dim valores = Enumerable.Range(0, combo.Items.Count).Select(Function(i) CInt(DirectCast(combo.Items(i), DataRowView)("idcomercial"))).ToList()
                Assert.Contains(fete, valores)
                Assert.Equal(tipoUsuario <> 4, valores.Contains(otra))
            End Using
        Next
    End Sub

    ''' <summary>
    ''' The links of a project in a centre and call go to a CSV file with the query's column names
    ''' as header, ";" between fields, and ";" and line breaks inside a field made harmless. Opening
    ''' the file through the shell fails here (no program for .csv): its error is the one message.
    ''' </summary>
    <Fact>
    Public Sub GenerarExcelVinculosConcretosEscribeLasFilasEnCsv()
        Conectar()
        Dim convocatoria As Integer = New Random().Next(100000, Integer.MaxValue)
        Insertar("INSERT INTO VinculosConcretos (IdProyectoCentroConvocatoria, Alumno, Nif, Empresa, Observaciones) VALUES (@p0, 'Ana Pérez', '12345678Z', 'Talleres Sur', @p1)",
                 convocatoria, "A;B" & vbCrLf & "C")
        Insertar("INSERT INTO VinculosConcretos (IdProyectoCentroConvocatoria, Alumno) VALUES (@p0, 'Luis Gil')", convocatoria)
        Dim carpeta As String = WindowsAPI.CogerCarpetaTemporalGalvara()
        Dim antes As New HashSet(Of String)(IO.Directory.GetFiles(carpeta, "exportacion*.csv"))

        Dim mensajes = CerrandoMensajes(Sub() FG.GenerarExcelVinculosConcretos(convocatoria))

        Dim nuevos = IO.Directory.GetFiles(carpeta, "exportacion*.csv").Where(Function(f) Not antes.Contains(f)).ToList()
        Assert.Single(nuevos)
        Assert.Equal({"Alumno;Nif;Empresa;FechaVinculo;Observaciones", "Ana Pérez;12345678Z;Talleres Sur;;A.B C", "Luis Gil;;;;"},
                     IO.File.ReadAllLines(nuevos(0), Text.Encoding.Default))
        Assert.True(mensajes.Count <= 1)
        IO.File.Delete(nuevos(0))
    End Sub

#End Region

End Class
