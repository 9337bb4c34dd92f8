' Adds keyboard shortcuts, search-progress feedback, company lock dates, notice generation,
' read-only enforcement and layout helpers to the search form. The myThreadBasico start, cancel,
' progress and end events drive the progress bar, the search button's text and the status label.
' HabilitarTimer creates a one-second System.Timers.Timer whose Elapsed handler marshals onto the
' UI thread to count seconds in iSegundos, and DeshabilitarTimer stops it. Shown records the grid
' height in AltoGrid so that AjustarGrid can later restore it. GenerarAviso decides whether a
' notice applies and passes an email send to a BackgroundWorker that loads an Email type by
' reflection.
Option Explicit On

Imports System.Windows.Forms
Imports System.ComponentModel
Imports Recursos.Comun.Datos

Namespace Comun
    Partial Public Class ControlUX

        ''' <summary>
        ''' Formulario para tipo búsqueda
        ''' </summary>
        Partial Public Class GalvaraFormBusqueda20
            Inherits GalvaraFormBusqueda

#Region "Declaraciones"

#Region "Sombreado"
#End Region
#End Region

#Region "Métodos privados"

            ''' <summary>
            ''' Handles KeyDown despite its name. Only the exact Delete key counts, since KeyData
            ''' must equal Keys.Delete, so Shift+Delete or Ctrl+Delete do nothing here, and only
            ''' when bEliminarRegistrosConTeclaDelete is set. Any exception is swallowed without
            ''' logging.
            ''' </summary>
            Protected Overridable Sub myDataGridView_KeyPress(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles myDataGridView.KeyDown
                Dim bExisteBoton As Boolean = False
                Try
                    If bEliminarRegistrosConTeclaDelete AndAlso e.KeyData = Keys.Delete Then
                        ' Deletion is allowed only if the general bar still holds the delete
                        ' button, so a bar whose delete button was removed (for example by
                        ' ComprobarSoloLectura in read-only mode) also blocks deleting from the
                        ' keyboard.
                        For Each myToolStrip As ToolStrip In ToolStripContainer.TopToolStripPanel.Controls
                            If myToolStrip.Name = NombreBarraGeneral Then
                                For Each myToolStripItem As ToolStripItem In myToolStrip.Items
                                    If myToolStripItem.Name = NombreBotonEliminar Then
                                        bExisteBoton = True
                                        ' Exit For leaves only the inner item loop; the outer loop
                                        ' keeps checking the other bars, which is harmless because
                                        ' the flag stays True.
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If bExisteBoton Then Eliminar(Me, New System.EventArgs)
                    End If
                Catch ex As Exception
                    'Nada
                End Try

            End Sub

#Region "Métodos accionados con el thread principal"

                ''' <summary>
                ''' Método que se dispara al iniciar consulta de búsqueda
                ''' </summary>
                Private Sub myThreadBasico_InicioTarea(ByVal sender As Object, ByVal e As System.EventArgs) Handles myThreadBasico.InicioTarea
                    ' Resets the visual state for a new query: empty bar, search button relabelled
                    ' so the same button now cancels, label showing 0 seconds.
                    If Not IsNothing(myToolStripProgressBar) Then myToolStripProgressBar.Value = 0

                    If Not IsNothing(myButtonBuscar) Then myButtonBuscar.Text = Threads.ThreadConsulta.TextoCancelar

                    If Not myToolStripStatusLabelRegistros Is Nothing Then
                        myToolStripStatusLabelRegistros.Text = Threads.ThreadConsulta.TextoBuscando & " " & Threads.ThreadConsulta.TextoTiempo & ": " & "0" & " s"
                    End If
                    ' Starting the timer after writing the label matters, because ActualizarTiempo
                    ' only rewrites a label that already contains the searching or cancelling
                    ' phrase.
                    HabilitarTimer()
                End Sub

                ''' <summary>
                ''' Método que se dispara al finalizar consulta de búsqueda
                ''' </summary>
                Private Sub myThreadBasico_FinTarea(ByVal sender As Object, ByVal e As System.EventArgs) Handles myThreadBasico.FinTarea
                    ' The custom-access hook runs before DespuesCargarDatos, so overrides of the
                    ' first can prepare data the second relies on.
                    DespuesCargarDatosAccesoPersonalizado()
                    DespuesCargarDatos()

                    DeshabilitarTimer()
                End Sub

                ''' <summary>
                ''' Método que se dispara al iniciar la cancelación de la consulta de búsqueda
                ''' </summary>
                Private Sub myThreadBasico_InicioCancelacion(ByVal sender As Object, ByVal e As System.EventArgs) Handles myThreadBasico.InicioCancelacion
                    ' Same reset as at start, but with cancelling texts. HabilitarTimer sets
                    ' iSegundos back to 0, so the elapsed time shown is that of the cancellation,
                    ' not of the search.
                    If Not IsNothing(myToolStripProgressBar) Then myToolStripProgressBar.Value = 0
                    If Not IsNothing(myButtonBuscar) Then myButtonBuscar.Text = Threads.ThreadConsulta.TextoCancelandoBoton

                    If Not myToolStripStatusLabelRegistros Is Nothing Then
                        myToolStripStatusLabelRegistros.Text = Threads.ThreadConsulta.TextoCancelando & " " & Threads.ThreadConsulta.TextoTiempo & ": " & "0" & " s"
                    End If

                    HabilitarTimer()
                End Sub

                ''' <summary>
                ''' Método que se dispara al finalizar la cancelación de la consulta de búsqueda
                ''' </summary>
                Private Sub myThreadBasico_FinCancelacion(ByVal sender As Object, ByVal e As System.EventArgs) Handles myThreadBasico.FinCancelacion
                    ' The timer is stopped first so that no pending tick can rewrite the label
                    ' after it is set to the cancelled text below.
                    DeshabilitarTimer()
                    ' GetCurrentParent is checked so the bar is only touched while it sits on a
                    ' ToolStrip.
                    If Not IsNothing(myToolStripProgressBar) AndAlso Not myToolStripProgressBar.GetCurrentParent Is Nothing Then myToolStripProgressBar.Value = 100

                    If Not IsNothing(myButtonBuscar) Then myButtonBuscar.Text = Threads.ThreadConsulta.TextoBuscar

                    If Not myToolStripStatusLabelRegistros Is Nothing Then
                        myToolStripStatusLabelRegistros.Text = Threads.ThreadConsulta.TextoBusquedaCancelada
                    End If
                    If Not IsNothing(myToolStripProgressBar) AndAlso Not myToolStripProgressBar.GetCurrentParent Is Nothing Then myToolStripProgressBar.Value = 0
                End Sub

                Private Sub myThreadBasico_ProgresoHilo(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles myThreadBasico.ProgresoHilo
                    ' ToolStripProgressBar.Value throws if the percentage falls outside the bar's
                    ' Minimum..Maximum range, which is 0..100 by default.
                    If Not IsNothing(myToolStripProgressBar) AndAlso Not myToolStripProgressBar.GetCurrentParent Is Nothing Then myToolStripProgressBar.Value = e.ProgressPercentage
                End Sub

#End Region

                ''' <summary>
                ''' A System.Timers.Timer raises Elapsed on a thread-pool thread when no
                ''' SynchronizingObject is set, so the label update is marshalled through the owning
                ''' ToolStrip with Invoke. Errors are logged, not rethrown.
                ''' </summary>
                Private Sub myTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles myTimer.Elapsed
                    Try
                        If (Not IsNothing(myToolStripStatusLabelRegistros)) AndAlso (Not myToolStripStatusLabelRegistros.Owner Is Nothing) Then
                            If myToolStripStatusLabelRegistros.Owner.InvokeRequired Then
                                myToolStripStatusLabelRegistros.Owner.Invoke(New Threads.TareaBasica(AddressOf ActualizarTiempo))
                            Else
                                ActualizarTiempo()
                            End If
                        End If
                    Catch ex As Exception
                        Log(ex, Me)
                    End Try
                End Sub

                ''' <summary>
                ''' Runs on the UI thread. Each tick adds one second and rebuilds whichever phrase
                ''' the label still shows. For example, after three ticks during a search the label
                ''' reads TextoBuscando, TextoTiempo, ": 3 s". If the label holds neither phrase,
                ''' the count still rises but the text is left alone.
                ''' </summary>
                Private Sub ActualizarTiempo()
                    iSegundos += 1
                    If myToolStripStatusLabelRegistros.Text.Contains(Threads.ThreadConsulta.TextoCancelando) Then myToolStripStatusLabelRegistros.Text = Threads.ThreadConsulta.TextoCancelando & " " & Threads.ThreadConsulta.TextoTiempo & ": " & iSegundos & " s"
                    If myToolStripStatusLabelRegistros.Text.Contains(Threads.ThreadConsulta.TextoBuscando) Then myToolStripStatusLabelRegistros.Text = Threads.ThreadConsulta.TextoBuscando & " " & Threads.ThreadConsulta.TextoTiempo & ": " & iSegundos & " s"
                End Sub

                ''' <summary>
                ''' No timer is created when there is no status label, so DeshabilitarTimer must
                ''' cope with myTimer being Nothing.
                ''' </summary>
                Private Sub HabilitarTimer()
                    If Not IsNothing(myToolStripStatusLabelRegistros) Then
                        iSegundos = 0
                        ' The previous timer is disposed before a new one is made. Because the
                        ' field is wired with Handles, assigning the new instance attaches
                        ' myTimer_Elapsed to it automatically.
                        If Not myTimer Is Nothing Then myTimer.Dispose()
                        myTimer = New System.Timers.Timer
                        With myTimer
                            ' 1000 ms gives the one-second step that ActualizarTiempo adds to
                            ' iSegundos.
                            .Interval = 1000
                            .Enabled = True
                            .Start()
                        End With
                    End If
                End Sub

                ''' <summary>
                ''' Only stops the timer. Disposal is left to the next HabilitarTimer call.
                ''' </summary>
                Private Sub DeshabilitarTimer()
                    If Not myTimer Is Nothing Then
                        myTimer.Stop()
                        myTimer.Enabled = False
                    End If
                End Sub

                ''' <summary>
                ''' Fills myFechasBloqueoDictionary with each company's lock end date for the rows
                ''' in myDataTable. The stored procedure is called only when the company id differs
                ''' from the previous row's. For ids 3,3,5,3 it runs three times (3, 5, 3). The
                ''' indexer assignment overwrites, so a repeated id gives no duplicate-key error. A
                ''' failure is logged and ends the loop, keeping the entries already written.
                ''' </summary>
                Public Sub CargarFechasBloqueo()
                    Dim iIdSociedadAnterior As Integer = -1
                    Dim dFechaFinBloqueoSociedad As Date = Date.MinValue
                    Try
                        If Not myDataTable Is Nothing Then
                            For Each drTemp As DataRow In myDataTable.Rows
                                ' A null id, or no company field, compares as 0, and the starting
                                ' id is -1, so the first row always adds its entry.
                                Dim iIdSociedad As Integer = If(sCampoIdSociedadBloqueo <> String.Empty, CType(IsNullOrNothing(drTemp(sCampoIdSociedadBloqueo), 0), Integer), 0)
                                ' Rows sorted by company therefore need one database call per
                                ' company.
                                If iIdSociedadAnterior <> iIdSociedad Then
                                    iIdSociedadAnterior = iIdSociedad
                                    'llamamos a una función que nos devuelva la FechaFinBloqueo de la sociedad con Id=iIdSociedadAnterior y se la asignamos a dFechaFinBloqueoSociedad
                                    Dim myParametros As New GestorParametros
                                    myParametros.Add("@IdSociedad", iIdSociedadAnterior)
                                    myParametros.Add("@IdUsuario", GLOBAL_IdUsuario)
                                    myParametros.Add("@IdTipoUsuario", GLOBAL_IdTipoUsuario)
                                    Dim drSociedad As DataRow = SelectRegistro("up_BloqueosRegistros_Select", myParametros)
                                    If Not IsNothing(drSociedad) Then
                                        ' A returned row with a null FechaFinBloqueo maps to
                                        ' Date.MaxValue, while no row at all maps to
                                        ' Date.MinValue, so the two cases stay distinguishable.
                                        dFechaFinBloqueoSociedad = CType(IsNullOrNothing(drSociedad("FechaFinBloqueo"), Date.MaxValue), Date)
                                    Else
                                        dFechaFinBloqueoSociedad = Date.MinValue
                                    End If
                                    myFechasBloqueoDictionary(iIdSociedadAnterior) = dFechaFinBloqueoSociedad

                                End If
                            Next
                        End If
                    Catch ex As Exception
                        LogModulo(ex)
                    End Try
                End Sub

                ''' <summary>
                ''' When the form has an advanced-search link and its panel is visible, the panel's
                ''' background image is cleared on each activation.
                ''' </summary>
                Private Sub GalvaraFormBusqueda20_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
                    If Not myLinkBusquedaAvanzada Is Nothing Then
                        If myPanelBusquedaAvanzada Is Nothing Then
                            Exit Sub
                        Else
                            If myPanelBusquedaAvanzada.Visible Then
                                myPanelBusquedaAvanzada.BackgroundImage = Nothing
                            End If
                        End If
                    End If
                End Sub

                ''' <summary>
                ''' Re-enables drawing on the filter group box and the main grid once the form is on
                ''' screen.
                ''' </summary>
                Private Sub GalvaraFormBusqueda20_Shown(sender As Object, e As EventArgs) Handles Me.Shown
                    ' Reactivamos el dibujado
                    If (Not myGroupBoxFiltros Is Nothing) Then ResumeDrawing(myGroupBoxFiltros)
                    If (Not GridPrincipal Is Nothing) Then
                        ResumeDrawing(GridPrincipal)

                        ' The grid's height as first shown is kept in AltoGrid. AjustarGrid(False)
                        ' returns the grid to this value.
                        Me.AltoGrid = GridPrincipal.Height
                    End If

                End Sub


                ''' <summary>
                ''' Maps Ctrl shortcuts to the form's actions and to grid navigation. Modifiers must
                ''' equal exactly Keys.Control, so Ctrl+Shift combinations are ignored, and pressing
                ''' Ctrl alone (KeyCode ControlKey) is skipped. These letters must match the
                ''' suffixes that CargaToolTipTextTeclasRapidas adds to the tooltips.
                ''' </summary>
                Private Sub GalvaraFormBusqueda20_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
                    Dim myIdFila As Integer = 0
                    Dim myIdColumna As Integer = 0
                    If e.KeyCode <> Keys.ControlKey AndAlso e.Modifiers = Keys.Control Then
                        Select Case e.KeyCode
                            Case Keys.N
                                Nuevo(sender, e)
                            Case Keys.W
                                Ver(sender, e)
                            Case Keys.M
                                Modificar(sender, e)
                            Case Keys.D
                                Eliminar(sender, e)
                            Case Keys.B
                                Buscar(sender, e)
                            ' Ctrl with plus, Down or numeric Add moves the selection one row down
                            ' while keeping the selected cell's column.
                            Case Keys.Oemplus, Keys.Down, Keys.Add
                                myDataGridView.Select()
                                If myDataGridView.Rows.Count > 0 Then
                                    ' Nothing happens on the last row. With 10 rows, row 9 stays
                                    ' put, while row 4 moves to 5.
                                    If myDataGridView.SelectedCells(0).RowIndex < myDataGridView.Rows.Count - 1 Then
                                        myIdFila = myDataGridView.SelectedCells(0).RowIndex + 1
                                        myIdColumna = myDataGridView.SelectedCells(0).ColumnIndex
                                        myDataGridView.ClearSelection()
                                        myDataGridView.Rows(myIdFila).Cells(myIdColumna).Selected = True
                                        myDataGridView.CurrentCell = myDataGridView.Rows(myIdFila).Cells(myIdColumna)
                                        ' Scrolls only if the new row lies outside the displayed
                                        ' window. For example, with the first displayed row at 0,
                                        ' 8 rows shown and the new row 9, 9 > 0+8, so the first
                                        ' displayed row becomes Max(0, 9-8) = 1.
                                        If myIdFila < myDataGridView.FirstDisplayedScrollingRowIndex OrElse myIdFila > myDataGridView.FirstDisplayedScrollingRowIndex + myDataGridView.DisplayedRowCount(False) Then myDataGridView.FirstDisplayedScrollingRowIndex = Math.Max(0, myIdFila - myDataGridView.DisplayedRowCount(False))
                                    End If
                                End If
                            Case Keys.OemMinus, Keys.Up, Keys.Subtract
                                myDataGridView.Select()
                                ' Moving up stops at row 0. If the new row is off screen, it
                                ' becomes the first displayed row.
                                If myDataGridView.Rows.Count > 0 AndAlso myDataGridView.SelectedCells(0).RowIndex > 0 Then
                                    myIdFila = myDataGridView.SelectedCells(0).RowIndex - 1
                                    myIdColumna = myDataGridView.SelectedCells(0).ColumnIndex
                                    myDataGridView.ClearSelection()
                                    myDataGridView.Rows(myIdFila).Cells(myIdColumna).Selected = True
                                    myDataGridView.CurrentCell = myDataGridView.Rows(myIdFila).Cells(myIdColumna)
                                    If myIdFila < myDataGridView.FirstDisplayedScrollingRowIndex OrElse myIdFila > myDataGridView.FirstDisplayedScrollingRowIndex + myDataGridView.DisplayedRowCount(False) Then myDataGridView.FirstDisplayedScrollingRowIndex = myIdFila
                                End If
                            ' Ctrl+P or Ctrl+Home jumps to the first row and Ctrl+U or Ctrl+End
                            ' jumps to the last, both keeping the current column and scrolling the
                            ' row to the top of the view.
                            Case Keys.P, Keys.Home
                                myDataGridView.Select()
                                If myDataGridView.Rows.Count > 0 Then
                                    myIdColumna = myDataGridView.SelectedCells(0).ColumnIndex
                                    myDataGridView.ClearSelection()
                                    myDataGridView.Rows(0).Cells(myIdColumna).Selected = True
                                    myDataGridView.CurrentCell = myDataGridView.Rows(0).Cells(myIdColumna)
                                    myDataGridView.FirstDisplayedScrollingRowIndex = myDataGridView.SelectedCells(0).RowIndex
                                End If

                            Case Keys.U, Keys.End
                                myDataGridView.Select()
                                If myDataGridView.Rows.Count > 0 Then
                                    myIdColumna = myDataGridView.SelectedCells(0).ColumnIndex
                                    myDataGridView.ClearSelection()
                                    myDataGridView.Rows(myDataGridView.Rows.Count - 1).Cells(myIdColumna).Selected = True
                                    myDataGridView.CurrentCell = myDataGridView.Rows(myDataGridView.Rows.Count - 1).Cells(myIdColumna)
                                    myDataGridView.FirstDisplayedScrollingRowIndex = myDataGridView.SelectedCells(0).RowIndex
                                End If
                            Case Keys.I
                                ' The reports shortcut works only while the reports module is
                                ' active.
                                If InformacionInformes.ModuloInformesActivo Then
                                    myBotonInformes_Click(sender, e)
                                End If
                        End Select
                    End If
                End Sub

