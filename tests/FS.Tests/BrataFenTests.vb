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

End Class
