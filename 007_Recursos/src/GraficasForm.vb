Imports Recursos.Comun
Imports NPlot

Public Class GraficasForm
#Region "Propiedades"
    Dim myTable As DataTable
    Private _DataGrid As DataGridView
    Public Property DataGrid() As DataGridView
        Get
            Return _DataGrid
        End Get
        Set(ByVal value As DataGridView)
            _DataGrid = value
        End Set
    End Property
    Private _ListaColumnasX As New List(Of DataGridViewColumn)
    Public Property ListaColumnasX() As List(Of DataGridViewColumn)
        Get
            Return _ListaColumnasX
        End Get
        Set(ByVal value As List(Of DataGridViewColumn))
            _ListaColumnasX = value
        End Set
    End Property
    Private _ListaColumnasY As New List(Of DataGridViewColumn)
    Public Property ListaColumnasY() As List(Of DataGridViewColumn)
        Get
            Return _ListaColumnasY
        End Get
        Set(ByVal value As List(Of DataGridViewColumn))
            _ListaColumnasY = value
        End Set
    End Property
    Private _NombreFormularioProcedencia As String
    Public Property NombreFormularioProcedencia() As String
        Get
            Return _NombreFormularioProcedencia
        End Get
        Set(ByVal value As String)
            _NombreFormularioProcedencia = value
        End Set
    End Property
#End Region

