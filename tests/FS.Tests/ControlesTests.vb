Imports Xunit
Imports Recursos

Public Class ControlesTests

    ' The saved filter configurations (MenuGrid) store the initial-day code of each date filter;
    ' loading one sets DiaInicial from that code, and the picker must show the matching date.
    <Fact>
    Public Sub DiaInicialGuardadoPoneSuFecha()
        Dim primerDiaMes As New Date(Date.Today.Year, Date.Today.Month, 1)
        Using picker As New DateTimePickerI
            picker.CreateControl()

            picker.DiaInicial = CType(1, DateTimePickerI.TipoDiaInicial)
            Assert.Equal(primerDiaMes, picker.Value.Date)

            picker.DiaInicial = CType(8, DateTimePickerI.TipoDiaInicial)
            Assert.Equal(primerDiaMes.AddDays(-1), picker.Value.Date)

            picker.DiaInicial = DateTimePickerI.TipoDiaInicial.UltimoDiaAnoActual
            Assert.Equal(New Date(Date.Today.Year, 12, 31), picker.Value.Date)
        End Using
    End Sub

    ' A literal date saved with the filter goes with SinAsignar, which must leave that date alone.
    <Fact>
    Public Sub SinAsignarConservaLaFechaCargada()
        Using picker As New DateTimePickerI
            picker.CreateControl()
            picker.Value = New Date(2020, 5, 17)
            picker.DiaInicial = DateTimePickerI.TipoDiaInicial.SinAsignar
            Assert.Equal(New Date(2020, 5, 17), picker.Value.Date)
        End Using
    End Sub

    ' A grid of ranges checked against its bounds (ValidacionGrid with desde/hasta columns): ranges
    ' that end at the maximum pass, a last range that ends past it is refused.
    <Fact>
    Public Sub RangoQueAcabaPasadoElMaximoNoValida()
        Using formulario As New Form, grid As New DataGridView With {.AllowUserToAddRows = False}
            Dim tabla As New DataTable
            tabla.Columns.Add("Desde", GetType(Double))
            tabla.Columns.Add("Hasta", GetType(Double))
            tabla.Rows.Add(1, 5)
            tabla.Rows.Add(7, 10)
            formulario.Controls.Add(grid)
            formulario.Show()
            grid.DataSource = tabla

            Assert.Equal(Comun.ControlUX.ResultadoValidacionGrid.Correcto,
                         Comun.ControlUX.ValidacionGrid(grid.Columns("Desde"), grid.Columns("Hasta"), Comun.ControlUX.TipoDatoValidacionGrid.Numerico, "", "1", "10"))
            tabla.Rows(1)("Hasta") = 12
            Assert.Equal(Comun.ControlUX.ResultadoValidacionGrid.Error,
                         Comun.ControlUX.ValidacionGrid(grid.Columns("Desde"), grid.Columns("Hasta"), Comun.ControlUX.TipoDatoValidacionGrid.Numerico, "", "1", "10"))
        End Using
    End Sub

    ' The marked rows of a grid whose check column allows nulls: a row with no mark is left out.
    <Fact>
    Public Sub FilaSinMarcaNoCuentaComoMarcada()
        Using formulario As New Form, grid As New DataGridView With {.AllowUserToAddRows = False}
            Dim tabla As New DataTable
            tabla.Columns.Add("Marcado", GetType(Boolean))
            tabla.Columns.Add("Nombre", GetType(String))
            tabla.Rows.Add(True, "marcada")
            tabla.Rows.Add(DBNull.Value, "sin marca")
            tabla.Rows.Add(False, "desmarcada")
            formulario.Controls.Add(grid)
            formulario.Show()
            grid.DataSource = tabla

            Dim marcadas = Comun.ControlUX.CogeListaRegistrosMarcados(grid, "Marcado")
            Assert.Equal({"marcada"}, marcadas.Select(Function(fila) CStr(fila("Nombre"))))
        End Using
    End Sub

    ' A combo's design-time rows are sorted by their names: two rows come back in order.
    <Fact>
    Public Sub OrdenarLasFilasDeUnComboLasPoneEnOrden()
        Dim tabla As New ComboBoxI.CustomTableI
        tabla.Add(New ComboBoxI.CustomTableRow("Vigo", 2))
        tabla.Add(New ComboBoxI.CustomTableRow("Lugo", 1))

        tabla.Sort(Nothing)

        Assert.Equal("Lugo", tabla(0).Nombre)
        Assert.Equal("Vigo", tabla(1).Nombre)
    End Sub

    ' A form's button and tool-tip collections are sorted by their texts: two rows come back in
    ' order.
    <Fact>
    Public Sub OrdenarLasColeccionesDelFormularioLasPoneEnOrden()
        Dim botones As New Comun.ControlUX.ToolStripButtonColeccion
        botones.Add(New Comun.ControlUX.ToolStripButtonRow(New ToolStripButton("Vigo")))
        botones.Add(New Comun.ControlUX.ToolStripButtonRow(New ToolStripButton("Lugo")))
        Dim ayudas As New Comun.ControlUX.ToolTipRowColeccion
        ayudas.Add(New Comun.ControlUX.ToolTipRow(Nothing, "Vigo"))
        ayudas.Add(New Comun.ControlUX.ToolTipRow(Nothing, "Lugo"))

        botones.Sort(Nothing)
        ayudas.Sort(Nothing)

        Assert.Equal({"Lugo", "Vigo"}, {botones(0).Control.Text, botones(1).Control.Text})
        Assert.Equal({"Lugo", "Vigo"}, {ayudas(0).Texto, ayudas(1).Texto})
    End Sub

    ' Under the Spanish settings the form works in, coordinates taken from the map keep the comma:
    ' 42,229 is 42 degrees, not a number read with the comma as a thousands mark.
    <Fact>
    Public Sub LasCoordenadasDelMapaDanSusGrados()
        Conectar()
        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New CalcularCoordenadasForm, mapa As New LocalizadorForm With {.Latitud = "42,229", .Longitud = "-8,72"}
                    formulario.Show()
                    formulario.GetType().GetProperty("myLocalizadorForm", Privado).SetValue(formulario, mapa, Nothing)
                    Invocar(formulario, "myLocalizadorForm_AsignarPulsado")

                    Assert.Equal("42", Miembro(Of LabelText)(formulario, "uxtxtGradosLatitud").Valor)
                    Assert.Equal("8", Miembro(Of LabelText)(formulario, "uxtxtGradosLongitud").Valor)
                End Using
            End Sub)
        Assert.Empty(mensajes)
    End Sub

    ' The Navegador/Ayuda side panel closed while its opening is still animated stays folded to its
    ' tab strip, and opens in full when asked again.
    <Fact>
    Public Sub PanelCerradoDuranteLaAperturaQuedaPlegado()
        Using ventana As New Form With {.Width = 800, .Height = 600}, panel As New ContenedorHerramientas With {.Dock = DockStyle.Right}
            ventana.Controls.Add(panel)
            ventana.Show()
            ' Folded, as the panel starts in the program.
            panel.Desplegado = False
            Application.DoEvents()

            panel.Desplegado = True
            panel.Desplegado = False
            Dim limite As DateTime = DateTime.Now.AddSeconds(1)
            Do While DateTime.Now < limite
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
            Assert.False(panel.Desplegado)
            Assert.Equal(panel.FlowLayoutPanel.Width, panel.Width)

            panel.Desplegado = True
            limite = DateTime.Now.AddSeconds(1)
            Do While DateTime.Now < limite
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
            Assert.Equal(400, panel.Width)
        End Using
    End Sub

    ' A vertical tab disposed while the pointer keeps it highlighted: its hover timer stops with
    ' it, so no tick reaches the disposed control.
    <Fact>
    Public Sub PestanaVerticalDesechadaResaltadaNoSigueComprobandoElPuntero()
        Dim errores As New List(Of Exception)
        Dim anotar As New Threading.ThreadExceptionEventHandler(Sub(origen, e) errores.Add(e.Exception))
        AddHandler Application.ThreadException, anotar
        Try
            Using formulario As New Form
                Dim pestana As New LabelVerticalImagen
                formulario.Controls.Add(pestana)
                formulario.Show()
                Invocar(pestana, "uxgbx_MouseEnter", pestana.GroupBox, EventArgs.Empty)
                pestana.Dispose()
                Dim limite As DateTime = DateTime.Now.AddMilliseconds(600)
                Do While DateTime.Now < limite
                    Application.DoEvents()
                    Threading.Thread.Sleep(10)
                Loop
            End Using
        Finally
            RemoveHandler Application.ThreadException, anotar
        End Try
        Assert.Empty(errores)
    End Sub

    ' A search box over loaded rows, typed into: a name with brackets lists its row.
    <Fact>
    Public Sub BuscarUnNombreConCorchetesListaSuFila()
        Declaraciones.GLOBAL_TiempoDiseno = False
        Using formulario As New Form, buscar As New LabelBuscar With {.Buscador = True, .Caracteres = 1}
            Dim tabla As New DataTable
            tabla.Columns.Add("Id", GetType(Integer))
            tabla.Columns.Add("Nombre", GetType(String))
            tabla.Rows.Add(1, "Curso [2024]")
            tabla.Rows.Add(2, "Curso 2025")
            buscar.DataTable = tabla
            formulario.Controls.Add(buscar)
            formulario.Show()
            buscar.TextBox.Focus()
            Teclear(buscar.TextBox, "[20")
            Assert.Equal({1}, CType(Miembro(Of ListBoxI)(buscar, "myListBox").DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(f) CInt(f("Id"))))
        End Using
    End Sub

    ' A label control whose own load fails on its form: the error is shown, not dropped.
    <Fact>
    Public Sub EtiquetaCuyaCargaFallaMuestraElError()
        Declaraciones.GLOBAL_TiempoDiseno = False
        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New Form, etiqueta As New EtiquetaQueNoCarga
                    formulario.Controls.Add(etiqueta)
                    formulario.Show()
                    Application.DoEvents()
                End Using
            End Sub)
        Assert.Contains(mensajes, Function(m) m.Contains("Origen de datos no disponible"))
    End Sub

    Private Class EtiquetaQueNoCarga
        Inherits LabelBase

        Protected Overrides Sub Cargar()
            Throw New InvalidOperationException("Origen de datos no disponible")
        End Sub
    End Class

    ' A combo shown as a link, its form opened and closed, then the link clicked again: the form
    ' opens again, a new one in place of the closed (disposed) one.
    <Fact>
    Public Sub EnlaceDelComboAbreOtraVezSuFormularioCerrado()
        Conectar()
        Declaraciones.GLOBAL_TiempoDiseno = False
        Using formulario As New Form, combo As New LabelCombo With {.EstiloLink = True, .FormularioLink = New ObservacionesModiForm}
            Dim tabla As New DataTable
            tabla.Columns.Add("Id", GetType(Integer))
            tabla.Columns.Add("Nombre", GetType(String))
            tabla.Rows.Add(7, "Vigo")
            formulario.Controls.Add(combo)
            formulario.Show()
            combo.ComboBox.DisplayMember = "Nombre"
            combo.ComboBox.ValueMember = "Id"
            combo.ComboBox.DataSource = tabla
            combo.Valor = 7

            Assert.Empty(CerrandoMensajes(Sub()
                                              Invocar(combo, "Link", combo, EventArgs.Empty)
                                              combo.FormularioLink.Close()
                                              Invocar(combo, "Link", combo, EventArgs.Empty)
                                          End Sub))
            ' Mono shows a disposed form again (Windows throws), so the form shown must be a live one.
            Assert.False(combo.FormularioLink.IsDisposed)
            Assert.True(combo.FormularioLink.Visible)
            combo.FormularioLink.Close()
        End Using
    End Sub

    ' A list filter with 8 clicked, then 2, then 5 clicked with Shift held: the range runs from 2,
    ' the item clicked before, to 5, and 8 stays as it was.
    <Fact>
    Public Sub ClicConMayusculasEnUnaListaEligeDesdeElClicAnterior()
        Using formulario As New Form With {.Height = 400}, filtro As New FiltroList With {.Height = 300, .Checked = True}
            formulario.Controls.Add(filtro)
            formulario.Show()
            Dim lista As ListBox = filtro.ListBox
            For i As Integer = 0 To 9
                lista.Items.Add("Elemento " & i)
            Next
            Application.DoEvents()

            Dim puntero As Point = Cursor.Position
            Pulsar(lista, 8)
            Pulsar(lista, 2)
            ' Shift held, as Mono's keyboard keeps it (its X11 key table).
            Dim teclas = CType(GetType(Form).Assembly.GetType("System.Windows.Forms.X11Keyboard").GetField("key_state_table", Privado).GetValue(
                GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("Keyboard", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)), Byte())
            teclas(Keys.ShiftKey) = &H80
            Try
                Pulsar(lista, 5)
            Finally
                teclas(Keys.ShiftKey) = 0
                ' The pointer goes back where it was, away from the windows the next tests open.
                Cursor.Position = puntero
            End Try

            Assert.Equal({2, 3, 4, 5, 8}, lista.SelectedIndices.Cast(Of Integer))
        End Using
    End Sub

    ''' <summary>A click on the list's item: the pointer over it, then the item selected.</summary>
    Private Shared Sub Pulsar(lista As ListBox, indice As Integer)
        Dim rectangulo As Rectangle = lista.GetItemRectangle(indice)
        Cursor.Position = lista.PointToScreen(New Point(rectangulo.X + 5, rectangulo.Y + rectangulo.Height \ 2))
        EsperarHasta(Function() lista.IndexFromPoint(lista.PointToClient(Control.MousePosition)) = indice)
        lista.SetSelected(indice, True)
    End Sub

    ' Assign-all on an assignment panel whose assigned list was never loaded: the rows show there.
    <Fact>
    Public Sub AsignarTodoSinAsignadosCargadosLosMuestra()
        Using formulario As New Form, panel As New PanelAsignacion
            formulario.Controls.Add(panel)
            formulario.Show()
            Dim tabla As New DataTable
            tabla.Columns.Add("Nombre", GetType(String))
            tabla.Rows.Add("Ana")
            tabla.Rows.Add("Luis")
            panel.GridDisponibles.DataSource = tabla
            panel.DataTableDisponibles = tabla
            panel.GridAsignados.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "Nombre"})

            panel.AsignarTodo()
            Assert.Equal(2, panel.GridAsignados.Rows.Cast(Of DataGridViewRow).Count(Function(fila) Not fila.IsNewRow))
        End Using
    End Sub

    ' Personal data with the NUSS hidden: the user cannot fill it in, so the panel validates.
    <Fact>
    Public Sub DatosPersonalesSinNussValidan()
        Using panel As New PanelDatosPersonales With {.OcultarNuss = True}
            Assert.True(panel.Validar())
        End Using
    End Sub

    ' A French IBAN (27 characters) put in the IBAN boxes comes back whole.
    <Fact>
    Public Sub IbanDeLongitudImparSeGuardaEntero()
        Using panel As New PanelIban
            panel.Valor = "FR1420041010050500013M02606"
            Assert.Equal("FR1420041010050500013M02606", panel.Valor)
        End Using
    End Sub

    ' A mail sent as HTML from its RTF message: the placeholders take the row's values and the
    ' message's own text keeps its < and &.
    <Fact>
    Public Sub MensajeHtmlDelCorreoLlevaLosCamposYSuTexto()
        Dim tabla As New DataTable
        For Each columna In {"Nombre", "EmailPara", "EmailCC", "EmailCCO"}
            tabla.Columns.Add(columna)
        Next
        Dim remitente As New EnviosEmail.RemitenteEmailsOutlook With {.DataTableElementosOrigen = tabla}
        remitente.ConfiguracionEnvios.Mensaje = "{\rtf1\ansi Hola <#Nombre#>: 1 < 2 & 3}"
        Dim archivo As New EnviosEmail.ArchivoGenerado With {.DataRowElementoOrigen = tabla.Rows.Add("Ana", "ana@x.es")}
        Dim correo As EnviosEmail.Email = GetType(EnviosEmail.RemitenteEmails).GetMethod("CrearEmailBasicoDesdeArchivoGenerado", Privado).Invoke(remitente, {archivo})
        Assert.Contains(">Hola Ana: 1 &lt; 2 &amp; 3</span>", correo.Mensaje)
    End Sub

End Class
