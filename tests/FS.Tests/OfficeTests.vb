Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports ClosedXML.Excel
Imports Xunit
Imports Recursos
Imports Recursos.Comun

Public Class OfficeTests

    <Fact>
    Public Sub ExportaAExcelEscribeLasCeldasDeLaRejilla()
        Dim rejilla As New DataGridView With {.AllowUserToAddRows = False}
        rejilla.Columns.Add("Nombre", "Nombre")
        rejilla.Columns.Add("Oculta", "Oculta")
        rejilla.Columns.Add("Horas", "Horas")
        rejilla.Columns("Oculta").Visible = False
        rejilla.Rows.Add("Ana", "x", 20)
        rejilla.Rows.Add("Luis", "y", 35)
        Dim antes As DateTime = DateTime.Now.AddSeconds(-1)

        Office.ExportaAExcel(rejilla, "Cursos", String.Empty, False)

        Dim libro As String = Directory.GetFiles(StandIn.Excel.Application.CarpetaMostrados, "*.xlsx").
            Where(Function(f) File.GetLastWriteTime(f) >= antes).OrderBy(Function(f) File.GetLastWriteTime(f)).Last()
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
        Declaraciones.GLOBAL_Ruta = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        Declaraciones.GLOBAL_IdUsuario = 7
        Declaraciones.GLOBAL_IdTipoUsuario = 2
        Declaraciones.GLOBAL_IdAplicacion = 33
        Declaraciones.GLOBAL_Conexion = New Conexion.ConexionSQL
        Declaraciones.GLOBAL_Conexion.Configurar("127.0.0.1", "forcem2001", False)
        Dim ayudante As Compatibilidad.CallFormHelper = Nothing
        Dim cerrado As New ManualResetEventSlim(False)

        Compatibilidad.MuestraFormulario(Compatibilidad.Aplicacion.Telrivel, "frmacademiasfemxa", ayudante)
        AddHandler ayudante.ProcesoCerrado, Sub(s, e) cerrado.Set()

        Dim limite As DateTime = DateTime.Now.AddSeconds(20)
        While (ayudante.Proceso Is Nothing OrElse Not Iniciado(ayudante.Proceso)) AndAlso DateTime.Now < limite
            Thread.Sleep(100)
        End While
        Assert.EndsWith("femxaca.exe", ayudante.Proceso.StartInfo.FileName)
        Assert.StartsWith("/m 1 /a fs /f frmacademiasfemxa /s 7 /t 2 ", ayudante.Proceso.StartInfo.Arguments)
        Assert.EndsWith("/ser 127.0.0.1 /bas forcem2001", ayudante.Proceso.StartInfo.Arguments)
        Assert.False(ayudante.Proceso.HasExited)
        ayudante.Proceso.Kill()
        Assert.True(cerrado.Wait(20000))
    End Sub

    Private Shared Function Iniciado(ByVal proceso As Process) As Boolean
        Try
            Return proceso.Id > 0
        Catch ex As InvalidOperationException
            Return False
        End Try
    End Function

End Class
