Imports System.IO
Imports Xunit
Imports Recursos
Imports Recursos.Comun

Public Class ConfiguracionTests

    <Fact>
    Public Sub GuardarYCargarLeenLaConfiguracionDelArchivoDelPrograma()
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), "ConfiguracionTests")
        Directory.CreateDirectory(carpeta)
        ' GLOBAL_Ruta and GLOBAL_ArchivoConfiguracion together name the file that Guardar writes
        ' and Cargar reads, so both calls below go to carpeta\Config.xml.
        Declaraciones.GLOBAL_Ruta = carpeta
        Declaraciones.GLOBAL_ArchivoConfiguracion = "Config.xml"

        ' The tables Conexion, ConexionActual and BaseDatos have the same shape as the Config.xml
        ' that ConexionTests writes by hand.
        Dim ds As New DataSet
        With ds.Tables.Add("Conexion")
            ' The columns are added without a type, so they hold strings, and the values compared
            ' after the round trip are strings too.
            .Columns.Add("Id") : .Columns.Add("Valor")
            .Rows.Add("0", "127.0.0.1,14330")
        End With
        ds.Tables.Add("ConexionActual").Columns.Add("Id")
        ds.Tables("ConexionActual").Rows.Add("0")
        ds.Tables.Add("BaseDatos").Columns.Add("Valor")
        ds.Tables("BaseDatos").Rows.Add("forcem2001")

        Configuracion.Guardar(ds)
        Dim leido As DataSet = Configuracion.Cargar()

        Assert.True(File.Exists(Path.Combine(carpeta, "Config.xml")))
        Assert.Equal("127.0.0.1,14330", leido.Tables("Conexion").Rows(0)("Valor"))
        Assert.Equal("0", leido.Tables("ConexionActual").Rows(0)("Id"))
        Assert.Equal("forcem2001", leido.Tables("BaseDatos").Rows(0)("Valor"))
    End Sub

    <Fact>
    Public Sub CargarSinArchivoLlegaAlLlamador()
        ' This folder is never created here, so no configuration file exists there.
        Declaraciones.GLOBAL_Ruta = Path.Combine(Path.GetTempPath(), "ConfiguracionTestsSinArchivo")
        Declaraciones.GLOBAL_ArchivoConfiguracion = "Config.xml"

        ' Cargar must let the failure reach the caller rather than return an empty configuration.
        Assert.ThrowsAny(Of Exception)(Function() Configuracion.Cargar())
    End Sub

    <Fact>
    Public Sub CogeInformacionFiltrosReuneLosFiltrosMarcadosDeLaBusqueda()
        Dim grupo As New GroupBox
        ' Only nombre gets a value and a check mark, so codigo must be left out of both the
        ' parameters and the text.
        Dim nombre As New FiltroText With {.NombreParametro = "@Nombre", .Texto = "Nombre"}
        Dim codigo As New FiltroText With {.NombreParametro = "@Codigo", .Texto = "Código"}
        nombre.Valor = "ab"
        nombre.Checked = True
        grupo.Controls.Add(nombre)
        grupo.Controls.Add(codigo)

        Dim parametros As New Datos.GestorParametros
        Dim cadena As String = String.Empty
        ' The text is built in three steps, and they must come in this order:
        ' InicializaCadenaFiltro, then each filter, then FinalizaCadenaFiltro.
        ControlUX.InicializaCadenaFiltro(cadena)
        ControlUX.CogeInformacionFiltros(grupo, parametros, cadena)
        ControlUX.FinalizaCadenaFiltro(cadena)

        Assert.Equal(1, parametros.Count)
        Assert.Equal("ab", parametros("@Nombre").Value)
        ' A checked FiltroText reads as "que contiene" followed by its value in quotes.
        Assert.Equal("Filtrando: Nombre que contiene 'ab'", cadena)
    End Sub

    <Fact>
    Public Sub CadenaDeFiltroDescribeCadaFiltroOIndicaQueNoHayFiltro()
        Dim cadena As String = String.Empty
        ControlUX.InicializaCadenaFiltro(cadena)
        ' CadenaArgs.Empieza gives "que empieza por". The call on the next line passes no
        ' CadenaArgs and gets "igual a", and the combo's " Activo " is trimmed to 'Activo'.
        ControlUX.CreaCadenaFiltro(cadena, New CheckBox With {.Text = "Nombre"}, New TextBox With {.Text = "ab"}, ControlUX.CadenaArgs.Empieza)
        ControlUX.CreaCadenaFiltro(cadena, New CheckBox With {.Text = "Estado"}, New ComboBox With {.Text = " Activo "})
        ControlUX.FinalizaCadenaFiltro(cadena)
        ' The entries are joined with ", " after "Filtrando: ".
        Assert.Equal("Filtrando: Nombre que empieza por 'ab', Estado igual a 'Activo'", cadena)

        cadena = String.Empty
        ControlUX.InicializaCadenaFiltro(cadena)
        ' When no filter is added between the first and last steps, the text is "Sin filtro".
        ControlUX.FinalizaCadenaFiltro(cadena)
        Assert.Equal("Sin filtro", cadena)
    End Sub

End Class