#Region "Construcción"
    Private Sub GraficasForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ControlUX.ControlarResolucion(Me)
            CargaIconos(Me)
            Me.Text = "Graficas de " + NombreFormularioProcedencia
            Dim DatosFila As DataRow
            Dim ListaDatosFilaX As New List(Of Object)
            Dim Indice As Integer

            OrdenadasToolStripMenuItem.Image = GLOBAL_ResourceManager.GetObject("ArribaRojo16")

            AbscisasToolStripMenuItem.Image = GLOBAL_ResourceManager.GetObject("DerechaNaranja16")


            'Guardamos los valores que nos interesan para no tener que acceder al DataSource en todo momento
            If DataGrid IsNot Nothing AndAlso DataGrid.DataSource IsNot Nothing Then
                ' Work on a copy so the index columns, ColumnaCero and the removed totals row
                ' never touch the grid's own source. The cast requires the DataSource to be a
                ' DataTable; anything else ends up in the Catch with myTable left as Nothing.
                myTable = CType(DataGrid.DataSource, DataTable).Copy()
                'Comprobamos si la última fila es de totales, y si es el caso la elminamos para poder pintarla.
                If myTable.Rows.Count > 0 AndAlso CStr(IsNullOrNothing(myTable.Rows(myTable.Rows.Count - 1).Item(0), "")) = "Totales" Then
                    myTable.Rows.RemoveAt(myTable.Rows.Count - 1)
                End If


                uxlstCampos.DisplayMember = "HeaderText"
                uxlstCampos.ValueMember = "DataPropertyName"
                'Inicializamos la lista y preparamos las columnas de TEXTO, añadiéndoles una columna con un indice para pasarlo a INT y poder usarlas en las gráficas.
                For Each columna As DataGridViewColumn In DataGrid.Columns
                    If columna.Visible Then
                        uxlstCampos.Items.Add(columna)

                        ' Algunas bases de datos van muy lentas y/o las gráficas lo hacen muy mal con cadenas
                        'Se crea una columna por cada una que sea de texto para indexar sus datos. Todo esto con el objetivo de realizar gráficas.
                        If myTable.Columns(columna.DataPropertyName).DataType.Name = "String" Then
                            ' Every visible grid column must have its DataPropertyName in the
                            ' table, and no "_Index" column may already exist. Otherwise loading
                            ' stops in the Catch and the remaining columns get no index.
                            myTable.Columns.Add(columna.DataPropertyName + "_Index", Type.GetType("System.Int32"))
                            ListaDatosFilaX.Clear()
                            ' Each distinct text gets a 1-based index in order of first
                            ' appearance, so rows "A", "B", "A", "C" get 1, 2, 1, 3. IndexOf
                            ' returns -1 for an unseen value, which becomes 0 (Nothing) after
                            ' adding 1. Matching uses String equality, so it is case-sensitive.
                            For Each DatosFila In myTable.Rows
                                'Contabilizamos el numero de veces que aparece un valor en la columna para asociarlo a un Indice entero.
                                'Como indexof empieza con 0, se suma 1.
                                Indice = ListaDatosFilaX.IndexOf(DatosFila(columna.DataPropertyName)) + 1
                                'Si el valor no existe aún, lo añadimos a la lista
                                If Indice = Nothing Then
                                    ListaDatosFilaX.Add(DatosFila(columna.DataPropertyName))
                                    'Necesitamos asegurarnos de que cada nuevo valor recibe un indice superior a el numero de elementos de la lista de valores anteriores
                                    Indice = ListaDatosFilaX.Count
                                End If
                                'Guardamos el valor en la nueva columna de indices ya escrita
                                DatosFila(columna.DataPropertyName + "_Index") = Indice
                            Next
                        End If
                    End If
                Next
                'Creamos una columna extra con un cero que nos vale para el eje Y en las graficas
                myTable.Columns.Add("ColumnaCero", Type.GetType("System.Int32"))
                ' Zero baseline used as OrdinateDataBottom, so each bar is drawn from 0 up to its
                ' value.
                For i As Integer = 0 To myTable.Rows.Count - 1
                    myTable.Rows(i).Item("ColumnaCero") = 0
                Next

            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "MostrarGrafico"
    Private Sub uxlstCampos_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxlstCampos.DoubleClick
        'Controlamos la selección del usuario
        If uxlstCampos.SelectedItems.Count > 0 Then
            ' The menu only opens when an item is selected, so the menu handlers can read
            ' SelectedItems(0).
            uxContextMenuStripEje.Show(MousePosition)
        End If
    End Sub

    Private Sub uxcmbTipoGrafico_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxcmbTipoGrafico.SelectedValueChanged
        MostrarGrafico()
    End Sub

    Private Sub uxcmbVerGrid_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbVerGrid.SelectedValueChanged
        MostrarGrafico()
    End Sub

    Private Sub uxpcbColorGrafico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxpcbColorGrafico.Click
        'Permitimos cambiar el color del grafico.
        'El metodo de pintado cambia ese color en la llamada
        Using ColorDiag As New ColorDialog()

            If ColorDiag.ShowDialog() = DialogResult.OK Then
                uxpcbColorGrafico.BackColor = ColorDiag.Color
            End If
        End Using
        ' Redraws even when the dialog is cancelled, which leaves the colour unchanged.
        MostrarGrafico()
    End Sub

    Private Sub OrdenadasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OrdenadasToolStripMenuItem.Click
        'Cuando el usuario selecciona una campo un elemento de la lista, lo elimina y lo pone en "Ordenadas"
        Try
            ' Add before Remove, because removing the item changes SelectedItems and index 0 would
            ' then point elsewhere or fail.
            ListaColumnasY.Add(CType(uxlstCampos.SelectedItems(0), DataGridViewColumn))
            uxlstCampos.Items.Remove(uxlstCampos.SelectedItems(0))
            'Se pintan los gráficos 
            MostrarGrafico()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub AbscisasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbscisasToolStripMenuItem.Click
        'Cuando el usuario selecciona una campo un elemento de la lista, lo elimina y lo pone en "Abscisas"
        Try
            ListaColumnasX.Add(CType(uxlstCampos.SelectedItems(0), DataGridViewColumn))
            uxlstCampos.Items.Remove(uxlstCampos.SelectedItems(0))
            'Se pintan los gráficos 
            MostrarGrafico()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Overridable Sub MostrarGrafico()
        If ListaColumnasX.Count <> 0 Then
            ' Both axes need at least one column. Only the first column of each list is plotted.
            If ListaColumnasY.Count = 0 Then Exit Sub 'Control de error para la ventana de diseño
            ' Clear first so the previous plot and grid are not drawn again underneath the new
            ' ones.
            uxPlot.Clear()

            'Grid atendiendo a su ejecución, y llamada
            If CInt(uxcmbVerGrid.Valor) = 1 Then
                ' The grid is only drawn when the yes/no combo's value is 1.
                uxPlot.Add(New NPlot.Grid())
            End If

            'Creamos las variables que definen los ejes, y pintan el grafico
            Dim CampoX As String = ListaColumnasX(0).DataPropertyName
            Dim CampoY As String = ListaColumnasY(0).DataPropertyName

            If myTable.Columns(CampoX).DataType.Name = "String" Then
                'Al utilizar un eje de indexación no acepta valores de Texto, lo que lleva a tener que indexarlos al tomar los datos del grid anteriromente
                'Para pintar las etiqutas en el eje asociado a las columnas de este tipo
                Dim EjeX As New LabelAxis
                Dim Indice As Integer = 0
                For Each DatosFila As DataRow In myTable.Rows
                    'Relacionamos el indice de eje con el texto a mostrar
                    If CInt(DatosFila.Item(CampoX + "_Index")) > Indice Then
                        EjeX.AddLabel(DatosFila.Item(CampoX).ToString, CInt(DatosFila.Item(CampoX + "_Index")))
                        Indice += 1
                    End If
                Next
                EjeX.WorldMin = 0
                ' Leave one unit of margin on each side. With three labels the range is 0 to 4.
                EjeX.WorldMax = Indice + 1
                uxPlot.XAxis1 = EjeX
            End If

            If myTable.Columns(CampoY).DataType.Name = "String" Then
                'Al utilizar un eje de indexación no acepta valores de Texto, lo que lleva a tener que indexarlos al tomar los datos del grid anteriromente
                'Para pintar las etiqutas en el eje asociado a las columnas de este tipo
                Dim EjeY As New LabelAxis
                Dim Indice As Integer = 0
                For Each DatosFila As DataRow In myTable.Rows
                    'Relacionamos el indice de eje con el texto a mostrar
                    If CInt(DatosFila.Item(CampoY + "_Index")) > Indice Then
                        EjeY.AddLabel(DatosFila.Item(CampoY).ToString, CInt(DatosFila.Item(CampoY + "_Index")))
                        Indice += 1
                    End If
                Next
                EjeY.WorldMin = 0
                EjeY.WorldMax = Indice + 1
                uxPlot.YAxis1 = EjeY
            End If

            ' The switch to the index column must come after the labels are built, because the
            ' labels read the original text column.
            If myTable.Columns(CampoX).DataType.Name = "String" Then
                CampoX = CampoX + "_Index"
            End If
            If myTable.Columns(CampoY).DataType.Name = "String" Then
                CampoY = CampoY + "_Index"
            End If

            ' These cases match the CustomTable values of uxcmbTipoGrafico: 0 Lineas, 1 Puntos, 2
            ' Barras.
            Select Case CInt(uxcmbTipoGrafico.Valor)
                Case 0
                    'Creamos el objeto line a tener en cuenta y definimos la variable para conocer cuales son los valores que utilizará en cada eje, y lo pintamos
                    Dim myLinePlot As New LinePlot
                    myLinePlot.DataSource = myTable
                    myLinePlot.AbscissaData = CampoX
                    myLinePlot.OrdinateData = CampoY
                    myLinePlot.Color = uxpcbColorGrafico.BackColor
                    uxPlot.Add(myLinePlot)
                Case 1
                    'Definimos un pointpot y lo pintamos en la grafica
                    Dim PP As New NPlot.PointPlot(New Marker(Marker.MarkerType.FilledSquare, 5, uxpcbColorGrafico.BackColor))
                    PP.DataSource = myTable
                    PP.AbscissaData = CampoX
                    PP.OrdinateData = CampoY
                    uxPlot.Add(PP)
                Case 2
                    Dim myBarPlot As New BarPlot
                    myBarPlot.DataSource = myTable
                    myBarPlot.AbscissaData = CampoX
                    myBarPlot.OrdinateDataTop = CampoY
                    myBarPlot.OrdinateDataBottom = "ColumnaCero"
                    ' Bars always use this fixed fill, so the colour picked in uxpcbColorGrafico
                    ' has no effect on them.
                    myBarPlot.FillBrush = NPlot.RectangleBrushes.HorizontalCenterFade.FaintGreenFade
                    uxPlot.Add(myBarPlot)
            End Select
            uxPlot.Refresh()

        End If
    End Sub
#End Region


End Class
