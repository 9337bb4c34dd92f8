Imports System.Windows.Forms
Imports Xunit
Imports Recursos

Public Class MenuGridTests

    Private Shared Function CrearGrid(ByVal formulario As Form, ByVal menu As MenuGrid) As GridPrueba
        Dim grid As New GridPrueba
        Dim tabla As New DataTable
        tabla.Columns.Add("Nombre", GetType(String))
        tabla.Columns.Add("Importe", GetType(Decimal))
        tabla.Rows.Add("A", 50D)
        tabla.Rows.Add("B", 150D)
        formulario.Controls.Add(grid)
        menu.Grid = grid
        formulario.Show()
        grid.DataSource = tabla
        Return grid
    End Function

    ' The grid's context menu gets its entries, with the sorting options inside Apariencia, as
    ' soon as it has a handle.
    <Fact>
    Public Sub ElMenuDelGridCreaSusOpciones()
        Using formulario As New Form, menu As New MenuGrid
            CrearGrid(formulario, menu)
            menu.CrearHandle()

            Dim textos = menu.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToList()
            Assert.Contains("Filtrar", textos)
            Assert.Contains("Exportar", textos)
            Dim apariencia = menu.Items.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = "Apariencia")
            Assert.Contains("Ordenar", apariencia.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
        End Using
    End Sub

    ' Right-clicking a numeric column and choosing "Añadir porcentaje" adds the share of each row
    ' in the column's total.
    <Fact>
    Public Sub AnadirPorcentajeDaLaParteDeCadaFila()
        Using formulario As New Form, menu As New MenuGrid
            Dim grid = CrearGrid(formulario, menu)
            menu.CrearHandle()

            grid.PulsarBotonDerecho(grid.Columns("Importe").Index, 0)
            menu.myMenuAñadirPorcentaje_Click(menu, EventArgs.Empty)

            Assert.Equal(25D, CDec(grid.Rows(0).Cells("Importe-Porcentaje-").Value))
            Assert.Equal(75D, CDec(grid.Rows(1).Cells("Importe-Porcentaje-").Value))
        End Using
    End Sub

    ' A column whose values add up to zero: "Añadir porcentaje" gives each row 0.
    <Fact>
    Public Sub AnadirPorcentajeDeUnTotalCeroDaCero()
        Using formulario As New Form, menu As New MenuGrid
            Dim grid = CrearGrid(formulario, menu)
            For Each fila As DataRow In CType(grid.DataSource, DataTable).Rows
                fila("Importe") = 0D
            Next
            menu.CrearHandle()

            grid.PulsarBotonDerecho(grid.Columns("Importe").Index, 0)
            menu.myMenuAñadirPorcentaje_Click(menu, EventArgs.Empty)

            Assert.Equal(0D, CDec(grid.Rows(1).Cells("Importe-Porcentaje-").Value))
        End Using
    End Sub

    ' Celdas seleccionadas over 2, 2 and 4: the weighted mean weighs each value by how often it
    ' comes, (2·2 + 4·1) / 3.
    <Fact>
    Public Sub MediaPonderadaPesaCadaValorPorSusVeces()
        Using formulario As New Form, menu As New MenuGrid
            Dim grid = CrearGrid(formulario, menu)
            Dim tabla = CType(grid.DataSource, DataTable)
            tabla.Rows(0)("Importe") = 2D
            tabla.Rows(1)("Importe") = 2D
            tabla.Rows.Add("C", 4D)
            menu.CrearHandle()
            grid.ClearSelection()
            For fila As Integer = 0 To 2
                grid.Rows(fila).Cells("Importe").Selected = True
            Next

            Invocar(menu, "CalculaValoresCeldasSeleccionadas")

            Dim celdas = menu.Items.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = "Celdas seleccionadas")
            Assert.Equal(8 / 3, CDbl(celdas.DropDownItems(4).Tag), 6)
        End Using
    End Sub

    ' A left click on the third row's header as Mono hands it over (it selects the row and leaves the
    ' current row on the first): the row becomes current, the record the forms' actions take.
    <Fact>
    Public Sub PulsarLaCabeceraDeUnaFilaLaHaceActual()
        Using formulario As New Form, menu As New MenuGrid
            Dim grid = CrearGrid(formulario, menu)
            CType(grid.DataSource, DataTable).Rows.Add("C", 10D)
            grid.PulsarCabeceraFila(2)
            Application.DoEvents()
            Assert.Equal("C", Comun.ControlUX.CogeRegistroActual(CType(grid, DataGridView))("Nombre"))
            Assert.True(grid.Rows(2).Selected)
        End Using
    End Sub

    ' Three rows chosen, then the right button goes down on one of them as Mono hands it over (it
    ' selects the clicked cell alone): Generar correspondencia writes a letter to each of the three.
    <Fact>
    Public Sub GenerarCorrespondenciaEscribeUnaCartaPorCadaFilaElegida()
        Declaraciones.GLOBAL_Ruta = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        Dim antes As DateTime = DateTime.Now.AddSeconds(-1)

        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New Form, menu As New MenuGrid
                    Dim grid = CrearGrid(formulario, menu)
                    CType(grid.DataSource, DataTable).Rows.Add("C", 10D)
                    CType(grid.DataSource, DataTable).Rows.Add("D", 10D)
                    menu.CrearHandle()
                    grid.ClearSelection()
                    For fila As Integer = 0 To 2
                        grid.Rows(fila).Selected = True
                    Next
                    grid.BajarBotonDerecho(0, 1)
                    Application.DoEvents()
                    menu.myMenuGenerarCorrespondencia_Click(menu, EventArgs.Empty)
                    Using cartas = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.GetType().Name = "CorrespondenciaForm")
                        cartas.Controls.OfType(Of TextBox)().Single().Text = "[Nombre]"
                        cartas.Controls.OfType(Of Panel)().Single().Controls.OfType(Of Button)().Single().PerformClick()
                    End Using
                End Using
            End Sub)

        Assert.Empty(mensajes)
        Dim documento As String = IO.Directory.GetFiles(StandIn.Word.Application.CarpetaMostrados, "*.docx").
            Where(Function(f) IO.File.GetLastWriteTime(f) >= antes).OrderBy(Function(f) IO.File.GetLastWriteTime(f)).Last()
        Using word = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(documento, False)
            Assert.Equal("ABC", word.MainDocumentPart.Document.Body.InnerText)
        End Using
    End Sub

    ' Filtrar/pintar líneas, "que contenga" a name with a star: the star is taken as text, so
    ' the row holding the name is the one kept.
    <Fact>
    Public Sub FiltrarQueContengaUnaEstrellaDejaSuFila()
        Using formulario As New Form, menu As New MenuGrid, filtrar As New FiltrarConfigForm
            Dim grid = CrearGrid(formulario, menu)
            Dim tabla = CType(grid.DataSource, DataTable)
            tabla.Rows.Add("A*B", 1D)
            filtrar.MenuGrid = menu
            filtrar.Grid = grid
            filtrar.ColumnaActual = grid.Columns("Nombre")
            Dim mensajes = CerrandoMensajes(
                Sub()
                    filtrar.Show()
                    Miembro(Of RadioButton)(filtrar, "uxRadioButtonQueContenga1").Checked = True
                    Miembro(Of TextBox)(filtrar, "uxTextBoxValor1").Text = "A*B"
                    Miembro(Of Button)(filtrar, "uxButtonFiltrar").PerformClick()
                End Sub)

            Assert.Empty(mensajes)
            Assert.Equal("A*B", Assert.Single(tabla.Rows.Cast(Of DataRow))("Nombre"))
        End Using
    End Sub

    ' "Filtrar por la selección" on an empty Importe keeps the rows whose Importe is empty.
    <Fact>
    Public Sub FiltrarPorLaSeleccionDeUnaCeldaVaciaDejaLasVacias()
        Dim tabla As DataTable = Nothing
        Dim mensajes = CerrandoMensajes(
            Sub()
                Using formulario As New Form, menu As New MenuGrid
                    Dim grid = CrearGrid(formulario, menu)
                    tabla = CType(grid.DataSource, DataTable)
                    tabla.Rows.Add("C", DBNull.Value)
                    menu.CrearHandle()
                    grid.CurrentCell = grid.Rows(2).Cells("Importe")
                    grid.PulsarBotonDerecho(grid.Columns("Importe").Index, 2)
                    menu.myMenuFiltrarSeleccion_Click(menu, EventArgs.Empty)
                End Using
            End Sub)

        Assert.Empty(mensajes)
        Assert.Equal({"C"}, tabla.Rows.Cast(Of DataRow).Select(Function(f) CStr(f("Nombre"))))
    End Sub

    ' Pintar las celdas seleccionadas with only the background picked: the text keeps the
    ' cell's own colour.
    <Fact>
    Public Sub PintarSoloElFondoDejaElColorDelTexto()
        Using formulario As New Form, menu As New MenuGrid, pintar As New PintarConfigForm
            Dim grid = CrearGrid(formulario, menu)
            Dim celda = grid.Rows(1).Cells(0)
            Dim letra As Color = celda.InheritedStyle.ForeColor
            grid.CurrentCell = celda
            pintar.DataGridView = grid
            pintar.Show()
            Application.DoEvents()
            Miembro(Of Button)(pintar, "uxButtonColorFondo").BackColor = Color.Yellow
            Miembro(Of Button)(pintar, "uxButtonPintar").PerformClick()

            Assert.Equal(Color.Yellow, celda.Style.BackColor)
            Assert.Equal(letra.ToArgb(), celda.Style.ForeColor.ToArgb())
        End Using
    End Sub

End Class
