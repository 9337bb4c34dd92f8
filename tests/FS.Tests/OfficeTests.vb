Imports System.Data.SqlClient
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports ClosedXML.Excel
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing
Imports Xunit
Imports Recursos
Imports Recursos.Comun

''' <summary>
''' The xUnit collection puts this class with every other class marked "GLOBAL_Conexion", such as
''' SqlServerTests, so their tests never run in parallel; these tests overwrite shared globals such
''' as GLOBAL_Conexion and GLOBAL_Ruta.
''' </summary>
<Collection("GLOBAL_Conexion")>
Public Class OfficeTests

    <Fact>
    Public Sub ExportaAExcelEscribeLasCeldasDeLaRejilla()
        ' AllowUserToAddRows is off so the grid has no trailing blank new row; the data then ends
        ' after Luis, which is why B7 must come out empty.
        Dim rejilla As New DataGridView With {.AllowUserToAddRows = False}
        rejilla.Columns.Add("Nombre", "Nombre")
        rejilla.Columns.Add("Oculta", "Oculta")
        rejilla.Columns.Add("Horas", "Horas")
        ' The hidden column checks that only visible columns reach the sheet: Nombre and Horas are
        ' expected side by side in B and C, with Oculta skipped.
        rejilla.Columns("Oculta").Visible = False
        rejilla.Rows.Add("Ana", "x", 20)
        rejilla.Rows.Add("Luis", "y", 35)
        ' One second is taken off so that a workbook written in the same second as the start still
        ' passes the LastWriteTime filter.
        Dim antes As DateTime = DateTime.Now.AddSeconds(-1)

        ' The layout checked below puts the title "Cursos" in B2, the headers on row 4 from column
        ' B, and one row per grid row from row 5, so the two rows land on 5 and 6.
        Office.ExportaAExcel(rejilla, "Cursos", String.Empty, False)

        Dim libro As String = LibrosMostrados("*.xlsx", antes).Last()
        Using xl As New XLWorkbook(libro)
            Dim hoja = xl.Worksheet(1)
            Assert.Equal("Cursos", hoja.Cell(2, 2).GetString())
            Assert.Equal({"Nombre", "Horas"}, {hoja.Cell(4, 2).GetString(), hoja.Cell(4, 3).GetString()})
            Assert.Equal({"Ana", "20", "Luis", "35"}, {hoja.Cell(5, 2).GetString(), hoja.Cell(5, 3).GetString(), hoja.Cell(6, 2).GetString(), hoja.Cell(6, 3).GetString()})
            Assert.True(hoja.Cell(7, 2).IsEmpty())
        End Using
    End Sub

    <Fact>
    Public Sub MuestraFormularioAbreElProgramaAntiguoConElFormularioYElUsuario()
        ' The command line is built from these values: /s and /t carry the user id and user type
        ' (7 and 2), and /ser and /bas carry the server and database given to Configurar.
        Declaraciones.GLOBAL_Ruta = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        Declaraciones.GLOBAL_IdUsuario = 7
        Declaraciones.GLOBAL_IdTipoUsuario = 2
        Declaraciones.GLOBAL_IdAplicacion = 33
        Declaraciones.GLOBAL_Conexion = New Conexion.ConexionSQL
        Declaraciones.GLOBAL_Conexion.Configurar("127.0.0.1", "forcem2001", False)
        ' The call hands the helper back through this variable, which must be set on return
        ' because the next line subscribes to its event.
        Dim ayudante As Compatibilidad.CallFormHelper = Nothing
        ' The ProcesoCerrado handler sets this event, so the test thread can block until the child
        ' process is seen to exit.
        Dim cerrado As New ManualResetEventSlim(False)

        Compatibilidad.MuestraFormulario(Compatibilidad.Aplicacion.Telrivel, "frmacademiasfemxa", ayudante)
        AddHandler ayudante.ProcesoCerrado, Sub(s, e) cerrado.Set()

        ' The process may not be running yet when MuestraFormulario returns, so this polls every
        ' 100 ms for at most 20 seconds until the helper holds a Process whose Id can be read; if
        ' time runs out, the asserts below fail.
        Dim limite As DateTime = DateTime.Now.AddSeconds(20)
        While (ayudante.Proceso Is Nothing OrElse Not Iniciado(ayudante.Proceso)) AndAlso DateTime.Now < limite
            Thread.Sleep(100)
        End While
        Assert.EndsWith("femxaca.exe", ayudante.Proceso.StartInfo.FileName)
        ' Only the start and the end of the arguments are fixed; whatever lies between "/t 2 " and
        ' "/ser" is not checked.
        Assert.StartsWith("/m 1 /a fs /f frmacademiasfemxa /s 7 /t 2 ", ayudante.Proceso.StartInfo.Arguments)
        Assert.EndsWith("/ser 127.0.0.1 /bas forcem2001", ayudante.Proceso.StartInfo.Arguments)
        Assert.False(ayudante.Proceso.HasExited)
        ' Killing the program must raise ProcesoCerrado within 20 seconds, or Wait returns False
        ' and the test fails.
        ayudante.Proceso.Kill()
        Assert.True(cerrado.Wait(20000))
    End Sub

    ' A template as Word saves it: a placeholder split over two runs, a table with its header row only.
    <Fact>
    Public Sub GestorWordEscribeLosTextosYLasFilasEnLaPlantilla()
        ' A GUID in "N" format (32 hex digits) makes the template name unique, so repeated runs
        ' never share a file.
        Dim plantilla As String = Path.Combine(Path.GetTempPath(), "contrato" & Guid.NewGuid().ToString("N") & ".docx")
        Using documento As WordprocessingDocument = WordprocessingDocument.Create(plantilla, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            ' The placeholder is split over two runs, "Docente: xnombre" and "docentex.", so the
            ' replacement has to work on the paragraph's joined text; the period from the second
            ' run must survive.
            documento.AddMainDocumentPart().Document = New W.Document(New W.Body(
                New W.Paragraph(New W.Run(New W.Text("Docente: xnombre")), New W.Run(New W.Text("docentex."))),
                New W.Table(New W.TableRow(New W.TableCell(New W.Paragraph(New W.Run(New W.Text("Alumno")))), New W.TableCell(New W.Paragraph(New W.Run(New W.Text("Teléfono"))))))))
        End Using
        Dim alumnos As New DataTable
        alumnos.Columns.Add("NombreAlumno")
        alumnos.Columns.Add("TelefonoAlumno")
        alumnos.Rows.Add("Ana", "600")
        alumnos.Rows.Add("Luis", "700")
        Dim gestor As New Office.GestorWord With {.RutaWord = plantilla}
        ' The new text comes first and the placeholder second: "xnombredocentex" becomes "Pérez,
        ' Eva".
        gestor.TextosSustituir.Add("Pérez, Eva", "xnombredocentex")
        gestor.Tablas.Add("Alumnos", 1, alumnos, 2)
        ' The cell index is 1-based: the first cell of each new row takes NombreAlumno and the
        ' second takes TelefonoAlumno.
        gestor.Tablas("Alumnos").RelacionIndiceColumna.Add(1, "NombreAlumno")
        gestor.Tablas("Alumnos").RelacionIndiceColumna.Add(2, "TelefonoAlumno")

        ' The result is written back over the file at RutaWord, which is why the template path
        ' itself is reopened below.
        gestor.GuardarWord()

        Using documento As WordprocessingDocument = WordprocessingDocument.Open(plantilla, False)
            Dim cuerpo As W.Body = documento.MainDocumentPart.Document.Body
            Assert.Equal("Docente: Pérez, Eva.", cuerpo.Elements(Of W.Paragraph)().First().InnerText)
            Dim filas = cuerpo.Elements(Of W.Table)().Single().Elements(Of W.TableRow)().
                Select(Function(f) String.Join("|", f.Elements(Of W.TableCell)().Select(Function(c) c.InnerText)))
            ' The header row stays as it was, and one row is appended per DataTable row in table
            ' order.
            Assert.Equal({"Alumno|Teléfono", "Ana|600", "Luis|700"}, filas)
        End Using
        File.Delete(plantilla)
    End Sub

    ' The plan's actions go into the hidden list column BS of the students template, which is shown.
    <Fact>
    Public Sub GenerarExcelPlantillaAlumnosListaLasAccionesDelPlanEnLaPlantilla()
        GLOBAL_Conexion = New Conexion.ConexionSQL With {.Usuario = "UsuarioPrograma", .Contrasena = "<CONTRASENA_PROGRAMA>"}
        GLOBAL_Conexion.Configurar(If(Environment.GetEnvironmentVariable("FS_SQLSERVER"), "127.0.0.1"), "forcem2001", False)
        ' The previous root is saved so that the Finally block can restore it for later tests.
        Dim rutaAnterior As String = Declaraciones.GLOBAL_Ruta
        Dim ruta As String = Path.Combine(Path.GetTempPath(), "pa" & Guid.NewGuid().ToString("N"))
        Dim carpeta As String = Path.Combine(ruta, "Telrivel Captación", "Documentos", "alumnos", "original")
        Directory.CreateDirectory(carpeta)
        Using plantilla As New XLWorkbook(), memoria As New MemoryStream()
            ' A1 holds "Alumno" so the check at the end can show that the output was built from
            ' this template.
            plantilla.AddWorksheet("Alumnos").Cell(1, 1).Value = "Alumno"
            plantilla.SaveAs(memoria)
            File.WriteAllBytes(Path.Combine(carpeta, "Planitlla_AlumnosFORCEM.xls"), memoria.ToArray())
        End Using
        ' ExecuteScalar returns the one value that the SELECT after the INSERT yields, the new
        ' plan's id.
        Dim idPlan As Integer = CInt(EjecutaSql("INSERT INTO PlanesFormativos (CodigoPlan, Nombre, `IdAño`, TipoPlan) VALUES ('PRUEBA', 'Plan de prueba', 2026, 0); SELECT LAST_INSERT_ID()", Nothing))
        ' The actions go in out of code order (A2 before A1), yet the sheet expects A1 first, each
        ' shown as "code - name".
        EjecutaSql("INSERT INTO AccionesFormativas (IdPlan, Codigo, Denominacion) VALUES (@IdPlan, 'A2', 'Word'), (@IdPlan, 'A1', 'Excel básico')", idPlan)
        Dim antes As DateTime = DateTime.Now.AddSeconds(-1)
        Try
            Declaraciones.GLOBAL_Ruta = ruta

            ' The job reports its errors in message boxes: each one is closed and fails the test.
            Dim mensajes = CerrandoMensajes(Sub() BrataFen.ComunFG.Datos.GenerarExcelPlantillaAlumnos(idPlan))
            Assert.Empty(mensajes)

            Dim libro As String = LibrosMostrados("*.xlsx", antes).Last()
            Using xl As New XLWorkbook(libro)
                Dim hoja As IXLWorksheet = xl.Worksheet("Alumnos")
                Assert.Equal("Alumno", hoja.Cell("A1").GetString())
                Assert.Equal({"A1 - Excel básico", "A2 - Word"}, {hoja.Cell("BS3").GetString(), hoja.Cell("BS4").GetString()})
                Assert.True(hoja.Column("BS").IsHidden)
                ' A cell far down column AV must carry a list validation that points at BS3:BS4.
                Assert.Equal("BS3:BS4", hoja.Cell("AV400").GetDataValidation().Value)
            End Using
        Finally
            Declaraciones.GLOBAL_Ruta = rutaAnterior
            ' The actions are deleted before their plan, both by the plan's id.
            EjecutaSql("DELETE FROM AccionesFormativas WHERE IdPlan = @IdPlan; DELETE FROM PlanesFormativos WHERE IdPlan = @IdPlan", idPlan)
            Directory.Delete(ruta, True)
        End Try
    End Sub

    ''' <summary>
    ''' A new connection is opened on each call from GLOBAL_Conexion's connection string, so
    ''' Configurar must already have run; a Nothing idPlan adds no parameter, and the first column
    ''' of the first row is returned.
    ''' </summary>
    Private Shared Function EjecutaSql(ByVal sql As String, ByVal idPlan As Object) As Object
        Using conexion As New SqlConnection(GLOBAL_Conexion.ConexionBase.ConnectionString), comando As New SqlCommand(sql, conexion)
            If idPlan IsNot Nothing Then comando.Parameters.AddWithValue("@IdPlan", idPlan)
            conexion.Open()
            Return comando.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Process.Id throws InvalidOperationException while no process is associated with the object,
    ''' and that case counts as not started.
    ''' </summary>
    Private Shared Function Iniciado(ByVal proceso As Process) As Boolean
        Try
            Return proceso.Id > 0
        Catch ex As InvalidOperationException
            Return False
        End Try
    End Function

End Class
