Imports Xunit
Imports Recursos
Imports Recursos.Comun
Imports Recursos.ModuloArchivos

''' <summary>The reports of a search's selected records (Recursos.ImpresionInformes2).</summary>
<Collection("GLOBAL_Conexion")>
Public Class ImpresionInformesTests

    ''' <summary>
    ''' A report saved to the file store is filed under the record it was made for: the record's
    ''' CampoId, as the search form sets it (NombreIdRegistro).
    ''' </summary>
    <Fact>
    Public Sub InformeGuardadoEnModuloArchivosQuedaEnSuRegistro()
        ' Tests in the GLOBAL_Conexion collection run one at a time under xUnit, so the globals
        ' and connection this test uses are not touched by another test running in parallel.
        Conectar()
        ' A random number of at least 100000 makes a fresh print origin for each run; it doubles
        ' as the record's IdCurso, so the file store query at the end finds only this run's file.
        Dim curso As Integer = New Random().Next(100000, Integer.MaxValue)
        ' The report row gets Predeterminado and ImprimirPorDefecto set to 1; its stored content
        ' is only the bytes of a PDF header.
        Sql("INSERT INTO Informes (IdOrigenImpresion, Nombre, Predeterminado, ImprimirPorDefecto, Informe) VALUES (@p0, @p1, 1, 1, @p2)",
            curso, "Ficha" & curso & ".pdf", Text.Encoding.ASCII.GetBytes("%PDF-1.4"))
        ' A one-row table whose column name matches CampoId, so the saved file should be filed
        ' under this row's id.
        Dim registros As New DataTable
        registros.Columns.Add("IdCurso", GetType(Integer))
        registros.Rows.Add(curso)
        Dim impresion As New ImpresionInformes2.ImpresionInformes2 With {
            .IdOrigenImpresion = curso, .IdTipoPropietario = 26, .CampoId = "IdCurso", .DataTableElementosOrigen = registros}
        ' The owner type 26 is set both on the printing object and on the file store
        ' configuration, and the check below queries with the same value.
        impresion.ConfiguracionGuardar.UsarModuloArchivos = True
        impresion.ConfiguracionModuloArchivos.IdTipoPropietario = 26

        ' CerrandoMensajes gives back the messages shown while Inicializar and then
        ' Procesar(Guardar) run, so an empty list means the save raised no message box.
        Assert.Empty(CerrandoMensajes(Sub()
                                          impresion.Inicializar()
                                          impresion.Procesar(ImpresionInformes2.Accion.Guardar)
                                      End Sub))

        ' The file store is queried by owner type and the record's id; exactly one row is expected
        ' because the id is new to this run.
        Dim parametros As New Datos.GestorParametros
        parametros.Add("@IdTipoPropietario", 26)
        parametros.Add("@IdPropietario", curso)
        Assert.Equal(1, New GestorArchivos2().ObtenerArchivos(parametros).Rows.Count)
    End Sub

    ''' <summary>
    ''' An XML report whose query is filtered by the record's name: a name with an apostrophe
    ''' gives that student's row, whether the framework's handler or General's printing writes it.
    ''' </summary>
    <Fact>
    Public Sub InformeXmlSeFiltraPorUnNombreConApostrofo()
        Conectar()
        Dim n As Integer = New Random().Next(100000, Integer.MaxValue)
        ' The apostrophe is the case the name filter must survive; the number keeps the name
        ' unique across runs.
        Dim nombre As String = "O'Brien " & n
        Sql("INSERT INTO Alumnos (Nombre) VALUES (@p0)", nombre)
        ' Insertar's result is used as the new report's id, which is passed on to the query row.
        Dim informe As Integer = Insertar("INSERT INTO Informes (IdOrigenImpresion, Nombre, Informe) VALUES (@p0, @p1, @p2)",
                                          n, "Alumno" & n & ".xml", Text.Encoding.ASCII.GetBytes("<informe/>"))
        ' The query itself has no filter and would return every student; only the record's name
        ' filter can reduce it to one row.
        Dim consulta As Integer = Insertar("INSERT INTO Consultas (IdInforme, Consulta) VALUES (@p0, @p1)",
                                           informe, "SELECT CONCAT('<alumno>', Nombre, '</alumno>') AS Xml FROM Alumnos")
        ' The query is linked to a data type on Alumnos.Nombre, the field whose value in the
        ' record row drives the filter.
        Sql("INSERT INTO ConsultasTiposDato (IdConsulta, IdTipoDato) VALUES (@p0, @p1)",
            consulta, Insertar("INSERT INTO TiposDato (NombreTabla, CampoValor) VALUES ('Alumnos', 'Nombre')"))
        Dim registros As New DataTable
        registros.Columns.Add("Nombre")
        ' Rows.Add returns the row it creates, so the list holds exactly the record with the
        ' apostrophe name.
        Dim lista As New List(Of DataRow) From {registros.Rows.Add(nombre)}
        Dim filaInforme As DataRow = Datos.SelectRegistro("up_in_Informes_Select", "@IdInforme", informe)
        Dim impresion As New ImpresionInformes2.ImpresionInformes2
        Dim generado As New ImpresionInformes2.Informe(impresion, filaInforme, lista)
        Dim rutaGeneral As String = Nothing

        Assert.Empty(CerrandoMensajes(Sub()
                                          Call New ImpresionInformes2.ManejadorInformeXML(impresion).Escribir(generado)
                                          ' General's printing is reached through reflection with
                                          ' an empty string and an empty dictionary, and its
                                          ' result is the path of the file it wrote.
                                          rutaGeneral = CStr(Invocar(New General.ImpresionInformes, "GenerarInforme", filaInforme, lista, "", New Dictionary(Of String, String)))
                                      End Sub))

        ' The framework's output keeps the template content and appends the query's row, while
        ' General's output holds only the row.
        Assert.Equal("<informe/><alumno>" & nombre & "</alumno>", IO.File.ReadAllText(generado.FileInfoGuardado.FullName))
        Assert.Equal("<alumno>" & nombre & "</alumno>", IO.File.ReadAllText(rutaGeneral))
    End Sub

    ''' <summary>
    ''' "Guardar y enviar por email" of a record's form that was opened without a search form:
    ''' the report panel has no search form, and the default report goes by Outlook.
    ''' </summary>
    <Fact>
    Public Sub PanelSinBusquedaEnviaElInformePorOutlook()
        Conectar()
        Declaraciones.GLOBAL_UsuarioNombre = "demo"
        Dim curso As Integer = New Random().Next(100000, Integer.MaxValue)
        Sql("INSERT INTO Informes (IdOrigenImpresion, Nombre, Descripcion, Predeterminado, Informe) VALUES (@p0, @p1, 'Ficha', 1, @p2)",
            curso, "Ficha" & curso & ".pdf", Text.Encoding.ASCII.GetBytes("%PDF-1.4"))
        Dim registros As New DataTable
        registros.Columns.Add("IdCurso", GetType(Integer))
        registros.Rows.Add(curso)
        ' Taking the mark one second early keeps files written during the send from being missed
        ' when file timestamps are coarse.
        Dim antes As DateTime = DateTime.Now.AddSeconds(-1)

        Using panel As New PanelInformes With {.IdRegistro = curso, .NombreIdRegistro = "IdCurso", .DataTableElementosOrigen = registros,
                                               .myInformacionInformes = New Impresiones.InformacionInformes With {.IdOrigenImpresion = curso}},
              reloj As New Timer With {.Interval = 300}
            ' Each tick clicks uxbtnEnviar on any open GenerarCorreosForm, so the send completes
            ' without a user; ToList copies the list first because a click can close the form and
            ' change Application.OpenForms.
            AddHandler reloj.Tick, Sub()
                                       For Each correos As Form In Application.OpenForms.OfType(Of General.GenerarCorreosForm).ToList()
                                           Miembro(Of Button)(correos, "uxbtnEnviar").PerformClick()
                                       Next
                                   End Sub
            reloj.Start()
            Assert.Empty(CerrandoMensajes(Sub() panel.EnviarPorCorreo(Nothing, Nothing)))
        End Using

        ' Only files written since the mark are searched, for one that contains the report's
        ' description followed by the course id.
        Assert.Contains(IO.Directory.GetFiles(StandIn.Outlook.Application.CarpetaMostrados, "*", IO.SearchOption.AllDirectories).
                            Where(Function(f) IO.File.GetLastWriteTime(f) >= antes),
                        Function(f) IO.File.ReadAllText(f).Contains("Ficha" & curso))
    End Sub

End Class
