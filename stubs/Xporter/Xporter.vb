' Stands in for Xporter.dll, the grid exporter that needs no Excel, which can't be had here. The
' framework loads the class xPorter by name from the program's folder (MenuGridBase, Exportar
' "sin Excel") and calls its two methods. Each asks where to save and writes a real workbook
' (ClosedXML) of the grid's visible columns and rows: ExportarSinFormato the header and the values;
' ExportarConFormato also the title above, a bold shaded header, the colours of the cells, the
' grid's number and date formats and the columns' widths.
Imports ClosedXML.Excel

Public Class xPorter

    Public Sub ExportarSinFormato(ByVal grid As DataGridView, ByVal titulo As String)
        Exportar(grid, titulo, False)
    End Sub

    Public Sub ExportarConFormato(ByVal grid As DataGridView, ByVal titulo As String)
        Exportar(grid, titulo, True)
    End Sub

    Private Shared Sub Exportar(ByVal grid As DataGridView, ByVal titulo As String, ByVal conFormato As Boolean)
        Dim ruta As String
        Using dialogo As New SaveFileDialog With {.Title = "Exportar a Excel", .Filter = "Libros de Excel (*.xlsx)|*.xlsx",
                                                  .FileName = LimpiarNombre(titulo) & ".xlsx"}
            If dialogo.ShowDialog() <> DialogResult.OK Then Exit Sub
            ruta = dialogo.FileName
        End Using

        Dim columnas = grid.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
        Dim filas = grid.Rows.Cast(Of DataGridViewRow)().Where(Function(f) f.Visible AndAlso Not f.IsNewRow).ToList()
        Using libro As New XLWorkbook()
            Dim hoja As IXLWorksheet = libro.Worksheets.Add(If(LimpiarNombre(titulo) = String.Empty, "Hoja1", Left(LimpiarNombre(titulo), 31)))
            Dim cabecera As Integer = If(conFormato, 3, 1)
            If conFormato Then
                hoja.Cell(1, 1).Value = titulo
                hoja.Cell(1, 1).Style.Font.Bold = True
                hoja.Cell(1, 1).Style.Font.FontSize = 14
            End If
            For j As Integer = 0 To columnas.Count - 1
                hoja.Cell(cabecera, j + 1).Value = columnas(j).HeaderText
                If conFormato Then
                    hoja.Cell(cabecera, j + 1).Style.Font.Bold = True
                    hoja.Cell(cabecera, j + 1).Style.Fill.BackgroundColor = XLColor.FromColor(Color.Gainsboro)
                    hoja.Cell(cabecera, j + 1).Style.Border.OutsideBorder = XLBorderStyleValues.Thin
                End If
            Next
            For i As Integer = 0 To filas.Count - 1
                For j As Integer = 0 To columnas.Count - 1
                    Dim celda As DataGridViewCell = filas(i).Cells(columnas(j).Index)
                    Dim destino As IXLCell = hoja.Cell(cabecera + 1 + i, j + 1)
                    If celda.Value IsNot Nothing AndAlso Not IsDBNull(celda.Value) Then destino.Value = XLCellValue.FromObject(celda.Value)
                    If conFormato Then DarFormato(destino, celda)
                Next
            Next
            If conFormato Then hoja.Columns().AdjustToContents()
            libro.SaveAs(ruta)
        End Using
    End Sub

    ''' <summary>The cell's colours where they differ from the grid's, and its number or date format.</summary>
    Private Shared Sub DarFormato(ByVal destino As IXLCell, ByVal celda As DataGridViewCell)
        Dim estilo As DataGridViewCellStyle = celda.InheritedStyle
        Dim normal As DataGridViewCellStyle = celda.DataGridView.DefaultCellStyle
        If estilo.BackColor <> normal.BackColor AndAlso Not estilo.BackColor.IsEmpty Then destino.Style.Fill.BackgroundColor = XLColor.FromColor(estilo.BackColor)
        If estilo.ForeColor <> normal.ForeColor AndAlso Not estilo.ForeColor.IsEmpty Then destino.Style.Font.FontColor = XLColor.FromColor(estilo.ForeColor)
        Dim formato As String = If(estilo.Format, String.Empty)
        If formato.Length >= 1 AndAlso "NnFf".Contains(formato(0)) Then
            Dim decimales As Integer = If(formato.Length > 1, CInt(Val(formato.Substring(1))), 2)
            destino.Style.NumberFormat.Format = If(Char.ToUpper(formato(0)) = "N"c, "#,##0", "0") & If(decimales > 0, "." & New String("0"c, decimales), String.Empty)
        ElseIf formato = "d" Then
            destino.Style.NumberFormat.Format = "dd/mm/yyyy"
        ElseIf formato <> String.Empty AndAlso TypeOf celda.Value Is Date Then
            destino.Style.NumberFormat.Format = formato
        End If
    End Sub

    Private Shared Function LimpiarNombre(ByVal texto As String) As String
        Dim nombre As String = If(texto, String.Empty)
        For Each caracter As Char In IO.Path.GetInvalidFileNameChars().Concat(":\/?*[]".ToCharArray())
            nombre = nombre.Replace(caracter, " "c)
        Next
        Return nombre.Trim()
    End Function

End Class
