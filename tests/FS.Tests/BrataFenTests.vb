Imports Xunit
Imports BrataFen.ComunFG

Public Class BrataFenTests

    ' The barcode-font flag file: GuardarXml writes ConfigCB.xml under GLOBAL_Ruta and
    ' FuenteCBInstalada reads it back; a file left with another Valor is set to 1.
    <Fact>
    Public Sub GuardarXmlDejaLaFuenteDeCodigosDeBarrasComoInstalada()
        Dim rutaAnterior As String = Recursos.Declaraciones.GLOBAL_Ruta
        Dim ruta As String = IO.Path.Combine(IO.Path.GetTempPath(), "bf" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(ruta, "Telrivel Captación"))
        Dim archivo As String = ruta & "\Telrivel Captación\ConfigCB.xml"
        Try
            Recursos.Declaraciones.GLOBAL_Ruta = ruta
            Assert.False(Datos.FuenteCBInstalada())

            Datos.GuardarXml()
            Assert.True(Datos.FuenteCBInstalada())

            IO.File.WriteAllText(archivo, "<Main><CodigoBarrasInstalado Valor=""0"" /></Main>")
            Assert.False(Datos.FuenteCBInstalada())
            Datos.GuardarXml()
            Assert.True(Datos.FuenteCBInstalada())
        Finally
            Recursos.Declaraciones.GLOBAL_Ruta = rutaAnterior
            If IO.File.Exists(archivo) Then IO.File.Delete(archivo)
            IO.Directory.Delete(ruta, True)
        End Try
    End Sub

    ' A course's students imported from XML: every student that is not saved is listed with the
    ' course, also one with no second surname.
    <Fact>
    Public Sub ImportarAlumnosXmlListaLosRechazadosAunqueLesFalteElSegundoApellido()
        Dim archivo As String = IO.Path.Combine(IO.Path.GetTempPath(), "alumnos" & Guid.NewGuid().ToString("N") & ".xml")
        Dim participante = Function(nombre As String) "<Participante><TipoDocumentoIdentidad>0</TipoDocumentoIdentidad><DocumentoIdentidad>123</DocumentoIdentidad>" &
            nombre & "<NUSS /><Email /><CodigoPostal /><TelefonoFijo /><TelefonoMovil />" &
            "<Empresa><CIFEmpresa /><NussEmpresa /><CpEmpresa /><TelefonoEmpresa /></Empresa>" &
            "<CentroDeTrabajo><NussCentroTrabajo /><CPCentrotrabajo /><TelefonoCentroTrabajo /><FaxCentroTrabajo /></CentroDeTrabajo></Participante>"
        IO.File.WriteAllText(archivo, "<Importacion><Grupo><NombreAño>2026</NombreAño><CodigoPlan>P1</CodigoPlan><CodigoAccion>A1</CodigoAccion><CodigoCurso>C1</CodigoCurso><Participantes>" &
            participante("<Nombre>Luis</Nombre><PrimerApellido>Gil</PrimerApellido><SegundoApellido>Sanz</SegundoApellido>") &
            participante("<Nombre>Ana</Nombre><PrimerApellido>Pérez</PrimerApellido>") &
            "</Participantes></Grupo></Importacion>")
        Try
            Dim gestor As New Recursos.Comun.Impresiones.GestorDocumentos With {.Ruta = archivo}

            Dim mensajes = CerrandoMensajes(Sub() Informes.AlumnosCursoImportarXML(gestor))

            Assert.Single(mensajes)
            Assert.Contains("- Curso: 2026 - P1 - A1 - C1 - Alumno: Luis Gil Sanz", mensajes(0))
            Assert.Contains("- Curso: 2026 - P1 - A1 - C1 - Alumno: Ana Pérez ", mensajes(0))
        Finally
            IO.File.Delete(archivo)
        End Try
    End Sub

End Class
