' Stands in for DevExpressControles.dll, a library of forms that can't be had here. The framework
' loads these forms by name from the program's folder (ControlUX.InstanciarObjetoSinReferencia) and
' sets them up through reflection; only the members it sets and calls are here:
' - GenerarGraficoForm draws the grouped results of Agrupados as a bar chart (plain drawing);
' - GenerarCorreosDevExpressForm sends one mail per selected row of the grid, to the address in its
'   e-mail column, through Outlook (CreateObject("Outlook.Application"));
' - CorrespondenciaForm writes one letter per selected row into a new Word document
'   (CreateObject("Word.Application")) and shows it.
' In the texts of mails and letters, [Cabecera] stands for the row's value in the column of that
' header.
Imports System.Drawing
Imports System.Windows.Forms

Friend Module Combinacion

    ''' <summary>The rows with a selected cell, in the grid's order.</summary>
    Friend Function FilasSeleccionadas(ByVal grid As DataGridView) As List(Of DataGridViewRow)
        Dim filas As New List(Of DataGridViewRow)
        For Each celda As DataGridViewCell In grid.SelectedCells
            If Not filas.Contains(celda.OwningRow) Then filas.Add(celda.OwningRow)
        Next
        For Each fila As DataGridViewRow In grid.SelectedRows
            If Not filas.Contains(fila) Then filas.Add(fila)
        Next
        filas.RemoveAll(Function(f) f.IsNewRow)
        filas.Sort(Function(a, b) a.Index.CompareTo(b.Index))
        Return filas
    End Function

    ''' <summary>The text with each [Cabecera] replaced by the row's value in that column.</summary>
    Friend Function Combinar(ByVal texto As String, ByVal fila As DataGridViewRow) As String
        For Each columna As DataGridViewColumn In fila.DataGridView.Columns
            texto = texto.Replace("[" & columna.HeaderText & "]", Convert.ToString(fila.Cells(columna.Index).FormattedValue))
        Next
        Return texto
    End Function

    ''' <summary>A list of the grid's visible columns; a double click writes [Cabecera] into the text box.</summary>
    Friend Function ListaCampos(ByVal grid As DataGridView, ByVal destino As TextBox) As ListBox
        Dim lista As New ListBox With {.Dock = DockStyle.Right, .Width = 170}
        For Each columna As DataGridViewColumn In grid.Columns
            If columna.Visible Then lista.Items.Add(columna.HeaderText)
        Next
        AddHandler lista.DoubleClick, Sub()
                                          If lista.SelectedItem Is Nothing Then Exit Sub
                                          destino.SelectedText = "[" & CStr(lista.SelectedItem) & "]"
                                          destino.Focus()
                                      End Sub
        Return lista
    End Function

    ''' <summary>
    ''' The selected rows to combine the text with; Nothing, once the user is told, when the text is
    ''' empty (aviso asks for it) or no row is selected.
    ''' </summary>
    Friend Function FilasACombinar(ByVal grid As DataGridView, ByVal texto As String, ByVal aviso As String, ByVal titulo As String) As List(Of DataGridViewRow)
        If texto.Trim() = String.Empty Then
            MsgBox(aviso, MsgBoxStyle.Information, titulo)
            Return Nothing
        End If
        Dim filas = FilasSeleccionadas(grid)
        If filas.Count = 0 Then
            MsgBox("Seleccione al menos un registro.", MsgBoxStyle.Information, titulo)
            Return Nothing
        End If
        Return filas
    End Function

    Friend Function Boton(ByVal texto As String, ByVal accion As EventHandler) As Button
        Dim nuevo As New Button With {.Text = texto, .Width = 100, .Dock = DockStyle.Right}
        AddHandler nuevo.Click, accion
        Return nuevo
    End Function

End Module

''' <summary>The chart of Agrupados: one group of bars per result row, one bar per value column.</summary>
Public Class GenerarGraficoForm
    Inherits Form

    Private Shared ReadOnly myColores As Color() = {Color.SteelBlue, Color.IndianRed, Color.SeaGreen, Color.Goldenrod, Color.MediumPurple, Color.Teal, Color.Chocolate}
    Private myFormulario As Form
    Private ReadOnly uxPanelGrafico As New Panel With {.Dock = DockStyle.Fill, .BackColor = Color.White}

    Public Sub New()
        Text = "Gráfico"
        uxPanelGrafico.GetType().GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(uxPanelGrafico, True, Nothing)
        AddHandler uxPanelGrafico.Paint, AddressOf Dibujar
        AddHandler uxPanelGrafico.Resize, Sub() uxPanelGrafico.Invalidate()
        Controls.Add(uxPanelGrafico)
    End Sub

    Public Property DataGridView As DataGridView

    ''' <summary>The form that holds the chart; its CargaGrafico event redraws it.</summary>
    Public Property Formulario As Form
        Get
            Return myFormulario
        End Get
        Set(ByVal value As Form)
            myFormulario = value
            Dim evento = value.GetType().GetEvent("CargaGrafico")
            If evento IsNot Nothing Then evento.AddEventHandler(value, [Delegate].CreateDelegate(evento.EventHandlerType, Me, "CargarGrafico"))
        End Set
    End Property

    Public Sub CargarGrafico()
        uxPanelGrafico.Invalidate()
    End Sub

    Private Shared Function EsNumerica(ByVal columna As DataGridViewColumn) As Boolean
        Dim tipo As Type = columna.ValueType
        Return tipo IsNot Nothing AndAlso (tipo Is GetType(Double) OrElse tipo Is GetType(Single) OrElse tipo Is GetType(Decimal) OrElse
                                           tipo Is GetType(Integer) OrElse tipo Is GetType(Long) OrElse tipo Is GetType(Short))
    End Function

    Private Sub Dibujar(ByVal sender As Object, ByVal e As PaintEventArgs)
        If DataGridView Is Nothing Then Exit Sub
        Dim columnas = DataGridView.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
        Dim series = columnas.Where(AddressOf EsNumerica).ToList()
        Dim etiquetas = columnas.Where(Function(c) Not EsNumerica(c)).ToList()
        ' The totals row of the results (Tag "Total") is not one of the groups.
        Dim filas = DataGridView.Rows.Cast(Of DataGridViewRow)().Where(Function(f) Not f.IsNewRow AndAlso
            Not (DataGridView.Columns.Contains("Tag") AndAlso Convert.ToString(f.Cells("Tag").Value) = "Total")).ToList()
        Dim g As Graphics = e.Graphics
        If series.Count = 0 OrElse filas.Count = 0 Then
            g.DrawString("No hay valores que representar.", Font, Brushes.Gray, 20, 20)
            Exit Sub
        End If

        Dim valores(filas.Count - 1, series.Count - 1) As Double
        Dim maximo As Double = 0, minimo As Double = 0
        For i As Integer = 0 To filas.Count - 1
            For j As Integer = 0 To series.Count - 1
                Dim valor As Object = filas(i).Cells(series(j).Index).Value
                valores(i, j) = If(valor Is Nothing OrElse IsDBNull(valor), 0, Convert.ToDouble(valor))
                maximo = Math.Max(maximo, valores(i, j))
                minimo = Math.Min(minimo, valores(i, j))
            Next
        Next
        If maximo = minimo Then maximo = minimo + 1

        Dim area As New Rectangle(70, 20 + 18 * series.Count, uxPanelGrafico.Width - 90, uxPanelGrafico.Height - 80 - 18 * series.Count)
        If area.Width < 10 OrElse area.Height < 10 Then Exit Sub
        Dim y As Func(Of Double, Single) = Function(v) CSng(area.Bottom - (v - minimo) / (maximo - minimo) * area.Height)

        ' Value axis with five steps, and the legend above the chart.
        For paso As Integer = 0 To 5
            Dim v As Double = minimo + (maximo - minimo) * paso / 5
            g.DrawLine(Pens.Gainsboro, area.Left, y(v), area.Right, y(v))
            g.DrawString(v.ToString("N2"), Font, Brushes.Black, New RectangleF(0, y(v) - 7, area.Left - 4, 14), New StringFormat With {.Alignment = StringAlignment.Far})
        Next
        g.DrawLine(Pens.Black, area.Left, y(0), area.Right, y(0))
        For j As Integer = 0 To series.Count - 1
            Using pincel As New SolidBrush(myColores(j Mod myColores.Length))
                g.FillRectangle(pincel, area.Left, 10 + 18 * j, 12, 12)
            End Using
            g.DrawString(series(j).HeaderText, Font, Brushes.Black, area.Left + 16, 9 + 18 * j)
        Next

        Dim anchoGrupo As Single = CSng(area.Width / filas.Count)
        Dim anchoBarra As Single = anchoGrupo * 0.8F / series.Count
        For i As Integer = 0 To filas.Count - 1
            Dim izquierda As Single = area.Left + anchoGrupo * i + anchoGrupo * 0.1F
            For j As Integer = 0 To series.Count - 1
                Dim arriba As Single = Math.Min(y(valores(i, j)), y(0))
                Using pincel As New SolidBrush(myColores(j Mod myColores.Length))
                    g.FillRectangle(pincel, izquierda + anchoBarra * j, arriba, Math.Max(anchoBarra - 1, 1), Math.Abs(y(valores(i, j)) - y(0)))
                End Using
            Next
            Dim fila = filas(i)
            Dim etiqueta As String = String.Join(" - ", etiquetas.Select(Function(c) Convert.ToString(fila.Cells(c.Index).FormattedValue)))
            g.DrawString(etiqueta, Font, Brushes.Black, New RectangleF(area.Left + anchoGrupo * i, area.Bottom + 4, anchoGrupo, 40),
                         New StringFormat With {.Alignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter})
        Next
    End Sub

End Class

''' <summary>Mails to the rows of a search form: one to each selected row's address.</summary>
Public Class GenerarCorreosDevExpressForm
    Inherits Form

    Private ReadOnly uxcmbColumnaEmail As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Top}
    Private ReadOnly uxtxtAsunto As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly uxtxtMensaje As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill, .AcceptsReturn = True}
    Private ReadOnly myColumnas As New List(Of DataGridViewColumn)

    Public Sub New()
        Text = "Generar correos"
        Size = New Size(640, 460)
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Public Property DataGridView As DataGridView
    Public Property DesdeInformes As Boolean
    Public Property FormularioPadre As String
    Public Property NombreId As String
    Public Property NombreCampoDescripcion As String
    Public Property IdTipoPropietario As Integer
    ''' <summary>The column (its name or data property) that holds each row's e-mail address.</summary>
    Public Property ColumnaEmail As String

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        For Each columna As DataGridViewColumn In DataGridView.Columns
            If Not columna.Visible Then Continue For
            myColumnas.Add(columna)
            uxcmbColumnaEmail.Items.Add(columna.HeaderText)
            If Not String.IsNullOrEmpty(ColumnaEmail) AndAlso (columna.DataPropertyName = ColumnaEmail OrElse columna.Name = ColumnaEmail) Then
                uxcmbColumnaEmail.SelectedIndex = uxcmbColumnaEmail.Items.Count - 1
            End If
        Next
        Dim botones As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
        botones.Controls.Add(Boton("Enviar", AddressOf Enviar))
        botones.Controls.Add(Boton("Cancelar", Sub() Close()))
        Controls.Add(uxtxtMensaje)
        Controls.Add(ListaCampos(DataGridView, uxtxtMensaje))
        Controls.Add(botones)
        Controls.Add(New Label With {.Text = "Mensaje ([Cabecera] pone el valor de esa columna; doble clic en un campo):", .Dock = DockStyle.Top, .AutoSize = True})
        Controls.Add(uxtxtAsunto)
        Controls.Add(New Label With {.Text = "Asunto:", .Dock = DockStyle.Top, .AutoSize = True})
        Controls.Add(uxcmbColumnaEmail)
        Controls.Add(New Label With {.Text = "Columna con la dirección de correo (un correo por cada fila seleccionada):", .Dock = DockStyle.Top, .AutoSize = True})
        MyBase.OnLoad(e)
    End Sub

    Private Sub Enviar(ByVal sender As Object, ByVal e As EventArgs)
        If uxcmbColumnaEmail.SelectedIndex < 0 Then
            MsgBox("Elija la columna con la dirección de correo.", MsgBoxStyle.Information, Text)
            Exit Sub
        End If
        Dim filas = FilasACombinar(DataGridView, uxtxtAsunto.Text, "Escriba el asunto del correo.", Text)
        If filas Is Nothing Then Exit Sub

        Dim columna As DataGridViewColumn = myColumnas(uxcmbColumnaEmail.SelectedIndex)
        Dim outlook As Object = CreateObject("Outlook.Application")
        Dim enviados, sinDireccion As Integer
        For Each fila As DataGridViewRow In filas
            Dim direccion As String = Convert.ToString(fila.Cells(columna.Index).Value).Trim()
            If Not direccion.Contains("@") Then
                sinDireccion += 1
                Continue For
            End If
            Dim correo As Object = outlook.CreateItem(0)
            correo.To = direccion
            correo.Subject = Combinar(uxtxtAsunto.Text, fila)
            correo.Body = Combinar(uxtxtMensaje.Text, fila)
            correo.Send()
            enviados += 1
        Next
        MsgBox("Correos enviados: " & enviados & If(sinDireccion > 0, vbCrLf & "Filas sin dirección de correo: " & sinDireccion, String.Empty), MsgBoxStyle.Information, Text)
        If enviados > 0 Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

End Class

''' <summary>Letters to the rows of a search form: one per selected row, in one Word document.</summary>
Public Class CorrespondenciaForm
    Inherits Form

    Private ReadOnly uxtxtCarta As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill, .AcceptsReturn = True}

    Public Sub New()
        Text = "Generar correspondencia"
        Size = New Size(640, 460)
    End Sub

    Public Property DataGridView As DataGridView
    Public Property FormularioPadre As String

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Dim botones As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
        botones.Controls.Add(Boton("Generar", AddressOf Generar))
        Controls.Add(uxtxtCarta)
        Controls.Add(ListaCampos(DataGridView, uxtxtCarta))
        Controls.Add(botones)
        Controls.Add(New Label With {.Text = "Carta, una por cada fila seleccionada ([Cabecera] pone el valor de esa columna; doble clic en un campo):", .Dock = DockStyle.Top, .AutoSize = True})
        MyBase.OnLoad(e)
    End Sub

    Private Sub Generar(ByVal sender As Object, ByVal e As EventArgs)
        Dim filas = FilasACombinar(DataGridView, uxtxtCarta.Text, "Escriba el texto de la carta.", Text)
        If filas Is Nothing Then Exit Sub

        Dim word As Object = CreateObject("Word.Application")
        word.Documents.Add()
        For i As Integer = 0 To filas.Count - 1
            word.Selection.TypeText(Combinar(uxtxtCarta.Text, filas(i)))
            ' 7 is a page break: each letter starts on its own page.
            If i < filas.Count - 1 Then word.Selection.InsertBreak(7)
        Next
        word.Visible = True
    End Sub

End Class
