Imports Xunit
Imports Recursos
Imports Recursos.Comun

''' <summary>
''' Entries of the grid menu that end in a saved row or a changed grid: Apariencia > Guardar
''' configuración, Ocultar columna, Exportaciones de usuario > Guardar and Informes generados (a
''' report with plantilla saved and reopened), on a window of tasks of the test's own.
''' </summary>
<Collection("GLOBAL_Conexion")>
Public Class MenuGridEntradasTests

    Private Shared Function CrearGrid(ByVal formulario As Form, ByVal menu As MenuGrid) As GridPrueba
        Dim grid As New GridPrueba
        Dim tabla As New DataTable
        tabla.Columns.Add("Descripcion", GetType(String))
        tabla.Columns.Add("Horas", GetType(Decimal))
        tabla.Rows.Add("Revisar filtros", 3.5D)
        tabla.Rows.Add("Exportar a CSV", 8D)
        formulario.Controls.Add(grid)
        menu.Grid = grid
        formulario.Show()
        grid.DataSource = tabla
        menu.CrearHandle()
        Return grid
    End Function

    ' Guardar configuración on a window that offers no lateral view mode stores the grid's layout
    ' and the window's size, with no error box.
    <Fact>
    Public Sub GuardarConfiguracionGuardaLaDisposicionYElTamano()
        Conectar()
        Declaraciones.GLOBAL_NombreProcMenuGridInsert = "up_ConfiguracionGridsNet_Insert"
        Dim nombre As String = "Entradas" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim ancho As Integer

        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New Form With {.Name = nombre}, menu As New MenuGrid
                    CrearGrid(formulario, menu)
                    ancho = formulario.Width
                    menu.myMenuGuardarConf_Click(menu, EventArgs.Empty)
                End Using
            End Sub)

        Assert.Empty(mensajes)
        Assert.Equal(CStr(ancho), Datos.SelectRegistro("up_ConfiguracionFormularios_Select", "@Formulario", nombre, "@Clave", "Ancho")("Valor"))
        Assert.Contains("Horas=", CStr(Datos.SelectRegistro("up_ConfiguracionGridsNet_Select", "@IdIdentidad", 1, "@Formulario", nombre)("AnchoColumnas")))
    End Sub

    ' Ocultar columna hides the right-clicked column; the last visible one stays.
    <Fact>
    Public Sub OcultarColumnaOcultaLaColumnaSalvoLaUltimaVisible()
        Using formulario As New Form, menu As New MenuGrid
            Dim grid = CrearGrid(formulario, menu)

            grid.PulsarBotonDerecho(0)
            menu.myMenuOcultar_Click(menu, EventArgs.Empty)
            grid.PulsarBotonDerecho(1)
            menu.myMenuOcultar_Click(menu, EventArgs.Empty)

            Assert.False(grid.Columns(0).Visible)
            Assert.True(grid.Columns(1).Visible)
        End Using
    End Sub

    ' Exportaciones de usuario > Nueva exportación from a grid of "Tareas de prueba", named, changed
    ' by preparar and saved. Gives back the messages shown and whether the save counted as done.
    Private Function GuardarNuevaExportacion(nombre As String, preparar As Action(Of ExportacionesUsuarioModiForm), ByRef guardada As Boolean) As List(Of String)
        Dim resultado As Boolean
        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New Form With {.Text = "Tareas de prueba"}, menu As New MenuGrid
                    CrearGrid(formulario, menu)
                    GetType(MenuGrid).GetMethod("Exportaciones_Click", Privado).Invoke(menu, {New ToolStripMenuItem, EventArgs.Empty})
                    Using exportacion = Application.OpenForms.OfType(Of ExportacionesUsuarioModiForm).Single()
                        Application.DoEvents()
                        exportacion.PreguntarAlGuardar = False
                        CType(GetType(ExportacionesUsuarioModiForm).GetProperty("uxtxtNombreAgrupado", Privado).GetValue(exportacion, Nothing), LabelText).Valor = nombre
                        preparar(exportacion)
                        exportacion.GuardarDatosInterno()
                        resultado = exportacion.ResultadoValidacion
                    End Using
                End Using
            End Sub)
        guardada = resultado
        Return mensajes
    End Function

    ' Exportaciones de usuario > Nueva exportación, named and saved, is stored for the window it
    ' came from, with no error box (its file type is a choice of the export, not a stored field).
    <Fact>
    Public Sub GuardarExportacionDeUsuarioLaAlmacena()
        Conectar()
        Dim nombre As String = "Exportación " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim guardada As Boolean

        Dim mensajes = GuardarNuevaExportacion(nombre, Sub(exportacion)
                                                       End Sub, guardada)

        Assert.Empty(mensajes)
        Assert.Equal("Tareas de prueba", Datos.SelectRegistro("up_ExportacionesUsuario_Select", "@Nombre", nombre)("Formulario"))
    End Sub

    ' Exportaciones de usuario saved with a column header longer than its stored field: the field
    ' is not stored, so the save reports the error and does not count as done.
    <Fact>
    Public Sub ExportacionConUnCampoQueNoSeGuardaNoDaPorGuardada()
        Conectar()
        Dim nombre As String = "Exportación " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim guardada As Boolean = True

        Dim mensajes = GuardarNuevaExportacion(nombre, Sub(exportacion) CType(GetType(ExportacionesUsuarioModiForm).GetField("myTableCampos", Privado).GetValue(exportacion), DataTable).Rows.Add("Descripcion", "Descripcion", Nothing, New String("x"c, 201)), guardada)

        Assert.Single(mensajes)
        Assert.False(guardada)
    End Sub

    ' Informes generados > Nuevo informe con plantilla, three columns chosen and saved; reopened
    ' from Gestión de informes (Modificar, con plantilla), the three are marked again.
    <Fact>
    Public Sub InformeConPlantillaReabiertoMarcaSusCampos()
        Conectar()
        Dim nombre As String = "Informe " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim marcados As New List(Of String)

        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New Form With {.Text = nombre}, menu As New MenuGrid
                    Dim grid = CrearGrid(formulario, menu)
                    grid.AllowUserToAddRows = False
                    Dim tabla = CType(grid.DataSource, DataTable).Copy()
                    tabla.Columns.Add("Fecha", GetType(Date))
                    grid.DataSource = tabla
                    Invocar(menu, "InformeGeneradoPersonalizado_Click", menu, EventArgs.Empty)
                    Using nuevo = Application.OpenForms.OfType(Of InformesGeneradosPersonalizadosModiForm).Single()
                        Application.DoEvents()
                        Dim lista = Miembro(Of ListView)(nuevo, "uxlstAgrupamiento")
                        For Each campo As ListViewItem In lista.Items
                            campo.Selected = True
                            Invocar(nuevo, "uxlstAgrupamiento_MouseDoubleClick", lista, Nothing)
                        Next
                        nuevo.PreguntarAlGuardar = False
                        Miembro(Of LabelText)(nuevo, "uxtxtInformeGenerado").Valor = nombre
                        nuevo.GuardarDatosInterno()
                    End Using

                    Invocar(menu, "InformeGeneradoGestion_Click", menu, EventArgs.Empty)
                    Using gestion = Application.OpenForms.OfType(Of InformesGeneradosForm).Single(), reloj As New Timer With {.Interval = 200}
                        EsperarHasta(Function() Miembro(Of DataGridView)(gestion, "uxgrd").Rows.Count > 0)
                        AddHandler reloj.Tick, Sub()
                                                   For Each selector In Application.OpenForms.OfType(Of SelectorInformes).ToList()
                                                       Miembro(Of RadioButton)(selector, "uxRadioButtonInformePlantilla").Checked = True
                                                       Miembro(Of Button)(selector, "uxbtnAceptar").PerformClick()
                                                   Next
                                               End Sub
                        reloj.Start()
                        gestion.Modificar(gestion, EventArgs.Empty)
                        Using reabierto = Application.OpenForms.OfType(Of InformesGeneradosPersonalizadosModiForm).Single()
                            Application.DoEvents()
                            marcados = Miembro(Of ListView)(reabierto, "uxlstAgrupamiento").Items.Cast(Of ListViewItem).Where(Function(c) c.ForeColor = Color.Salmon).Select(Function(c) c.Text).ToList()
                        End Using
                    End Using
                End Using
            End Sub)

        Assert.Empty(mensajes)
        Assert.Equal({"Descripcion", "Horas", "Fecha"}, marcados)
    End Sub

    ' Agrupar by a date's month and then by a client, with the largest amount of each group: the
    ' rows of one month and client make one group, whatever their days, and a group of negative
    ' amounts shows the largest of them.
    <Fact>
    Public Sub AgruparPorMesYOtroCampoDaUnGrupoPorMesYCampoConSuMaximo()
        Conectar()
        Dim tabla As New DataTable
        tabla.Columns.Add("Fecha", GetType(DateTime))
        tabla.Columns.Add("Cliente", GetType(String))
        tabla.Columns.Add("Importe", GetType(Double))
        tabla.Rows.Add(#1/3/2026#, "Ana", -5.0)
        tabla.Rows.Add(#1/10/2026#, "Bruno", -2.0)
        tabla.Rows.Add(#1/20/2026#, "Ana", -3.0)
        Dim filas As New List(Of String)

        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New Form, grid As New DataGridView
                    formulario.Controls.Add(grid)
                    formulario.Show()
                    grid.DataSource = tabla
                    Using agrupado As New AgrupadosNuevoModiForm With {.DataTableGeneral = tabla, .DataGridGeneral = grid}
                        agrupado.Show()
                        Application.DoEvents()
                        Dim campos = CType(GetType(AgrupadosNuevoModiForm).GetField("myTableCampos", Privado).GetValue(agrupado), DataTable)
                        Dim valores = CType(GetType(AgrupadosNuevoModiForm).GetField("myTableValores", Privado).GetValue(agrupado), DataTable)
                        campos.Rows.Add("Fecha(Meses)", "Fecha", "Meses")
                        campos.Rows.Add("Cliente", "Cliente", DBNull.Value)
                        Dim maximo As DataRow = valores.NewRow()
                        maximo("Funcion") = "Máximo"
                        maximo("CampoValor") = "Importe"
                        maximo("CampoValorNombre") = "Importe"
                        maximo("Decimales") = 2
                        maximo("Porcentaje") = 0
                        valores.Rows.Add(maximo)
                        Invocar(agrupado, "RecalculaResultados")

                        For Each fila As DataRow In CType(Miembro(Of DataGridView)(agrupado, "uxgrdResultados").DataSource, DataTable).Rows
                            If IsDBNull(fila("Tag")) Then filas.Add(fila(0).ToString & " " & fila(1).ToString & " " & CDbl(fila(2)).ToString(Globalization.CultureInfo.InvariantCulture))
                        Next
                    End Using
                End Using
            End Sub)
        Assert.Empty(mensajes)
        Assert.Equal({"01/2026 Ana -3", "01/2026 Bruno -2"}, filas)
    End Sub

    ' Configuraciones de filtros on a basic search window: a saved configuration, chosen, checks
    ' its filter with the saved value, with no error box.
    <Fact>
    Public Sub ConfiguracionDeFiltrosElegidaEnUnaBusquedaBasicaLaAplica()
        Conectar()
        Dim nombre As String = "Filtros" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim cabecera As Integer = Insertar("INSERT INTO ConfiguracionFiltrosCabecera (Nombre, IdIdentidad, FormularioNombre) VALUES ('Revisiones', 1, @p0)", nombre)
        Sql("INSERT INTO ConfiguracionFiltros (IdConfiguracionFiltroCabecera, NombreFiltro, ValorTexto) VALUES (@p0, 'uxFiltroDescripcion', 'Revisar')", cabecera)

        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New ControlUX.GalvaraFormBusqueda With {.Name = nombre}, filtros As New GroupBox, menu As New MenuGrid
                    Dim filtro As New FiltroText With {.Name = "uxFiltroDescripcion"}
                    filtros.Controls.Add(filtro)
                    formulario.Controls.Add(filtros)
                    formulario.GroupBoxFiltros = filtros
                    Dim grid = CrearGrid(formulario, menu)
                    grid.PulsarBotonDerecho(0)
                    Dim filtrar = menu.Items.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = "Filtrar")
                    Dim configuraciones = filtrar.DropDownItems.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = "Configuraciones de filtros")
                    configuraciones.DropDownItems.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = "Revisiones").PerformClick()
                    Assert.True(filtro.Checked)
                    Assert.Equal("Revisar", filtro.Valor)
                End Using
            End Sub)

        Assert.Empty(mensajes)
    End Sub

    ' Exportaciones de usuario grouped by a client, with the sum, the largest amount and the
    ' running total of the sum: one row per client, the largest of negative amounts, and the
    ' running total of the column it was asked for.
    <Fact>
    Public Sub ExportacionAgrupaPorCampoConMaximoYAcumulado()
        Conectar()
        Dim tabla As New DataTable
        tabla.Columns.Add("Cliente", GetType(String))
        tabla.Columns.Add("Importe", GetType(Double))
        tabla.Rows.Add("Ana", -5.0)
        tabla.Rows.Add("Bruno", -2.0)
        tabla.Rows.Add("Ana", -3.0)
        Dim filas As New List(Of String)

        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New Form, grid As New DataGridView
                    formulario.Controls.Add(grid)
                    formulario.Show()
                    grid.DataSource = tabla
                    Using exportacion As New ExportacionesUsuarioModiForm With {.DataTableGeneral = tabla, .DataGridGeneral = grid}
                        exportacion.Show()
                        Application.DoEvents()
                        Dim campo = Function(n As String) GetType(ExportacionesUsuarioModiForm).GetField(n, Privado).GetValue(exportacion)
                        CType(campo("myTableCampos"), DataTable).Rows.Add("Cliente", "Cliente")
                        Dim valores = CType(campo("myTableValores"), DataTable)
                        valores.Rows.Add("Suma", "Importe", Nothing, "Importe")
                        valores.Rows.Add("Máximo", "Importe", Nothing, "Importe")
                        valores.Rows.Add("Acumulado", "Suma Importe", Nothing, Nothing, 0, 2, 0)
                        Invocar(exportacion, "CargarDataTableExportar")

                        For Each fila As DataRow In CType(campo("myDataTableExportar"), DataTable).Rows
                            filas.Add(String.Join(" ", fila.ItemArray.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))))
                        Next
                    End Using
                End Using
            End Sub)
        Assert.Empty(mensajes)
        Assert.Equal({"Ana -8 -3 -8", "Bruno -2 -2 -10"}, filas)
    End Sub

    ' Eliminar columna on the sum of a field that stays in the values list: only that column goes.
    <Fact>
    Public Sub EliminarLaSumaDejaElMaximoDelMismoCampo()
        Conectar()
        Dim tabla As New DataTable
        tabla.Columns.Add("Importe", GetType(Double))
        tabla.Rows.Add(5.0)
        Using formulario As New Form, grid As New DataGridView
            formulario.Controls.Add(grid)
            formulario.Show()
            grid.DataSource = tabla
            Using exportacion As New ExportacionesUsuarioModiForm With {.DataTableGeneral = tabla, .DataGridGeneral = grid}
                exportacion.Show()
                Application.DoEvents()
                Dim valores = CType(GetType(ExportacionesUsuarioModiForm).GetField("myTableValores", Privado).GetValue(exportacion), DataTable)
                valores.Rows.Add("Suma", "Importe", Nothing, "Importe")
                valores.Rows.Add("Máximo", "Importe", Nothing, "Importe")
                Invocar(exportacion, "RecalculaResultados")
                GetType(ExportacionesUsuarioModiForm).GetField("iResultadoSeleccionado", Privado).SetValue(exportacion, 0)
                GetType(ExportacionesUsuarioModiForm).GetField("iIndiceValorSeleccionado", Privado).SetValue(exportacion, 0)
                Invocar(exportacion, "uxToolStripMenuItemEliminar_Click", exportacion, EventArgs.Empty)
                Assert.Equal({"Máximo"}, valores.Rows.Cast(Of DataRow).Select(Function(f) CStr(f("Funcion"))))
            End Using
        End Using
    End Sub

End Class
