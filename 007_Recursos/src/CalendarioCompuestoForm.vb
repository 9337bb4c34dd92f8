' A Windows Forms calendar that shows, in one DataGridView, either a month grid or a single day's
' agenda of events. Each entry in Eventos describes how to query one kind of event: a select
' procedure run through Datos.Select, a cloned parameter set with a date range added, and the
' column names to read. GridActual records which layout is built. DiaActual, MesActual and
' AñoActual store the shown date. The DateTimePicker, the two arrow pictures and the grid clicks
' move between months and layouts. Trigger makes the selection handler skip the first selection
' change after the grid is cleared.
Imports Recursos.Comun
Imports Recursos.Comun.ControlUX

Public Class CalendarioCompuestoForm

    'Áreas para el control Calendario 
#Region "Áreas "
    ''' <summary>
    '''Indica el grid actualmente visible 
    ''' </summary>
    Private Property GridActual As Grid = Grid.Calendario

    'Lógica para la navegación en el grid
    ''' <summary>
    ''' Día del muestro en la cabecera del grid
    ''' </summary>
    Private Property DiaActual As Integer = Nothing
    ''' <summary>
    ''' Mes que se muestra en el control
    ''' </summary>
    Private Property MesActual As Integer = Nothing
    ''' <summary>
    ''' Inidica el año que se muestra en el control
    ''' </summary>
    Private Property AñoActual As Integer = Nothing
    ''' <summary>
    ''' Indica que la última modificación del control estuvo guiado por la variación de los componentes internos
    ''' </summary>
    Private Property Trigger As EventTrigger = EventTrigger.Other

    ''' <summary>
    ''' Indica el conjunto de eventos que se han de mostrar en el calendario
    ''' </summary>
    Public Property Eventos As List(Of Evento) = New List(Of Evento)
#End Region

    'Clases particulares para el control Calendario