#End Region
#Region "CargaToolTipTextTeclasRapidas"

                ''' <summary>
                ''' Appends the shortcut text to known buttons on the top panel's bars, skipped at
                ''' design time. Buttons are found by their trimmed tooltip text, with Nuevo or Novo
                ''' both taken as "new". The reports button matches when its tooltip contains
                ''' TextoToolTipBotonInformes.
                ''' </summary>
                Private Sub CargaToolTipTextTeclasRapidas()
                    If Not GLOBAL_TiempoDiseno Then
                        Dim ControlActivo As New Object
                        Dim BarraBotones As New Windows.Forms.ToolStrip
                        Dim BotonBarra As New Windows.Forms.ToolStripButton
                        Dim i As Integer = 0
                        ' TryCast skips any panel control that is not a ToolStrip.
                        For i = ToolStripContainer.TopToolStripPanel.Controls.Count - 1 To 0 Step -1
                            ControlActivo = ToolStripContainer.TopToolStripPanel.Controls(i)
                            BarraBotones = TryCast(ControlActivo, Windows.Forms.ToolStrip)
                            If Not BarraBotones Is Nothing Then
                                'Tenemos barra de botones
                                For Each ElementoBarra As Object In BarraBotones.Items
                                    'Recorremos los botones
                                    If TypeName(ElementoBarra) = "ToolStripButton" Then
                                        'Acciones sobre el botón
                                        BotonBarra = CType(ElementoBarra, ToolStripButton)
                                        ' TypeName gives the runtime type name, so only plain
                                        ' ToolStripButton items are handled, not subclasses. Exact
                                        ' matching means a tooltip that already ends in its
                                        ' suffix, such as "Nuevo (Ctrl + N)", no longer equals
                                        ' "Nuevo".
                                        If Trim(BotonBarra.ToolTipText) = "Nuevo" OrElse Trim(BotonBarra.ToolTipText) = "Novo" Then
                                            BotonBarra.ToolTipText = BotonBarra.ToolTipText & " (Ctrl + N)"
                                        ElseIf Trim(BotonBarra.ToolTipText) = "Modificar" Then
                                            BotonBarra.ToolTipText = BotonBarra.ToolTipText & " (Ctrl + M)"
                                        ElseIf Trim(BotonBarra.ToolTipText) = "Ver" Then
                                            BotonBarra.ToolTipText = BotonBarra.ToolTipText & " (Ctrl + W)"
                                        ElseIf Trim(BotonBarra.ToolTipText) = "Eliminar" Then
                                            BotonBarra.ToolTipText = BotonBarra.ToolTipText & " (Ctrl + D)"
                                        ElseIf InStr(BotonBarra.ToolTipText, ControlUX.TextoToolTipBotonInformes) <> 0 Then
                                            BotonBarra.ToolTipText = BotonBarra.ToolTipText & " (Ctrl + I)"
                                        ElseIf Trim(BotonBarra.ToolTipText) = "Buscar" Then
                                            BotonBarra.ToolTipText = BotonBarra.ToolTipText & " (Ctrl + B)"
                                        End If
                                    End If
                                Next
                            End If
                        Next
                    End If
                End Sub
