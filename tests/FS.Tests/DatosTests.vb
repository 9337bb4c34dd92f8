Imports Xunit
Imports Recursos.Comun

Public Class DatosTests

    <Fact>
    Public Sub DniYNieCompruebanLaLetraDeControl()
        ' Under the standard DNI rule the letter is the number mod 23 looked up in a fixed table:
        ' 12345678 mod 23 = 14, which gives Z. The lowercase z also passes, A fails, and a
        ' seven-digit number fails.
        Assert.True(Datos.RegExp.ValidarDNIConLetra("12345678Z"))
        Assert.True(Datos.RegExp.ValidarDNIConLetra("12345678z"))
        Assert.False(Datos.RegExp.ValidarDNIConLetra("12345678A"))
        Assert.False(Datos.RegExp.ValidarDNIConLetra("1234567Z"))
        ' For an NIE the leading X counts as 0, so 01234567 mod 23 = 19 gives L. T therefore
        ' fails, and A is not accepted as the first letter.
        Assert.True(Datos.RegExp.ValidarNIEConLetra("X1234567L"))
        Assert.False(Datos.RegExp.ValidarNIEConLetra("X1234567T"))
        Assert.False(Datos.RegExp.ValidarNIEConLetra("A1234567L"))

        ' DNI and NIE alone are the number without its letter (the XML import of students).
        Assert.True(Datos.RegExp.ValidarDocumentoIdentificacion("12345678", Datos.RegExp.TipoDocumentoIdentificacion.DNI))
        ' With the plain DNI type a trailing letter makes the value invalid.
        Assert.False(Datos.RegExp.ValidarDocumentoIdentificacion("12345678Z", Datos.RegExp.TipoDocumentoIdentificacion.DNI))
        Assert.True(Datos.RegExp.ValidarDocumentoIdentificacion("X1234567L", Datos.RegExp.TipoDocumentoIdentificacion.NIEConLetra))
        ' Nothing is rejected with False rather than raising an error.
        Assert.False(Datos.RegExp.ValidarDocumentoIdentificacion(Nothing, Datos.RegExp.TipoDocumentoIdentificacion.DNIConLetra))
        ' The two CIF values differ only in the last character, so the pair checks that the
        ' control digit is verified.
        Assert.True(Datos.RegExp.ValidarDocumentoIdentificacion("A58818501", Datos.RegExp.TipoDocumentoIdentificacion.CIFConLetraODigito))
        Assert.False(Datos.RegExp.ValidarDocumentoIdentificacion("A58818502", Datos.RegExp.TipoDocumentoIdentificacion.CIFConLetraODigito))
    End Sub

    <Fact>
    Public Sub IbanDaCadaResultado()
        ' The valid cases satisfy the IBAN mod 97 check, and the GB case shows that grouping
        ' spaces are accepted.
        Assert.Equal(Datos.RegExp.ResultadoValidacionIban.Correcto, Datos.RegExp.ValidarIban("ES9121000418450200051332"))
        Assert.Equal(Datos.RegExp.ResultadoValidacionIban.Correcto, Datos.RegExp.ValidarIban("GB82 WEST 1234 5698 7654 32"))
        Assert.Equal(Datos.RegExp.ResultadoValidacionIban.CadenaVacia, Datos.RegExp.ValidarIban(""))
        ' Six characters give the general too-short result. Spanish IBANs of 23 and 25 characters,
        ' one off the 24 the country uses, give the per-country results. A changed last digit
        ' breaks the checksum.
        Assert.Equal(Datos.RegExp.ResultadoValidacionIban.DemasiadoCorto, Datos.RegExp.ValidarIban("ES9121"))
        Assert.Equal(Datos.RegExp.ResultadoValidacionIban.DemasiadoCortoParaEsePais, Datos.RegExp.ValidarIban("ES912100041845020005133"))
        Assert.Equal(Datos.RegExp.ResultadoValidacionIban.DemasiadoLargoParaEsePais, Datos.RegExp.ValidarIban("ES91210004184502000513321"))
        Assert.Equal(Datos.RegExp.ResultadoValidacionIban.DigitoControlIncorrecto, Datos.RegExp.ValidarIban("ES9121000418450200051333"))
    End Sub

    <Fact>
    Public Sub IsNullOrNothingYFamiliaTratanDBNullNothingYVacio()
        Assert.True(Datos.IsNullOrNothing(DBNull.Value))
        Assert.True(Datos.IsNullOrNothing(Nothing))
        ' Zero is a value, not a null.
        Assert.False(Datos.IsNullOrNothing(0))
        ' The two-argument form returns the default only for DBNull or Nothing, and otherwise the
        ' value itself, even when its type differs from the default's.
        Assert.Equal(5, Datos.IsNullOrNothing(DBNull.Value, 5))
        Assert.Equal("x", Datos.IsNullOrNothing("x", 5))
        ' The OrEmpty variant also treats an empty string as missing.
        Assert.Equal(-1, Datos.IsNullOrNothingOrEmpty("", -1))
        ' IsNull replaces DBNull only, so Nothing passes through. IsNothing is the mirror case: it
        ' replaces Nothing and leaves DBNull.
        Assert.Equal(DBNull.Value, Datos.IsNull(DBNull.Value, DBNull.Value))
        Assert.Equal(7, Datos.IsNull(DBNull.Value, 7))
        Assert.Null(Datos.IsNull(Nothing, 7))
        Assert.Equal(7, Datos.IsNothing(Nothing, 7))
        Assert.Equal(DBNull.Value, Datos.IsNothing(DBNull.Value, 7))
        Assert.Equal("Ninguno", Datos.IsEmpty("", "Ninguno"))
        Assert.Equal(String.Empty, Datos.CogeTextoSinNulos(DBNull.Value))

        ' The row form also gives the default for a column the row does not have.
        Dim tabla As New DataTable
        tabla.Columns.Add("Id", GetType(Integer))
        tabla.Rows.Add(DBNull.Value)
        ' A DBNull cell in an existing column also gives the default.
        Assert.Equal(0, Datos.IsNullOrNothing(tabla.Rows(0), "Id", 0))
        Assert.Equal(0, Datos.IsNullOrNothing(tabla.Rows(0), "NoExiste", 0))
    End Sub

    ''' <summary>
    ''' The last row has a DBNull Id but Imprimir "Sí", so three rows share "Sí" and one row has no
    ''' Id to match.
    ''' </summary>
    Private Shared Function Tabla() As DataTable
        Dim t As New DataTable
        t.Columns.Add("Id", GetType(Integer))
        t.Columns.Add("Imprimir", GetType(String))
        t.Rows.Add(1, "Sí")
        t.Rows.Add(2, "No")
        t.Rows.Add(3, "Sí")
        t.Rows.Add(DBNull.Value, "Sí")
        Return t
    End Function

    <Fact>
    Public Sub CompruebaValorRegistrosBuscaPorValorComoTexto()
        Dim t As DataTable = Tabla()
        ' The search value is compared as text, so both the string "2" and the integer 3 match
        ' Integer cells. The result is the table's own DataRow, and no match gives Nothing.
        Assert.Same(t.Rows(1), Datos.CompruebaValorRegistro(t, "Id", "2"))
        Assert.Same(t.Rows(2), Datos.CompruebaValorRegistro(t, "Id", 3))
        Assert.Null(Datos.CompruebaValorRegistro(t, "Id", "9"))
        ' The rows with Id 1 and 3, plus the DBNull-Id row, carry "Sí".
        Assert.Equal(3, Datos.CompruebaValorRegistros(t, "Imprimir", "Sí").Count)
        Assert.Empty(Datos.CompruebaValorRegistros(t, "Imprimir", "Quizá"))
    End Sub

    <Fact>
    Public Sub EliminaRegistrosDataTableQuitaIgualesODistintos()
        Dim t As DataTable = Tabla()
        ' The value list may contain spaces. IgualA removes rows 1 and 3, while the DBNull-Id row
        ' stays and prints as an empty string, hence the trailing comma.
        Datos.EliminaRegistrosDataTable(t, "Id", "1, 3", Datos.RegExp.TipoComparacion.IgualA)
        Assert.Equal("2,", String.Join(",", t.Rows.Cast(Of DataRow).Select(Function(f) f("Id").ToString())))

        t = Tabla()
        ' Distinto removes every row not in the list, the DBNull-Id row included, leaving 1 and 3,
        ' which CogeCadenaValores joins with the given separator.
        Datos.EliminaRegistrosDataTable(t, "Id", "1,3", Datos.RegExp.TipoComparacion.Distinto)
        Assert.Equal("1,3", Datos.CogeCadenaValores(t, "Id", ","c))
    End Sub

End Class