#Region "Clases"
    ''' <summary>
    ''' Evento que muestra el calendario actualmente 
    ''' </summary>
    Public Class Evento
        ''' <summary>
        ''' The result rows of this procedure must contain the columns named by CampoFecha and
        ''' CampoMostrar, and also CampoId for the agenda view.
        ''' </summary>
        Public Property ProcSelect As String
        ''' <summary>
        ''' Executed with ParamId bound to the hidden id of the agenda row, once the user confirms a
        ''' click on the delete icon.
        ''' </summary>
        Public Property ProcDelete As String
        Public Property CampoId As String
        Public Property ParamId As String
        ''' <summary>
        ''' The value in this column is parsed as a date and matched by year, month and day only.
        ''' The calendar cell also shows its time of day in brackets.
        ''' </summary>
        Public Property CampoFecha As String
        Public Property ParamFecha As String
        Public Property CampoFechaHasta As String
        Public Property ParamFechaHasta As String
        Public Property CampoMostrar As String
        ''' <summary>
        ''' The edit form is created from the type named here, loaded from GLOBAL_Ruta followed by
        ''' Assembly.
        ''' </summary>
        Public Property Form As String
        Public Property Assembly As String
        ''' <summary>
        ''' Shown as the event label, and also used as the key that maps an agenda row back to its
        ''' Evento in DataGridView1_CellClick, where every Evento with an equal value matches.
        ''' </summary>
        Public Property TipoEvento As String
        ''' <summary>
        ''' Becomes the fore color of the whole calendar cell. When one day has several matches, the
        ''' last one processed sets the color.
        ''' </summary>
        Public Property ColorEvento As System.Drawing.Color
        ''' <summary>
        ''' The base parameter set. Each query adds its date parameters to a Clonar copy of it, not
        ''' to this instance.
        ''' </summary>
        Public Property Parametros As Datos.GestorParametros
        Public Sub New(ProcSelect As String, ProcDelete As String, CampoId As String, ParamId As String, CampoFecha As String, ParamFecha As String, CampoFechaHasta As String, ParamFechaHasta As String, CampoMostrar As String, Form As String, Assembly As String, TipoEvento As String, ColorEvento As System.Drawing.Color, Parametros As Datos.GestorParametros)
            Me.ProcSelect = ProcSelect
            Me.ProcDelete = ProcDelete
            Me.CampoId = CampoId
            Me.ParamId = ParamId
            Me.CampoFecha = CampoFecha
            Me.ParamFecha = ParamFecha
            Me.CampoFechaHasta = CampoFechaHasta
            Me.ParamFechaHasta = ParamFechaHasta
            Me.CampoMostrar = CampoMostrar
            Me.Form = Form
            Me.Assembly = Assembly
            Me.TipoEvento = TipoEvento
            Me.ColorEvento = ColorEvento
            Me.Parametros = Parametros
        End Sub
    End Class
#End Region

#Region "Enumerados"
    ''' <summary>
    ''' Indica el tipo de evento disparado
    ''' </summary>
    Public Enum EventTrigger
        ''' <summary>
        ''' EliminarEstructura stores the two clear values after each Clear call. The next
        ''' SelectionChanged is then ignored and Trigger goes back to Other.
        ''' </summary>
        DataGridView1_Rows_Clear
        DataGridView1_Columns_Clear
        Other
    End Enum
    ''' <summary>
    ''' Indica el grid que se muestra actualmente en el control Calendario 
    ''' </summary>
    Public Enum Grid
        ''' <summary>
        ''' In this layout the seven columns are weekdays and the six rows are weeks.
        ''' </summary>
        Calendario 'Muestra lso días del mes 
        ''' <summary>
        ''' In this layout there is one row per event on DiaActual, with edit and delete icons.
        ''' </summary>
        Agenda 'Muestra la agenda de un día concreto
    End Enum
#End Region

    ' Constructor predeterminado
    Public Sub New()
        Inicializar()
    End Sub
    ''' <summary>
    ''' Constructor permitiendo añadir un tag
    ''' </summary>
    Public Sub New(Tag)
        Inicializar(Tag)
    End Sub
    ''' <summary>
    ''' Inicializa componente y personalizaciones varias
    ''' </summary>
    Private Sub Inicializar(Optional Tag = Nothing)

        'Llamada necesaria para el diseñador.
        InitializeComponent()
        'Inicializa la propiedad Me.Tag con el tag
        If Tag IsNot Nothing Then : Me.Tag = Tag : End If
        ' Called after InitializeComponent, so the designer's controls already exist.
        CargaIconos(Me)
        'Instanciamos la lista de eventos mostrar
        Eventos = New List(Of Evento)

        ' The stored month and year are set before the picker value. The ValueChanged handler then
        ' sees no month change and skips RellenarCalendario; the first fill comes from the Shown
        ' handler.
        Me.MesActual = DateAndTime.Today.Month()
        Me.AñoActual = DateAndTime.Today.Year()
        Me.DiaActual = DateAndTime.Today.Day()

        'Llamaremos al procedimiento que pinta la estructura 
        CrearEstructura()
        'Llamaremos al procedimiento que calcula
        DateTimePicker1.Value = DateAndTime.Today()
    End Sub
    Private Sub CrearEstructura()
        EliminarEstructura()

        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        ' Fill shares the width among the seven columns. Row heights are set by hand below because
        ' AutoSizeRowsMode is None.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

        For i As Integer = 1 To 7 Step 1
            Select Case i
                Case 1 : DataGridView1.Columns.Add("uxColumnLunes", "Lunes")
                Case 2 : DataGridView1.Columns.Add("uxColumnMartes", "Martes")
                Case 3 : DataGridView1.Columns.Add("uxColumnMiercoles", "Miércoles")
                Case 4 : DataGridView1.Columns.Add("uxColumnJueves", "Jueves")
                Case 5 : DataGridView1.Columns.Add("uxColumnViernes", "Viernes")
                Case 6 : DataGridView1.Columns.Add("uxColumnSabado", "Sábado")
                Case 7 : DataGridView1.Columns.Add("uxColumnDomingo", "Domingo")
            End Select
            ' Sorting is turned off because the position of a column is what encodes its weekday.
            DataGridView1.Columns.Item(i - 1).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        For k As Integer = 1 To 6 Step 1
            DataGridView1.Rows.Add()
            ' The grid height minus 25 for the header, split over six rows. The Double result is
            ' rounded to an Integer: a height of 400 gives 375 / 6 = 62.5, which is stored as 62.
            DataGridView1.Rows.Item(k - 1).Height = (DataGridView1.Height - 25) / 6
            Select Case k
                Case 1 : DataGridView1.Rows(k - 1).HeaderCell.Value = "I"
                Case 2 : DataGridView1.Rows(k - 1).HeaderCell.Value = "II"
                Case 3 : DataGridView1.Rows(k - 1).HeaderCell.Value = "III"
                Case 4 : DataGridView1.Rows(k - 1).HeaderCell.Value = "IV"
                Case 5 : DataGridView1.Rows(k - 1).HeaderCell.Value = "V"
                Case 6 : DataGridView1.Rows(k - 1).HeaderCell.Value = "VI"
            End Select
        Next

    End Sub
    ''' <summary>
    ''' Builds the agenda for the given day, taking the year and month from the picker. Every Evento
    ''' is queried with that day as both start and end. Rows whose date falls on that day are
    ''' listed. Any exception stops the loading silently, and the grid is shown again with whatever
    ''' rows were added.
    ''' </summary>
    Private Sub CrearEstructura(ByVal dia As Integer, ByVal mes As Integer, ByVal año As Integer)
        Dim Columna As DataGridViewImageColumn
        Try
            ' A day that does not exist in the picker's month, such as 31 in April, throws here.
            ' Because EliminarEstructura has not run yet, the Catch leaves the previous layout in
            ' place.
            Dim Dia1 As DateTime = New Date(DateTimePicker1.Value.Year(), DateTimePicker1.Value.Month(), dia)
            DiaActual = Dia1.Day
            EliminarEstructura()
            Me.DataGridView1.Columns.Add("uxColumnId", "Id")
            ' The hidden column holds the row key that the modify and delete icons read in
            ' DataGridView1_CellClick.
            Me.DataGridView1.Columns.Item("uxColumnId").Visible = False
            ' This header cell works as a button: clicking it while in Agenda returns to the month
            ' view.
            DataGridView1.TopLeftHeaderCell.Value = "Volver al calendario"
            DataGridView1.Columns.Add("uxColumnFecha", "Fecha y hora (" & Dia1.ToShortDateString & ")")
            DataGridView1.Columns.Add("uxColumnTipoEvento", "Tipo de evento")
            DataGridView1.Columns.Add("uxColumnDescripcion", "Descripción")
            DataGridView1.Columns("uxColumnDescripcion").DefaultCellStyle.WrapMode = DataGridViewTriState.True
            Columna = New DataGridViewImageColumn()
            Columna.Name = "uxColumnModi"
            Columna.HeaderText = ""
            Columna.Image = GLOBAL_ResourceManager.GetObject("Modificar16")
            Columna.ImageLayout = DataGridViewImageCellLayout.Normal
            Columna.ToolTipText = "Modificar registro"
            Columna.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns.Add(Columna)
            Columna = New DataGridViewImageColumn()
            Columna.Name = "uxColumnEliminar"
            Columna.HeaderText = ""
            Columna.ToolTipText = "Eliminar registro"
            Columna.Image = GLOBAL_ResourceManager.GetObject("CheckNo16")
            Columna.ImageLayout = DataGridViewImageCellLayout.Normal
            Columna.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            DataGridView1.Columns.Add(Columna)
            DataGridView1.Columns.Item(0).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.Columns.Item(1).SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ProgressBar1.Value = 0
            ' Maximum is fixed at 200, and each listed row calls PerformStep. Past that point the
            ' bar stays full.
            ProgressBar1.Maximum = 200
            ' The grid is hidden and the bar shown during loading. Both are restored after End
            ' Try, so this also happens on failure.
            DataGridView1.Visible = False
            ProgressBar1.Visible = True
            'Recorremos la lista de eventos que muestra el calendario y componemos las datatables correspondientes
            Dim Dts As New List(Of DataTable)
            For Each Evento As Evento In Eventos
                'Para cada componente hacemos una clonado de los parámetros
                'Inicializamos las variables que repoductirán los parámetros 
                Dim Parametros As Datos.GestorParametros = Evento.Parametros.Clonar()
                ' Both date parameters get the same day as a short date string in the current
                ' culture's format.
                Parametros.Add(Evento.ParamFecha, Dia1.ToShortDateString)
                Parametros.Add(Evento.ParamFechaHasta, Dia1.ToShortDateString)
                ' One DataTable is added per Evento, in the same order. Dts.IndexOf(Dt) below
                ' therefore gives the index of the Evento that produced each table.
                Dts.Add(Datos.Select(Evento.ProcSelect, Parametros))
            Next
            Dim Cont As Integer = 0
            'Para cada Datatable generado comprobamos que eventos coinciden con la fecha y los mostramos
            For Each Dt As DataTable In Dts
                For Each Rw As DataRow In Dt.Rows
                    Dim Fecha As Date = Nothing
                    ' Date.Parse throws on a value it cannot read, and the outer Catch then ends
                    ' the whole load. RellenarCalendario instead uses TryParse and skips such
                    ' rows.
                    Fecha = Date.Parse(Rw(Eventos(Dts.IndexOf(Dt)).CampoFecha.ToString))
                    If Fecha.Year() = Dia1.Year() And Fecha.Month() = Dia1.Month() And Fecha.Day() = Dia1.Day() Then
                        DataGridView1.Rows.Add()
                        ' The grid is empty after EliminarEstructura, so Cont is always the index
                        ' of the row just added.
                        DataGridView1.Rows(Cont).Cells("uxColumnId").Value = Rw(Eventos(Dts.IndexOf(Dt)).CampoId.ToString).ToString
                        DataGridView1.Rows(Cont).Cells("uxColumnDescripcion").Value = DataGridView1.Rows(Cont).Cells("uxColumnDescripcion").Value & " " & Rw(Eventos(Dts.IndexOf(Dt)).CampoMostrar.ToString).ToString
                        DataGridView1.Rows(Cont).Cells("uxColumnTipoEvento").Value = Eventos(Dts.IndexOf(Dt)).TipoEvento.ToString
                        DataGridView1.Rows(Cont).Cells("uxColumnFecha").Value = Rw(Eventos(Dts.IndexOf(Dt)).CampoFecha.ToString()).ToString
                        ProgressBar1.PerformStep()
                        Cont = Cont + 1
                    End If
                Next
            Next
        Catch ex As Exception

        End Try
        DataGridView1.Visible = True
        ProgressBar1.Visible = False
    End Sub
    ''' <summary>
    ''' Fills the existing 6x7 grid for the picker's month, so CrearEstructura() must have built it
    ''' first. Each query gets the range from the 1st to the last day of the month.
    ''' </summary>
    Private Sub RellenarCalendario()
        Dim Cont As Integer = 1
        'Rellenaremos un Datatable con toda la información de un mes concreto

        Dim Dts As New List(Of DataTable)
        ' While the checkbox is checked, only the first Evento is queried and the others are left
        ' out of the calendar.
        If uxchkSoloContactosPlanificados.Checked Then
            If Eventos.Count > 0 Then
                Dim Parametros As Datos.GestorParametros = Eventos.Item(0).Parametros.Clonar()
                'Recorremos la lista de eventos que muestra el calendario y componemos las datatables correspondientes
                Parametros.Add(Eventos.Item(0).ParamFecha, New DateTime(DateTimePicker1.Value.Year(), DateTimePicker1.Value.Month, 1).ToShortDateString)
                ' The last day comes from DaysInMonth; for example, February 2024 gives the 29th.
                Parametros.Add(Eventos.Item(0).ParamFechaHasta, New DateTime(DateTimePicker1.Value.Year(), DateTimePicker1.Value.Month, DateTime.DaysInMonth(DateTimePicker1.Value.Year, DateTimePicker1.Value.Date.Month)).ToShortDateString)
                Dts.Add(Datos.Select(Eventos.Item(0).ProcSelect, Parametros))
                ' Maximum grows by the number of rows returned and is not reset here, so it keeps
                ' growing across refills. Only Value is set back to 0 below.
                ProgressBar1.Maximum += Dts.Item(Eventos.IndexOf(Eventos.Item(0))).Rows.Count
            End If
        Else
            For Each Evento As Evento In Eventos
                'Para cada componente hacemos una clonado de los parámetros
                'Inicializamos las variables que repoductirán los parámetros 
                Dim Parametros As Datos.GestorParametros = Evento.Parametros.Clonar()
                Parametros.Add(Evento.ParamFecha, New DateTime(DateTimePicker1.Value.Year(), DateTimePicker1.Value.Month, 1).ToShortDateString)
                Parametros.Add(Evento.ParamFechaHasta, New DateTime(DateTimePicker1.Value.Year(), DateTimePicker1.Value.Month, DateTime.DaysInMonth(DateTimePicker1.Value.Year, DateTimePicker1.Value.Date.Month)).ToShortDateString)
                Dts.Add(Datos.Select(Evento.ProcSelect, Parametros))
                ProgressBar1.Maximum += Dts.Item(Eventos.IndexOf(Evento)).Rows.Count
            Next
        End If

        Me.ProgressBar1.Value = 0
        DataGridView1.Visible = False
        ProgressBar1.Visible = True
        'Inicializaremos las celdas del control
        For I As Integer = 1 To 6 Step 1
            For j As Integer = 1 To 7 Step 1
                ' Every cell is first blanked and shaded gray. Cells that never receive a day,
                ' before the 1st or after the last day, stay blank, and the click handlers treat
                ' blank cells as empty.
                DataGridView1.Rows.Item(I - 1).Cells(j - 1).Value = ""
                DataGridView1.Rows.Item(I - 1).Cells(j - 1).Style.BackColor = Color.LightGray
            Next
        Next
        ' Cont walks the days, and Weekday picks the column, so J only counts iterations. For a
        ' month starting on Wednesday, days 1 to 5 fill columns 2 to 6 of row 0, and day 6 opens
        ' row 1 on Monday.
        For I As Integer = 1 To 6 Step 1
            For J As Integer = 1 To 7 Step 1
                Try
                    'Obtenemos la fecha correspondiente al control que estamos pintando 
                    Dim Fecha As New Date(DateTimePicker1.Value.Year(), DateTimePicker1.Value.Month(), Cont)
                    'Señalamos las celdas 'vacias'
                    DataGridView1.Rows.Item(I - 1).Cells(Weekday(Fecha, FirstDayOfWeek.Monday) - 1).Value = Cont.ToString & AñadeIntro(1)
                    ' Setting Nothing clears the gray shading, which marks the cell as a real day.
                    DataGridView1.Rows.Item(I - 1).Cells(Weekday(Fecha, FirstDayOfWeek.Monday) - 1).Style.BackColor = Nothing
                    DataGridView1.Rows.Item(I - 1).Cells(Weekday(Fecha, FirstDayOfWeek.Monday) - 1).Style.ForeColor = Color.Black
                    'Comprobamos si para la celda está informada
                    For Each Dt As DataTable In Dts
                        For Each Rw As DataRow In Dt.Rows
                            Dim Fecha2 As Date = Nothing
                            ' Rows whose date field cannot be parsed are skipped without stopping
                            ' the fill.
                            If Not Date.TryParse(Rw(Eventos(Dts.IndexOf(Dt)).CampoFecha.ToString).ToString, Fecha2) Then Continue For
                            If Fecha2.Year() = Fecha.Year() And Fecha2.Month() = Fecha.Month() And Fecha2.Day() = Fecha.Day() Then
                                ' Appends a line shaped like "(type) [09:30:00]-> text" below the
                                ' day number. The day number stays first, because the click
                                ' handlers read it from the first two characters.
                                DataGridView1.Rows.Item(I - 1).Cells(Weekday(Fecha, FirstDayOfWeek.Monday) - 1).Value = DataGridView1.Rows.Item(I - 1).Cells(Weekday(Fecha, FirstDayOfWeek.Monday) - 1).Value & AñadeIntro(1) & "(" & Eventos(Dts.IndexOf(Dt)).TipoEvento & ") [" & Date.Parse(Rw(Eventos(Dts.IndexOf(Dt)).CampoFecha.ToString)).TimeOfDay.ToString & "]-> " & Rw(Eventos(Dts.IndexOf(Dt)).CampoMostrar.ToString).ToString & AñadeIntro(1)
                                DataGridView1.Rows.Item(I - 1).Cells(Weekday(Fecha, FirstDayOfWeek.Monday) - 1).Style.ForeColor = Eventos(Dts.IndexOf(Dt)).ColorEvento
                                ProgressBar1.PerformStep()
                            End If
                        Next
                    Next
                    'Obtenemos el día de la semana que mejor se ajusta a nuestra fecha
                    Cont = Cont + 1
                    ' After Sunday the inner loop ends, so the next day starts a new row.
                    If Weekday(Fecha, FirstDayOfWeek.Monday) = 7 Then Exit For
                Catch ex As Exception

                End Try
                ' Once Cont reaches 32 after day 31, both loops end. In shorter months, building a
                ' day past the end, such as April 31, throws; the Catch swallows it, Cont stays
                ' the same, and the remaining cells stay blank.
                If Cont = 32 Then Exit For
            Next
            If Cont = 32 Then Exit For
        Next
        DataGridView1.Visible = True
        ProgressBar1.Visible = False
    End Sub
    Private Sub EliminarEstructura()
        DataGridView1.Rows.Clear()
        ' Each Trigger value is stored after its Clear call, so the next SelectionChanged is
        ' skipped (see DataGridView1_SelectionChanged).
        Trigger = EventTrigger.DataGridView1_Rows_Clear
        DataGridView1.Columns.Clear()
        Trigger = EventTrigger.DataGridView1_Columns_Clear
        DataGridView1.TopLeftHeaderCell.Value = ""
    End Sub
#Region "Handles formulario"
    ''' <summary>
    ''' In the calendar, every resize rebuilds the grid so the row heights follow the new height,
    ''' and the procedures are run again. The agenda is left as it is.
    ''' </summary>
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If GridActual = Grid.Calendario Then
            CrearEstructura()
            RellenarCalendario()
        End If
        ' Centers the date panel horizontally: a form 800 wide with a panel 300 wide puts the
        ' panel at X = 250.
        uxpnlDatePckr.Location = New System.Drawing.Point(CInt(Me.Width() / 2 - uxpnlDatePckr.Width() / 2), uxpnlDatePckr.Location.Y)
    End Sub

#End Region

#Region "Handles Grid "

    ''' <summary>
    ''' Gestiona la selección celdas en el gris 
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        'Cuando la selección de celdas en el control cambia actualizamos el valor del datetimepicker al valor que corresponde 
        If Not Trigger = EventTrigger.DataGridView1_Columns_Clear And Not Trigger = EventTrigger.DataGridView1_Rows_Clear Then
            ' Only the month grid maps a selected cell to a date.
            If GridActual = Grid.Calendario Then
                If Not Me.DataGridView1.SelectedCells.Count = 0 Then
                    If Not Me.DataGridView1.SelectedCells().Item(0).Value().ToString() = "" Then
                        Dim Dia As Integer
                        If Me.DataGridView1.SelectedCells().Item(0).Value().ToString().Length() > 1 Then
                            ' The day number is read from the first two characters and trimmed.
                            ' "5" followed by a newline becomes "5\r", which trims to "5", while
                            ' "12" stays "12".
                            Dia = CInt(Me.DataGridView1.SelectedCells().Item(0).Value().ToString().Substring(0, 2).Trim())
                        Else
                            Dia = CInt(Me.DataGridView1.SelectedCells().Item(0).Value().ToString().Substring(0, 1))
                        End If
                        ' Setting the picker raises ValueChanged. In the same month that handler
                        ' does not refill the grid; it only updates the stored day.
                        Dim Fecha As Date = New Date(DateTimePicker1.Value.Year(), DateTimePicker1.Value.Month(), Dia)
                        DateTimePicker1.Value = Fecha
                    End If
                End If
            End If
        End If
        ' Reset unconditionally, so only the first selection change after a clear is skipped.
        Trigger = EventTrigger.Other
    End Sub

    'Handlers 
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Index -1 means a header cell, which has no day.
        If Not (e.RowIndex = -1 Or e.ColumnIndex = -1) Then
            ' Blank gray cells outside the month are ignored.
            If GridActual = Grid.Calendario And Not DataGridView1.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Value.ToString = "" Then
                Dim wDia As String
                If Me.DataGridView1.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Value.ToString().Length() > 0 Then
                    If Me.DataGridView1.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Value.ToString().Length > 1 Then
                        wDia = Me.DataGridView1.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Value.ToString().Substring(0, 2).Trim()
                    Else
                        wDia = Me.DataGridView1.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Value.ToString().Substring(0, 1).Trim()
                    End If
                End If
                ' The agenda is built first and GridActual is switched afterwards. Any grid events
                ' raised during the build therefore still see Calendario.
                CrearEstructura(CInt(wDia), Me.MesActual, Me.AñoActual)
                Me.GridActual = Grid.Agenda
            End If
        End If
    End Sub
    Private Sub CalendarioCompuestoForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The first fill runs when the form is shown, after the constructor has built the empty
        ' grid.
        RellenarCalendario()
    End Sub
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Dim objetoSinRef As Object
        Dim Type As Type
        ' The header cells (-1, -1) are handled by the ElseIf at the end of this method.
        If e.RowIndex() > -1 And e.ColumnIndex() > -1 Then
            If Me.GridActual = Grid.Agenda Then
                If Me.DataGridView1.Columns.Item(e.ColumnIndex()).Name.Equals("uxColumnModi") Then
                    'Instanciamos el objeto que mostrar'a el evento
                    For Each Evento As Evento In Eventos
                        If DataGridView1.Rows.Item(e.RowIndex()).Cells("uxColumnTipoEvento").Value().ToString().Equals(Evento.TipoEvento) Then
                            ' Creates the edit form named by Evento.Form from the Evento.Assembly
                            ' file under GLOBAL_Ruta.
                            InstanciarObjetoSinReferencia(objetoSinRef, Type, GLOBAL_Ruta & Evento.Assembly, Evento.Form)
                            ' The object must be a GalvaraFormModi20, or this assignment throws
                            ' InvalidCastException. There is no Catch in this branch.
                            Dim Formulario As GalvaraFormModi20 = objetoSinRef
                            ' The hidden id tells the form which record to open. The form is shown
                            ' modally and disposed, then the agenda is rebuilt for DiaActual to
                            ' show any edits. The loop goes on to any other Evento with the same
                            ' TipoEvento.
                            Formulario.Id = CInt(Me.DataGridView1.Rows.Item(e.RowIndex).Cells("uxColumnId").Value)
                            Formulario.ShowDialog()
                            Formulario.Dispose()
                            Me.CrearEstructura(Me.DiaActual, Me.MesActual, Me.AñoActual)
                        End If
                    Next
                ElseIf Me.DataGridView1.Columns.Item(e.ColumnIndex()).Name.Equals("uxColumnEliminar") Then
                    For Each Evento As Evento In Eventos
                        If DataGridView1.Rows.Item(e.RowIndex()).Cells("uxColumnTipoEvento").Value().ToString().Equals(Evento.TipoEvento) Then
                            If MsgBox("¿Confirma la eliminación del registro?", CType(MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, MsgBoxStyle), "Confirmación") = MsgBoxResult.Yes Then
                                ' Deletes the record by passing the hidden id to the Evento's
                                ' delete procedure under ParamId, then rebuilds the agenda.
                                Datos.Execute(Evento.ProcDelete, Evento.ParamId, Me.DataGridView1.Rows.Item(e.RowIndex).Cells("uxColumnId").Value)
                                Me.CrearEstructura(Me.DiaActual, Me.MesActual, Me.AñoActual)
                                ' Stops after the first confirmed delete. The rows have just been
                                ' rebuilt, so later loop passes would read the new grid.
                                Exit For
                            End If
                        End If
                    Next

                End If
            Else
                ' A click in the month grid only records DiaActual. On a blank cell, CInt fails
                ' and the Catch leaves DiaActual unchanged.
                Try
                    Dim wDia As String
                    If Me.DataGridView1.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Value.ToString().Length() > 0 Then
                        If Me.DataGridView1.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Value.ToString().Length > 1 Then
                            wDia = Me.DataGridView1.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Value.ToString().Substring(0, 2).Trim()
                        Else
                            wDia = Me.DataGridView1.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Value.ToString().Substring(0, 1).Trim()
                        End If
                    End If
                    Dim Dia As New DateTime(DateTimePicker1.Value.Year(), DateTimePicker1.Value.Month(), CInt(wDia))
                    DiaActual = Dia.Day
                Catch ex As Exception

                End Try
            End If
        ElseIf Me.GridActual = Grid.Agenda AndAlso e.RowIndex = -1 And e.ColumnIndex = -1 Then
            ' A click on the top-left header ("Volver al calendario") in Agenda rebuilds and
            ' refills the month view, then switches GridActual back.
            Me.DataGridView1.TopLeftHeaderCell.Value = ""
            Me.CrearEstructura()
            Me.RellenarCalendario()
            GridActual = Grid.Calendario
        End If
    End Sub
#End Region

#Region "Handles DateTimePicker"
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        ' Any picker change while in Agenda returns to the month view for the new value.
        If Me.GridActual = Grid.Agenda Then
            Me.CrearEstructura()
            Me.RellenarCalendario()
            Me.GridActual = Grid.Calendario
        ElseIf Me.GridActual = Grid.Calendario AndAlso Me.DataGridView1.RowCount() > 0 Then
            ' The grid is refilled only when the month or year differs from the stored values. The
            ' comparison must run before those values are updated below.
            If (Not Me.DateTimePicker1.Value.Month = Me.MesActual) Or (Not Me.DateTimePicker1.Value.Year = Me.AñoActual) Then
                Me.RellenarCalendario()

            End If
        End If
        ' The stored date is updated last, after the comparison above has used the old values.
        Me.DiaActual = Me.DateTimePicker1.Value.Day()
        Me.MesActual = Me.DateTimePicker1.Value.Month()
        Me.AñoActual = Me.DateTimePicker1.Value.Year()
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' Jumps to the 1st of the next month; December wraps to January of the next year.
        If DateTimePicker1.Value.Month() = 12 Then
            Me.DateTimePicker1.Value = New DateTime(DateTimePicker1.Value.Year() + 1, 1, 1)
        Else
            Me.DateTimePicker1.Value = New DateTime(DateTimePicker1.Value.Year(), DateTimePicker1.Value.Month() + 1, 1)
        End If
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        ' Jumps to the 1st of the previous month; January wraps to December of the previous year.
        If DateTimePicker1.Value.Month() = 1 Then
            Me.DateTimePicker1.Value = New DateTime(DateTimePicker1.Value.Year() - 1, 12, 1)
        Else
            Me.DateTimePicker1.Value = New DateTime(DateTimePicker1.Value.Year(), DateTimePicker1.Value.Month() - 1, 1)
        End If
    End Sub

#End Region

    'Métodos varios
    Function AñadeIntro(nIntros As Integer) As String
        ' Returns nIntros newlines, used to separate lines inside calendar cells.
        AñadeIntro = ""
        ' Counts down from nIntros - 1 to 0, so the loop runs nIntros times: 2 gives two newlines,
        ' and 0 or less gives "".
        For i As Integer = nIntros - 1 To 0 Step -1
            AñadeIntro = AñadeIntro & Environment.NewLine
        Next i
    End Function

    Private Sub uxchkSoloContactosPlanificados_CheckedChanged(sender As Object, e As EventArgs) Handles uxchkSoloContactosPlanificados.CheckStateChanged
        ' A change of the checkbox rebuilds the whole month grid, so the query for only the first
        ' Evento or for all of them applies at once.
        Me.EliminarEstructura()
        Me.CrearEstructura()
        Me.RellenarCalendario()
    End Sub
End Class
