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
        Conectar()
        Dim curso As Integer = New Random().Next(100000, Integer.MaxValue)
        Sql("INSERT INTO Informes (IdOrigenImpresion, Nombre, Predeterminado, ImprimirPorDefecto, Informe) VALUES (@p0, @p1, 1, 1, @p2)",
            curso, "Ficha" & curso & ".pdf", Text.Encoding.ASCII.GetBytes("%PDF-1.4"))
        Dim registros As New DataTable
        registros.Columns.Add("IdCurso", GetType(Integer))
        registros.Rows.Add(curso)
        Dim impresion As New ImpresionInformes2.ImpresionInformes2 With {
            .IdOrigenImpresion = curso, .IdTipoPropietario = 26, .CampoId = "IdCurso", .DataTableElementosOrigen = registros}
        impresion.ConfiguracionGuardar.UsarModuloArchivos = True
        impresion.ConfiguracionModuloArchivos.IdTipoPropietario = 26

        Assert.Empty(CerrandoMensajes(Sub()
                                          impresion.Inicializar()
                                          impresion.Procesar(ImpresionInformes2.Accion.Guardar)
                                      End Sub))

        Dim parametros As New Datos.GestorParametros
        parametros.Add("@IdTipoPropietario", 26)
        parametros.Add("@IdPropietario", curso)
        Assert.Equal(1, New GestorArchivos2().ObtenerArchivos(parametros).Rows.Count)
    End Sub

End Class
