Imports System.IO
Imports System.Net
Imports ClosedXML.Excel
Imports Xunit
Imports Recursos
Imports Recursos.Comun
Imports Documentos

''' <summary>
''' The jobs of the documentation detail form (001_Documentos) and the screens it opens: the mail/SMS
''' sends and the mailing page they open (stubs/EnviosMailsSms on 8083, started by tests/run.sh), the
''' documentation of a student, the student's shipments and the work-history request report. Each
''' test adds the rows it needs.
''' </summary>
<Collection("GLOBAL_Conexion")>
Public Class DocumentacionDetalleTests

    ''' <summary>A course of action 1 and a student enrolled in it; the enrolment's id.</summary>
    Private Shared Function NuevoAlumnoCurso(ByRef curso As Integer, marca As String, nombre As String, email As String) As Integer
        If curso = 0 Then curso = Insertar("INSERT INTO Cursos (IdAccion, CodCurso, EstadoCur) VALUES (1, @p0, 4)", "C" & marca)
        Return Insertar("INSERT INTO AlumnosCurso (IdAlumno, IdCurso) VALUES (@p0, @p1)",
                        Insertar("INSERT INTO Alumnos (Nombre, Apellidos, Email) VALUES (@p0, @p1, @p2)", nombre, marca, email), curso)
    End Function

    ''' <summary>
    ''' Enviar Mail queues the selected students as the detail form does and opens the mailing page
    ''' of the configuration with the send code: the student with an address gets a mail listing the
    ''' documentation still pending and is marked sent; the one without stays unsent.
    ''' </summary>
    <Fact>
    Public Sub EnviarMailMandaLaDocumentacionPendienteYMarcaLosEnviados()
        Conectar()
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim curso As Integer
        Dim conCorreo As Integer = NuevoAlumnoCurso(curso, marca, "Ana", marca & "@correo.example")
        Dim sinCorreo As Integer = NuevoAlumnoCurso(curso, marca, "Luis", Nothing)
        Dim dni As Integer = Insertar("INSERT INTO DocumentacionNecesariaCurso (Nombre, IdDocumentacionNecesariaCursoTipo) VALUES (@p0, 2)", "DNI " & marca)
        Dim ficha As Integer = Insertar("INSERT INTO DocumentacionNecesariaCurso (Nombre, IdDocumentacionNecesariaCursoTipo) VALUES (@p0, 2)", "Ficha " & marca)
        Insertar("INSERT INTO DocumentacionRegistro (IdDocumentacion, IdAlumnoCurso, Recibido) VALUES (@p0, @p1, 4), (@p2, @p1, 3)", dni, conCorreo, ficha)

        Dim envio As DataRow
        Using gp As New Datos.GestorParametros
            gp.Add("@CadenaIDS", conCorreo & "," & sinCorreo & ",")
            gp.Add("@Asunto", "Documentación Pendiente")
            gp.Add("@idTipoEnvio", 1)
            gp.Add("@idOrigen", 1)
            gp.Add("@TextoDocPendienteSistemaNuevo", 1)
            envio = Datos.SelectRegistro("UP_EnvioMailsSMS_Insertar", gp)
        End Using
        Dim codEnvio As Integer = CInt(envio.Item(0))
        Assert.True(codEnvio > 0)
        Dim configuracion As DataRow = Datos.SelectRegistro("up_EnvioMailsSms_Configuracion_Select")
        Dim pagina As String = New WebClient With {.Encoding = Text.Encoding.UTF8}.DownloadString(CStr(configuracion.Item("RutaWebEnvios")) & "?codenvio=" & codEnvio)

        Assert.Contains("Enviados 1 de 2", pagina)
        Dim correos As String() = Directory.GetFiles(Path.Combine(Path.GetTempPath(), "EnviosMailsSms", CStr(codEnvio)), "*.eml")
        Assert.Single(correos)
        Dim correo As String = File.ReadAllText(correos(0))
        Assert.Contains("To: " & marca & "@correo.example", correo)
        Dim cuerpo As String = Text.Encoding.UTF8.GetString(Convert.FromBase64String(correo.Substring(correo.IndexOf(vbCrLf & vbCrLf)).Trim()))
        Assert.Contains("Documentación pendiente: DNI " & marca & ".", cuerpo)
        Assert.Equal("1,0", CStr(Sql("SELECT GROUP_CONCAT(Enviado ORDER BY IdAlumnoCurso) FROM EnvioMailsSmsDestinatarios WHERE CodEnvio = @p0", codEnvio)))
    End Sub

    ''' <summary>
    ''' The documentation of a student shows each document's state by name and, under Mono too, saves
    ''' the state chosen in the list for that student.
    ''' </summary>
    <Fact>
    Public Sub DocumentacionDelAlumnoMuestraElNombreDelEstadoYGuardaElElegido()
        Conectar()
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim curso As Integer
        Dim alumnoCurso As Integer = NuevoAlumnoCurso(curso, marca, "Ana", Nothing)
        Dim dni As Integer = Insertar("INSERT INTO DocumentacionNecesariaCurso (Nombre, IdDocumentacionNecesariaCursoTipo, IdCurso) VALUES (@p0, 2, @p1)", "DNI " & marca, curso)
        Insertar("INSERT INTO DocumentacionRegistro (IdDocumentacion, IdAlumnoCurso, Recibido) VALUES (@p0, @p1, 4)", dni, alumnoCurso)

        Dim mensajes = RespondiendoSi(
            Sub()
                Using formulario As New DocumentacionPresencialAlumnoModiForm With {.Id = curso, .IdAlumnoCurso = alumnoCurso}
                    formulario.Show()
                    Application.DoEvents()
                    Dim rejilla As DataGridView = Miembro(Of DataGridView)(formulario, "uxgrdDocumentos")
                    Dim celda As DataGridViewCell = rejilla.Rows.Cast(Of DataGridViewRow).
                        Single(Function(f) CStr(f.Cells("uxColumnNombre").Value) = "DNI " & marca).Cells("uxColumnEstadoDocumentacion")
                    Assert.Equal("KO reclamada", CStr(celda.FormattedValue))

                    rejilla.CurrentCell = celda
                    rejilla.BeginEdit(True)
                    Dim lista As ComboBox = DirectCast(rejilla.EditingControl, ComboBox)
                    lista.SelectedIndex = lista.FindStringExact("Revisada OK")
                    rejilla.EndEdit()
                    Miembro(Of Button)(formulario, "uxbtnGuardar").PerformClick()
                End Using
            End Sub)

        Assert.Empty(mensajes)
        Assert.Equal(1, CInt(Sql("SELECT Recibido FROM DocumentacionRegistro WHERE IdDocumentacion = @p0 AND IdAlumnoCurso = @p1", dni, alumnoCurso)))
    End Sub

    ''' <summary>
    ''' The documentation of all the students of a course not yet ended keeps the diploma order date
    ''' on the course's end date when the user changes it.
    ''' </summary>
    <Fact>
    Public Sub LaFechaDeOrdenDeTodosLosAlumnosDeUnCursoSinTerminarEsSuFechaDeFin()
        Conectar()
        Dim fin As Date = Date.Today.AddDays(10)
        Dim curso As Integer = Insertar("INSERT INTO Cursos (IdAccion, CodCurso, EstadoCur, FechaFin) VALUES (1, 'CF1', 3, @p0)", fin)

        Using formulario As New DocumentacionPresencialAlumnoModiForm With {.Id = curso}
            Assert.Empty(CerrandoMensajes(Sub() formulario.Show()))
            Dim orden = Miembro(Of DateTimePicker)(formulario, "uxpckFechaOrden")
            orden.Value = Date.Today.AddDays(3)

            Assert.Equal(fin, orden.Value.Date)
        End Using
    End Sub

    ''' <summary>
    ''' The shipments of a student list, for each, the verification's result by name and the person
    ''' who recorded it.
    ''' </summary>
    <Fact>
    Public Sub EnviosDelAlumnoListanElResultadoYQuienLoRegistro()
        Conectar()
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim curso As Integer
        Dim alumnoCurso As Integer = NuevoAlumnoCurso(curso, marca, "Ana", Nothing)
        Dim persona As Integer = Insertar("INSERT INTO Personal (Nombre, Activo) VALUES (@p0, 1)", "Eva " & marca)
        Insertar("INSERT INTO DocumentacionEnvioAlumnoCurso (IdAlumnoCurso, NumRecepcion, FechaRecepcion, Respuesta, IdPersonal) VALUES (@p0, 1, CURDATE(), 2, @p1)", alumnoCurso, persona)

        Dim mensajes = RespondiendoSi(
            Sub()
                Using formulario As New DocumentacionEnvioAlumnoCursoForm With {.IdAlumnoCurso = alumnoCurso, .NombreCompletoAlumno = "Ana " & marca}
                    formulario.Show()
                    Dim rejilla As DataGridView = Miembro(Of DataGridView)(formulario, "uxgrdEnvios")
                    EsperarHasta(Function() rejilla.Rows.Count > 0)
                    Assert.Equal({"Incompleta", "Eva " & marca},
                                 {CStr(rejilla.Rows(0).Cells("uxColumnRespuestaTexto").FormattedValue), CStr(rejilla.Rows(0).Cells("uxColumnNombrePersonal").FormattedValue)})
                End Using
            End Sub)
        Assert.Empty(mensajes)
    End Sub

    ''' <summary>
    ''' The work-history request report of a course holds only that course's students (only the
    ''' employed ones when asked), written on the template that ships with the program, and marks them
    ''' sent.
    ''' </summary>
    <Fact>
    Public Sub InformeDeVidaLaboralDeUnCursoListaYMarcaSoloSusAlumnosEmpleados()
        Conectar()
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim curso, otroCurso As Integer
        Dim empleado As Integer = NuevoAlumnoCurso(curso, marca, "Ana", Nothing)
        Dim desempleado As Integer = NuevoAlumnoCurso(curso, marca, "Luis", Nothing)
        Dim deOtroCurso As Integer = NuevoAlumnoCurso(otroCurso, marca & "b", "Eva", Nothing)
        Sql("UPDATE AlumnosCurso SET Desempleado = (IdAlumnoCurso = @p0) WHERE IdAlumnoCurso IN (@p0, @p1, @p2)", desempleado, empleado, deOtroCurso)
        Dim antes As DateTime = DateTime.Now.AddSeconds(-1)

        Dim mensajes = RespondiendoSi(
            Sub()
                Using parametros As New Datos.GestorParametros
                    parametros.Add("@IdCurso", curso)
                    parametros.Add("@SoloEmpleados", 1)
                    BrataFen.ComunFG.Datos.GenerarExcelInformeSolicitudVidaLaboral(parametros)
                End Using
            End Sub)

        Assert.Empty(mensajes)
        Dim libro As String = LibrosMostrados("InformeSolicitudVidaLaboralSS*.xlsx", antes).Last()
        Using xl As New XLWorkbook(libro)
            Dim alumnos = xl.Worksheet(1).CellsUsed().Select(Function(c) c.GetString()).Where(Function(t) t.EndsWith(" " & marca)).ToList()
            Assert.Equal({"Ana " & marca}, alumnos)
        End Using
        Assert.Equal("1,0,0", CStr(Sql("SELECT GROUP_CONCAT(FechaEnvioInformeSolicitudVidaLaboralTSS IS NOT NULL ORDER BY IdAlumnoCurso) FROM AlumnosCurso WHERE IdAlumnoCurso IN (@p0, @p1, @p2)", empleado, desempleado, deOtroCurso)))
    End Sub

    ''' <summary>
    ''' The documentation control keeps the courses its search found, so a course refreshed after an
    ''' edit of the control (its certification state, its location) is updated in its row and the
    ''' grid keeps the rows of the search.
    ''' </summary>
    <Fact>
    Public Sub CursoRefrescadoTrasEditarloSigueEntreLosEncontrados()
        Conectar()
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim curso As Integer = Insertar("INSERT INTO Cursos (IdAccion, CodCurso, EstadoCur) VALUES (1, @p0, 4)", "C" & marca & "1")
        Insertar("INSERT INTO Cursos (IdAccion, CodCurso, EstadoCur) VALUES (1, @p0, 4)", "C" & marca & "2")

        Dim mensajes = RespondiendoSi(
            Sub()
                Using formulario As New DocumentacionPresencialControlForm
                    formulario.Show()
                    Application.DoEvents()
                    Dim filtro As Object = Miembro(Of Object)(formulario, "uxFiltroCursos")
                    CType(filtro.CheckBoxEstado, CheckBox).Checked = False
                    CType(filtro.CheckBoxCodigo, CheckBox).Checked = True
                    CType(filtro.TextBoxCodigo, TextBox).Text = "C" & marca
                    GetType(DocumentacionPresencialControlForm).GetMethod("Busqueda", Privado).Invoke(formulario, Nothing)
                    Dim rejilla As DataGridView = Miembro(Of DataGridView)(formulario, "uxgrdCursos")
                    EsperarHasta(Function() rejilla.Rows.Count >= 2)
                    Application.DoEvents()
                    Sql("UPDATE Cursos SET EstadoCur = 5 WHERE IdCurso = @p0", curso)

                    formulario.ActualizaGrid(curso)

                    Assert.Equal(2, rejilla.Rows.Count)
                    Assert.Equal("Justificado", CStr(rejilla.Rows.Cast(Of DataGridViewRow).Single(Function(f) CInt(f.DataBoundItem("IdCurso")) = curso).DataBoundItem("nestado")))
                End Using
            End Sub)
        Assert.Empty(mensajes)
    End Sub

    ''' <summary>
    ''' The students' documentation search counts, for each student, the mails and SMS the mailing page
    ''' sent, not those only queued.
    ''' </summary>
    <Fact>
    Public Sub ConsultaDeAlumnosCuentaLosMailsEnviadosNoLosEnCola()
        Conectar()
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim curso As Integer
        Dim conCorreo As Integer = NuevoAlumnoCurso(curso, marca, "Ana", marca & "@correo.example")
        Dim sinCorreo As Integer = NuevoAlumnoCurso(curso, marca, "Luis", Nothing)
        Dim envio As DataRow
        Using gp As New Datos.GestorParametros
            gp.Add("@CadenaIDS", conCorreo & "," & sinCorreo)
            gp.Add("@Asunto", "Documentación Pendiente")
            gp.Add("@idTipoEnvio", 1)
            gp.Add("@idOrigen", 1)
            gp.Add("@TextoDocPendienteSistemaNuevo", 1)
            envio = Datos.SelectRegistro("UP_EnvioMailsSMS_Insertar", gp)
        End Using
        Dim configuracion As DataRow = Datos.SelectRegistro("up_EnvioMailsSms_Configuracion_Select")
        Call New WebClient().DownloadString(CStr(configuracion.Item("RutaWebEnvios")) & "?codenvio=" & CInt(envio.Item(0)))

        Dim enviados = {conCorreo, sinCorreo}.Select(Function(id) Datos.Select("up_fx_DocumentacionAlumnosConsulta_Select_Dinamico", "@IdAlumnoCurso", id).
                                                         Select("Id = " & id)(0)).Select(Function(f) CInt(f("MailEnviados")))
        Assert.Equal({1, 0}, enviados)
    End Sub

    ''' <summary>
    ''' The timetable of a call saves the rows typed in its grid, not the empty row that Mono's grid adds
    ''' of its own when a row is typed into its new row.
    ''' </summary>
    <Fact>
    Public Sub HorariosDeLaConvocatoriaGuardanLasFilasEscritasNoLaVacia()
        Conectar()
        Dim convocatoria As Integer = Insertar("INSERT INTO Convocatorias (Nombre) VALUES (@p0)", "Convocatoria " & Guid.NewGuid().ToString("N").Substring(0, 8))

        Dim mensajes = RespondiendoSi(
            Sub()
                Using formulario As New GeneralFG.ConvocatoriasCursosHorariosModiForm With {.Id = convocatoria}
                    formulario.Show()
                    Application.DoEvents()
                    Dim horarios As DataTable = CType(GetType(GeneralFG.ConvocatoriasCursosHorariosModiForm).GetField("myDataTableHorarios", Privado).GetValue(formulario), DataTable)
                    horarios.Rows.Add(horarios.NewRow())
                    Dim fila As DataRow = horarios.NewRow()
                    fila("Dias") = "Lunes a viernes" : fila("HoraInicio") = "09:00" : fila("HoraFin") = "14:00"
                    horarios.Rows.Add(fila)
                    Miembro(Of Button)(formulario, "uxbtnGuardar").PerformClick()
                End Using
            End Sub)

        Assert.Empty(mensajes)
        Assert.Equal("Lunes a viernes 09:00-14:00", CStr(Sql("SELECT GROUP_CONCAT(CONCAT(Dias, ' ', HoraInicio, '-', HoraFin)) FROM ConvocatoriasCursosHorarios WHERE IdConvocatoria = @p0", convocatoria)))
        Assert.Equal(1L, Convert.ToInt64(Sql("SELECT COUNT(*) FROM ConvocatoriasCursosHorarios WHERE IdConvocatoria = @p0", convocatoria)))
    End Sub

    ''' <summary>
    ''' The shipment dialog of a student shows its reception number and its labels inside their boxes,
    ''' under Mono too.
    ''' </summary>
    <Fact>
    Public Sub EnvioDelAlumnoMuestraElNumeroDeRecepcionDentroDeSuCaja()
        Conectar()
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim curso As Integer
        Dim alumnoCurso As Integer = NuevoAlumnoCurso(curso, marca, "Ana", Nothing)

        Dim mensajes = RespondiendoSi(
            Sub()
                Using formulario As New DocumentacionEnvioAlumnoCursoModiForm With {.IdAlumnoCurso = alumnoCurso}
                    formulario.Show()
                    Application.DoEvents()
                    For Each caja As GroupBox In {Miembro(Of GroupBox)(formulario, "uxgbxDatos"), Miembro(Of GroupBox)(formulario, "GroupBox1")}
                        For Each control As Control In caja.Controls
                            Assert.True(control.Top >= caja.DisplayRectangle.Top, control.Name & " en " & control.Top)
                        Next
                    Next
                    Assert.Equal("1", Miembro(Of TextBox)(formulario, "uxtxtNumRecepcion").Text)
                End Using
            End Sub)
        Assert.Empty(mensajes)
    End Sub

End Class
