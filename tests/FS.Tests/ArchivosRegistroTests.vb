Imports System.IO
Imports Xunit
Imports Recursos
Imports Recursos.Comun
Imports Recursos.ModuloArchivos
Imports Documentos

''' <summary>
''' The files of a documentation record: the "Ver" cells of several owners and the add window of
''' General, through the framework, the SqlServer stand-in and db/archivos.sql. The forms need a
''' display (xvfb-run).
''' </summary>
<Collection("GLOBAL_Conexion")>
Public Class ArchivosRegistroTests

    ''' <summary>The connection, with the program's application and its grid settings.</summary>
    Private Shared Function Hijo(Of T As Windows.Forms.Control)(padre As Windows.Forms.Control, nombre As String) As T
        Return CType(padre.Controls.Find(nombre, True)(0), T)
    End Function

    ''' <summary>
    ''' A teacher's "Ver" cell hands the record's two owners (teacher in the course, teacher) to the
    ''' framework, which opens General's window of several owners by name: one tab for each owner,
    ''' named after it, listing that owner's files only.
    ''' </summary>
    <Fact>
    Public Sub VerDeVariosPropietariosMuestraUnaPestanaConLosArchivosDeCadaUno()
        Conectar()
        Dim docenteCurso As Integer = New Random().Next(100000, Integer.MaxValue)
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), "registro" & docenteCurso)
        Directory.CreateDirectory(carpeta)
        For Each caso In {Tuple.Create(16, docenteCurso, "programa.txt"), Tuple.Create(13, docenteCurso + 1, "cv.txt")}
            File.WriteAllText(Path.Combine(carpeta, caso.Item3), caso.Item3)
            Dim archivo As New Archivo With {.IdTipoPropietario = caso.Item1, .IdPropietario = caso.Item2, .ModoGuardado = TipoModoGuardado.BaseDatos}
            archivo.RutaOrigenAlSubir = Path.Combine(carpeta, caso.Item3)
            Call New GestorArchivos2().CrearArchivo(archivo, Nothing, False)
        Next

        Using registro As New DocumentacionPresencialControlDetalleForm
            registro.InformacionArchivos.ListaPropiedadesArchivoForm = New List(Of PropiedadesDatosBusqueda) From {
                New PropiedadesDatosBusqueda With {.IdTipoPropietario = 16, .CadenaIdsPropietario = CStr(docenteCurso), .CadenaNombresPropietario = "Elena Ruiz Curso: Ofimática"},
                New PropiedadesDatosBusqueda With {.IdTipoPropietario = 13, .CadenaIdsPropietario = CStr(docenteCurso + 1), .CadenaNombresPropietario = "Elena Ruiz"}}
            ' A window missing from General ends in an error box: it is closed and fails the test.
            Assert.Empty(CerrandoMensajes(Sub() registro.myBotonVerArchivos_Click(Nothing, Nothing)))
        End Using

        Dim ventana As Form = Application.OpenForms.OfType(Of General.Archivos2MultipleForm)().Single()
        Try
            Dim pestanas As TabControl = Hijo(Of TabControl)(ventana, "uxTabControl")
            Assert.Equal({"Elena Ruiz Curso: Ofimática", "Elena Ruiz"}, pestanas.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
            Dim documentos = pestanas.TabPages.Cast(Of TabPage).Select(
                Function(p) Hijo(Of DataGridView)(p, "uxgrd").Rows.Cast(Of DataGridViewRow).Select(Function(f) CStr(f.Cells("uxColumnDocumento").Value)))
            Assert.Equal({"programa.txt"}, documentos(0))
            Assert.Equal({"cv.txt"}, documentos(1))
        Finally
            ventana.Close()
            Directory.Delete(carpeta, True)
        End Try
    End Sub

    ''' <summary>
    ''' A file added with its own display name is stored under its real file name and extension,
    ''' with its bytes, and comes back under that name.
    ''' </summary>
    <Fact>
    Public Sub ArchivoAnadidoGuardaSuNombreRealYSuExtension()
        Conectar()
        Dim alumnoCurso As Integer = New Random().Next(100000, Integer.MaxValue)
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), "registro" & alumnoCurso)
        Directory.CreateDirectory(carpeta)
        Dim contenido As Byte() = Text.Encoding.UTF8.GetBytes("Nota de la alumna " & alumnoCurso)
        File.WriteAllBytes(Path.Combine(carpeta, "nota.txt"), contenido)

        Using alta As New General.Archivos2ReducidoModiForm
            alta.PropiedadesDatos.IdTipoPropietario = 15
            alta.PropiedadesDatos.IdPropietario = alumnoCurso
            Hijo(Of LabelText)(alta, "uxtxtArchivo").Valor = Path.Combine(carpeta, "nota.txt")
            Hijo(Of LabelText)(alta, "uxtxtNombre").Valor = "Nota uno"
            Assert.True(alta.ValidarDatos())
            alta.GuardarDatos()
        End Using

        Dim gestor As New GestorArchivos2
        Dim parametros As New Datos.GestorParametros
        parametros.Add("@IdTipoPropietario", 15)
        parametros.Add("@IdPropietario", alumnoCurso)
        Dim fila As DataRow = gestor.ObtenerArchivos(parametros).Rows(0)
        Assert.Equal("Nota uno", fila("Nombre"))
        Assert.Equal("nota.txt", fila("Documento"))
        ' The bytes go up after the row is written; the name must still be the real one then.
        EsperarHasta(Function() Datos.SelectRegistro("up_Archivos_Select_ConVarbinary", "@IdArchivo", fila("IdArchivo"))("Archivo") IsNot DBNull.Value)
        Assert.Equal("nota.txt", Datos.SelectRegistro("up_Archivos_Select", "@IdArchivo", fila("IdArchivo"))("Documento"))

        gestor.DescargarArchivo(CInt(fila("IdArchivo")), Path.Combine(carpeta, "descargado"), Nothing, False, False)
        Assert.Equal(contenido, File.ReadAllBytes(Path.Combine(carpeta, "descargado")))
        Directory.Delete(carpeta, True)
    End Sub

End Class
