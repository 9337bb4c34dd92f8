' Runs the search form's side of a data grid: it checks whether records are locked by date,
' collects filter parameters, fills the grid after a background query, keeps single rows in step
' after a save, and paints lock and observation icons. When a query finishes,
' ThreadConsulta_FinBusqueda copies the thread's table, runs the DespuesCargarDatos hook, redraws
' marker columns and may open the side panel for the current row. ActualizaGrid uses the record id
' to tell an insert from an edit, reloads that one record, and patches it into myDataTable rather
' than reloading everything. Lock painting fills myFechasBloqueoDictionary on first use and
' compares each row's date with it.
Imports System.Data.SqlClient
Imports System.Threading

Namespace Comun
Partial Public Class ControlUX

#Region "Clases base"

    Partial Public Class GalvaraFormBusqueda20
        Inherits GalvaraFormBusqueda

#Region "Propiedades"


#End Region

#Region "Métodos"


#Region "Métodos generales"

        ''' <summary>
        ''' Returns True when the stored procedure reports the row as locked for this action, and
        ''' shows its Descripcion text first if mostrarMensaje is set. The date, and the company id
        ''' when sCampoIdSociedadBloqueo names a column, are read from dataRow under the configured
        ''' field names. Only the first result row is read, so the procedure must return at least
        ''' one row.
        ''' </summary>
        Public Overridable Function ComprobarBloqueo(tipoAccion As TipoAccionEstandarFormulario, ByRef dataRow As DataRow, mostrarMensaje As Boolean) As Boolean
            ' Without the date field name, the date column cannot be read from the row, so the
            ' check fails at once.
            If sCampoFechaBloqueo = String.Empty Then
                Throw New Exception("El campo fecha es un dato requerido para comprobar el bloqueo de registros.")
            End If


            Dim myParametros As New Datos.GestorParametros
            ' @IdSociedad is sent only when a company field is configured, so forms without
            ' companies check by date, user and action alone.
            If sCampoIdSociedadBloqueo <> String.Empty Then
                myParametros.Add("@IdSociedad", dataRow(sCampoIdSociedadBloqueo))
            End If
            myParametros.Add("@Fecha", dataRow(sCampoFechaBloqueo))
            myParametros.Add("@IdUsuario", GLOBAL_IdUsuario)
            myParametros.Add("@IdTipoUsuario", GLOBAL_IdTipoUsuario)
            myParametros.Add("@TipoAccion", CInt(tipoAccion))

            Dim myDataTable As DataTable = Datos.Select("up_BloqueosRegistros_Comprobar", myParametros)

            ' Only a Bloqueado value of exactly 1 counts as locked; every other value returns
            ' False.
            If CInt(myDataTable.Rows(0)("Bloqueado")) = 1 Then
                If mostrarMensaje Then
                    MsgBox(myDataTable.Rows(0)("Descripcion"), MsgBoxStyle.Information, "Bloqueo de registros")
                End If
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Does the same check as the DataRow overload, but takes the date and company id as
        ''' values, and sends a missing value as DBNull. The date field name must still be set, even
        ''' though this overload never reads it.
        ''' </summary>
        Public Overridable Function ComprobarBloqueo(tipoAccion As TipoAccionEstandarFormulario, dFecha As Nullable(Of DateTime), idSociedad As Nullable(Of Integer), mostrarMensaje As Boolean) As Boolean
            If sCampoFechaBloqueo = String.Empty Then
                Throw New Exception("El campo fecha es un dato requerido para comprobar el bloqueo de registros.")
            End If


            Dim myParametros As New Datos.GestorParametros
            ' As in the other overload, @IdSociedad is sent only when a company field is
            ' configured, even if idSociedad has a value.
            If sCampoIdSociedadBloqueo <> String.Empty Then
                If idSociedad.HasValue Then
                    myParametros.Add("@IdSociedad", idSociedad)
                Else
                    myParametros.Add("@IdSociedad", System.DBNull.Value)
                End If
            End If
            If dFecha.HasValue Then
                myParametros.Add("@Fecha", dFecha)
            Else
                myParametros.Add("@Fecha", System.DBNull.Value)
            End If
            myParametros.Add("@IdUsuario", GLOBAL_IdUsuario)
            myParametros.Add("@IdTipoUsuario", GLOBAL_IdTipoUsuario)
            myParametros.Add("@TipoAccion", CInt(tipoAccion))

            Dim myDataTable As DataTable = Datos.Select("up_BloqueosRegistros_Comprobar", myParametros)

            If CInt(myDataTable.Rows(0)("Bloqueado")) = 1 Then
                If mostrarMensaje Then
                    MsgBox(myDataTable.Rows(0)("Descripcion"), MsgBoxStyle.Information, "Bloqueo de registros")
                End If
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Overridable hook for derived forms to add their own query parameters and filter
        ''' description; the base version leaves both arguments unchanged.
        ''' </summary>
        Public Overridable Sub CogeInformacionFiltros(ByRef parametros As Datos.GestorParametros, ByRef cadenaFiltrado As String)

        End Sub

        ''' <summary>
        ''' Adds one parameter and one text label for each marker module (punteos, criterios,
        ''' punteos avanzados) that is active and has a non-empty filter value. For example, with
        ''' punteos and criterios both filtering, it appends "filtro de punteos activo,filtro de
        ''' criterios activo," and adds two parameters.
        ''' </summary>
        Public Overridable Sub CogeInformacionFiltrosMarcadores(ByRef parametros As Datos.GestorParametros, ByRef cadenaFiltrado As String)
            If InformacionPunteos.ModuloActivo Then
                If Not Datos.IsNullOrNothingOrEmpty(InformacionPunteos.CadenaValoresFiltro) Then
                    cadenaFiltrado = cadenaFiltrado & "filtro de punteos activo,"
                    parametros.Add(InformacionPunteos.ParametroFiltro, InformacionPunteos.CadenaValoresFiltro)
                End If
            End If

            If InformacionCriterios.ModuloActivo Then
                If Not Datos.IsNullOrNothingOrEmpty(InformacionCriterios.CadenaValoresFiltro) Then
                    cadenaFiltrado = cadenaFiltrado & "filtro de criterios activo,"
                    parametros.Add(InformacionCriterios.ParametroFiltro, InformacionCriterios.CadenaValoresFiltro)
                End If
            End If

            If InformacionPunteosAvanzados.ModuloActivo Then
                If Not Datos.IsNullOrNothingOrEmpty(InformacionPunteosAvanzados.CadenaValoresFiltro) Then
                    cadenaFiltrado = cadenaFiltrado & "filtro de punteos avanzados activo,"
                    parametros.Add(InformacionPunteosAvanzados.ParametroFiltro, InformacionPunteosAvanzados.CadenaValoresFiltro)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Builds the filter description by joining CadenaFiltrado from every direct child of
        ''' myGroupBoxFiltros that implements IFiltro, in the Controls collection's order. Controls
        ''' nested inside other containers are not visited, and no separator is added between the
        ''' pieces.
        ''' </summary>
        Public Overridable Sub CogeCadenaFiltradoAccesoPersonalizado(ByRef cadenaFiltrado As String)
            If Not myGroupBoxFiltros Is Nothing Then
                For Each x In myGroupBoxFiltros.Controls

                    ' The loop variable is Object, so it is cast to Control before the TryCast to
                    ' IFiltro.
                    Dim myControl As Control = x
                    Dim control As IFiltro = TryCast(myControl, IFiltro)

                    If Not control Is Nothing Then
                        cadenaFiltrado = cadenaFiltrado & control.CadenaFiltrado
                    End If

                Next
            End If
        End Sub

        ''' <summary>
        ''' The order matters: DespuesCargarDatosAccesoDirecto must first copy the thread's table
        ''' into myDataTable, so that the hook and the column steps after it see the new data.
        ''' </summary>
        Public Overrides Sub ThreadConsulta_FinBusqueda(sender As Object, e As EventArgs) Handles myThreadConsulta.FinBusqueda
            DespuesCargarDatosAccesoDirecto()

            DespuesCargarDatos()

            ' Each active marker module hides and then shows its columns again, so they are
            ' rebuilt for the grid's new columns.
            If InformacionPunteos.ModuloActivo Then
                InformacionPunteos.OcultarColumnas()
                InformacionPunteos.MostrarColumnas()
            End If

            If InformacionCriterios.ModuloActivo Then
                InformacionCriterios.OcultarColumnas()
                InformacionCriterios.MostrarColumnas()
            End If

            If InformacionPunteosAvanzados.ModuloActivo Then
                InformacionPunteosAvanzados.OcultarColumnas()
                InformacionPunteosAvanzados.MostrarColumnas()
            End If

            ' Focus and the side panel are only handled for an enabled grid. The Ver panel opens
            ' only when the current row exists, has the id column, and its id is not null.
            If Not myDataGridView Is Nothing Then
                If myDataGridView.Enabled Then
                    myDataGridView.Focus()

                    Dim myDataRow As DataRow = CogeRegistroActual(myDataGridView)

                    If bLateralBotonVer Then
                        If Not myDataRow Is Nothing Then
                            If myDataRow.Table.Columns.Contains(NombreIdRegistro) Then
                                If Not myDataRow(NombreIdRegistro) Is DBNull.Value Then
                                    MostrarFormularioModificacionLateral(TipoAccionEstandarFormulario.Ver)
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' In load-test mode the handler waits six seconds on the current thread and then calls
            ' Busqueda again.
            If GLOBAL_PruebasDeCarga Then
                System.Threading.Thread.Sleep(6000)

                Busqueda()
            End If
        End Sub

        ''' <summary>
        ''' Overridable loader for one record by id, used by ActualizaGrid when data access is
        ''' Personalizado; the base version returns Nothing.
        ''' </summary>
        Public Overridable Function CargarDatos(ByVal id As Object) As Object
            Return Nothing
        End Function

        ''' <summary>
        ''' Takes the finished query's table from myThreadConsulta. The quick format is applied only
        ''' when formatting is enabled and the form has no custom column layout, so custom layouts
        ''' are not overwritten.
        ''' </summary>
        Public Overridable Sub DespuesCargarDatosAccesoDirecto()
            Me.myDataTable = myThreadConsulta.DataTable

            If bDarFormatoAlGrid Then
                If Not bConfiguracionColumnasPersonalizadas Then
                    FormatoRapidoGrid(myDataGridView, DataGridViewAutoSizeColumnsMode.AllCells, DataGridViewColumnSortMode.Automatic)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Shows progress at 80, binds myThreadBasico.Resultado to the grid, writes the row count
        ''' and elapsed seconds in the status bar, then resets the bar to 0. If Resultado is
        ''' Nothing, myDataTable keeps its old value and the grid is left as it was.
        ''' </summary>
        Public Overridable Sub DespuesCargarDatosAccesoPersonalizado()
            If myToolStripProgressBar IsNot Nothing Then
                myToolStripProgressBar.Value = 80
            End If
            If myButtonBuscar IsNot Nothing Then
                myButtonBuscar.Text = Threads.ThreadConsulta.TextoBuscar
            End If

            If Me.myThreadBasico.Resultado IsNot Nothing Then
                Me.myDataTable = myThreadBasico.Resultado


                If myDataTable IsNot Nothing Then
                    ' The fourth argument tells CargaGrid to apply default column settings only
                    ' when no custom column layout is in use.
                    CargaGrid(myDataTable, myDataGridView, Not bConfiguracionColumnasPersonalizadas, MetodoFormato.Nuevo)

                    If bDarFormatoAlGrid Then
                        If Not bConfiguracionColumnasPersonalizadas Then
                            FormatoRapidoGrid(myDataGridView, DataGridViewAutoSizeColumnsMode.AllCells, DataGridViewColumnSortMode.Automatic)
                        End If
                    End If

                    myDataGridView.GridColor = EstiloPersonalizadoAplicacion.ColorGridDataGridView

                Else
                    myDataGridView.DataSource = Nothing
                End If

            End If

            If myToolStripProgressBar IsNot Nothing Then
                myToolStripProgressBar.Value = 100
            End If

            If Not myToolStripStatusLabelRegistros Is Nothing Then
                If Not myDataTable Is Nothing Then
                    ' For example, with 120 rows and iSegundos = 3 the label shows the
                    ' TextoRegistros caption, ": 120 ", the TextoTiempo caption, and ": 3 s".
                    myToolStripStatusLabelRegistros.Text = Threads.ThreadConsulta.TextoRegistros & ": " & Me.myDataTable.Rows.Count & " " & Threads.ThreadConsulta.TextoTiempo & ": " & iSegundos & " s"
                Else
                    myToolStripStatusLabelRegistros.Text = Threads.ThreadConsulta.TextoRegistros & ": 0 " & Threads.ThreadConsulta.TextoTiempo & ": " & iSegundos & " s"
                End If
            End If

            If myToolStripProgressBar IsNot Nothing Then
                myToolStripProgressBar.Value = 0
            End If


        End Sub

        ''' <summary>
        ''' Empty overridable hook that ThreadConsulta_FinBusqueda calls after the query's table is
        ''' in place.
        ''' </summary>
        Public Overridable Sub DespuesCargarDatos()

        End Sub

#End Region

#Region "Modificación grid"

        ''' <summary>
        ''' Refreshes one record in the grid after it is saved. If no row in myDataTable has this
        ''' id, the record is fetched and inserted; otherwise the existing row's values are
        ''' replaced. When the notice generator is active, ActualizaGrid then raises notices for the
        ''' record.
        ''' </summary>
        Public Overrides Sub ActualizaGrid(ByRef id As Integer)
            ' Declaraciones de variables
            Dim myDataRow As DataRow = Nothing
            If Not myDataTable Is Nothing Then
                ' The id is matched as a string against the NombreIdRegistro column; a null
                ' myDataTable leaves myDataRow as Nothing, so the call is handled as an insert.
                myDataRow = Datos.CompruebaValorRegistro(myDataTable, NombreIdRegistro, CStr(id))
            End If

            Dim myDataTableRegistro As DataTable
            If myDataRow Is Nothing Then
                ' Se trata de una inserción
                Cursor = Cursors.WaitCursor

                ' Directo reloads the record through ProcSelect with the NombreId parameter, and
                ' Personalizado asks CargarDatos for it. Any other mode reuses the whole current
                ' table.
                Select Case iTipoAccesoDatos
                    Case TipoAccesoDatosFormulario.Directo
                        myDataTableRegistro = Datos.Select(ProcSelect, NombreId, CStr(id))
                    Case TipoAccesoDatosFormulario.Personalizado
                        myDataTableRegistro = CargarDatos(id)
                    Case Else
                        myDataTableRegistro = myDataTable
                End Select

                ' With no table or an empty one, there is nothing to insert into, so the fetched
                ' table becomes the data source and the grid is bound again from it.
                If myDataTable Is Nothing OrElse myDataTable.Rows.Count = 0 Then
                    ' Se trata del primer registro que hay que insertar
                    myDataTable = myDataTableRegistro
                    CargaGrid(myDataTable, myDataGridView, Not bConfiguracionColumnasPersonalizadas, MetodoFormato.Nuevo)
                Else
                    Select Case iTipoPosicionInsercionRegistros
                        Case TipoPosicionInsercionRegistros.Abajo
                            ' ImportRow copies the fetched row to the end of myDataTable, so the
                            ' new row is selected as the grid's last row.
                            myDataTable.ImportRow(myDataTableRegistro.Rows(0))
                            If myDataGridView.Rows.Count > 0 Then
                                myDataGridView.ClearSelection()
                                ' Cogemos la primera columna visible
                                For Each x As DataGridViewCell In myDataGridView.Rows(myDataGridView.Rows.Count - 1).Cells
                                    If x.Visible Then
                                        myDataGridView.CurrentCell = x
                                        Exit For
                                    End If
                                Next
                                myDataGridView.Rows(myDataGridView.Rows.Count - 1).Selected = True
                            End If
                        Case TipoPosicionInsercionRegistros.Arriba
                            ' A blank row is inserted at position 0 and then filled from the
                            ' fetched record, so the new record appears at the top and not at the
                            ' end.
                            myDataTable.Rows.InsertAt(myDataTable.NewRow, 0)
                            ' FormateaDataTable runs on the fetched table before its values are
                            ' copied into the blank row.
                            FormateaDataTable(myDataTableRegistro, myDataGridView)
                            myDataTable.Rows(0).ItemArray = myDataTableRegistro.Rows(0).ItemArray
                            If myDataGridView.Rows.Count > 0 Then
                                myDataGridView.ClearSelection()
                                ' Cogemos la primera columna visible
                                For Each x As DataGridViewCell In myDataGridView.Rows(0).Cells
                                    If x.Visible Then
                                        myDataGridView.CurrentCell = x
                                        Exit For
                                    End If
                                Next
                                myDataGridView.Rows(0).Selected = True
                            End If
                    End Select
                End If
                ' The row counter is refreshed only on insert, because an edit does not change the
                ' number of rows.
                ActualizaContador()
            Else
                ' Se trata de una modificación
                Cursor = Cursors.WaitCursor

                Select Case iTipoAccesoDatos
                    Case TipoAccesoDatosFormulario.Directo
                        ' For edits, the id is taken back from the existing row and not from the
                        ' argument.
                        myDataTableRegistro = Datos.Select(ProcSelect, NombreId, CStr(myDataRow(NombreIdRegistro)))
                    Case TipoAccesoDatosFormulario.Personalizado
                        myDataTableRegistro = CargarDatos(CStr(myDataRow(NombreIdRegistro)))
                    Case Else
                        myDataTableRegistro = myDataTable
                End Select

                FormateaDataTable(myDataTableRegistro, myDataGridView)

                If Not myDataTableRegistro Is Nothing Then
                    If myDataTableRegistro.Rows.Count > 0 Then
                        ' Only the values of the existing DataRow are replaced, so the row keeps
                        ' its place in the table. If nothing was fetched, the row is left
                        ' unchanged.
                        myDataRow.ItemArray = myDataTableRegistro.Rows(0).ItemArray
                    End If
                End If

                ' Specific-field columns are refreshed only when the module is active and its
                ' toggle button exists and is checked.
                If InformacionCamposEspecificos.ModuloCamposEscpecificosActivo Then
                    If Not BotonVerCamposEspecificos Is Nothing Then
                        If BotonVerCamposEspecificos.Checked Then
                            Dim idCampoEspecificoTipoPropietario As Integer
                            Dim sIdsCampoEspecificoTipoPropietario As String = String.Empty

                            If InformacionCamposEspecificos.ListaIdCampoEspecificoTipoPropietario.Count > 0 Then
                                For Each idCampoEspecificoTipoPropietario In InformacionCamposEspecificos.ListaIdCampoEspecificoTipoPropietario
                                    sIdsCampoEspecificoTipoPropietario = sIdsCampoEspecificoTipoPropietario & "," & idCampoEspecificoTipoPropietario
                                Next
                                ' Strings.Right removes the leading comma that the loop leaves.
                                ' For example, ids 4 and 7 give ",4,7", length 4, and the right 3
                                ' characters are "4,7".
                                sIdsCampoEspecificoTipoPropietario = Strings.Right(sIdsCampoEspecificoTipoPropietario, sIdsCampoEspecificoTipoPropietario.Length - 1)
                            End If

                            ' The owner type id is put first. With an empty list the result is
                            ' that id followed by a lone comma.
                            sIdsCampoEspecificoTipoPropietario = InformacionCamposEspecificos.IdCampoEspecificoTipoPropietario & "," & sIdsCampoEspecificoTipoPropietario
                            Dim myDataTableCamposEspecificos As DataTable = Datos.Select("up_CamposEspecificosDatos_Select", "@IdPropietario", id, "@CadenaIdsCampoEspecificoTipoPropietario", sIdsCampoEspecificoTipoPropietario)

                            If myDataTableCamposEspecificos.Rows.Count > 0 Then
                                ' Finds the table row whose id equals the saved id. For each
                                ' returned field value, it looks for the grid column whose Tag
                                ' holds that IdCampoEspecifico; a null Tag counts as 0.
                                For Each myDatarowCamposEspecificos As DataRow In Me.myDataTable.Rows
                                    If CInt(myDatarowCamposEspecificos.Item(NombreIdRegistro)) = id Then
                                        For Each myDatarowCamposEspecificosDatos As DataRow In myDataTableCamposEspecificos.Rows
                                            For Each myDataGridViewColumn As DataGridViewColumn In myDataGridView.Columns
                                                If CInt(Datos.IsNullOrNothing(myDataGridViewColumn.Tag, 0)) = CInt(myDatarowCamposEspecificosDatos.Item("IdCampoEspecifico")) Then
                                                    ' Passes the column's DataPropertyName and the
                                                    ' DatoPosible value, with null turned into an empty
                                                    ' string, to ActualizaValorRegistrosSeleccionados.
                                                    ActualizaValorRegistrosSeleccionados(myDataGridView, myDataGridViewColumn.DataPropertyName, Datos.IsNullOrNothing(myDatarowCamposEspecificosDatos("DatoPosible"), String.Empty))
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                        ' Only one table row can match the id, so the search stops
                                        ' after the first match.
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            End If

            ' Notices are generated only when the global generator is on and the form has notice
            ' definitions loaded.
            If GLOBAL_GeneradorEnviosActivo Then
                If Not myDataTableGeneradorEnvios Is Nothing AndAlso myDataTableGeneradorEnvios.Rows.Count > 0 Then

                    ' Filtramos la tabla para que sólo muestre las acciones de 
                    ' tipo automático si se trata de una actualización de grid.
                    If myDataRowActualizacionGrid Is Nothing AndAlso myDataRow Is Nothing Then
                        ' ( Actualización manual del grid) 
                        myDataTableGeneradorEnvios.DefaultView.RowFilter = "IdTipo = 0"
                    Else
                        ' (Actualización automática del grid)
                        myDataTableGeneradorEnvios.DefaultView.RowFilter = "IdTipo = 1"
                    End If

                    ' ToTable is called again on each pass and builds a new table from the view.
                    ' The RowFilter must therefore stay set until the loop ends, and the row count
                    ' is taken from that filtered copy.
                    For i As Integer = 0 To myDataTableGeneradorEnvios.DefaultView.ToTable.Rows.Count - 1
                        ' The row passed as context is chosen in order: myDataRowActualizacionGrid
                        ' first, then the edited row, then Nothing. The freshly fetched record's
                        ' first row is passed in every case.
                        If Not myDataRowActualizacionGrid Is Nothing Then
                            ' Actualización del grid provocada por la grabación de un registro
                            GenerarAviso(myDataTableGeneradorEnvios.DefaultView.ToTable, myDataRowActualizacionGrid, i,
                                        myDataTableRegistro.Rows(0))
                        ElseIf Not myDataRow Is Nothing Then
                            ' Actualización manual del grid
                            GenerarAviso(myDataTableGeneradorEnvios.DefaultView.ToTable, myDataRow, i,
                                        myDataTableRegistro.Rows(0))
                        Else
                            GenerarAviso(myDataTableGeneradorEnvios.DefaultView.ToTable, Nothing, i,
                                        myDataTableRegistro.Rows(0))
                        End If
                    Next

                    ' Clearing the filter brings the shared DefaultView back to all notice
                    ' definitions for later callers.
                    myDataTableGeneradorEnvios.DefaultView.RowFilter = String.Empty
                End If
            End If

            ' Both the insert and the edit branches set the wait cursor, so it is put back here
            ' once, after the notice step.
            Cursor = Cursors.Default
        End Sub

        Public Sub ActualizarCamposEspecificosBusqueda(id As Integer)

        End Sub

#Region "Contador"

        ''' <summary>
        ''' Overrides the counter to show how many rows are in myDataTable, or 0 when there is no
        ''' table. The status label must exist, because it is not checked for Nothing here.
        ''' </summary>
        Public Overrides Sub ActualizaContador()
            If Not myDataTable Is Nothing Then
                myToolStripStatusLabelRegistros.Text = "Mostrando " & Me.myDataTable.Rows.Count & " registro(s)"
            Else
                myToolStripStatusLabelRegistros.Text = "Mostrando 0 registro(s)"
            End If
        End Sub

#End Region

#End Region

#Region "Métodos privados"

        ''' <summary>
        ''' The parameter has no type, so it is passed as Object and converted late when it is
        ''' assigned to the progress bar.
        ''' </summary>
        Private Sub ActualizarBarraProgreso(valor)
            myToolStripProgressBar.Value = valor
        End Sub
#End Region

#Region "Métodos protegidos"
        ''' <summary>
        ''' Private wrapper that passes the untyped ByRef argument straight to the shared ControlUX
        ''' method of the same name.
        ''' </summary>
        Private Sub InicializaCadenaFiltro(ByRef cadena)
            ControlUX.InicializaCadenaFiltro(cadena)
        End Sub

        ''' <summary>
        ''' Private wrapper that passes the argument straight to ControlUX.FinalizaCadenaFiltro.
        ''' </summary>
        Private Sub FinalizaCadenaFiltro(ByRef cadena)
            ControlUX.FinalizaCadenaFiltro(cadena)
        End Sub

        ''' <summary>
        ''' A double-click on empty grid space (row index -1 and hit type None) calls Nuevo, but
        ''' only when the general toolbar has a button named NombreBotonNuevo. Any exception is
        ''' caught and ignored.
        ''' </summary>
        Protected Overridable Sub myDataGridView_DoubleClick_Nuevo(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles myDataGridView.MouseDoubleClick
            Dim bFlagNuevo = False
            Try
                Dim mHitTestInfo As DataGridView.HitTestInfo = myDataGridView.HitTest(e.X, e.Y)

                If bAbrirFormulariosModificacionConDobleClick AndAlso mHitTestInfo.RowIndex = -1 AndAlso mHitTestInfo.Type = DataGridViewHitTestType.None Then
                    ' Looks through every ToolStrip in the top panel for the one named
                    ' NombreBarraGeneral, so a hidden toolbar or a toolbar without this button
                    ' blocks the action.
                    For Each x As ToolStrip In Me.ToolStripContainer.TopToolStripPanel.Controls
                        If x.Name = NombreBarraGeneral Then
                            For Each y As ToolStripItem In x.Items
                                If y.Name = NombreBotonNuevo Then
                                    bFlagNuevo = True
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                    If bFlagNuevo Then
                        Nuevo(Me, New EventArgs)
                    End If
                End If
            Catch

            End Try
        End Sub

        ''' <summary>
        ''' A double-click on a data row opens the edit form, or the view form when only the view
        ''' button is on the general toolbar. Modificar is tried before Ver, and nothing happens
        ''' when neither button is there.
        ''' </summary>
        Protected Overridable Sub myDataGridView_CellDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles myDataGridView.CellMouseDoubleClick
            Dim bFlagModificar, bFlagVer As Boolean

            bFlagVer = False
            bFlagModificar = False

            Try
                If bAbrirFormulariosModificacionConDobleClick AndAlso Not e.RowIndex = -1 Then
                    For Each x As ToolStrip In Me.ToolStripContainer.TopToolStripPanel.Controls
                        If x.Name = NombreBarraGeneral Then
                            For Each y As ToolStripItem In x.Items
                                If y.Name = NombreBotonModificar Then
                                    bFlagModificar = True
                                ElseIf y.Name = NombreBotonVer Then
                                    bFlagVer = True
                                End If
                                ' The scan stops once both buttons have been found. If only one
                                ' exists, the loop goes through every item.
                                If bFlagVer = True Then
                                    If bFlagModificar = True Then
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    Next

                    ' The clicked row must map to a DataRow whose id is not null, so blank or
                    ' placeholder rows open nothing.
                    If Not myDataTable Is Nothing AndAlso myDataTable.Rows.Count > 0 AndAlso myDataTable.Columns.Contains(NombreIdRegistro) Then
                        Dim myDataRow As DataRow = CogeRegistro(myDataGridView.Rows(e.RowIndex))
                        If Not myDataRow(NombreIdRegistro) Is DBNull.Value Then
                            If bFlagModificar Then
                                Modificar(Me, New EventArgs)
                            ElseIf bFlagVer Then
                                Ver(Me, New EventArgs)
                            End If
                        End If
                    End If
                End If
            Catch

            End Try
        End Sub
#End Region

#End Region

#Region "GalvaraFormBusqueda"

        ''' <summary>
        ''' Custom painting: row headers get an open or closed lock icon when lock checking is on,
        ''' and the observation column gets an icon based on the number of observations. Any error
        ''' is logged and not thrown, so painting goes on.
        ''' </summary>
        Protected Sub myDataGridView_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles myDataGridView.CellPainting
            Try
                If Me.ComprobarBloqueoRegistros Then
                    Dim candadoAbierto As Image = GLOBAL_ResourceManager.GetObject("CandadoAbiertoAmarillo16")
                    Dim candadoCerrado As Image = GLOBAL_ResourceManager.GetObject("CandadoCerradoAmarillo16")

                    ' Centres a 16-pixel icon in the cell. For example, a cell at X = 100 that is
                    ' 40 wide gives 100 + (20 - 8) = 112.
                    Dim posX As Integer = (e.CellBounds.X) + CInt(((e.CellBounds.Width / 2) - (16 / 2)))
                    Dim posY As Integer = (e.CellBounds.Y) + CInt(((e.CellBounds.Height / 2) - (16 / 2)))

                    Dim rec As New Rectangle(posX, posY, candadoAbierto.Size.Width, candadoAbierto.Size.Height)

                    ' The lock dates are loaded on first paint, when the collection is still
                    ' empty, and not on every cell.
                    If Me.myFechasBloqueoDictionary.Count = 0 Then
                        Me.CargarFechasBloqueo()
                    End If

                    ' Only row-header cells (column -1) of real rows get the lock icon. Column
                    ' headers, with row -1, are painted normally.
                    If e.ColumnIndex = -1 And e.RowIndex > -1 Then
                        ' Paints everything except the foreground content, and the lock image is
                        ' drawn over it afterwards.
                        e.Paint(rec, DataGridViewPaintParts.All And Not (DataGridViewPaintParts.ContentForeground))
                        Dim myDataRow As DataRow = CogeRegistro(Me.myDataGridView.Rows(e.RowIndex))
                        If Not myDataRow Is Nothing Then
                            ' A null company id, or no company field, is read as 0, so such rows
                            ' look up the lock date stored under key 0 in myFechasBloqueoDictionary.
                            Dim valorIdSociedad As Integer = If(Me.sCampoIdSociedadBloqueo <> String.Empty, Datos.IsNullOrNothing(myDataRow.Item(Me.sCampoIdSociedadBloqueo), 0), 0)
                            ' The DateDiff is measured from the row's date to the lock date. A
                            ' result of 0 or more means the row falls on or before the lock date,
                            ' so it is shown closed. A null row date becomes DateTime.MaxValue and
                            ' shows open unless the lock date is also null.
                            If (DateDiff(DateInterval.Day, CDate(Datos.IsNullOrNothing(myDataRow.Item(Me.sCampoFechaBloqueo), DateTime.MaxValue)), CDate(Datos.IsNullOrNothing(Me.myFechasBloqueoDictionary(valorIdSociedad), DateTime.MaxValue))) >= 0) Then
                                e.Graphics.DrawImage(candadoCerrado, rec)
                            Else
                                e.Graphics.DrawImage(candadoAbierto, rec)
                            End If
                        End If
                        ' Handled stops the grid from painting the header again on top of the
                        ' icon.
                        e.Handled = True
                    End If
                End If

                ' Observation icons apply only to data cells, and only to the
                ' uxColumnIconoObservacion column.
                If InformacionObservaciones.ModuloObservacionesActivo AndAlso (e.ColumnIndex > -1 And e.RowIndex > -1) Then
                    Dim folio As Image = GLOBAL_ResourceManager.GetObject("Folio16")
                    Dim convocatoria As Image = GLOBAL_ResourceManager.GetObject("Convocatoria16")

                    Dim posX As Integer = (e.CellBounds.X) + CInt(((e.CellBounds.Width / 2) - (16 / 2)))
                    Dim posY As Integer = (e.CellBounds.Y) + CInt(((e.CellBounds.Height / 2) - (16 / 2)))

                    Dim rec As New Rectangle(posX, posY, folio.Size.Width, folio.Size.Height)

                    If e.ColumnIndex = Me.myDataGridView.Rows(e.RowIndex).Cells("uxColumnIconoObservacion").ColumnIndex Then

                        e.Paint(rec, DataGridViewPaintParts.All And Not (DataGridViewPaintParts.ContentForeground))

                        Dim myDataRow As DataRow = CogeRegistro(Me.myDataGridView.Rows(e.RowIndex))

                        If Not myDataRow Is Nothing Then
                            ' A null or zero value in uxColumnNumeroObservaciones shows the
                            ' Folio16 icon; any other count shows Convocatoria16. With
                            ' IconosLLamativos on, the cell background is also set to white or
                            ' light salmon.
                            If CInt(Datos.IsNullOrNothing(Me.myDataGridView.Rows(e.RowIndex).Cells("uxColumnNumeroObservaciones").Value, 0)) = 0 Then
                                e.Graphics.DrawImage(folio, rec)
                                If InformacionObservaciones.IconosLLamativos Then
                                    Me.myDataGridView.Rows(e.RowIndex).Cells("uxColumnIconoObservacion").Style.BackColor = Color.White
                                End If
                            Else
                                e.Graphics.DrawImage(convocatoria, rec)
                                If InformacionObservaciones.IconosLLamativos Then
                                    Me.myDataGridView.Rows(e.RowIndex).Cells("uxColumnIconoObservacion").Style.BackColor = Color.LightSalmon
                                End If
                            End If
                        End If


                        e.Handled = True
                    End If

                End If

            Catch ex As Exception
                ' The False argument is passed to the logger along with the exception, and the
                ' handler returns without rethrowing.
                ControlErrores.LogModulo(ex, False)
            End Try
        End Sub
#End Region

    End Class

#End Region

End Class
End Namespace
