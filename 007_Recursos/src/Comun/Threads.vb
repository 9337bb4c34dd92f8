' Runs database queries and caller-supplied tasks on a BackgroundWorker so that Windows Forms
' screens stay responsive while the work runs. ThreadConsulta calls a stored procedure through
' Datos.Select or Datos.SelectDataSet inside DoWork. On completion it loads an optional
' DataGridView, updates an optional button, status label and progress bar, and writes a timing row
' through LogTiemposConsultasGuardar. ThreadBasico runs one of the five delegate shapes declared
' at the end and reports start, progress, cancellation and end through events. In both classes
' Ejecuta starts the worker when idle and requests cancellation when busy, and a given form that
' starts closing also requests cancellation.
Imports System.ComponentModel
Imports System.Timers

Imports ControlUX

Namespace Comun

Public Class Threads

    Public Shared Sub LogTiemposConsultasGuardar(ByVal NombreFormulario As String, ByVal ProcedimientoSelect As String, ByVal ListaParametros As String, ByVal TiempoEnSegundos As Integer, ByVal NumeroRegistros As Integer, ByVal DescripcionError As String)
        ' Writes one timing row per query by passing the form name, procedure, parameter text,
        ' seconds, row count, error text and GLOBAL_IdIdentidad to up_LogTiemposConsultas_Insert.
        ' Any exception is handed to ControlErrores.LogModulo and goes no further, so callers on
        ' either thread can call this without a guard.
        Try

            ' Only the application ids listed here write timings. For any other
            ' GLOBAL_IdAplicacion the method returns without building parameters or touching the
            ' database.
            If GLOBAL_IdAplicacion = 5 Or GLOBAL_IdAplicacion = 6 Or GLOBAL_IdAplicacion = 33 Or GLOBAL_IdAplicacion = 1 Or GLOBAL_IdAplicacion = 10 Or GLOBAL_IdAplicacion = 20 Or GLOBAL_IdAplicacion = 23 Then
                Dim myGestorParametros As New Datos.GestorParametros

                myGestorParametros.Add("@Formulario", NombreFormulario)
                myGestorParametros.Add("@ProcedimientoSelect", ProcedimientoSelect)
                myGestorParametros.Add("@ListaParametros", ListaParametros)
                myGestorParametros.Add("@TiempoEnSegundos", TiempoEnSegundos)
                myGestorParametros.Add("@NumeroRegistros", NumeroRegistros)
                myGestorParametros.Add("@DescripcionError", DescripcionError)
                myGestorParametros.Add("@IdIdentidad", GLOBAL_IdIdentidad)

                Datos.Execute("up_LogTiemposConsultas_Insert", myGestorParametros)
            End If


        Catch ex As Exception
            ControlErrores.LogModulo(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps one stored-procedure call so that a form can start it and cancel it from the same
    ''' button. The worker fills myDataTable or myDataSet, and RunWorkerCompleted pushes the result
    ''' and status text to the bound controls. The same instance can be run again after Estado
    ''' returns to Parado.
    ''' </summary>
    Public Class ThreadConsulta
        Implements IDisposable

        Private disposedValue As Boolean = False        ' To detect redundant calls

        Event InicioBusqueda(ByVal sender As Object, ByVal e As System.EventArgs)
        Event InicioCancelacion(ByVal sender As Object, ByVal e As System.EventArgs)
        Event FinBusqueda(ByVal sender As Object, ByVal e As System.EventArgs)
        Event FinCancelacion(ByVal sender As Object, ByVal e As System.EventArgs)

        ''' <summary>
        ''' Consultando is set from the worker thread when DoWork begins, and Parado is set in
        ''' RunWorkerCompleted. Just after Ejecuta returns, Estado can still read Parado until
        ''' DoWork starts.
        ''' </summary>
        Enum EstadoThread As Integer
            Parado
            Consultando
        End Enum

        Enum TipoResultadoConsulta
            DataTable
            DataSet
        End Enum

        ''' <summary>
        ''' These texts are Shared, so TraducirTextos on any instance changes the strings used by
        ''' every ThreadConsulta. ActualizarTiempo also matches label text against TextoBuscando and
        ''' TextoCancelando, so those two must stay distinct substrings.
        ''' </summary>
        Public Shared TextoBuscar As String = "Buscar"
        Public Shared TextoCancelar As String = "Cancelar"
        Public Shared TextoBuscando As String = "Buscando..."
        Public Shared TextoCancelando As String = "Cancelando..."
        Public Shared TextoCancelandoBoton As String = "Espere"
        Public Shared TextoRegistros As String = "Registros"
        Public Shared TextoTiempo As String = "Tiempo"
        Public Shared TextoBusquedaCancelada As String = "Búsqueda cancelada"

        Private myEstado As EstadoThread

        Private sNombreProcedimiento As String

        ''' <summary>
        ''' Only the constructor that takes a DataSet switches this to DataSet. Every other
        ''' constructor keeps DataTable unless the TipoResultado property is set afterwards.
        ''' </summary>
        Private iTipoResultado As TipoResultadoConsulta = TipoResultadoConsulta.DataTable
        Private myDataTable As DataTable
        Private myDataSet As DataSet
        ''' <summary>
        ''' Index into myDataSet.Tables of the table shown in the grid and counted in the status
        ''' label. For example, index 1 needs at least two tables, because the code checks
        ''' Tables.Count &gt; index before using it.
        ''' </summary>
        Private iTablaPrincipalDataSet As Integer
        ''' <summary>
        ''' No constructor assigns this field, so GestorParametros must be set before Ejecuta.
        ''' DoWork calls Clonar on it and the logging paths call ToString on it.
        ''' </summary>
        Private myGestorParametros As Datos.GestorParametros

        Private myDataGridView As DataGridView
        Private myToolStripProgressBar As ToolStripProgressBar
        Private myToolStripStatusLabel As ToolStripStatusLabel
        Private myButton As Button

        ''' <summary>
        ''' Defaults to the application's grid style colour, and it is reapplied to the grid after
        ''' each load in RunWorkerCompleted.
        ''' </summary>
        Private myColorGrid As Color = ControlUX.EstiloPersonalizadoAplicacion.ColorGridDataGridView
        Private bFormatearColumnas As Boolean

        Private WithEvents myForm As Form
        Private WithEvents myBackgroundWorker As New BackgroundWorker

        ''' <summary>
        ''' This value is copied into the shared Conexion.TiempoEspera only for the duration of the
        ''' query in DoWork.
        ''' </summary>
        Private iTiempoEspera As Integer = 0
        Private iRegistrosUltimaEjecucion As Integer = 0

        ''' <summary>
        ''' A System.Timers.Timer raises Elapsed on a thread-pool thread rather than the UI thread.
        ''' That is why its handler marshals to the status label's owner before touching the label.
        ''' </summary>
        Private WithEvents myTimer As Timers.Timer

        ''' <summary>
        ''' Whole seconds counted by the timer ticks. It is only reset and counted when a status
        ''' label is set, so without a label it keeps its previous value.
        ''' </summary>
        Private iSegundos As Integer

        Public ReadOnly Property Estado() As EstadoThread
            Get
                Return myEstado
            End Get
        End Property

        Public Property Form() As Form
            Get
                Return myForm
            End Get
            Set(ByVal value As Form)
                myForm = value
            End Set
        End Property

        Public Property NombreProcedimiento() As String
            Get
                Return sNombreProcedimiento
            End Get
            Set(ByVal value As String)
                sNombreProcedimiento = value
            End Set
        End Property

        Public Property TipoResultado() As TipoResultadoConsulta
            Get
                Return iTipoResultado
            End Get
            Set(ByVal value As TipoResultadoConsulta)
                iTipoResultado = value
            End Set
        End Property

        Public Property DataTable() As DataTable
            Get
                Return myDataTable
            End Get
            Set(value As DataTable)
                myDataTable = value
            End Set
        End Property

        Public Property DataSet() As DataSet
            Get
                Return myDataSet
            End Get
            Set(value As DataSet)
                myDataSet = value
            End Set
        End Property

        Public Property TablaPrincipalDataSet() As Integer
            Get
                Return iTablaPrincipalDataSet
            End Get
            Set(value As Integer)
                iTablaPrincipalDataSet = value
            End Set
        End Property

        Public Property GestorParametros() As Datos.GestorParametros
            Get
                Return myGestorParametros
            End Get
            Set(ByVal value As Datos.GestorParametros)
                myGestorParametros = value
            End Set
        End Property

        Public Property DataGridView() As DataGridView
            Get
                Return myDataGridView
            End Get
            Set(value As DataGridView)
                myDataGridView = value
            End Set
        End Property

        Public Property ToolStripProgressBar() As ToolStripProgressBar
            Get
                Return myToolStripProgressBar
            End Get
            Set(value As ToolStripProgressBar)
                myToolStripProgressBar = value
            End Set
        End Property

        Public Property ToolStripStatusLabel() As ToolStripStatusLabel
            Get
                Return myToolStripStatusLabel
            End Get
            Set(value As ToolStripStatusLabel)
                myToolStripStatusLabel = value
            End Set
        End Property

        Public Property Button() As Button
            Get
                Return myButton
            End Get
            Set(value As Button)
                myButton = value
            End Set
        End Property

        Public Property ColorGrid() As Color
            Get
                Return myColorGrid
            End Get
            Set(ByVal value As Color)
                myColorGrid = value
            End Set
        End Property

        Public Property FormatearColumnas() As Boolean
            Get
                Return bFormatearColumnas
            End Get
            Set(ByVal value As Boolean)
                bFormatearColumnas = value
            End Set
        End Property

        ''' <summary>
        ''' Valor por defecto 0: se usa el valor del comando por defecto de la conexión
        ''' 
        ''' A 0 pone el valor por defecto del comand: 
        ''' Comando: 30 segundos
        ''' Conexión: 15 segundos
        ''' </summary>
        Public Property TiempoEspera() As Integer
            Get
                Return iTiempoEspera
            End Get
            Set(ByVal value As Integer)
                iTiempoEspera = value
            End Set
        End Property

        Public ReadOnly Property RegistrosUltimaEjecucion() As Integer
            Get
                Return iRegistrosUltimaEjecucion
            End Get
        End Property

        Public ReadOnly Property TiempoUltimaEjecucion() As Integer
            Get
                Return iSegundos
            End Get
        End Property


        '#############################################################################################################

        Public Sub New(ByRef formulario As Form, ByVal procedimiento As String)
            myBackgroundWorker.WorkerReportsProgress = True
            myBackgroundWorker.WorkerSupportsCancellation = True

            myForm = formulario
            sNombreProcedimiento = procedimiento

            Me.TraducirTextos()
        End Sub

        ''' <summary>
        ''' Using this overload switches TipoResultado to DataSet. iTablaPrincipal chooses which
        ''' table is shown and counted.
        ''' </summary>
        Public Sub New(ByRef formulario As Form, ByVal procedimiento As String, ByRef dataSet As DataSet, ByVal iTablaPrincipal As Integer)
            myBackgroundWorker.WorkerReportsProgress = True
            myBackgroundWorker.WorkerSupportsCancellation = True
            Me.iTipoResultado = TipoResultadoConsulta.DataSet

            myForm = formulario
            sNombreProcedimiento = procedimiento
            myDataSet = dataSet
            iTablaPrincipalDataSet = iTablaPrincipal

            Me.TraducirTextos()
        End Sub

        Public Sub New(ByRef formulario As Form, ByVal procedimiento As String, ByRef dataTable As DataTable, ByRef colorGrid As Color)
            myBackgroundWorker.WorkerReportsProgress = True
            myBackgroundWorker.WorkerSupportsCancellation = True

            myForm = formulario
            sNombreProcedimiento = procedimiento
            myDataTable = dataTable
            myColorGrid = colorGrid

            Me.TraducirTextos()
        End Sub

        Public Sub New(ByRef formulario As Form, ByVal procedimiento As String, ByRef dataTable As DataTable, ByVal formatearColumnas As Boolean)
            myBackgroundWorker.WorkerReportsProgress = True
            myBackgroundWorker.WorkerSupportsCancellation = True

            myForm = formulario
            sNombreProcedimiento = procedimiento
            myDataTable = dataTable
            bFormatearColumnas = formatearColumnas

            Me.TraducirTextos()
        End Sub

        Public Sub New(ByRef formulario As Form, ByVal procedimiento As String, ByRef dataTable As DataTable, ByRef colorGrid As Color, ByVal formatearColumnas As Boolean)
            myBackgroundWorker.WorkerReportsProgress = True
            myBackgroundWorker.WorkerSupportsCancellation = True

            myForm = formulario
            sNombreProcedimiento = procedimiento
            myDataTable = dataTable
            myColorGrid = colorGrid
            bFormatearColumnas = formatearColumnas

            Me.TraducirTextos()
        End Sub

        Public Sub New(ByRef formulario As Form, ByVal procedimiento As String, ByRef dataTable As DataTable)
            myBackgroundWorker.WorkerReportsProgress = True
            myBackgroundWorker.WorkerSupportsCancellation = True

            myForm = formulario
            sNombreProcedimiento = procedimiento
            myDataTable = dataTable

            Me.TraducirTextos()
        End Sub

        ''' <summary>
        ''' Translation only happens at run time, when language selection is allowed and the form is
        ''' a GalvaraForm. RecursosGalvara.dll is loaded from GLOBAL_Ruta on every construction
        ''' that meets these conditions. The current text is passed with each key.
        ''' </summary>
        Private Sub TraducirTextos()
            If GLOBAL_TiempoDiseno = False Then
                If GLOBAL_PermitirEscogerIdiomas = True Then
                    Dim myGalvaraForm As GalvaraForm = TryCast(myForm, GalvaraForm)
                    If myGalvaraForm IsNot Nothing Then
                        Dim myDLL As Reflection.Assembly

                        myDLL = Reflection.Assembly.LoadFrom(GLOBAL_Ruta & "\RecursosGalvara.dll")

                        TextoBuscar = ControlUX.CogerRecurso("ThreadConsulta_TextoBuscar", TextoBuscar, myDLL, "Recursos.RecursosGalvara")
                        TextoCancelar = ControlUX.CogerRecurso("ThreadConsulta_TextoCancelar", TextoCancelar, myDLL, "Recursos.RecursosGalvara")
                        TextoBuscando = ControlUX.CogerRecurso("ThreadConsulta_TextoBuscando", TextoBuscando, myDLL, "Recursos.RecursosGalvara")
                        TextoCancelando = ControlUX.CogerRecurso("ThreadConsulta_TextoCancelando", TextoCancelando, myDLL, "Recursos.RecursosGalvara")
                        TextoCancelandoBoton = ControlUX.CogerRecurso("ThreadConsulta_TextoCancelandoBoton", TextoCancelandoBoton, myDLL, "Recursos.RecursosGalvara")
                        TextoRegistros = ControlUX.CogerRecurso("ThreadConsulta_TextoRegistros", TextoRegistros, myDLL, "Recursos.RecursosGalvara")
                        TextoTiempo = ControlUX.CogerRecurso("ThreadConsulta_TextoTiempo", TextoTiempo, myDLL, "Recursos.RecursosGalvara")
                        TextoBusquedaCancelada = ControlUX.CogerRecurso("ThreadConsulta_TextoBusquedaCancelada", TextoBusquedaCancelada, myDLL, "Recursos.RecursosGalvara")
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Toggles on worker state. When idle it updates the button and label, starts the worker
        ''' and the timer, and raises InicioBusqueda. When busy it only requests cancellation.
        ''' CancelAsync just sets CancellationPending, so a query already inside Datos.Select runs
        ''' to the end before DoWork sees the request.
        ''' </summary>
        Public Sub Ejecuta()
            Select Case myBackgroundWorker.IsBusy
                Case Is = False
                    If myButton IsNot Nothing Then
                        ' The InvokeRequired checks let Ejecuta be called from any thread. The
                        ' text is passed to Invoke as the single Object argument that
                        ' TareaBasicaParametro expects.
                        If myButton.InvokeRequired Then
                            myButton.Invoke(New TareaBasicaParametro(AddressOf CambiarTextoBoton), TextoCancelar)
                        Else
                            myButton.Text = TextoCancelar
                        End If
                    End If

                    If myToolStripStatusLabel IsNot Nothing AndAlso myToolStripStatusLabel.Owner IsNot Nothing Then
                        If myToolStripStatusLabel.Owner.InvokeRequired Then
                            ' The label starts at zero seconds, for example "Buscando... Tiempo: 0
                            ' s". ActualizarTiempo then rewrites it each second while the text
                            ' still contains TextoBuscando.
                            myToolStripStatusLabel.Owner.Invoke(New TareaBasicaParametro(AddressOf CambiarTextoBarraEstado), TextoBuscando & " " & TextoTiempo & ": 0 s")
                        Else
                            myToolStripStatusLabel.Text = TextoBuscando & " " & TextoTiempo & ": 0 s"
                        End If
                    End If


                    ' The worker starts before the timer and before InicioBusqueda, so handlers of
                    ' that event already see IsBusy as True.
                    myBackgroundWorker.RunWorkerAsync()
                    Me.HabilitarTimer()

                    RaiseEvent InicioBusqueda(Me, New EventArgs)

                Case Is = True
                    If myButton IsNot Nothing Then
                        If myButton.InvokeRequired Then
                            myButton.Invoke(New TareaBasicaParametro(AddressOf CambiarTextoBoton), TextoCancelandoBoton)
                        Else
                            myButton.Text = TextoCancelandoBoton
                        End If
                    End If

                    If myToolStripStatusLabel IsNot Nothing Then
                        If myToolStripStatusLabel.Owner.InvokeRequired Then
                            myToolStripStatusLabel.Owner.Invoke(New TareaBasicaParametro(AddressOf CambiarTextoBarraEstado), TextoCancelando & " " & TextoTiempo & ": 0 s")
                        Else
                            myToolStripStatusLabel.Text = TextoCancelando & " " & TextoTiempo & ": 0 s"
                        End If
                    End If

                    myBackgroundWorker.CancelAsync()
                    ' HabilitarTimer resets iSegundos to 0 and creates a new timer. The
                    ' cancellation time is therefore counted from zero, and the label switches to
                    ' "Cancelando... Tiempo: n s".
                    Me.HabilitarTimer()

                    RaiseEvent InicioCancelacion(Me, New EventArgs)

            End Select
        End Sub

        ''' <summary>
        ''' Runs on the worker thread. It checks for cancellation before the query, after it, and
        ''' after the result is set, and each hit sets e.Cancel so that RunWorkerCompleted sees
        ''' Cancelled. Exceptions are caught here and logged, so the completed handler never
        ''' receives them through e.Error.
        ''' </summary>
        Private Sub myBackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles myBackgroundWorker.DoWork
            Dim sNombreFormulario As String

            Try

                myEstado = EstadoThread.Consultando
                ' ProgressChanged increments the bar by the reported amount. With a bar starting
                ' at 0, the 30 here and the 70 reported later bring it to 100.
                myBackgroundWorker.ReportProgress(30)

                If myBackgroundWorker.CancellationPending = True Then
                    e.Cancel = True
                    Exit Sub
                Else
                    ' Conexion.TiempoEspera is shared, so the previous value is saved and put back
                    ' after the query. A value of 0 here selects the default timeout described on
                    ' TiempoEspera.
                    Dim iTiempoEsperaAnterior As Integer = Conexion.TiempoEspera
                    Conexion.TiempoEspera = iTiempoEspera

                    Select Case iTipoResultado
                        Case TipoResultadoConsulta.DataTable
                            ' The query receives what Clonar returns, not the GestorParametros
                            ' instance held by this object.
                            myDataTable = Datos.Select(sNombreProcedimiento, myGestorParametros.Clonar)
                        Case TipoResultadoConsulta.DataSet
                            myDataSet = Datos.SelectDataSet(sNombreProcedimiento, myGestorParametros.Clonar)
                    End Select

                    Conexion.TiempoEspera = iTiempoEsperaAnterior
                End If

                If myBackgroundWorker.CancellationPending = True Then
                    e.Cancel = True
                    Exit Sub
                Else
                    myBackgroundWorker.ReportProgress(70)

                    Select Case iTipoResultado
                        Case TipoResultadoConsulta.DataTable
                            ' e.Result is set, but the completed handler reads myDataTable and
                            ' myDataSet directly rather than e.Result.
                            e.Result = myDataTable
                        Case TipoResultadoConsulta.DataSet
                            e.Result = myDataSet
                    End Select

                    If myBackgroundWorker.CancellationPending = True Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

            Catch ex As Exception
                ' The form name is needed for the error log. CogerNombreFormulario is invoked on
                ' the form's thread whenever this code runs off it, which is the normal case
                ' inside DoWork.
                If myForm IsNot Nothing Then
                    If myForm.InvokeRequired Then
                        sNombreFormulario = CStr(myForm.Invoke(New TareaBasicaRetorno(AddressOf CogerNombreFormulario)))
                    Else
                        sNombreFormulario = myForm.Name
                    End If

                    ControlErrores.Log(ex, sNombreFormulario, True, sNombreProcedimiento & " " & myGestorParametros.ToString)
                Else
                    ControlErrores.LogModulo(ex, Me, True, sNombreProcedimiento & " " & myGestorParametros.ToString)
                End If

                ' Writes a timing row with zero records and the exception message.
                ' RunWorkerCompleted still runs afterwards and writes its own row with an empty
                ' error description.
                LogTiemposConsultasGuardar(sNombreFormulario, sNombreProcedimiento, myGestorParametros.ToString, iSegundos, 0, ex.Message)
            End Try
        End Sub

        Private Function CogerNombreFormulario() As String
            Return myForm.Name
        End Function

        ''' <summary>
        ''' Raised on the thread that started the worker. If the form is already disposed, the
        ''' handler asks the worker to stop and leaves the bar alone.
        ''' </summary>
        Private Sub myBackgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles myBackgroundWorker.ProgressChanged
            If myForm.IsDisposed = True Then
                myBackgroundWorker.CancelAsync()
                Exit Sub
            End If

            If myToolStripProgressBar IsNot Nothing Then
                If myToolStripProgressBar.Owner.InvokeRequired Then
                    myToolStripProgressBar.Owner.Invoke(New TareaBasicaParametro(AddressOf ActualizarIncremetoBarraProgreso), e.ProgressPercentage)
                Else
                    myToolStripProgressBar.Increment(e.ProgressPercentage)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Applies the outcome to the bound controls in this order: grid, status label, progress
        ''' bar at 100, state and timer, the end event, button text, and then a progress bar reset
        ''' to 0. It finishes by logging the run. If the query threw, DoWork already caught it, so
        ''' this handler takes the normal path with whatever myDataTable or myDataSet held before
        ''' the call.
        ''' </summary>
        Private Sub myBackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles myBackgroundWorker.RunWorkerCompleted
            Dim bCancelar As Boolean

            ' When the form is disposed, the handler returns before any control, Estado, the timer
            ' or an event is touched.
            If myForm.IsDisposed = True Then
                Exit Sub
            End If

            ' On cancel the bar is set to 80, and the result is cleared so the grid below is
            ' reloaded empty rather than showing partial data. If the cancel arrived after the
            ' query, this clears the table the query returned; if it arrived before, the result
            ' may still be Nothing (no table given), and the grid is then loaded with no table.
            If e.Cancelled = True Then
                If myToolStripProgressBar IsNot Nothing Then
                    If myToolStripProgressBar.Owner.InvokeRequired Then
                        myToolStripProgressBar.Owner.Invoke(New TareaBasicaParametro(AddressOf ActualizarBarraProgreso), 80)
                    Else
                        myToolStripProgressBar.Value = 80
                    End If
                End If

                Select Case iTipoResultado
                    Case TipoResultadoConsulta.DataTable
                        If myDataTable IsNot Nothing Then myDataTable.Clear()
                    Case TipoResultadoConsulta.DataSet
                        If myDataSet IsNot Nothing Then myDataSet.Clear()
                End Select

                bCancelar = True
            End If

            If myDataGridView IsNot Nothing Then
                Select Case iTipoResultado
                    Case TipoResultadoConsulta.DataTable
                        ControlUX.CargaGrid(myDataTable, myDataGridView, bFormatearColumnas, ControlUX.MetodoFormato.Nuevo)
                    Case TipoResultadoConsulta.DataSet
                        ' A DataSet the query never filled (cancelled before it ran, or failed)
                        ' has no main table, so the grid is loaded with no table as above.
                        ControlUX.CargaGrid(If(myDataSet IsNot Nothing AndAlso myDataSet.Tables.Count > iTablaPrincipalDataSet, myDataSet.Tables(iTablaPrincipalDataSet), Nothing), myDataGridView, bFormatearColumnas, ControlUX.MetodoFormato.Nuevo)
                End Select

                ' The grid colour is applied after CargaGrid, so the loaded grid always ends up
                ' with myColorGrid.
                myDataGridView.GridColor = myColorGrid
            End If


            ' The record count is only stored in iRegistrosUltimaEjecucion when a status label
            ' exists. Without a label, RegistrosUltimaEjecucion keeps the value from an earlier
            ' run.
            If myToolStripStatusLabel IsNot Nothing Then
                If bCancelar = True Then
                    If myToolStripStatusLabel.Owner.InvokeRequired Then
                        myToolStripStatusLabel.Owner.Invoke(New TareaBasicaParametro(AddressOf CambiarTextoBarraEstado), TextoBusquedaCancelada)
                    Else
                        myToolStripStatusLabel.Text = TextoBusquedaCancelada
                    End If

                    iRegistrosUltimaEjecucion = 0
                Else
                    ' Counts rows only when a result table actually exists. A DataSet must hold at
                    ' least iTablaPrincipalDataSet + 1 tables; otherwise the label shows 0
                    ' records.
                    If (iTipoResultado = TipoResultadoConsulta.DataTable AndAlso myDataTable IsNot Nothing) OrElse (iTipoResultado = TipoResultadoConsulta.DataSet AndAlso myDataSet IsNot Nothing AndAlso myDataSet.Tables.Count > iTablaPrincipalDataSet) Then
                        Select Case iTipoResultado
                            Case TipoResultadoConsulta.DataTable
                                If myToolStripStatusLabel.Owner.InvokeRequired Then
                                    ' An example of the resulting text is "Registros: 42 Tiempo: 3
                                    ' s", where iSegundos is the number of timer ticks seen while
                                    ' the query ran.
                                    myToolStripStatusLabel.Owner.Invoke(New TareaBasicaParametro(AddressOf CambiarTextoBarraEstado), TextoRegistros & ": " & myDataTable.Rows.Count & " " & TextoTiempo & ": " & iSegundos & " s")
                                Else
                                    myToolStripStatusLabel.Text = TextoRegistros & ": " & myDataTable.Rows.Count & " " & TextoTiempo & ": " & iSegundos & " s"
                                End If

                                iRegistrosUltimaEjecucion = myDataTable.Rows.Count

                            Case TipoResultadoConsulta.DataSet
                                If myToolStripStatusLabel.Owner.InvokeRequired Then
                                    myToolStripStatusLabel.Owner.Invoke(New TareaBasicaParametro(AddressOf CambiarTextoBarraEstado), TextoRegistros & ": " & myDataSet.Tables(iTablaPrincipalDataSet).Rows.Count & " " & TextoTiempo & ": " & iSegundos & " s")
                                Else
                                    myToolStripStatusLabel.Text = TextoRegistros & ": " & myDataSet.Tables(iTablaPrincipalDataSet).Rows.Count & " " & TextoTiempo & ": " & iSegundos & " s"
                                End If

                                iRegistrosUltimaEjecucion = myDataSet.Tables(iTablaPrincipalDataSet).Rows.Count

                        End Select
                    Else
                        If myToolStripStatusLabel.Owner.InvokeRequired Then
                            myToolStripStatusLabel.Owner.Invoke(New TareaBasicaParametro(AddressOf CambiarTextoBarraEstado), TextoRegistros & ": 0 " & TextoTiempo & ": " & iSegundos & " s")
                        Else
                            myToolStripStatusLabel.Text = TextoRegistros & ": 0 " & TextoTiempo & ": " & iSegundos & " s"
                        End If

                        iRegistrosUltimaEjecucion = 0
                    End If
                End If

            End If

            If myToolStripProgressBar IsNot Nothing Then
                If myToolStripProgressBar.Owner.InvokeRequired Then
                    myToolStripProgressBar.Owner.Invoke(New TareaBasicaParametro(AddressOf ActualizarBarraProgreso), 100)
                Else
                    myToolStripProgressBar.Value = 100
                End If
            End If

            ' Estado is set back to Parado and the timer is stopped before FinBusqueda or
            ' FinCancelacion is raised, so handlers see a final elapsed time and can call Ejecuta
            ' again.
            Me.myEstado = EstadoThread.Parado
            Me.DeshabilitarTimer()

            If bCancelar = True Then
                RaiseEvent FinCancelacion(Me, New EventArgs)
            Else
                RaiseEvent FinBusqueda(Me, New EventArgs)
            End If

            If myButton IsNot Nothing Then
                If myButton.InvokeRequired Then
                    myButton.Invoke(New TareaBasicaParametro(AddressOf CambiarTextoBoton), TextoBuscar)
                Else
                    myButton.Text = TextoBuscar
                End If
            End If

            ' The bar is left at 0 after showing 100, which leaves it ready for the next run's 30
            ' and 70 increments.
            If myToolStripProgressBar IsNot Nothing Then
                If myToolStripProgressBar.Owner.InvokeRequired Then
                    myToolStripProgressBar.Owner.Invoke(New TareaBasicaParametro(AddressOf ActualizarBarraProgreso), 0)
                Else
                    myToolStripProgressBar.Value = 0
                End If
            End If

            ' Runs for every completion that reaches this point, including cancelled runs, which
            ' are logged with 0 records. Me.Form and Me.GestorParametros are read here, so both
            ' need to be set.
            LogTiemposConsultasGuardar(Me.Form.Name, Me.NombreProcedimiento, Me.GestorParametros.ToString, iSegundos, iRegistrosUltimaEjecucion, String.Empty)
        End Sub

        ''' <summary>
        ''' Closing the form only requests cancellation and does not wait. The worker finishes on
        ''' its own, and the completed handler then returns early if the form is disposed.
        ''' </summary>
        Private Sub myForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles myForm.FormClosing
            If myBackgroundWorker.IsBusy = True Then
                myBackgroundWorker.CancelAsync()
            End If
        End Sub

        '/////////////////////////////////////////////////////////////////////////////
        'Control del tiempo
        '/////////////////////////////////////////////////////////////////////////////
        Private Sub myTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles myTimer.Elapsed
            Try
                If myToolStripStatusLabel IsNot Nothing AndAlso myToolStripStatusLabel.Owner IsNot Nothing Then
                    myToolStripStatusLabel.Owner.Invoke(New TareaBasica(AddressOf ActualizarTiempo))
                End If
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Increments the counter and refreshes the label only while it still shows the searching
        ''' or cancelling text. For example, after three ticks it reads "Buscando... Tiempo: 3 s".
        ''' Once the completed handler writes the final text, further ticks change only the counter.
        ''' </summary>
        Private Sub ActualizarTiempo()
            iSegundos += 1

            If myToolStripStatusLabel.Text.Contains(TextoCancelando) = True Then
                myToolStripStatusLabel.Text = TextoCancelando & " " & TextoTiempo & ": " & iSegundos & " s"
            End If

            If myToolStripStatusLabel.Text.Contains(TextoBuscando) = True Then
                myToolStripStatusLabel.Text = TextoBuscando & " " & TextoTiempo & ": " & iSegundos & " s"
            End If
        End Sub

        ''' <summary>
        ''' The timer is only created when there is a label to update. The 1000 ms interval makes
        ''' iSegundos a count of elapsed whole seconds.
        ''' </summary>
        Private Sub HabilitarTimer()
            If myToolStripStatusLabel IsNot Nothing Then
                iSegundos = 0
                myTimer = New Timers.Timer
                myTimer.Interval = 1000
                myTimer.Enabled = True
                myTimer.Start()
            End If
        End Sub

        Private Sub DeshabilitarTimer()
            If myTimer IsNot Nothing Then
                myTimer.Stop()
                myTimer.Enabled = False
            End If
        End Sub

        ''' <summary>
        ''' These helpers take Object so that they match TareaBasicaParametro and can be passed to
        ''' Control.Invoke with one argument.
        ''' </summary>
        Private Sub CambiarTextoBoton(ByVal texto As Object)
            myButton.Text = CStr(texto)
        End Sub

        Private Sub CambiarTextoBarraEstado(ByVal texto As Object)
            myToolStripStatusLabel.Text = CStr(texto)
        End Sub


        Private Sub ActualizarBarraProgreso(ByVal valor As Object)
            myToolStripProgressBar.Value = CInt(valor)
        End Sub

        Private Sub ActualizarIncremetoBarraProgreso(ByVal valor As Object)
            myToolStripProgressBar.Increment(CInt(valor))
        End Sub

#Region " IDisposable Support "
        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    myBackgroundWorker.Dispose()
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code. Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' Runs one caller-supplied delegate on a BackgroundWorker and reports its lifecycle through
    ''' events. The result or by-reference parameter is read back through Resultado and Parametro
    ''' once FinTarea fires.
    ''' </summary>
    Public Class ThreadBasico
        Implements IDisposable

        Private disposedValue As Boolean = False        ' To detect redundant calls

        Event InicioTarea(ByVal sender As Object, ByVal e As System.EventArgs)
        Event InicioCancelacion(ByVal sender As Object, ByVal e As System.EventArgs)
        Event FinTarea(ByVal sender As Object, ByVal e As System.EventArgs)
        Event FinCancelacion(ByVal sender As Object, ByVal e As System.EventArgs)
        Event ProgresoHilo(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)

        Enum EstadoThread As Integer
            Parado
            Trabajando
        End Enum

        Private myEstado As EstadoThread

        ''' <summary>
        ''' Each constructor sets exactly one of these delegate fields. DoWork tests all five and
        ''' runs the one that is set.
        ''' </summary>
        Private myDelegateBasico As TareaBasica
        Private myDelegateBasicoParametros As TareaBasicaParametro
        Private myDelegateBasicoParametrosReferencia As TareaBasicaParametroReferencia
        Private myDelegateBasicoRetorno As TareaBasicaRetorno
        Private myDelegateBasicoParametroRetorno As TareaBasicaParametroRetorno

        ''' <summary>
        ''' Argument passed to the parameter-taking delegates. For the by-reference delegate, it
        ''' also receives the value the delegate writes back.
        ''' </summary>
        Private myParametro As Object
        ''' <summary>
        ''' Stays Nothing for the delegates that are Subs. The Retorno delegates fill it with their
        ''' return value.
        ''' </summary>
        Private myResultado As Object

        Private WithEvents myForm As Form
        ''' <summary>
        ''' The same worker is kept for the life of the object and is exposed through Worker.
        ''' </summary>
        Private WithEvents myBackgroundWorker As BackgroundWorker

        ''' <summary>
        ''' Exposes the worker so that the task itself can check CancellationPending or call
        ''' ReportProgress. DoWork only checks for cancellation before and after the delegate runs.
        ''' </summary>
        Public ReadOnly Property Worker() As BackgroundWorker
            Get
                Return myBackgroundWorker
            End Get
        End Property

        Public ReadOnly Property Parametro() As Object
            Get
                Return myParametro
            End Get
        End Property

        Public ReadOnly Property Estado() As EstadoThread
            Get
                Return myEstado
            End Get
        End Property

        Public ReadOnly Property Resultado() As Object
            Get
                Return myResultado
            End Get
        End Property

        ''' <summary>
        ''' The two constructors without a form have no FormClosing hookup. A task built with them
        ''' is not cancelled or disposed when a screen closes.
        ''' </summary>
        Public Sub New(ByRef delegado As TareaBasica)
            myBackgroundWorker = New BackgroundWorker
            myBackgroundWorker.WorkerReportsProgress = True
            myBackgroundWorker.WorkerSupportsCancellation = True

            myDelegateBasico = delegado
        End Sub

        Public Sub New(ByRef delegado As TareaBasicaParametro, ByVal parametro As Object)
            myBackgroundWorker = New BackgroundWorker
            myBackgroundWorker.WorkerReportsProgress = True
            myBackgroundWorker.WorkerSupportsCancellation = True

            myParametro = parametro
            myDelegateBasicoParametros = delegado
        End Sub

        Public Sub New(ByRef formulario As Form, ByRef delegado As TareaBasica)
            myBackgroundWorker = New BackgroundWorker
            myBackgroundWorker.WorkerReportsProgress = True
            myBackgroundWorker.WorkerSupportsCancellation = True

            myForm = formulario
            myDelegateBasico = delegado
        End Sub

        Public Sub New(ByRef formulario As Form, ByRef delegado As TareaBasicaParametro, ByVal parametro As Object)
            myBackgroundWorker = New BackgroundWorker
            myBackgroundWorker.WorkerReportsProgress = True
            myBackgroundWorker.WorkerSupportsCancellation = True

            myParametro = parametro
            myForm = formulario
            myDelegateBasicoParametros = delegado
        End Sub

        Public Sub New(ByRef formulario As Form, ByRef delegado As TareaBasicaParametroReferencia, ByRef parametro As Object)
            myBackgroundWorker = New BackgroundWorker
            myBackgroundWorker.WorkerReportsProgress = True
            myBackgroundWorker.WorkerSupportsCancellation = True

            myParametro = parametro
            myForm = formulario
            myDelegateBasicoParametrosReferencia = delegado
        End Sub

        Public Sub New(ByRef formulario As Form, ByRef delegado As TareaBasicaRetorno)
            myBackgroundWorker = New BackgroundWorker
            myBackgroundWorker.WorkerReportsProgress = True
            myBackgroundWorker.WorkerSupportsCancellation = True

            myForm = formulario
            myDelegateBasicoRetorno = delegado
        End Sub

        Public Sub New(ByRef formulario As Form, ByRef delegado As TareaBasicaParametroRetorno, ByVal parametro As Object)
            myBackgroundWorker = New BackgroundWorker
            myBackgroundWorker.WorkerReportsProgress = True
            myBackgroundWorker.WorkerSupportsCancellation = True

            myParametro = parametro
            myForm = formulario
            myDelegateBasicoParametroRetorno = delegado
        End Sub

        ''' <summary>
        ''' Toggles like ThreadConsulta.Ejecuta. Here InicioTarea is raised after RunWorkerAsync,
        ''' while Inicia raises it before. Both set Estado to Trabajando before the worker starts;
        ''' RunWorkerCompleted sets it back to Parado.
        ''' </summary>
        Public Sub Ejecuta()
            Select Case myBackgroundWorker.IsBusy
                Case Is = False
                    myEstado = EstadoThread.Trabajando
                    myBackgroundWorker.RunWorkerAsync()
                    RaiseEvent InicioTarea(Me, New EventArgs)
                Case Is = True
                    myBackgroundWorker.CancelAsync()
                    RaiseEvent InicioCancelacion(Me, New EventArgs)
            End Select
        End Sub

        ''' <summary>
        ''' Starts without checking IsBusy. Calling it while the worker is running makes
        ''' RunWorkerAsync throw InvalidOperationException, after Estado and InicioTarea have
        ''' already been set and raised.
        ''' </summary>
        Public Sub Inicia()
            myEstado = EstadoThread.Trabajando
            RaiseEvent InicioTarea(Me, New EventArgs)
            myBackgroundWorker.RunWorkerAsync()
        End Sub

        ''' <summary>
        ''' Raises InicioCancelacion even when nothing is running. In that case no FinCancelacion
        ''' follows, because no run exists to complete.
        ''' </summary>
        Public Sub Cancela()
            RaiseEvent InicioCancelacion(Me, New EventArgs)
            myBackgroundWorker.CancelAsync()
        End Sub

        ''' <summary>
        ''' Reports 30 before the task and 70 after it, so ProgresoHilo subscribers always receive
        ''' those two values unless a cancel stops the run before the task starts.
        ''' </summary>
        Private Sub myBackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles myBackgroundWorker.DoWork
            myBackgroundWorker.ReportProgress(30)

            If myBackgroundWorker.CancellationPending = True Then
                e.Cancel = True
                Exit Sub
            Else
                ' DynamicInvoke runs late-bound and wraps any exception from the delegate in
                ' TargetInvocationException. The worker then delivers it through the completed
                ' event's Error. For the two Sub delegates, DynamicInvoke returns Nothing, so
                ' Resultado stays Nothing. The by-reference delegate is called directly, so what it
                ' writes back to its parameter is read through Parametro.
                If myDelegateBasico IsNot Nothing Then myResultado = myDelegateBasico.DynamicInvoke()
                If myDelegateBasicoParametros IsNot Nothing Then myResultado = myDelegateBasicoParametros.DynamicInvoke(myParametro)
                If myDelegateBasicoParametrosReferencia IsNot Nothing Then myDelegateBasicoParametrosReferencia(myParametro)
                If myDelegateBasicoRetorno IsNot Nothing Then myResultado = myDelegateBasicoRetorno.DynamicInvoke()

                If myDelegateBasicoParametroRetorno IsNot Nothing Then myResultado = myDelegateBasicoParametroRetorno.DynamicInvoke(myParametro)

            End If

            ' Progress 70 is reported even when cancellation was requested during the task, and
            ' only after that is the cancellation turned into e.Cancel.
            myBackgroundWorker.ReportProgress(70)
            If myBackgroundWorker.CancellationPending = True Then
                e.Cancel = True
                Exit Sub
            End If
        End Sub

        ''' <summary>
        ''' Forwards the worker's own sender and arguments unchanged to subscribers.
        ''' </summary>
        Private Sub myBackgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles myBackgroundWorker.ProgressChanged
            RaiseEvent ProgresoHilo(sender, e)
        End Sub

        ''' <summary>
        ''' A run that ended with an exception shows and logs the task's own exception (the one
        ''' DynamicInvoke wrapped), and then still raises FinTarea, so callers reset their controls.
        ''' </summary>
        Private Sub myBackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles myBackgroundWorker.RunWorkerCompleted
            ' Estado is set back to Parado before the end events, so handlers can start the task
            ' again from within them.
            Me.myEstado = EstadoThread.Parado

            If e.Error IsNot Nothing Then
                ControlErrores.LogModulo(If(TypeOf e.Error Is Reflection.TargetInvocationException, e.Error.InnerException, e.Error), Me)
            End If

            ' An exception from the task leaves Cancelled False, so FinTarea is raised rather than
            ' FinCancelacion.
            If e.Cancelled = True Then
                RaiseEvent FinCancelacion(Me, New EventArgs)
            Else
                RaiseEvent FinTarea(Me, New EventArgs)
            End If
        End Sub

        ''' <summary>
        ''' Requests cancellation and then disposes this object. After its form closes, an instance
        ''' built with a form is not meant to be started again.
        ''' </summary>
        Private Sub myForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles myForm.FormClosing
            If myBackgroundWorker.IsBusy = True Then
                myBackgroundWorker.CancelAsync()
            End If

            Dispose()
        End Sub

#Region " IDisposable Support "
        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    myBackgroundWorker.Dispose()
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code. Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region


    End Class

    ''' <summary>
    ''' These delegate types serve both as task signatures for ThreadBasico and as targets for
    ''' Control.Invoke in ThreadConsulta. TareaBasicaParametro carries one Object argument, and
    ''' TareaBasicaRetorno returns the form name.
    ''' </summary>
    Public Delegate Sub TareaBasica()
    Public Delegate Sub TareaBasicaParametro(ByVal myObject As Object)
    ''' <summary>
    ''' The ByRef parameter lets the task replace the object it was given. ThreadBasico calls it
    ''' directly rather than through DynamicInvoke so that the new value lands in myParametro.
    ''' </summary>
    Public Delegate Sub TareaBasicaParametroReferencia(ByRef myObject As Object)
    Public Delegate Function TareaBasicaRetorno() As Object
    Public Delegate Function TareaBasicaParametroRetorno(ByVal myObject As Object) As Object

End Class

End Namespace
