' Handles the items of a grid's context menu: copying the selection or values stored in item Tags
' to the clipboard, freezing and wrapping columns, adding a percentage column, and showing or
' hiding columns. It also opens the call, grouping, report, export and user-export forms. Every
' handler works on state shared across the partial class: myDataGridView, myColumnaActual,
' myDataSource, myForm, myListColumnasInicial and the items' Tag values, all of which must be set
' before an item is clicked. Most handlers catch exceptions and pass them to
' Comun.ControlErrores.Log. The two handlers that add or reveal columns then raise VistaModificada
' so listeners can react to the changed view.
Option Strict On
Option Explicit On

Imports System.Collections.Generic
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports Recursos.Comun.ControlUX
Imports System.Linq
Imports System.Data.OleDb

Partial Public Class MenuGrid
    Inherits ContextMenuStrip


#Region "Opciones MenuGrid"

    'Opciones Menú Grid

#End Region


    ''' <summary>
    ''' Opens the call form for the number held in this item's Tag. If the host form's top tool
    ''' strip panel holds the contacts tool strip with its new-contact button, that button is
    ''' clicked first and the call form is told to dial as soon as it loads. Otherwise the form
    ''' opens without that flag.
    ''' </summary>
    Private Sub myMenuRealizarLlamada_Click(sender As Object, e As EventArgs) Handles myMenuRealizarLlamada.Click

        Dim myBoton As System.Windows.Forms.ToolStripItem = Nothing

        Try

            Dim myFormTab As GalvaraFormBusqueda
            Dim myTool As ToolStrip

            ' Any failure while locating the button is swallowed here, including a host form that
            ' is not a GalvaraFormBusqueda, which makes the cast below throw. myBoton then stays
            ' Nothing and the plain call form still opens.
            Try

                If Form IsNot Nothing Then
                    myFormTab = CType(Form, GalvaraFormBusqueda)
                    If myFormTab.ToolStripContainer.TopToolStripPanel.Controls.ContainsKey("uxToolStripContactos") Then
                        myTool = CType(myFormTab.ToolStripContainer.TopToolStripPanel.Controls("uxToolStripContactos"), ToolStrip)
                        If myTool.Items.ContainsKey("uxToolStripButtonNuevoContacto") Then
                            myBoton = myTool.Items("uxToolStripButtonNuevoContacto")
                        End If
                    End If
                End If

            Catch ex As Exception

            End Try


            If myBoton IsNot Nothing Then
                myBoton.PerformClick()
                Dim mySubFormularioLlamada As New RealizarLlamadaForm
                mySubFormularioLlamada.MdiParent = GLOBAL_FormularioPrincipalInstancia
                mySubFormularioLlamada.Numero = CStr(myMenuRealizarLlamada.Tag)
                ' Only this branch sets the auto-dial flag; the Else branch leaves it at the
                ' form's default.
                mySubFormularioLlamada.LLamarAutomaticamenteAlCargarFormulario = True
                mySubFormularioLlamada.Show()
            Else
                Dim mySubFormularioLlamada As New RealizarLlamadaForm
                mySubFormularioLlamada.MdiParent = GLOBAL_FormularioPrincipalInstancia
                mySubFormularioLlamada.Numero = CStr(myMenuRealizarLlamada.Tag)
                mySubFormularioLlamada.Show()
            End If


        Catch ex As Exception
            Comun.ControlErrores.Log(ex, myForm)

        End Try

    End Sub


    ''' <summary>
    ''' Copies the text stored in the item's Tag; no sum is computed here. A Tag of Nothing makes
    ''' CStr return Nothing, SetText then throws, and the error is logged.
    ''' </summary>
    Public Overridable Sub myMenuSuma_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuSuma.Click

        Try
            My.Computer.Clipboard.SetText(CStr(myMenuSuma.Tag))
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, myForm, False)
        End Try

    End Sub


    ''' <summary>
    ''' Same pattern as the sum item, for the mean text held in Tag.
    ''' </summary>
    Public Overridable Sub myMenuMedia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuMedia.Click

        Try
            My.Computer.Clipboard.SetText(CStr(myMenuMedia.Tag))
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, myForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern again, for the weighted mean text held in Tag.
    ''' </summary>
    Public Overridable Sub myMenuMediaPonderada_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuMediaPonderada.Click

        Try
            My.Computer.Clipboard.SetText(CStr(myMenuMediaPonderada.Tag))
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, myForm, False)
        End Try

    End Sub

    Public Overridable Sub myMenuCopiar_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles myMenuCopiar.Click

        ' Por defecto no se copia el encabezado de fila asociado con las columnas.
        ' No obstante se puede forzar la generación de la cabecera en el portapapeles
        ' asignando un nuevo valor a la propiedad ClipboardCopyMode del componente DataGridView.

        ' Se habilita la copia y se guarda en el portapapeles el contenido seleccionado.
        Try
            ' With no cell selected nothing is copied and the clipboard keeps its previous
            ' content.
            If myDataGridView.GetCellCount(DataGridViewElementStates.Selected) > 0 Then
                ' Se guarda el modo de copia actual del componente DataGridView.
                Dim modo As DataGridViewClipboardCopyMode = myDataGridView.ClipboardCopyMode
                ' Se cambia el modo de copia el componente DataGridView por un modo más adecuado.
                myDataGridView.ClipboardCopyMode = _
                    DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                ' Copiar el contenido seleccionado en el clipboard.
                Clipboard.SetDataObject(myDataGridView.GetClipboardContent)
                ' Restaurar el modo de copia del componente DataGridView.
                myDataGridView.ClipboardCopyMode = modo
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, myForm, False)
        End Try

    End Sub


    ''' <summary>
    ''' Toggles freezing at the current column, using the collection Index rather than DisplayIndex.
    ''' If it is not frozen, columns 0 through its index are frozen: current index 3 freezes 0 to 3.
    ''' If it is frozen, columns are unfrozen from the last one down to it, so with 8 columns and
    ''' index 3, columns 7 to 3 unfreeze and 0 to 2 stay frozen.
    ''' </summary>
    Public Overridable Sub myMenuBloquear_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles myMenuBloquear.Click

        Try
            If myColumnaActual.Frozen = False Then

                With myColumnaActual
                    For I = 0 To .Index
                        myDataGridView.Columns(I).Frozen = True
                    Next
                End With
                ' The early return keeps the unfreeze loop below from undoing the freeze just
                ' applied.
                Return
            End If

            With myColumnaActual
                For i = myDataGridView.Columns.Count - 1 To .Index Step -1
                    myDataGridView.Columns(i).Frozen = False
                Next
            End With
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, myForm, False)
        End Try

    End Sub


    ''' <summary>
    ''' Has no Handles clause, so it runs only when attached with AddHandler or called directly. On
    ''' an empty grid it only shows a message. Otherwise it opens the grouping form as an MDI child
    ''' with a table copy of the data, the grid itself and the host form's title.
    ''' </summary>
    Public Overridable Sub myMenuAgrupar_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            If myDataGridView.Rows.Count = 0 Then
                MsgBox("No hay filas para agrupar.", MsgBoxStyle.Information, "Atención")
                Return
            End If


            Dim myFormularioAgrupados As New AgrupadosNuevoModiForm
            ' TablaDelOrigen turns a DataView binding into a new DataTable, so the grouping form
            ' gets only the rows in the view.
            myFormularioAgrupados.DataTableGeneral = TablaDelOrigen()
            myFormularioAgrupados.DataGridGeneral = myDataGridView
            myFormularioAgrupados.MdiParent = GLOBAL_FormularioPrincipalInstancia
            myFormularioAgrupados.NombreFormularioProcedencia = myForm.Text
            ' ModoWebService is set only for GalvaraFormBusqueda20 hosts, and is true when their
            ' data access type is Personalizado. Other hosts leave the form's default.
            If TypeOf myForm Is GalvaraFormBusqueda20 Then myFormularioAgrupados.ModoWebService = (CType(myForm, GalvaraFormBusqueda20).TipoAccesoDatos = TipoAccesoDatosFormulario.Personalizado)
            ' Each opening adds a new DataSourceChanged subscription, so every grouping form
            ' opened from this grid recalculates whenever the grid is rebound. Nothing here
            ' removes the subscription.
            AddHandler myDataGridView.DataSourceChanged, AddressOf myFormularioAgrupados.RecalculaResultadosNuevos
            myFormularioAgrupados.Show()

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, myForm, False)

        End Try

    End Sub

    ''' <summary>
    ''' Also has no Handles clause. It uses the same empty-grid guard and ModoWebService rule as
    ''' grouping, but the report form gets only the grid, no table copy, and is not subscribed to
    ''' DataSourceChanged.
    ''' </summary>
    Public Overridable Sub myMenuInformeGenerado_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            If myDataGridView.Rows.Count = 0 Then
                MsgBox("No hay filas para agrupar.", MsgBoxStyle.Information, "Atención")
                Return
            End If

            Dim myFormularioInformes As New InformesGeneradosModiForm
            myFormularioInformes.myDataGrid = myDataGridView
            myFormularioInformes.MdiParent = GLOBAL_FormularioPrincipalInstancia
            If TypeOf myForm Is GalvaraFormBusqueda20 Then myFormularioInformes.ModoWebService = (CType(myForm, GalvaraFormBusqueda20).TipoAccesoDatos = TipoAccesoDatosFormulario.Personalizado)
            myFormularioInformes.Show()

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, myForm, False)

        End Try
    End Sub


    ''' <summary>
    ''' Toggles wrapping on the current column only. Turning it off also stops column auto-size and
    ''' sets row auto-size to None for the whole grid. Turning it on first moves each column of Grid
    ''' to the top, keeping right alignment: BottomRight and MiddleRight become TopRight, anything
    ''' else becomes TopLeft.
    ''' </summary>
    Public Overridable Sub myMenuColumnaMultipleSimple_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuColumnaMultipleSimple.Click

        Dim myColumna As DataGridViewColumn

        Try
            myDataGridView.SuspendLayout()
            If myColumnaActual.DefaultCellStyle.WrapMode = DataGridViewTriState.True Then
                myColumnaActual.DefaultCellStyle.WrapMode = DataGridViewTriState.False
                myColumnaActual.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                myDataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            Else
                For Each myColumna In Grid.Columns
                    If myColumna.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight Or myColumna.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Or myColumna.DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight Then
                        myColumna.DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
                    Else
                        myColumna.DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
                    End If
                Next
                myColumnaActual.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                ' Setting AllCellsExceptHeader and then None sizes the column once to its content
                ' and then fixes that width.
                myColumnaActual.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
                myColumnaActual.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                ' Rows then grow in height to fit the wrapped text.
                myDataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            End If
            myDataGridView.ResumeLayout()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, myForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Applies multi-line layout to all columns through Comun.ControlUX, with layout suspended
    ''' around the call.
    ''' </summary>
    Public Overridable Sub myMenuTodasColumnasMultiple_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuTodasColumnasMultiple.Click

        Try
            myDataGridView.SuspendLayout()
            Comun.ControlUX.EstablecerTodasColumnasLineaMultiple(myDataGridView)
            myDataGridView.ResumeLayout()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, myForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Counterpart of the previous handler: restores single-line layout for all columns.
    ''' </summary>
    Public Overridable Sub myMenuTodasColumnasSimple_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuTodasColumnasSimple.Click

        Try
            myDataGridView.SuspendLayout()
            Comun.ControlUX.EstablecerTodasColumnasLineaSimple(myDataGridView)
            myDataGridView.ResumeLayout()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, myForm, False)
        End Try

    End Sub

    Public Overridable Sub myMenuSeleccionarTodo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuSeleccionarTodo.Click

        Try
            myDataGridView.SelectAll()
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, myForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' Adds an unbound column named after the current column plus "-Porcentaje-", holding each
    ''' row's share of the column total, and places it right after that column. Unlike most
    ''' handlers, this one has no Try, so any exception reaches the caller.
    ''' </summary>
    Public Overridable Sub myMenuAñadirPorcentaje_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuAñadirPorcentaje.Click

        Dim myTotal As Decimal
        Dim myDataTable As DataTable = Nothing
        Dim myDataView As DataView = Nothing

        myDataGridView.SuspendLayout()
        myDataGridView.Columns.Add(myColumnaActual.Name & "-Porcentaje-", myColumnaActual.HeaderText & " %")

        ' A source that is neither a DataTable nor a DataView ends the handler at the Return
        ' below. The new column is already added but stays empty, and VistaModificada is not
        ' raised.
        If myDataSource IsNot Nothing Then
            myDataTable = TryCast(myDataSource, DataTable)
            If myDataTable Is Nothing Then
                myDataView = TryCast(myDataSource, DataView)
                If myDataView Is Nothing Then
                    Return
                End If
                myDataTable = myDataView.ToTable()
            End If
        End If

        ' When myDataSource is Nothing no table is found, the total stays 0 and every row receives
        ' 0.
        If myDataTable IsNot Nothing Then
            For Each myFila As DataRow In myDataTable.Rows
                myTotal = myTotal + CDec(Comun.Datos.IsNullOrNothing(myFila, myColumnaActual.DataPropertyName, 0))
            Next
        End If

        For Each myFilaGrid As DataGridViewRow In myDataGridView.Rows
            ' Each grid row's share is taken against a total summed over the data source rows.
            ' With a DataView, only the rows in the view are summed. Example: total 200, cell 50
            ' gives 25. A total of zero gives 0 for every row.
            myFilaGrid.Cells(myColumnaActual.Name & "-Porcentaje-").Value = If(myTotal = 0, 0D, CDec(Comun.Datos.IsNullOrNothing(myFilaGrid.Cells(myColumnaActual.Name).Value, 0)) * 100 / myTotal)
        Next

        ' DisplayIndex places the new column right after the source column on screen, whatever the
        ' current column order.
        myDataGridView.Columns(myColumnaActual.Name & "-Porcentaje-").DisplayIndex = myDataGridView.Columns(myColumnaActual.Name).DisplayIndex + 1
        myDataGridView.Columns(myColumnaActual.Name & "-Porcentaje-").DefaultCellStyle.Format = "N2"
        myDataGridView.Columns(myColumnaActual.Name & "-Porcentaje-").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        myDataGridView.Columns(myColumnaActual.Name & "-Porcentaje-").Resizable = DataGridViewTriState.True
        ' Same size-once-then-fix pattern as in the wrapping handler, applied to the new column.
        myDataGridView.Columns(myColumnaActual.Name & "-Porcentaje-").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        myDataGridView.Columns(myColumnaActual.Name & "-Porcentaje-").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        myDataGridView.ResumeLayout()

        RaiseEvent VistaModificada(sender, e)

    End Sub

    ''' <summary>
    ''' Hides the menu before asking, so it does not stay open over the confirmation box. Only
    ''' columns flagged VisibleEstado in the initial list are made visible again; unflagged ones
    ''' stay hidden. The submenu of per-column entries is cleared afterwards.
    ''' </summary>
    Public Overridable Sub myMenuMostrarColumnasOcultas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuMostrarColumnasOcultas.Click

        Try
            Me.Hide()
            If MsgBox("Si continua mostrará todas las columnas ocultas, ¿desea continuar?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Atención") = MsgBoxResult.Yes Then
                myDataGridView.SuspendLayout()
                For Each myColumnaInfo As ColumnaGridInfo In myListColumnasInicial
                    If myColumnaInfo.VisibleEstado Then
                        myColumnaInfo.Columna.Visible = True
                    End If
                Next
                myDataGridView.ResumeLayout()
                myMenuMostrarColumnasOcultas.DropDownItems.Clear()
                RaiseEvent VistaModificada(sender, e)
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, myForm)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the column dialog on a new list built from the initial column infos. If the dialog
    ''' reports the columns as saved, visibility is applied by position: entry i sets grid column i.
    ''' The initial list must therefore follow the grid's column order and not outnumber its
    ''' columns.
    ''' </summary>
    Public Overridable Sub myMenuMostrarOcultarColumnas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuMostrarOcultarColumnas.Click

        Dim myFormColumnas As New ColumnasGridForm
        Dim myLista As New List(Of ColumnaGridInfo)

        For Each myColumnaInfo As ColumnaGridInfo In myListColumnasInicial
            myLista.Add(myColumnaInfo)
        Next

        myFormColumnas.ListColumnas = myLista
        myFormColumnas.ShowDialog()

        If myFormColumnas.ColumnasGuardadas Then
            For i As Integer = 0 To myFormColumnas.ListColumnas.Count - 1
                myDataGridView.Columns(i).Visible = myFormColumnas.ListColumnas(i).Columna.Visible
            Next
        End If

    End Sub

    ''' <summary>
    ''' Lets the user choose columns, then loads the exporter type from Xporter.dll in GLOBAL_Ruta
    ''' at run time and calls ExportarSinFormato with the grid and the form title. Afterwards the
    ''' visibility the dialog recorded is put back by column position. On any failure it resumes
    ''' drawing, runs myMenuExportarExcelSinFormato_Click with the chosen columns still applied, and
    ''' only then restores the recorded visibility if the dialog had saved.
    ''' </summary>
    Private Sub myMenuExportarExcelSinExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuExportarExcelSinExcel.Click

        Dim myObjeto As Object = New Object
        ' Two elements, matching the exporter method's parameters: the grid, then the title.
        Dim myParametros(1) As Object
        Dim myTipo As Type = Nothing
        Dim myFormColumnas As ColumnasGridForm
        Dim myLista As List(Of ColumnaGridInfo)

        Try
            myFormColumnas = New ColumnasGridForm
            myLista = New List(Of ColumnaGridInfo)

            For Each myColumnaInfo As ColumnaGridInfo In myListColumnasInicial
                myLista.Add(myColumnaInfo)
            Next

            myFormColumnas.ListColumnas = myLista
            myFormColumnas.ShowDialog()

            If myFormColumnas.ColumnasGuardadas Then
                ' Here the data check comes after the dialog; the formatted export checks before
                ' showing it.
                If myDataSource Is Nothing Then
                    MsgBox("En el grid actual no existen datos para exportar.", MsgBoxStyle.Exclamation, "Exportar a Excel")
                    Return
                End If

                Comun.ControlUX.SuspendDrawing(myDataGridView)
                ' myTipo starts as Nothing and must come back set from this call. If it does not,
                ' the GetMethod call below throws and the Catch path runs.
                Comun.ControlUX.InstanciarObjetoSinReferencia(myObjeto, myTipo, String.Concat(GLOBAL_Ruta, "\Xporter.dll"), "xPorter")
                myParametros(0) = myDataGridView
                myParametros(1) = myForm.Text
                myTipo.GetMethod("ExportarSinFormato").Invoke(myObjeto, myParametros)

                For i As Integer = 0 To myFormColumnas.VisibilidadInicialColumnas.Length - 1
                    myDataGridView.Columns(i).Visible = myFormColumnas.VisibilidadInicialColumnas(i)
                Next

                ' Drawing resumes only after visibility is restored, so the temporary column
                ' choice is not repainted.
                Comun.ControlUX.ResumeDrawing(myDataGridView)
            End If

        Catch ex As Exception
            Comun.ControlUX.ResumeDrawing(myDataGridView)
            myMenuExportarExcelSinFormato_Click(sender, e)
            If myFormColumnas IsNot Nothing AndAlso myFormColumnas.ColumnasGuardadas AndAlso myFormColumnas.VisibilidadInicialColumnas IsNot Nothing Then
                For i As Integer = 0 To myFormColumnas.VisibilidadInicialColumnas.Length - 1
                    myDataGridView.Columns(i).Visible = myFormColumnas.VisibilidadInicialColumnas(i)
                Next
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as the plain export, but it checks for data before the dialog and calls
    ''' ExportarConFormato. On failure it resumes drawing and falls back to
    ''' myMenuExportarExcel_Click. This Catch does not restore column visibility.
    ''' </summary>
    Private Sub myMenuExportarExcelConFormatoSinExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuExportarExcelConFormatoSinExcel.Click

        Dim myObjeto As Object = New Object
        Dim myParametros(1) As Object
        Dim myTipo As Type = Nothing
        Dim myFormColumnas As ColumnasGridForm
        Dim myLista As List(Of ColumnaGridInfo)

        Try
            If myDataSource Is Nothing Then
                MsgBox("En el grid actual no existen datos para exportar.", MsgBoxStyle.Exclamation, "Exportar a Excel")
                Return
            End If

            myFormColumnas = New ColumnasGridForm
            myLista = New List(Of ColumnaGridInfo)

            For Each myColumnaInfo As ColumnaGridInfo In myListColumnasInicial
                myLista.Add(myColumnaInfo)
            Next

            myFormColumnas.ListColumnas = myLista
            myFormColumnas.ShowDialog()

            If myFormColumnas.ColumnasGuardadas Then
                Comun.ControlUX.SuspendDrawing(myDataGridView)
                Comun.ControlUX.InstanciarObjetoSinReferencia(myObjeto, myTipo, String.Concat(GLOBAL_Ruta, "\Xporter.dll"), "xPorter")
                myParametros(0) = myDataGridView
                myParametros(1) = myForm.Text
                myTipo.GetMethod("ExportarConFormato").Invoke(myObjeto, myParametros)

                For i As Integer = 0 To myFormColumnas.VisibilidadInicialColumnas.Length - 1
                    myDataGridView.Columns(i).Visible = myFormColumnas.VisibilidadInicialColumnas(i)
                Next

                Comun.ControlUX.ResumeDrawing(myDataGridView)
            End If

        Catch ex As Exception
            Comun.ControlUX.ResumeDrawing(myDataGridView)
            myMenuExportarExcel_Click(sender, e)
        End Try

    End Sub

    ' The grid's rows as a table, whether the grid is bound to a DataTable or to a DataView.
    Private Function TablaDelOrigen() As DataTable
        ' A DataView gives a new table holding only its rows, in view order. A DataTable is
        ' returned as the same instance. Nothing passes through CType as Nothing, and any other
        ' source type throws InvalidCastException.
        If TypeOf myDataSource Is DataView Then Return CType(myDataSource, DataView).ToTable()
        Return CType(myDataSource, DataTable)
    End Function

    ''' <summary>
    ''' Same pattern as grouping, for the user-exports form: a table copy, the grid, the host form's
    ''' title, ModoWebService for GalvaraFormBusqueda20 hosts, and one more DataSourceChanged
    ''' subscription per opening.
    ''' </summary>
    Public Overridable Sub myMenuExportacionesUsuario_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            If myDataGridView.Rows.Count = 0 Then
                MsgBox("No hay filas para agrupar.", MsgBoxStyle.Information, "Atención")
                Return
            End If

            Dim myFormularioExportaciones As New ExportacionesUsuarioModiForm
            myFormularioExportaciones.DataTableGeneral = TablaDelOrigen()
            myFormularioExportaciones.DataGridGeneral = myDataGridView
            myFormularioExportaciones.MdiParent = GLOBAL_FormularioPrincipalInstancia
            myFormularioExportaciones.NombreFormularioProcedencia = myForm.Text
            If TypeOf myForm Is GalvaraFormBusqueda20 Then myFormularioExportaciones.ModoWebService = (CType(myForm, GalvaraFormBusqueda20).TipoAccesoDatos = TipoAccesoDatosFormulario.Personalizado)
            AddHandler myDataGridView.DataSourceChanged, AddressOf myFormularioExportaciones.RecalculaResultadosNuevos
            myFormularioExportaciones.Show()

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, myForm, False)

        End Try

    End Sub


    ''' <summary>
    ''' Comparison that orders filters by screen position, top to bottom and then left to right,
    ''' usable with List.Sort. Every IFiltro passed in must be a Control, or the casts throw.
    ''' </summary>
    Private Shared Function OrdenarLista(ByVal filtro1 As IFiltro, ByVal filtro2 As IFiltro) As Integer

        Dim c1 As String
        Dim c2 As String
        Dim xx1, xx2, yy1, yy2 As String

        xx1 = CStr(CType(filtro1, Control).Location.X)
        yy1 = CStr(CType(filtro1, Control).Location.Y)
        xx2 = CStr(CType(filtro2, Control).Location.X)
        yy2 = CStr(CType(filtro2, Control).Location.Y)

        'Se añaden ceros por delante de las cadenas resultantes para que por 
        'su valor numérico se puedan comparar directamente.
        yy1 = yy1.PadLeft(5, CType("0", Char))
        ' Padding to five digits makes string order match numeric order only for coordinates from
        ' 0 to 99999.
        xx1 = xx1.PadLeft(5, CType("0", Char))
        yy2 = yy2.PadLeft(5, CType("0", Char))
        xx2 = xx2.PadLeft(5, CType("0", Char))

        'La posición se evalúa concatenando Y con X (de gran importancia el orden)
        c1 = String.Concat(yy1, "#", xx1)
        ' Y comes first in the key. A filter at X 30, Y 120 gives 00120#00030, and one at X 500, Y
        ' 80 gives 00080#00500. The second sorts first because it is higher on screen, even though
        ' it is further right.
        c2 = String.Concat(yy2, "#", xx2)

        Dim result As Integer = 0

        If c1 = c2 Then
            result = 0
        ElseIf c1 > c2 Then
            result = 1
        Else
            result = -1
        End If
        Return result
    End Function


End Class
