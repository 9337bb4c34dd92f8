Imports ClosedXML.Excel
Imports Xunit
Imports BrataFen.ComunFG

''' <summary>
''' Joining the xUnit collection named GLOBAL_Conexion keeps these tests from running in parallel
''' with other classes in that collection, since all of them write the shared Declaraciones globals
''' (GLOBAL_Ruta here, the connection through Conectar).
''' </summary>
<Collection("GLOBAL_Conexion")>
Public Class BrataFenTests

    ' The barcode-font flag file: GuardarXml writes ConfigCB.xml under GLOBAL_Ruta and
    ' FuenteCBInstalada reads it back; a file left with another Valor is set to 1.
    <Fact>
    Public Sub GuardarXmlDejaLaFuenteDeCodigosDeBarrasComoInstalada()
        ' Saved so that the Finally block can restore it for the later tests that read
        ' GLOBAL_Ruta.
        Dim rutaAnterior As String = Recursos.Declaraciones.GLOBAL_Ruta
        ' A new folder named with a GUID, so no ConfigCB.xml left by an earlier run can make the
        ' first check pass.
        Dim ruta As String = IO.Path.Combine(IO.Path.GetTempPath(), "bf" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(ruta, "Telrivel Captación"))
        ' The same path is used below to overwrite the file and then delete it.
        Dim archivo As String = ruta & "\Telrivel Captación\ConfigCB.xml"
        Try
            Recursos.Declaraciones.GLOBAL_Ruta = ruta
            ' With no file in the folder yet, the flag reads as not installed.
            Assert.False(Datos.FuenteCBInstalada())

            Datos.GuardarXml()
            Assert.True(Datos.FuenteCBInstalada())

            ' Overwriting the file with Valor 0 checks that GuardarXml changes an existing file,
            ' not only creates a missing one.
            IO.File.WriteAllText(archivo, "<Main><CodigoBarrasInstalado Valor=""0"" /></Main>")
            Assert.False(Datos.FuenteCBInstalada())
            Datos.GuardarXml()
            Assert.True(Datos.FuenteCBInstalada())
        Finally
            ' Restored before the deletes, so a failing delete still leaves the original folder in
            ' place.
            Recursos.Declaraciones.GLOBAL_Ruta = rutaAnterior
            If IO.File.Exists(archivo) Then IO.File.Delete(archivo)
            ' The recursive delete also removes the Telrivel Captación subfolder.
            IO.Directory.Delete(ruta, True)
        End Try
    End Sub

    ' A plan's actions imported from XML: an action with its materials is inserted in the plan with
    ' them when no action of the file has e-learning contents.
    <Fact>
    Public Sub ImportarAccionesXmlSinContenidosElearningInsertaLaAccionConSusMateriales()
        Conectar()
        ' Eight hex characters of a GUID make the action code unique to this run: marca "0f3a9c21"
        ' gives Codigo "A0f3a9c21".
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        ' A random plan id from 100000 up, so the lookup by plan and code seldom meets rows of
        ' other runs.
        Dim plan As Integer = New Random().Next(100000, Integer.MaxValue)
        ' Every element the import reads for an action, in file order; fields missing from valores
        ' are written as "x".
        Dim campos() As String = {"Codigo", "CodigoAAFF", "Denominacion", "DenominacionCorta", "IdTipoPrioridadCompetencia", "IdIdioma",
            "Modalidad", "HorasTeoricas", "HorasPracticas", "HorasPresenciales", "TutoriasPresenciales", "TutoriasADistancia",
            "HorasTeleformacion", "NivelFormacion", "Objetivos", "ObjetivosEspecificos", "Contenidos", "ContenidosModulosTransversales",
            "CertificacionParticipacionAprovechamiento", "CualificacionDocente", "AulaTeorica", "TallerDe", "TallerDeTexto",
            "PuestoTrabajo", "AulaInformatica", "Material", "Instalaciones", "IdManualPrincipal"}
        ' The numeric fields get numbers so that they convert; the text fields take the "x"
        ' filler.
        Dim valores As New Dictionary(Of String, String) From {{"Codigo", "A" & marca}, {"Denominacion", "Excel básico"},
            {"IdTipoPrioridadCompetencia", "1"}, {"IdIdioma", "1"}, {"HorasTeoricas", "10"}, {"HorasPracticas", "0"},
            {"HorasPresenciales", "10"}, {"TutoriasPresenciales", "0"}, {"TutoriasADistancia", "0"}, {"HorasTeleformacion", "0"},
            {"IdManualPrincipal", "0"}}
        Dim archivo As String = IO.Path.Combine(IO.Path.GetTempPath(), "acciones" & marca & ".xml")
        ' One AccionFormativa with no e-learning element and one material, IdMaterial 7.
        IO.File.WriteAllText(archivo, "<Plan><AccionFormativa>" &
            String.Concat(campos.Select(Function(c) "<" & c & ">" & If(valores.ContainsKey(c), valores(c), "x") & "</" & c & ">")) &
            "<Materiales><Material><IdMaterial>7</IdMaterial></Material></Materiales></AccionFormativa></Plan>")
        Try
            Dim gestor As New Recursos.Comun.Impresiones.GestorDocumentos With {.Ruta = archivo, .Id = plan}

            ' Any error the import reports appears as a message box, which is recorded here, so
            ' the Empty check catches it.
            Dim mensajes = CerrandoMensajes(Sub() Informes.AccionesFormativasImportarXML(gestor))

            Assert.Empty(mensajes)
            Dim accion As Integer = Convert.ToInt32(Sql("SELECT IdAccion FROM AccionesFormativas WHERE IdPlan = @p0 AND Codigo = @p1", plan, "A" & marca))
            ' GROUP_CONCAT gives "7" only if exactly one material row was inserted; a duplicate
            ' row would give "7,7".
            Assert.Equal("7", CStr(Sql("SELECT GROUP_CONCAT(IdMaterial) FROM AccionesFormativasMateriales WHERE IdAccion = @p0", accion)))
        Finally
            IO.File.Delete(archivo)
        End Try
    End Sub

    ' A course's students imported from XML: every student that is not saved is listed with the
    ' course, also one with no second surname.
    <Fact>
    Public Sub ImportarAlumnosXmlListaLosRechazadosAunqueLesFalteElSegundoApellido()
        Dim archivo As String = IO.Path.Combine(IO.Path.GetTempPath(), "alumnos" & Guid.NewGuid().ToString("N") & ".xml")
        ' Both participants share the document fields and the empty contact and company elements;
        ' only the name elements differ.
        Dim participante = Function(nombre As String) "<Participante><TipoDocumentoIdentidad>0</TipoDocumentoIdentidad><DocumentoIdentidad>123</DocumentoIdentidad>" &
            nombre & "<NUSS /><Email /><CodigoPostal /><TelefonoFijo /><TelefonoMovil />" &
            "<Empresa><CIFEmpresa /><NussEmpresa /><CpEmpresa /><TelefonoEmpresa /></Empresa>" &
            "<CentroDeTrabajo><NussCentroTrabajo /><CPCentrotrabajo /><TelefonoCentroTrabajo /><FaxCentroTrabajo /></CentroDeTrabajo></Participante>"
        ' The group header supplies the "2026 - P1 - A1 - C1" course prefix checked below; Ana has
        ' no SegundoApellido.
        IO.File.WriteAllText(archivo, "<Importacion><Grupo><NombreAño>2026</NombreAño><CodigoPlan>P1</CodigoPlan><CodigoAccion>A1</CodigoAccion><CodigoCurso>C1</CodigoCurso><Participantes>" &
            participante("<Nombre>Luis</Nombre><PrimerApellido>Gil</PrimerApellido><SegundoApellido>Sanz</SegundoApellido>") &
            participante("<Nombre>Ana</Nombre><PrimerApellido>Pérez</PrimerApellido>") &
            "</Participantes></Grupo></Importacion>")
        Try
            Dim gestor As New Recursos.Comun.Impresiones.GestorDocumentos With {.Ruta = archivo}

            Dim mensajes = CerrandoMensajes(Sub() Informes.AlumnosCursoImportarXML(gestor))

            ' Both rejected students are listed in a single message box, not one box each.
            Assert.Single(mensajes)
            Assert.Contains("- Curso: 2026 - P1 - A1 - C1 - Alumno: Luis Gil Sanz", mensajes(0))
            ' Ana's line keeps a trailing space where the missing second surname would go.
            Assert.Contains("- Curso: 2026 - P1 - A1 - C1 - Alumno: Ana Pérez ", mensajes(0))
        Finally
            IO.File.Delete(archivo)
        End Try
    End Sub

    ' A staff cost sheet of 28 columns imported for its company and month: other deductions are
    ' column 20 plus column 21, also when column 21 is empty, and an employee's repeated rows add up.
    <Fact>
    Public Sub ImportarCostesPersonalSumaOtrosDescuentosConLaColumna21Vacia()
        Conectar()
        Dim marca As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        ' A random company id keeps the NIF lookup away from Personal rows of other runs.
        Dim sociedad As Integer = New Random().Next(100000, Integer.MaxValue)
        Dim ana As Integer = Insertar("INSERT INTO Personal (Nombre, Nif, IdSociedad) VALUES ('Ana', @p0, @p1)", "A" & marca, sociedad)
        Dim luis As Integer = Insertar("INSERT INTO Personal (Nombre, Nif, IdSociedad) VALUES ('Luis', @p0, @p1)", "L" & marca, sociedad)
        ' The import row for March 2026; its Importado flag is checked at the end.
        Dim importacion As Integer = Insertar("INSERT INTO ImportacionCostePersonal (IdSociedad, `Año`, Mes, Descripcion) VALUES (@p0, 2026, 3, 'Marzo')", sociedad)
        Dim archivo As String = IO.Path.Combine(IO.Path.GetTempPath(), "costes" & marca & ".xlsx")
        ' NIF, columns 20, 21 and 22 (gross salary); columns 1 and 28 fill the sheet's 28 columns.
        Dim filas = {({"A" & marca, "30", "", "1000"}), ({"L" & marca, "30", "15", "1000"}), ({"L" & marca, "10", "", "250"})}
        Using xl As New XLWorkbook()
            Dim hoja = xl.AddWorksheet("Hoja1")
            For f As Integer = 1 To filas.Length
                hoja.Cell(f, 1).Value = "x"
                hoja.Cell(f, 5).Value = filas(f - 1)(0)
                hoja.Cell(f, 6).Value = 2026
                hoja.Cell(f, 7).Value = 3
                For c As Integer = 20 To 22
                    ' Element c - 19 maps column 20 to element 1. An empty string leaves the cell
                    ' blank instead of 0, which is the case under test.
                    If filas(f - 1)(c - 19) <> "" Then hoja.Cell(f, c).Value = CDbl(filas(f - 1)(c - 19))
                Next
                ' Writing column 28 makes the used range 28 columns wide.
                hoja.Cell(f, 28).Value = 0
            Next
            xl.SaveAs(archivo)
        End Using
        Try
            Dim gestor As New Recursos.Comun.Impresiones.GestorDocumentos With {.Ruta = archivo, .Id = importacion}

            Dim mensajes = CerrandoMensajes(Sub() Informes.ImportarCostesPersonal(gestor))

            Assert.Empty(mensajes)
            Dim descuentos = Function(persona As Integer) Convert.ToDecimal(Sql("SELECT OtrosDescuentos FROM PersonalSalarios WHERE IdPersonal = @p0", persona))
            ' Ana gets 30 + blank = 30; Luis gets (30 + 15) + (10 + blank) = 55.
            Assert.Equal({30D, 55D}, {descuentos(ana), descuentos(luis)})
            ' Luis's gross salary is 1000 + 250 = 1250 across his two rows.
            Assert.Equal(1250D, Convert.ToDecimal(Sql("SELECT SalarioBruto FROM PersonalSalarios WHERE IdPersonal = @p0", luis)))
            Assert.Equal(1, Convert.ToInt32(Sql("SELECT Importado FROM ImportacionCostePersonal WHERE Id = @p0", importacion)))
        Finally
            IO.File.Delete(archivo)
        End Try
    End Sub

End Class