#End Region

                ''' <summary>
                ''' Decides whether one notice definition, row fila of myDataTableGeneradorAvisos,
                ''' applies to a changed record, and if so dispatches it. IdTipoComprobacion 0
                ''' evaluates the NCalc expression in Condicion. Any other value runs a server-side
                ''' SQL check. Any exception, including a failed cast or a missing column, is logged
                ''' and no notice is sent.
                ''' </summary>
                Public Sub GenerarAviso(myDataTableGeneradorAvisos As DataTable, myDataRow As DataRow, fila As Integer, Optional myDataRowFinal As DataRow = Nothing)
                    Try
                        Dim Condicion As Boolean
                        Dim ok As Object
                        ok = False
                        If CInt(IsNullOrNothing(myDataTableGeneradorAvisos.Rows(fila).Item("IdTipoComprobacion"), 0)) = 0 Then
                            'Preparar el control de la expresión de la condición, si Vacio True
                            If myDataTableGeneradorAvisos.Rows(fila).Item("Condicion").ToString = String.Empty Then
                                ' An empty condition always fires.
                                ok = True
                            Else
                                Dim Expression As New NCalc.Expression(CStr(myDataTableGeneradorAvisos.Rows(fila).Item("Condicion")))
                                Dim iCount As Integer
                                ' Condition parameters are matched to grid columns by header text,
                                ' while values are read by DataPropertyName. "[@Header]" takes the
                                ' value from myDataRow and "[Header]" from myDataRowFinal. For
                                ' example, in "[@Estado] <> [Estado]" with DataPropertyName
                                ' IdEstado, @Estado = myDataRow("IdEstado") and Estado =
                                ' myDataRowFinal("IdEstado"). "[@Estado]" does not contain
                                ' "[Estado]", so the two checks never match the same token.
                                For iCount = 0 To myDataGridView.Columns.Count - 1
                                    If InStr(CStr(myDataTableGeneradorAvisos.Rows(fila).Item("Condicion")), "[@" & myDataGridView.Columns(iCount).HeaderText & "]") <> 0 Then
                                        Expression.Parameters("@" & myDataGridView.Columns(iCount).HeaderText) = myDataRow.Item(myDataGridView.Columns(iCount).DataPropertyName)
                                    End If
                                    If InStr(CStr(myDataTableGeneradorAvisos.Rows(fila).Item("Condicion")), "[" & myDataGridView.Columns(iCount).HeaderText & "]") <> 0 Then
                                        ' A condition using the plain bracket form needs
                                        ' myDataRowFinal. If it is Nothing, the call throws and
                                        ' the Catch logs it.
                                        Expression.Parameters(myDataGridView.Columns(iCount).HeaderText) = myDataRowFinal.Item(myDataGridView.Columns(iCount).DataPropertyName)
                                    End If
                                Next
                                ' If no column matched, the expression is not evaluated and the
                                ' result is False, so a condition with no column references never
                                ' fires.
                                If Expression.Parameters.Count > 0 Then ok = Expression.Evaluate() Else ok = False
                                Expression.Parameters.Clear()
                                Expression = Nothing
                            End If
                        Else
                            'Preparar ejecución del SQL
                            Dim tablaSQL As System.Data.DataTable = Datos.Select("up_Envios_SQL", "@IdGeneradorEnvio", myDataTableGeneradorAvisos.Rows(fila).Item("IdGeneradorEnvio"), "@IdRegistroModificado", CType(IsNullOrNothing(myDataRow, myDataRowFinal), DataRow).Item(NombreIdRegistro))
                            ' IdTipoSQL 0 means the first cell of the first result row must equal
                            ' 1. Any other type fires whenever the query returns at least one row.
                            If CInt(myDataTableGeneradorAvisos.Rows(fila).Item("IdTipoSQL")) = 0 Then
                                If CInt(tablaSQL.Rows(0).Item(0)) = 1 Then ok = True
                            Else
                                If tablaSQL.Rows.Count > 0 Then ok = True
                            End If
                        End If
                        ' A non-Boolean result from Evaluate makes this cast throw, which ends in
                        ' the Catch.
                        Condicion = DirectCast(ok, Boolean)

                        ' Acción Asociada - Despacha
                        If Condicion Then
                            ' Only IdTipoDestino 0 (email) does anything. Pop-up and other
                            ' destinations are accepted without action.
                            Select Case CInt(myDataTableGeneradorAvisos.Rows(fila).Item("IdTipoDestino"))
                                Case 0 'Email
                                    ' Five arguments, in the order passed by reflection to
                                    ' EnviarCorreo: template id, destination, identity id, the
                                    ' record row and the grid.
                                    Dim parametrosAsincrona(4) As Object
                                    parametrosAsincrona(0) = CInt(myDataTableGeneradorAvisos.Rows(fila).Item("IdPlantillaEmail"))
                                    parametrosAsincrona(1) = CStr(myDataTableGeneradorAvisos.Rows(fila).Item("Destino"))
                                    parametrosAsincrona(2) = CInt(myDataTableGeneradorAvisos.Rows(fila).Item("IdIdentidad"))
                                    parametrosAsincrona(3) = IsNullOrNothing(myDataRow, myDataRowFinal)
                                    parametrosAsincrona(4) = myDataGridView

                                    ' A new BackgroundWorker is made per notice so that sending
                                    ' the email does not block the UI thread. Completion only logs
                                    ' errors.
                                    Dim myTHreadAccion As New System.ComponentModel.BackgroundWorker
                                    AddHandler myTHreadAccion.DoWork, AddressOf myThreadAccion_DoWork
                                    AddHandler myTHreadAccion.RunWorkerCompleted, AddressOf myThreadAccion_RunWorkerCompleted
                                    myTHreadAccion.RunWorkerAsync(parametrosAsincrona)
                                Case 1 'Pop-Up
                                Case Else
                            End Select
                        End If
                    Catch ex As Exception
                        Log(ex, Me)
                    End Try

                End Sub

                ''' <summary>
                ''' Runs on the worker thread. It loads the Email type from DevExpressControles.dll
                ''' in GLOBAL_Ruta, then calls its EnviarCorreo method with the argument array built
                ''' in GenerarAviso.
                ''' </summary>
                Private Sub myThreadAccion_DoWork(sender As Object, e As DoWorkEventArgs)
                    Dim myObjeto As New Object
                    Dim myType As Type = Nothing
                    Dim parametrosControl(3) As Object

                    ' Instanciamos el objeto del formulario
                    InstanciarObjetoSinReferencia(myObjeto, myType, GLOBAL_Ruta & "\DevExpressControles.dll", "Email")

                    ' Lista de parámetros
                    parametrosControl = CType(e.Argument, Object())

                    ' Exceptions thrown here, including those from the invoked method, are
                    ' captured by BackgroundWorker into RunWorkerCompleted's e.Error rather than
                    ' crashing the worker.
                    myType.GetMethod("EnviarCorreo").Invoke(myObjeto, parametrosControl)

                End Sub

                Private Sub myThreadAccion_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
                    ' The only place where email-sending failures surface. They are logged against
                    ' this form.
                    If Not e.Error Is Nothing Then Log(e.Error, Me)
                End Sub

                Public Overrides Sub myBotonDuplicar_Click(sender As Object, e As EventArgs) Handles myBotonDuplicar.Click
                    ' The duplicate button simply delegates to Duplicar.
                    Duplicar(sender, e)
                End Sub

