Imports ClosedXML.Excel
Imports Xunit
Imports Recursos
Imports Recursos.Comun
Imports Documentos

''' <summary>
''' The documentation control of courses (001_Documentos) through the SqlServer stand-in: the
''' course search, the course documentation and the course shipments. Each test adds its rows.
''' </summary>
<Collection("GLOBAL_Conexion")>
Public Class DocumentacionControlTests

    ''' <summary>A course of a new plan and action, in state 4 (Ejecutado).</summary>
    Private Shared Function NuevoCurso(codigo As String) As Integer
        Dim plan As Integer = Insertar("INSERT INTO PlanesFormativos (CodigoPlan, Nombre, `IdAño`, TipoPlan) VALUES (@p0, 'Plan de pruebas', 2025, 2)", codigo)
        Dim accion As Integer = Insertar("INSERT INTO AccionesFormativas (IdPlan, Codigo, Denominacion) VALUES (@p0, 'A1', 'Acción de pruebas')", plan)
        Return Insertar("INSERT INTO Cursos (IdAccion, CodCurso, EstadoCur, FechaInicio) VALUES (@p0, @p1, 4, '2025-03-03')", accion, codigo)
    End Function

    ''' <summary>A one-page PDF holding the text.</summary>
    Private Shared Function Pdf(texto As String) As Byte()
        Using memoria As New IO.MemoryStream
            Dim documento As New iTextSharp.text.Document()
            iTextSharp.text.pdf.PdfWriter.GetInstance(documento, memoria)
            documento.Open()
            documento.Add(New iTextSharp.text.Paragraph(texto))
            documento.Close()
            Return memoria.ToArray()
        End Using
    End Function

    ''' <summary>The control form's search of the courses of the delivery note; the grid of those found.</summary>
    Private Shared Function BuscarCursos(formulario As DocumentacionPresencialControlForm, albaran As String) As DataGridView
        Miembro(Of CheckBox)(formulario, "uxchkAlbaran").Checked = True
        Miembro(Of TextBox)(formulario, "uxtxtAlbaran").Text = albaran
        Invocar(formulario, "Busqueda")
        Dim hilo = Miembro(Of Threads.ThreadConsulta)(formulario, "myThreadConsulta")
        EsperarHasta(Function() hilo.Estado = Threads.ThreadConsulta.EstadoThread.Parado)
        Return Miembro(Of DataGridView)(formulario, "uxgrdCursos")
    End Function

    ''' <summary>The control form opens with the default course states selected in its filter.</summary>
    <Fact>
    Public Sub ElControlAbreConLosEstadosPorDefectoSeleccionados()
        Conectar()
        Using formulario As New DocumentacionPresencialControlForm
            formulario.Show()
            Application.DoEvents()
            Dim estados = Miembro(Of BrataFen.FiltroCursos)(formulario, "uxFiltroCursos").ListBoxEstado

            Assert.Equal("2,3,4,5,7", ControlUX.CreaListaEnteros(estados, ",", True))
        End Using
    End Sub

    ''' <summary>
    ''' The delivery-note box, hidden until its checkbox is ticked, shows beside the checkbox in the
    ''' form fitted to the window (its filter group narrower than designed).
    ''' </summary>
    <Fact>
    Public Sub ElNumeroDeAlbaranSeVeJuntoASuCasillaEnElFormularioAjustado()
        Conectar()
        Using formulario As New DocumentacionPresencialControlForm
            formulario.Show()
            Application.DoEvents()
            Dim casilla = Miembro(Of CheckBox)(formulario, "uxchkAlbaran")
            casilla.Checked = True

            Assert.InRange(Miembro(Of TextBox)(formulario, "uxtxtAlbaran").Left - casilla.Right, 0, 20)
        End Using
    End Sub

    ''' <summary>
    ''' The course search filters by what the form sends (here centre, delivery note and "pending
    ''' review", beside the default states) and gives the columns the reports read.
    ''' </summary>
    <Fact>
    Public Sub LaBusquedaDeCursosFiltraPorLosFiltrosMarcados()
        Conectar()
        Dim centro As Integer = Insertar("INSERT INTO Comerciales (Nombre) VALUES ('Academia de pruebas')")
        Dim revisar As Integer = NuevoCurso("CB1")
        Dim recibido As Integer = NuevoCurso("CB2")
        Dim otroCentro As Integer = NuevoCurso("CB3")
        Sql("UPDATE Cursos SET IdComercial = @p0, NAlbaranDoc = 'ALB-T' WHERE IdCurso IN (@p1, @p2)", centro, revisar, recibido)
        Sql("UPDATE Cursos SET NAlbaranDoc = 'ALB-T' WHERE IdCurso = @p0", otroCentro)
        Sql("INSERT INTO DocumentacionEnvioCurso (IdCurso, NumRecepcion, FechaRecepcion) VALUES (@p0, 1, '2025-05-01')", revisar)
        Sql("INSERT INTO DocumentacionEnvioCurso (IdCurso, NumRecepcion, FechaRecepcion, FechaVerificacion) VALUES (@p0, 1, '2025-05-01', '2025-05-03')", recibido)

        Using formulario As New DocumentacionPresencialControlForm
            formulario.Show()
            Dim cursos = Miembro(Of BrataFen.FiltroCursos)(formulario, "uxFiltroCursos")
            cursos.CheckBoxCentro.Checked = True
            cursos.ComboBoxCentro.SelectedValue = centro
            Miembro(Of CheckBox)(formulario, "uxchkAlbaran").Checked = True
            Miembro(Of TextBox)(formulario, "uxtxtAlbaran").Text = "ALB-T"
            Miembro(Of CheckBox)(formulario, "uxchkPendienteRevisar").Checked = True

            Invocar(formulario, "Busqueda")
            Dim hilo = Miembro(Of Threads.ThreadConsulta)(formulario, "myThreadConsulta")
            EsperarHasta(Function() hilo.Estado = Threads.ThreadConsulta.EstadoThread.Parado)

            Dim encontrados = CType(Miembro(Of DataGridView)(formulario, "uxgrdCursos").DataSource, DataTable)
            Assert.Equal({revisar}, encontrados.Rows.Cast(Of DataRow).Select(Function(f) CInt(f("IdCurso"))).ToArray())
            Assert.Equal("2025 / CB1 / A1 / CB1", encontrados.Rows(0)("AñoPlanAccionCurso"))
            For Each columna In {"CodAutonomico", "NombreSolicitante", "LugarImparticion"}
                Assert.True(encontrados.Columns.Contains(columna), columna)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The state chosen for a course document in the course documentation form is saved (a record
    ''' is added for a document that had none), and the detail form that opened it shows it.
    ''' </summary>
    <Fact>
    Public Sub ElEstadoDeUnDocumentoDelCursoSeGuardaYSeVeEnElRegistro()
        Conectar()
        Dim curso As Integer = NuevoCurso("CM1")
        Dim documento As Integer = Insertar("INSERT INTO DocumentacionNecesariaCurso (Nombre, IdDocumentacionNecesariaCursoTipo, IdCurso) VALUES ('Acta final', 1, @p0)", curso)

        Using detalle As New DocumentacionPresencialControlDetalleForm With {.IdCurso = curso}
            detalle.Show()
            Invocar(detalle, "DocumentacionCurso", Nothing, EventArgs.Empty)
            Dim edicion = Miembro(Of DocumentacionPresencialCursoModiForm)(detalle, "myDocumentacionPresencialCursoModiForm")
            Dim documentos = Miembro(Of DataGridView)(edicion, "uxgrdDocumentos")
            Dim estado = Miembro(Of DataGridViewColumn)(edicion, "uxColumnEstadoDocumentacion")
            documentos.CurrentCell = documentos.Rows.Cast(Of DataGridViewRow).Single(Function(f) CInt(CType(f.DataBoundItem, DataRowView)("iddocumentacionnecesariacurso")) = documento).Cells(estado.Index)
            documentos.BeginEdit(True)
            CType(documentos.EditingControl, ComboBox).SelectedIndex = 3
            documentos.EndEdit()

            Dim mensajes = RespondiendoSi(Sub() Invocar(edicion, "uxbtnGuardar_Click", Nothing, EventArgs.Empty))

            Assert.Empty(mensajes)
            Assert.Equal(3, CInt(Sql("SELECT Recibido FROM DocumentacionRegistro WHERE IdCurso = @p0 AND IdDocumentacion = @p1", curso, documento)))
            Dim cursos = Miembro(Of DataGridView)(detalle, "uxgrdCurso")
            Assert.Equal("3", CStr(cursos.Rows(0).Cells("uxColumnCurso" & documento).Value))
        End Using
    End Sub

    ''' <summary>
    ''' A new shipment of a course takes the reception number of the last shipment of its lot (the
    ''' courses of its plan), 1 for the first of the lot, and can be saved with it.
    ''' </summary>
    <Fact>
    Public Sub UnEnvioNuevoTomaElNumeroDelUltimoDeSuLote()
        Conectar()
        Dim primero As Integer = NuevoCurso("CE1")
        Dim mensajes As New List(Of String)
        For Each esperado In {1, 1}
            Using envio As New DocumentacionEnvioCursoPresencialModiForm With {.IdCurso = primero}
                envio.Show()
                Assert.Equal(CStr(esperado), Miembro(Of TextBox)(envio, "uxtxtNumRecepcion").Text)
                mensajes.AddRange(RespondiendoSi(Sub() Invocar(envio, "uxButtonGuardar_Click", Nothing, EventArgs.Empty)))
            End Using
        Next
        Dim plan As Object = Sql("SELECT a.IdPlan FROM Cursos c JOIN AccionesFormativas a ON a.IdAccion = c.IdAccion WHERE c.IdCurso = @p0", primero)
        Dim accion As Integer = Insertar("INSERT INTO AccionesFormativas (IdPlan, Codigo, Denominacion) VALUES (@p0, 'A2', 'Otra acción')", plan)
        Dim segundo As Integer = Insertar("INSERT INTO Cursos (IdAccion, CodCurso, EstadoCur) VALUES (@p0, 'CE2', 4)", accion)
        Sql("UPDATE DocumentacionEnvioCurso SET NumRecepcion = 7 WHERE IdCurso = @p0", primero)

        Using envio As New DocumentacionEnvioCursoPresencialModiForm With {.IdCurso = segundo}
            envio.Show()
            Assert.Equal("7", Miembro(Of TextBox)(envio, "uxtxtNumRecepcion").Text)
        End Using
        Assert.Empty(mensajes)
        Assert.Equal(2L, Convert.ToInt64(Sql("SELECT COUNT(*) FROM DocumentacionEnvioCurso WHERE IdCurso = @p0", primero)))
    End Sub

    ''' <summary>
    ''' Combinar pdf of the course's students and of the course ("De cursos") ends in one PDF holding
    ''' the pages of their files: the students' (owner type 15) and the course's own (type 11).
    ''' </summary>
    <Fact>
    Public Sub CombinarPdfDeLosAlumnosYDelCursoDaUnSoloPdf()
        Conectar()
        Dim curso As Integer = NuevoCurso("CP1")
        Dim archivo = Function(nombre As String) Insertar("INSERT INTO Archivos (Documento, Archivo, Nombre, ModoTrabajo, ModoGuardado) VALUES (@p0, @p1, @p2, 1, 2)", nombre & ".pdf", Pdf(nombre), nombre)
        For Each nombre In {"Ficha uno", "Ficha dos"}
            Dim alumno As Integer = Insertar("INSERT INTO Alumnos (Nombre) VALUES (@p0)", nombre)
            Dim matricula As Integer = Insertar("INSERT INTO AlumnosCurso (IdCurso, IdAlumno) VALUES (@p0, @p1)", curso, alumno)
            Sql("INSERT INTO ArchivosPropietarios (IdArchivo, IdTipoPropietario, IdPropietario) VALUES (@p0, 15, @p1)", archivo(nombre), matricula)
        Next
        Sql("INSERT INTO ArchivosPropietarios (IdArchivo, IdTipoPropietario, IdPropietario) VALUES (@p0, 11, @p1)", archivo("Acta del curso"), curso)
        Dim combinado As String = IO.Path.Combine(IO.Path.GetTempPath(), "Combinado" & curso & ".pdf")
        Using seleccion As New DocumentacionSeleccionaPropietariosModiForm With {.CadenaIdsCursos = CStr(curso)}
            seleccion.Show()
            Miembro(Of CheckBox)(seleccion, "uxchkAlumnosCurso").Checked = True
            Miembro(Of CheckBox)(seleccion, "uxchkCursos").Checked = True
            ' The user saves the combined PDF where the save dialog asks. Mono's dialog opens on the
            ' desktop folder and stops on a warning box when a fresh machine has none.
            IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
            Using reloj As New Timer With {.Interval = 300}
                AddHandler reloj.Tick, Sub()
                                           For Each dialogo As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "DialogForm").ToList()
                                               Dim dialogoGuardar As Object = dialogo.GetType().GetField("owner", Privado).GetValue(dialogo)
                                               CType(GetType(FileDialog).GetField("fileNameComboBox", Privado).GetValue(dialogoGuardar), ComboBox).Text = combinado
                                               CType(GetType(FileDialog).GetField("openSaveButton", Privado).GetValue(dialogoGuardar), Button).PerformClick()
                                           Next
                                       End Sub
                reloj.Start()
                seleccion.GuardarOtrosDatos()
            End Using
            For Each archivos In Application.OpenForms.OfType(Of General.Archivos2VariosTiposPropietariosForm).ToList()
                archivos.Dispose()
            Next
        End Using

        Dim lector As New iTextSharp.text.pdf.PdfReader(combinado)
        Assert.Equal(3, lector.NumberOfPages)
        Dim paginas As String = String.Concat(Enumerable.Range(1, 3).Select(Function(p) Text.Encoding.ASCII.GetString(lector.GetPageContent(p))))
        Assert.Contains("(Ficha uno)", paginas)
        Assert.Contains("(Ficha dos)", paginas)
        Assert.Contains("(Acta del curso)", paginas)
        lector.Close()
    End Sub

    ''' <summary>
    ''' The Excel reports of the courses selected among those found: the course documentation gives
    ''' each document's state by its name, and Documentación pendiente gives one workbook per course
    ''' holding that course's documents only.
    ''' </summary>
    <Fact>
    Public Sub LosExcelDeLosCursosSeleccionadosDanLosEstadosPorSuNombreYCadaCursoSusDocumentos()
        Conectar()
        Dim primero As Integer = NuevoCurso("CX1")
        Dim segundo As Integer = NuevoCurso("CX2")
        Sql("UPDATE Cursos SET NAlbaranDoc = CONCAT('ALB-X', @p0) WHERE IdCurso IN (@p0, @p1)", primero, segundo)
        For Each documento In {New With {.Curso = primero, .Nombre = "Acta", .Recibido = CObj(3)},
                               New With {.Curso = primero, .Nombre = "Parte", .Recibido = CObj(1)},
                               New With {.Curso = segundo, .Nombre = "Acta", .Recibido = CObj(Nothing)}}
            Dim id As Integer = Insertar("INSERT INTO DocumentacionNecesariaCurso (Nombre, IdDocumentacionNecesariaCursoTipo, IdCurso) VALUES (@p0, 1, @p1)", documento.Nombre, documento.Curso)
            If documento.Recibido IsNot Nothing Then Sql("INSERT INTO DocumentacionRegistro (IdDocumentacion, IdCurso, Recibido) VALUES (@p0, @p1, @p2)", id, documento.Curso, documento.Recibido)
        Next
        Dim antes As DateTime = DateTime.Now.AddSeconds(-1)

        Using formulario As New DocumentacionPresencialControlForm
            formulario.Show()
            BuscarCursos(formulario, "ALB-X" & primero).SelectAll()
            Assert.Empty(CerrandoMensajes(Sub()
                                              Invocar(formulario, "ExcelDocumentacionCurso", Nothing, EventArgs.Empty)
                                              Invocar(formulario, "ExcelDocumentacionPendiente", Nothing, EventArgs.Empty)
                                          End Sub))
        End Using

        Using xl As New XLWorkbook(LibrosMostrados("Libro*.xlsx", antes).Last())
            Dim hoja = xl.Worksheet(1)
            Dim estado = Function(fila As Integer, documento As String) hoja.Cell(fila, hoja.Row(4).CellsUsed().Single(Function(c) c.GetString() = documento).Address.ColumnNumber).GetString()
            Assert.Equal({"Recibida", "Revisada OK", "No recibida"}, {estado(5, "Acta"), estado(5, "Parte"), estado(6, "Acta")})
        End Using
        Dim documentos = LibrosMostrados("InformeDocumentacionPendiente*.xlsx", antes).Select(
            Function(libro)
                Using xl As New XLWorkbook(libro)
                    Return String.Join("|", xl.Worksheet(1).Row(13).CellsUsed().Where(Function(c) c.Address.ColumnNumber > 11).Select(Function(c) c.GetString()))
                End Using
            End Function)
        Assert.Equal({"Acta|Parte", "Acta"}, documentos)
    End Sub

    ''' <summary>
    ''' In the documentation detail, the state chosen for a student below the first one is saved,
    ''' with a record added for a document that had none.
    ''' </summary>
    <Fact>
    Public Sub ElEstadoElegidoParaElSegundoAlumnoSeGuardaEnElDetalle()
        Conectar()
        Dim curso As Integer = NuevoCurso("CA2")
        For Each nombre In {"Alba", "Bruno"}
            Sql("INSERT INTO AlumnosCurso (IdCurso, IdAlumno) VALUES (@p0, @p1)", curso, Insertar("INSERT INTO Alumnos (Nombre, Apellidos) VALUES (@p0, 'Prueba')", nombre))
        Next
        Dim documento As Integer = Insertar("INSERT INTO DocumentacionNecesariaCurso (Nombre, IdDocumentacionNecesariaCursoTipo, IdCurso) VALUES ('Ficha', 2, @p0)", curso)

        Dim segunda As Integer
        Using detalle As New DocumentacionPresencialControlDetalleForm With {.IdCurso = curso}
            detalle.Show()
            Dim alumnos = Miembro(Of DataGridView)(detalle, "uxgrdAlumnos")
            Dim columna As Integer = alumnos.Columns("uxColumnAlumno" & documento).Index
            segunda = CInt(alumnos.Rows(1).Cells("uxColumnIdAlumnoCurso").Value)
            alumnos.CurrentCell = alumnos.Rows(1).Cells(columna)
            Invocar(detalle, "EditarDocumentacion", alumnos, New DataGridViewCellEventArgs(columna, 1))
            CType(alumnos.EditingControl, ComboBox).SelectedIndex = 3
            Assert.Empty(RespondiendoSi(Sub() Invocar(detalle, "GuardarDatos")))
        End Using
        Assert.Equal(3, CInt(Sql("SELECT Recibido FROM DocumentacionRegistro WHERE IdAlumnoCurso = @p0 AND IdDocumentacion = @p1", segunda, documento)))
    End Sub

    ''' <summary>
    ''' A course with an INEM inspection and none of the company's shows the INEM inspection, in the
    ''' documentation detail and in the documentation of the course; switching the latter to another
    ''' course shows that course's inspections alone.
    ''' </summary>
    <Fact>
    Public Sub LaInspeccionInemSeVeAunqueElCursoNoTengaInspeccionesPropias()
        Conectar()
        Dim inem As String = "Inspección INEM: 05/03/2025. Alumnos en Aula: 12. Alumnos Parte: 11"
        Dim curso As Integer = NuevoCurso("CI1")
        Sql("INSERT INTO InspeccionesInem (IdCurso, Fecha, AlumnosAula, AlumnosParte) VALUES (@p0, '2025-03-05', 12, 11)", curso)
        Dim otro As Integer = NuevoCurso("CI2")
        Sql("INSERT INTO InspeccionesInem (IdCurso, Fecha, AlumnosAula, AlumnosParte) VALUES (@p0, '2025-04-07', 9, 8)", otro)

        Using detalle As New DocumentacionPresencialControlDetalleForm With {.IdCurso = curso}
            detalle.Show()
            Assert.Equal(inem, Miembro(Of Label)(detalle, "uxlblInspeccionInem").Text)
        End Using
        Using formulario As New CursosAlumnosDocentesEmpresasForm With {.IdCurso = curso}
            CerrandoMensajes(Sub() formulario.Show())
            Dim etiqueta = Miembro(Of Label)(formulario, "uxlblInspeccionInem")
            Assert.Equal(inem, etiqueta.Text)
            formulario.IdCurso = otro
            CerrandoMensajes(Sub() Invocar(formulario, "Busqueda"))
            Assert.Equal("Inspección INEM: 07/04/2025. Alumnos en Aula: 9. Alumnos Parte: 8", etiqueta.Text)
        End Using
    End Sub

    ''' <summary>
    ''' When the teachers' assignment closes on a course that had none, the documentation detail
    ''' shows the teachers just assigned.
    ''' </summary>
    <Fact>
    Public Sub LosDocentesAsignadosAUnCursoSinDocentesSeVenEnElDetalle()
        Conectar()
        Dim curso As Integer = NuevoCurso("CD1")

        Using detalle As New DocumentacionPresencialControlDetalleForm With {.IdCurso = curso}
            detalle.Show()
            Dim docentes = Miembro(Of DataGridView)(detalle, "uxgrdDocentes")
            Assert.Equal(0, docentes.Rows.Count)
            Sql("INSERT INTO DocentesCurso (IdDocente, IdCurso) VALUES (@p0, @p1)", Insertar("INSERT INTO Docentes (Nombre, Apellidos) VALUES ('Diego', 'Prueba')"), curso)

            Assert.Empty(CerrandoMensajes(Sub() Invocar(detalle, "myProcessFrmAsignaDocenteCurso_Exited", Nothing, EventArgs.Empty)))
            Assert.Equal(1, docentes.Rows.Count)
        End Using
    End Sub

    ''' <summary>
    ''' Salida a solicitante, from the documentation detail, saves the departure date with the
    ''' delivery note typed in the box that ticking the date shows, and the course keeps showing its
    ''' documents' states after the refresh.
    ''' </summary>
    <Fact>
    Public Sub LaSalidaASolicitanteGuardaElAlbaranYElCursoSigueMostrandoSusDocumentos()
        Conectar()
        Dim curso As Integer = NuevoCurso("CS1")
        Dim documento As Integer = Insertar("INSERT INTO DocumentacionNecesariaCurso (Nombre, IdDocumentacionNecesariaCursoTipo, IdCurso) VALUES ('Acta', 1, @p0)", curso)
        Sql("INSERT INTO DocumentacionRegistro (IdDocumentacion, IdCurso, Recibido) VALUES (@p0, @p1, 3)", documento, curso)

        Using detalle As New DocumentacionPresencialControlDetalleForm With {.IdCurso = curso}
            detalle.Show()
            Invocar(detalle, "FechasSolicitantes", Nothing, EventArgs.Empty)
            Dim salida = Miembro(Of DocumentacionFechaSolicitanteModiForm)(detalle, "myDocumentacionFechaSolicitanteModiForm")
            Dim fecha = Miembro(Of DateTimePicker)(salida, "uxpckFechaSalida")
            ' The form is activated, which hides the box while no date is ticked; then the user ticks
            ' the date's box.
            Invocar(salida, "DocumentacionFechaSolicitanteModiForm_Activated", salida, EventArgs.Empty)
            Dim clic As New MouseEventArgs(MouseButtons.Left, 1, 8, fecha.Height \ 2, 0)
            Invocar(fecha, "OnMouseDown", clic) : Invocar(fecha, "OnMouseUp", clic)
            Assert.True(fecha.Checked)
            Dim albaran = Miembro(Of TextBox)(salida, "uxtxtNumeroAlbaran")
            Assert.True(albaran.Visible)
            albaran.Text = "ALB-S1"
            Assert.Empty(RespondiendoSi(Sub() Invocar(salida, "uxbtnGuardar_Click", Nothing, EventArgs.Empty)))

            Assert.Equal("ALB-S1", CStr(Sql("SELECT NAlbaranDoc FROM Cursos WHERE IdCurso = @p0", curso)))
            Assert.Equal("3", CStr(Miembro(Of DataGridView)(detalle, "uxgrdCurso").Rows(0).Cells("uxColumnCurso" & documento).Value))
        End Using
    End Sub

    ''' <summary>
    ''' A shipment saved with a justification date justifies its course on that date.
    ''' </summary>
    <Fact>
    Public Sub UnEnvioConFechaDeJustificacionJustificaElCurso()
        Conectar()
        Dim curso As Integer = NuevoCurso("CJ1")
        Using envio As New DocumentacionEnvioCursoPresencialModiForm With {.IdCurso = curso}
            envio.Show()
            Dim justificado = Miembro(Of DateTimePicker)(envio, "uxpckFechaJustificado")
            justificado.Value = New Date(2026, 3, 9)
            justificado.Checked = True
            Assert.Empty(RespondiendoSi(Sub() Invocar(envio, "uxButtonGuardar_Click", Nothing, EventArgs.Empty)))
        End Using
        Assert.Equal(New Date(2026, 3, 9), CDate(Sql("SELECT FechaJustificado FROM Cursos WHERE IdCurso = @p0", curso)))
        Assert.Equal(5, CInt(Sql("SELECT EstadoCur FROM Cursos WHERE IdCurso = @p0", curso)))
    End Sub

    ''' <summary>
    ''' In the documentation detail, a document's list of states opens on its own state, so leaving
    ''' it without choosing keeps that state when saving.
    ''' </summary>
    <Fact>
    Public Sub AbrirLaListaDeEstadosSinElegirConservaElEstado()
        Conectar()
        Dim curso As Integer = NuevoCurso("CL1")
        Dim documento As Integer = Insertar("INSERT INTO DocumentacionNecesariaCurso (Nombre, IdDocumentacionNecesariaCursoTipo, IdCurso) VALUES ('Acta', 1, @p0)", curso)
        Sql("INSERT INTO DocumentacionRegistro (IdDocumentacion, IdCurso, Recibido) VALUES (@p0, @p1, 3)", documento, curso)

        Using detalle As New DocumentacionPresencialControlDetalleForm With {.IdCurso = curso}
            detalle.Show()
            Dim cursos = Miembro(Of DataGridView)(detalle, "uxgrdCurso")
            Dim columna As Integer = cursos.Columns("uxColumnCurso" & documento).Index
            cursos.CurrentCell = cursos.Rows(0).Cells(columna)
            Invocar(detalle, "EditarDocumentacion", cursos, New DataGridViewCellEventArgs(columna, 0))
            Assert.Empty(RespondiendoSi(Sub() Invocar(detalle, "GuardarDatos")))
        End Using
        Assert.Equal(3, CInt(Sql("SELECT Recibido FROM DocumentacionRegistro WHERE IdCurso = @p0 AND IdDocumentacion = @p1", curso, documento)))
    End Sub

    ''' <summary>
    ''' In the documentation of a course, locking a student in the course stores the lock and the
    ''' students' grid shows it at once.
    ''' </summary>
    <Fact>
    Public Sub BloquearAlAlumnoEnElCursoLoGuardaYLaRejillaLoMuestra()
        Conectar()
        Dim curso As Integer = NuevoCurso("CB1")
        Dim alumnoCurso As Integer = Insertar("INSERT INTO AlumnosCurso (IdAlumno, IdCurso) VALUES (@p0, @p1)",
                                              Insertar("INSERT INTO Alumnos (Nombre, Apellidos) VALUES ('Ana', 'CB1')"), curso)

        Using formulario As New CursosAlumnosDocentesEmpresasForm With {.IdCurso = curso}
            CerrandoMensajes(Sub() formulario.Show())
            Dim alumnos = Miembro(Of DataGridView)(formulario, "uxgrdAlumnos")
            alumnos.CurrentCell = alumnos.Rows(0).Cells("uxColumnNombreAlumno")
            Assert.Empty(RespondiendoSi(Sub() Invocar(formulario, "BloqueoAlumnoCurso", Nothing, EventArgs.Empty)))
            Assert.Equal("Sí", CStr(alumnos.Rows(0).Cells("uxColumnSBloqueadoAlumnoCurso").Value))
        End Using
        Assert.Equal(1, CInt(Sql("SELECT Bloqueado FROM AlumnosCurso WHERE IdAlumnoCurso = @p0", alumnoCurso)))
    End Sub

    ''' <summary>
    ''' Salida a solicitante saves the departure date of a course that the documentation query does not
    ''' return (its action is not stored).
    ''' </summary>
    <Fact>
    Public Sub LaSalidaASolicitanteSeGuardaParaUnCursoQueLaConsultaNoDevuelve()
        Conectar()
        Dim curso As Integer = Insertar("INSERT INTO Cursos (IdAccion, CodCurso, EstadoCur) VALUES (0, 'CS2', 4)")

        Using salida As New DocumentacionFechaSolicitanteModiForm With {.Id = curso}
            salida.Show()
            Dim fecha = Miembro(Of DateTimePicker)(salida, "uxpckFechaSalida")
            fecha.Value = New Date(2026, 3, 9)
            fecha.Checked = True
            Assert.Empty(RespondiendoSi(Sub() Invocar(salida, "uxbtnGuardar_Click", Nothing, EventArgs.Empty)))
        End Using
        Assert.Equal(New Date(2026, 3, 9), CDate(Sql("SELECT FDocSolicitante FROM Cursos WHERE IdCurso = @p0", curso)).Date)
    End Sub

End Class
