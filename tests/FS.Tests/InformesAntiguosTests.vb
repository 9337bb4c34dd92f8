Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports Recursos

''' <summary>
''' Needs no database: the test builds its rows in memory and never connects.
''' </summary>
Public Class InformesAntiguosTests

    ' Generador de informes antiguo: when the grid's data changes, its visible columns become the
    ' report's groups, and the report shows each grid row's values under their headers, ordered
    ' by the groups, beneath the title.
    <Fact>
    Public Sub ElInformeMuestraLasFilasDelGridAgrupadasPorSusColumnas()
        Dim tabla As New DataTable
        tabla.Columns.Add("Tipo", GetType(String))
        tabla.Columns.Add("Descripcion", GetType(String))
        tabla.Rows.Add("Soporte", "Revisar copias")
        tabla.Rows.Add("Desarrollo", "Informe de ventas")
        tabla.Rows.Add("Soporte", "Atender incidencia")

        ' With AllowUserToAddRows off, the grid has no blank new row that would reach the report
        ' as an extra item.
        Using formulario As New Form, grid As New DataGridView With {.AllowUserToAddRows = False}, informe As New InformesGeneradosAntiguos
            formulario.Controls.Add(grid)
            formulario.Show()
            grid.DataSource = tabla
            ' Changing the header text shows that the report takes its headers from HeaderText
            ' rather than from the column names.
            grid.Columns("Descripcion").HeaderText = "Descripción"
            informe.DataGridView = grid
            informe.Titulo = "Listado de tareas"
            informe.Show()
            ' ResetearCrystal is called directly as the data-change handler, with the grid as
            ' sender.
            informe.ResetearCrystal(grid, EventArgs.Empty)

            ' The viewer is read through reflection because the property is not public.
            Dim visor = CType(GetType(InformesGeneradosAntiguos).GetProperty("uxCrystalReportViewer", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(informe, Nothing), Control)
            Dim filas = visor.Controls.OfType(Of ListView)().Single()
            Assert.Equal({"Tipo", "Descripción"}, filas.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text))
            ' The expected order sorts by Tipo and then by Descripcion, so Desarrollo comes first
            ' and, within Soporte, Atender comes before Revisar, unlike the order of insertion.
            Assert.Equal({"Desarrollo|Informe de ventas", "Soporte|Atender incidencia", "Soporte|Revisar copias"},
                         filas.Items.Cast(Of ListViewItem)().Select(Function(f) f.SubItems(0).Text & "|" & f.SubItems(1).Text))
            Assert.Contains(visor.Controls.OfType(Of Label)(), Function(l) l.Text = "Listado de tareas")
        End Using
    End Sub

End Class