#Region "Panel Lateral"

                Public Sub CambiarVisibilidadToolStrip(Visible As Boolean)
                    ' Shows or hides the whole top toolbar panel.
                    myToolStripContainer.TopToolStripPanelVisible = Visible
                End Sub

#End Region

#Region "Menús"

                Public Sub CambiarVisibilidadMenus(Visible As Boolean)
                    ' Shows or hides the form's menu bar.
                    MenuStrip.Visible = Visible
                End Sub

#End Region

#Region "Grid"
                ''' <summary>
                ''' True stretches the grid from its top edge to the bottom of its parent and brings
                ''' it in front of overlapping controls. False restores the height captured in
                ''' Shown, which stays 0 until Shown has run.
                ''' </summary>
                Public Sub AjustarGrid(Ajustar As Boolean)
                    If Ajustar Then
                        myDataGridView.BringToFront()
                        myDataGridView.Height = myDataGridView.Parent.Height - myDataGridView.Top
                    Else
                        GridPrincipal.Height = Me.AltoGrid
                    End If

                End Sub
#End Region


                ''' <summary>
                ''' Applies read-only security outside design time. The security table is loaded
                ''' once into GLOBAL_SeguridadFormularios and shared by every form. A load failure
                ''' is swallowed, and the method then returns without changing anything. The row is
                ''' looked up by the form's Name.
                ''' </summary>
                Private Sub ComprobarSoloLectura()
                    Dim row As DataRow()
                    If Not GLOBAL_TiempoDiseno Then
                        If IsNullOrNothing(GLOBAL_SeguridadFormularios) Then
                            Dim myParametros As GestorParametros
                            Try
                                myParametros = New GestorParametros
                                myParametros.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                                myParametros.Add("@IdAplicacion", GLOBAL_IdAplicacion)
                                GLOBAL_SeguridadFormularios = Datos.Select("SeguridadUnificada_Formulario_Select_Completo", myParametros)

                            Catch
                            End Try

                        End If

                        ' Without security data, no restriction is applied.
                        If IsNullOrNothing(GLOBAL_SeguridadFormularios) Then Exit Sub

                        'OJO TENER EN CUENTA QUE HAY QUE PONER EN EL NOMBRE DE LA BARRA ESTE VALOR
                        Dim Panel As New Windows.Forms.ToolStrip
                        Dim BotonNuevo As New Windows.Forms.ToolStripButton
                        Dim BotonModificar As New Windows.Forms.ToolStripButton
                        Dim BotonBorrar As New Windows.Forms.ToolStripButton
                        row = GLOBAL_SeguridadFormularios.Select("Nombre='" & Name & "'")
                        ' ParaSoloLectura = 1 marks the form as read-only.
                        If row.Length > 0 AndAlso CType(row(0)("ParaSoloLectura"), Byte) = 1 Then

                            For Each myToolStrip As ToolStrip In ToolStripContainer.TopToolStripPanel.Controls
                                If myToolStrip.Name = NombreBarraGeneral Then
                                    Panel = myToolStrip
                                    ' New, modify and delete are only collected here and removed
                                    ' after the loop, because removing items while For Each walks
                                    ' myToolStrip.Items would break the enumeration.
                                    For Each myToolStripItem As ToolStripItem In myToolStrip.Items
                                        If myToolStripItem.Name = NombreBotonNuevo Then
                                            BotonNuevo = CType(myToolStripItem, ToolStripButton)
                                        End If
                                        If myToolStripItem.Name = NombreBotonModificar Then
                                            BotonModificar = CType(myToolStripItem, ToolStripButton)
                                        End If
                                        If myToolStripItem.Name = NombreBotonEliminar Then
                                            BotonBorrar = CType(myToolStripItem, ToolStripButton)
                                        End If
                                    Next
                                ElseIf myToolStrip.Name = NombreBarraDatos Then
                                    ' Walks the data bar backwards so that removing an item does
                                    ' not shift the indices still to be visited. Only the filter,
                                    ' search, calculator and assign buttons survive.
                                    For iCount As Integer = myToolStrip.Items.Count - 1 To 0 Step -1
                                        Dim toolButton As ToolStripButton = TryCast(myToolStrip.Items(iCount), ToolStripButton)
                                        If myToolStrip.Items(iCount).Name <> "uxToolStripButtonFiltrar" And myToolStrip.Items(iCount).Name <> "uxToolStripButtonBuscar" And myToolStrip.Items(iCount).Name <> "uxToolStripButtonCalculadora" And myToolStrip.Items(iCount).Name <> "uxToolStripButtonAsignar" Then
                                            EliminaBotonBarra(myToolStrip, toolButton)
                                        End If
                                    Next
                                End If
                            Next

                            ' Removal of the general bar's buttons happens once the enumeration
                            ' over the panels has finished.
                            If Not IsNullOrNothing(BotonNuevo) Then EliminaBotonBarra(Panel, BotonNuevo)
                            If Not IsNullOrNothing(BotonModificar) Then EliminaBotonBarra(Panel, BotonModificar)
                            If Not IsNullOrNothing(BotonBorrar) Then EliminaBotonBarra(Panel, BotonBorrar)
                        End If
                    End If
                End Sub

                ''' <summary>
                ''' Empty hook. Derived forms override it to run an action chosen by Id.
                ''' </summary>
                Public Overridable Sub AccionPersonalizada(Id As Integer)
                End Sub

                ''' <summary>
                ''' Empty hook. Derived forms override it to run code before records are used.
                ''' </summary>
                Public Overridable Sub AntesUtilizarRegistros()
                End Sub

                ''' <summary>
                ''' Hides the side panel and gives its space back to the grid. Width is widened by
                ''' the current Left before Left changes. For example, with Left 200, Width 600 and
                ''' a panel 200 wide, the grid ends at Left 0 and Width 800. The form then returns
                ''' to AnchoFormularioGuardado. Errors are logged with a tag naming this method.
                ''' </summary>
                Public Sub CerrarPanelLateral()
                    Try

                        If Not myPanel Is Nothing AndAlso myPanel.Visible Then
                            myPanel.Visible = False
                            myDataGridView.Width = myDataGridView.Width + myDataGridView.Left
                            myDataGridView.Left = myDataGridView.Left - myPanel.Width
                            Me.Width = AnchoFormularioGuardado
                        End If
                    Catch ex As Exception
                        Log(ex, Me, True, "[CerrarPanelLateral]")
                    End Try

                End Sub

            End Class
        End Class
    End Namespace
