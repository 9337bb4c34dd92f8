' Builds the dynamic submenus of a grid context menu (saved groupings, stored reports and filter
' setups) from stored procedures keyed by the host form, and handles their clicks. Each loader
' clears its submenu, adds one item per returned row with the row id in Tag, then appends fixed
' management and creation entries. Click handlers read that id back from the clicked item's Tag
' and open child forms. Those forms receive the shared grid, its data source or the host form's
' name, so they work on what the user is viewing. Handlers that open grouping or report forms
' first refuse with a message when the grid has no rows.
Option Explicit On

Imports System.Data.SqlClient
Imports Recursos.Comun
Imports Recursos.Comun.ControlErrores
Imports Recursos.Comun.ControlUX

Partial Public Class MenuGrid
    Inherits ContextMenuStrip

#Region "Función privadas"

    ''' <summary>
    ''' Removes the marking entries (punteo, criterion and advanced punteo) from the context menu by
    ''' substring match on their text, so any item whose caption contains one of those phrases is
    ''' removed too.
    ''' </summary>
    Private Sub BorrarMenuMarcador()
        Try
            ' Items are collected first and removed in a second loop, because removing from Items
            ' while enumerating it with For Each would throw.
            Dim myDelete As New List(Of ToolStripItem)

            For Each itemMenu As ToolStripItem In Items
                If Not IsNothing(itemMenu) Then
                    If itemMenu.Text.Contains("Puntear") OrElse itemMenu.Text.Contains("Asignar criterio") OrElse itemMenu.Text.Contains("Asignar punteo avanzado") Then
                        myDelete.Add(itemMenu)
                    End If
                End If
            Next

            For Each menu As ToolStripItem In myDelete
                Items.Remove(menu)
            Next
        Catch ex As Exception
            Log(ex, myForm)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the selected grid lines with the punteo whose value is stored in the clicked item's
    ''' Tag. It does nothing when the host form is not a GalvaraFormBusqueda.
    ''' </summary>
    Private Sub AsignarPunteosMenu_Click(sender As Object, e As EventArgs)
        Try
            Dim myFormularioBusqueda As GalvaraFormBusqueda = TryCast(myForm, GalvaraFormBusqueda)
            Dim itemSeleccionado As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)

            If Not IsNothing(itemSeleccionado) AndAlso Not IsNothing(myFormularioBusqueda) Then
                myFormularioBusqueda.InformacionPunteos.MarcarLineasSeleccionadas(itemSeleccionado.Tag)
            End If
        Catch ex As Exception
            Log(ex, myForm)
        End Try
    End Sub

    Private Sub AsignarCriteriosMenu_Click(sender As Object, e As EventArgs)
        Try
            Dim myFormularioBusqueda As GalvaraFormBusqueda = TryCast(myForm, GalvaraFormBusqueda)
            Dim itemSeleccionado As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)

            If Not IsNothing(itemSeleccionado) AndAlso Not IsNothing(myFormularioBusqueda) Then
                myFormularioBusqueda.InformacionCriterios.MarcarLineasSeleccionadas(itemSeleccionado.Tag)
            End If
        Catch ex As Exception
            Log(ex, myForm)
        End Try
    End Sub

    ''' <summary>
    ''' Advanced punteos sit in a two-level submenu, so both the parent item's Tag and the clicked
    ''' item's Tag are passed. Invoking this from a top-level item would leave OwnerItem without the
    ''' expected Tag.
    ''' </summary>
    Private Sub AsignarPunteosAvanzadosMenu_Click(sender As Object, e As EventArgs)
        Try
            Dim myFormularioBusqueda As GalvaraFormBusqueda = TryCast(myForm, GalvaraFormBusqueda)
            Dim itemSeleccionado As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)

            If Not IsNothing(itemSeleccionado) AndAlso Not IsNothing(myFormularioBusqueda) Then
                myFormularioBusqueda.InformacionPunteosAvanzados.MarcarLineasSeleccionadas(itemSeleccionado.OwnerItem.Tag, itemSeleccionado.Tag)
            End If
        Catch ex As Exception
            Log(ex, myForm)
        End Try
    End Sub

#Region "Agrupados"

    ''' <summary>
    ''' Rebuilds the grouping submenu. With Completo False only the two fixed entries are added, not
    ''' the saved groupings. The early return on a missing connection happens before Clear, so the
    ''' submenu keeps whatever it held before.
    ''' </summary>
    Private Sub CargarMenuAgrupados(Optional Completo As Boolean = True)
        Try
            If IsNullOrNothing(GLOBAL_Conexion) Then Return
            myMenuAgrupar.DropDownItems.Clear()

            If Completo Then
                Dim myForm20 As GalvaraFormModi20 = TryCast(myForm, GalvaraFormModi20)

                Dim myAgrupados As DataTable
                If myForm20 IsNot Nothing Then
                    ' The lookup key is DescripcionInicial for GalvaraFormModi20 and Text
                    ' otherwise, the same choice Agrupado_Click and AgrupadoGestion_Click pass as
                    ' NombreFormularioProcedencia.
                    myAgrupados = Datos.Select("up_Agrupados_Select", "@Formulario", myForm20.DescripcionInicial)
                Else
                    myAgrupados = Datos.Select("up_Agrupados_Select", "@Formulario", myForm.Text)
                End If

                For Each RowAgrupados As DataRow In myAgrupados.Rows
                    ' Each saved grouping carries its IdAgrupado in Tag, which is what lets
                    ' Agrupado_Click open it for editing rather than as new.
                    Dim myItemAgrupado As New ToolStripMenuItem(RowAgrupados("Nombre").ToString, GLOBAL_ResourceManager.GetObject("Resumir16"), AddressOf Agrupado_Click)
                    myItemAgrupado.Tag = RowAgrupados("IdAgrupado")
                    myMenuAgrupar.DropDownItems.Add(myItemAgrupado)
                Next
            End If

            myMenuAgrupar.DropDownItems.Add("Gestión agrupados", GLOBAL_ResourceManager.GetObject("Servicio16"), AddressOf AgrupadoGestion_Click)
            ' "Nuevo agrupado" shares Agrupado_Click with the saved entries, but its Tag is
            ' Nothing, so the opened form gets no Id and starts a new grouping.
            myMenuAgrupar.DropDownItems.Add("Nuevo agrupado", GLOBAL_ResourceManager.GetObject("Nuevo16"), AddressOf Agrupado_Click)
        Catch ex As Exception
            Log(ex, myForm)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the grouping editor over the current grid data. If the data source is neither a
    ''' DataTable nor a DataView, it exits silently without showing anything.
    ''' </summary>
    Private Sub Agrupado_Click(sender As Object, e As EventArgs)
        Dim myAgrupado As AgrupadosNuevoModiForm
        Dim myDataTable As DataTable = Nothing

        If myDataGridView.Rows.Count = 0 Then
            MsgBox("No hay filas para agrupar.", MsgBoxStyle.Information, "Atención")
        Else
            myDataTable = TryCast(myDataSource, DataTable)
            If myDataTable Is Nothing Then
                Dim myDataView = TryCast(myDataSource, DataView)
                If myDataView IsNot Nothing Then
                    ' DataView.ToTable produces a new table holding only the view's visible rows
                    ' and current sort, so the editor works on what the user sees rather than on
                    ' the full underlying table.
                    myDataTable = myDataView.ToTable
                Else
                    Exit Sub
                End If
            End If

            myAgrupado = New AgrupadosNuevoModiForm
            If CType(sender, ToolStripMenuItem).Tag IsNot Nothing Then
                ' The Tag holds the IdAgrupado set in CargarMenuAgrupados. For example, Tag 12
                ' opens grouping 12, while the untagged "Nuevo agrupado" entry leaves Id unset.
                myAgrupado.Id = CInt(CType(sender, ToolStripMenuItem).Tag)
            End If

            Dim myForm20 As GalvaraFormModi20 = TryCast(myForm, GalvaraFormModi20)
            If myForm20 IsNot Nothing Then
                myAgrupado.NombreFormularioProcedencia = myForm20.DescripcionInicial
            Else
                myAgrupado.NombreFormularioProcedencia = myForm.Text
            End If
            myAgrupado.DataGridGeneral = myDataGridView
            myAgrupado.DataTableGeneral = myDataTable
            ' Removing before adding ensures this form's RecalculaResultadosNuevos is attached
            ' once, so the grouping recalculates when the grid is rebound.
            RemoveHandler myDataGridView.DataSourceChanged, AddressOf myAgrupado.RecalculaResultadosNuevos
            AddHandler myDataGridView.DataSourceChanged, AddressOf myAgrupado.RecalculaResultadosNuevos

            ' When the host form is an MDI child, the editor becomes a child of the main form.
            ' Otherwise it opens as a standalone window with its own taskbar button.
            If myForm.MdiParent IsNot Nothing Then
                myAgrupado.MdiParent = GLOBAL_FormularioPrincipalInstancia
            Else
                myAgrupado.ShowInTaskbar = True
            End If

            myAgrupado.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the grouping management form with the same data-source resolution and parent rules as
    ''' Agrupado_Click, but without an Id and without subscribing to DataSourceChanged.
    ''' </summary>
    Private Sub AgrupadoGestion_Click(sender As Object, e As EventArgs)
        Dim myAgrupados As AgrupadosForm
        Dim myDataTable As DataTable = Nothing

        If myDataGridView.Rows.Count = 0 Then
            MsgBox("No hay filas para agrupar.", MsgBoxStyle.Information, "Atención")
        Else
            myDataTable = TryCast(myDataSource, DataTable)
            If myDataTable Is Nothing Then
                Dim myDataView = TryCast(myDataSource, DataView)
                If myDataView IsNot Nothing Then
                    myDataTable = myDataView.ToTable
                Else
                    Exit Sub
                End If
            End If

            myAgrupados = New AgrupadosForm

            Dim myForm20 As GalvaraFormModi20 = TryCast(myForm, GalvaraFormModi20)
            If myForm20 IsNot Nothing Then
                myAgrupados.NombreFormularioProcedencia = myForm20.DescripcionInicial
            Else
                myAgrupados.NombreFormularioProcedencia = myForm.Text
            End If
            myAgrupados.DataGridGeneral = myDataGridView
            myAgrupados.DataTableGeneral = myDataTable

            If myForm.MdiParent IsNot Nothing Then
                myAgrupados.MdiParent = GLOBAL_FormularioPrincipalInstancia
            Else
                myAgrupados.ShowInTaskbar = True
            End If

            myAgrupados.Show()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only if every field stored for the grouping exists as a column of the current
    ''' data. For example, stored fields A and B against a table holding only A gives False. The
    ''' loop does not stop at the first miss. The function returns True when the data source is
    ''' neither a table nor a view, because the result was preset before that exit. It returns False
    ''' when any exception occurs.
    ''' </summary>
    Private Function VerificarExistenciaColumnas(idAgrupado As Integer) As Boolean
        Try
            VerificarExistenciaColumnas = True

            Dim myDataSourceTable As DataTable = TryCast(myDataSource, DataTable)
            If myDataSourceTable Is Nothing Then
                Dim myDataSourceView = TryCast(myDataSource, DataView)
                If myDataSourceView IsNot Nothing Then
                    myDataSourceTable = myDataSourceView.ToTable
                Else
                    Exit Function
                End If
            End If

            Dim myAgrupado = Datos.Select("up_Agrupados_Campos_Select", "@IdAgrupado", idAgrupado)
            For Each RowAgrupado As DataRow In myAgrupado.Rows
                If myDataSourceTable.Columns(RowAgrupado("CampoNombre").ToString) Is Nothing Then
                    VerificarExistenciaColumnas = False
                End If
            Next
        Catch ex As Exception
            LogModulo(ex, Me)
            VerificarExistenciaColumnas = False
        End Try
    End Function

#End Region

#Region "Informes personalizados"

    ''' <summary>
    ''' Rebuilds the stored-report submenu, keyed always by myForm.Text. The query runs before the
    ''' Completo check, so if it throws, the method returns before Clear and the submenu is left as
    ''' it was, even when only the fixed entries were requested.
    ''' </summary>
    Private Sub CargarMenuInformesGenerados(Optional Completo As Boolean = True)
        Try
            Dim myInformes As New DataTable

            Try
                myInformes = Datos.Select("up_InformesGenerados_Select", "@Formulario", myForm.Text)
            Catch ex As Exception
                Return
            End Try

            myMenuInformeGenerado.DropDownItems.Clear()

            If Completo Then
                For Each RowInformes As DataRow In myInformes.Rows
                    Dim myItemAgrupado As New ToolStripMenuItem(RowInformes("Nombre").ToString, GLOBAL_ResourceManager.GetObject("Resumir16"), AddressOf InformeGenerado_Click)
                    myItemAgrupado.Tag = RowInformes("IdInformeGenerado")
                    myMenuInformeGenerado.DropDownItems.Add(myItemAgrupado)
                Next
            End If

            myMenuInformeGenerado.DropDownItems.Add("Gestión de informes", GLOBAL_ResourceManager.GetObject("Servicio16"), AddressOf InformeGeneradoGestion_Click)
            ' "Nuevo informe" goes through NuevoInforme, which first asks which kind of report to
            ' create.
            myMenuInformeGenerado.DropDownItems.Add("Nuevo informe", GLOBAL_ResourceManager.GetObject("Nuevo16"), AddressOf NuevoInforme)

        Catch ex As Exception
            Log(ex, myForm)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the report-type selector modally. A TipoFormulario of 1 opens the generated-report
    ''' editor and 2 opens the personalised one. Any other value, such as closing the selector
    ''' without choosing, opens nothing. The selection is read before Dispose.
    ''' </summary>
    Private Sub NuevoInforme(sender As Object, e As EventArgs)
        Dim mySelectorInformes As New SelectorInformes
        mySelectorInformes.ShowDialog()

        If mySelectorInformes.TipoFormulario = 1 Then
            NuevoInformeGenerado_Click(sender, e)
        ElseIf mySelectorInformes.TipoFormulario = 2 Then
            InformeGeneradoPersonalizado_Click(sender, e)
        End If
        mySelectorInformes.Dispose()
    End Sub

    ''' <summary>
    ''' Loads one stored report by the IdInformeGenerado kept in the clicked item's Tag and shows it
    ''' over the grid, using the serialized layout from the Informe column.
    ''' </summary>
    Private Sub InformeGenerado_Click(sender As Object, e As EventArgs)
        Dim myInformeGenerado As VisualizadorActiveReportForm
        Dim myRow As DataRow

        Dim myId As Integer

        If myDataGridView.Rows.Count = 0 Then
            MsgBox("No hay filas para el informe.", MsgBoxStyle.Information, "Atención")
        Else
            myId = CType(CType(sender, ToolStripMenuItem).Tag, Integer)
            myRow = Datos.SelectRegistro("up_InformesGenerados_Select", "@IdInformeGenerado", myId)

            myInformeGenerado = New VisualizadorActiveReportForm
            myInformeGenerado.myDataGrid = myDataGridView
            myInformeGenerado.myReportGenerado = CType(myRow("Informe"), Byte())

            ' Both flags are switched on only when the stored value reads as 1, and are otherwise
            ' left at the viewer's default.
            If CType(IsNullOrNothing(myRow("MostrarSoloSeleccionados"), 0), Integer) = 1 Then
                myInformeGenerado.MostrarSoloSeleccionados = True
            End If

            If CType(IsNullOrNothing(myRow("GuardadoNuevoMetodo"), 0), Integer) = 1 Then
                myInformeGenerado.GuardadoNuevoMetodo = True
            End If

            ' Unlike the grouping forms, the report viewer is always made an MDI child of the main
            ' form, whether or not the host form is one.
            myInformeGenerado.MdiParent = GLOBAL_FormularioPrincipalInstancia
            myInformeGenerado.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens report management for this host form, identified by myForm.Text, the same key used to
    ''' load the report submenu.
    ''' </summary>
    Private Sub InformeGeneradoGestion_Click(sender As Object, e As EventArgs)
        Dim myInforme As InformesGeneradosForm

        If myDataGridView.Rows.Count = 0 Then
            MsgBox("No hay filas para agrupar.", MsgBoxStyle.Information, "Atención")
        Else
            myInforme = New InformesGeneradosForm

            myInforme.NombreFormularioProcedencia = myForm.Text
            myInforme.DataGridGeneral = myDataGridView

            myInforme.MdiParent = GLOBAL_FormularioPrincipalInstancia
            myInforme.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the editor for a new generated report bound to the current grid. It is reached through
    ''' NuevoInforme when the selector returns 1.
    ''' </summary>
    Private Sub NuevoInformeGenerado_Click(sender As Object, e As EventArgs)
        Dim myInforme As InformesGeneradosModiForm

        If myDataGridView.Rows.Count = 0 Then
            MsgBox("No hay filas para agrupar.", MsgBoxStyle.Information, "Atención")
        Else
            myInforme = New InformesGeneradosModiForm

            myInforme.NombreFormularioProcedencia = myForm.Text
            myInforme.myDataGrid = myDataGridView

            myInforme.MdiParent = GLOBAL_FormularioPrincipalInstancia
            myInforme.Show()
        End If

    End Sub

    ''' <summary>
    ''' Opens the editor for a new personalised report, defaulting its title to the host form's
    ''' caption. It is reached through NuevoInforme when the selector returns 2.
    ''' </summary>
    Private Sub InformeGeneradoPersonalizado_Click(sender As Object, e As EventArgs)
        Dim myInforme As InformesGeneradosPersonalizadosModiForm

        If myDataGridView.Rows.Count = 0 Then
            MsgBox("No hay filas para agrupar.", MsgBoxStyle.Information, "Atención")
        Else
            myInforme = New InformesGeneradosPersonalizadosModiForm

            myInforme.NombreFormularioProcedencia = myForm.Text
            myInforme.Titulo = myForm.Text
            myInforme.myDataGrid = myDataGridView

            myInforme.MdiParent = GLOBAL_FormularioPrincipalInstancia
            myInforme.Show()
        End If

    End Sub

#End Region

#Region "Filtros"

    ''' <summary>
    ''' Rebuilds the filter-setup submenu for the current identity. The form key is the 2.0 search
    ''' form's Name when one is present, and otherwise the basic search form's Name. A failing query
    ''' exits before Clear, leaving the previous items.
    ''' </summary>
    Private Sub CargarMenuFiltros()
        Dim myFiltros As New DataTable

        Try
            Try
                If myFormularioBusqueda20 IsNot Nothing Then
                    myFiltros = Datos.Select("up_ConfiguracionFiltrosCabecera_Select", "@FormularioNombre", myFormularioBusqueda20.Name, "@IdIdentidad", GLOBAL_IdIdentidad)
                Else
                    myFiltros = Datos.Select("up_ConfiguracionFiltrosCabecera_Select", "@FormularioNombre", myFormularioBusqueda.Name, "@IdIdentidad", GLOBAL_IdIdentidad)
                End If
            Catch ex As Exception
                Exit Sub
            End Try

            myMenuFiltros.DropDownItems.Clear()

            For Each RowFiltro As DataRow In myFiltros.Rows
                Dim myItemFiltro As New ToolStripMenuItem(RowFiltro("NombrePredeterminado").ToString, GLOBAL_ResourceManager.GetObject("Resumir16"), AddressOf ConfiguracionFiltros_Click)
                ' The IdConfiguracionFiltroCabecera stored here is read back by
                ' ConfiguracionFiltros_Click to apply that setup.
                myItemFiltro.Tag = RowFiltro("IdConfiguracionFiltroCabecera")
                myMenuFiltros.DropDownItems.Add(myItemFiltro)
            Next

            myMenuFiltros.DropDownItems.Add("Gestión de configuración de filtros", GLOBAL_ResourceManager.GetObject("Servicio16"), AddressOf ConfiguracionFiltrosGestion_Click)
            myMenuFiltros.DropDownItems.Add("Nueva configuración de filtros", GLOBAL_ResourceManager.GetObject("Nuevo16"), AddressOf NuevoFiltro)
        Catch ex As Exception
            Log(ex, myForm)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a filter setup through a modal editor and then saves the current filter values into
    ''' it. The Id is read before Dispose. An Id of 0 means nothing was created, so nothing is
    ''' saved.
    ''' </summary>
    Private Sub NuevoFiltro(sender As Object, e As EventArgs)
        Try
            Dim myId As Integer
            Dim myConfiguracionFiltrosModiForm As New ConfiguracionFiltrosModiForm

            ' Needs a GalvaraFormBusqueda20 host; myFormularioBusqueda20 must be set.
            myConfiguracionFiltrosModiForm.Formulario = myFormularioBusqueda20.Text
            myConfiguracionFiltrosModiForm.FormularioNombre = myFormularioBusqueda20.Name

            myConfiguracionFiltrosModiForm.ShowDialog()
            myId = myConfiguracionFiltrosModiForm.Id
            myConfiguracionFiltrosModiForm.Dispose()

            If myId = 0 Then Exit Sub

            GuardarConfiguracionFiltros(myId)
        Catch ex As Exception
            LogModulo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the filter setup whose id is in the clicked item's Tag to the search form's filter
    ''' controls.
    ''' </summary>
    Private Sub ConfiguracionFiltros_Click(sender As Object, e As EventArgs)
        Dim myId As Integer

        myId = CInt(CType(sender, ToolStripMenuItem).Tag)
        ' The setup is applied to the basic filter box, and to the advanced panel of a 2.0 search
        ' form only when that panel exists and holds controls.
        CargarConfiguracionFiltros(myFormularioBusqueda.GroupBoxFiltros, myId)

        If myFormularioBusqueda20 IsNot Nothing AndAlso myFormularioBusqueda20.myPanelBusquedaAvanzada IsNot Nothing AndAlso myFormularioBusqueda20.myPanelBusquedaAvanzada.Controls.Count > 0 Then
            CargarConfiguracionFiltros(myFormularioBusqueda20.myPanelBusquedaAvanzada, myId)
        End If

    End Sub

    ''' <summary>
    ''' Opens filter-setup management for the 2.0 search form. Passing Me as MenuGridFormulario
    ''' gives the management form a reference back to this menu.
    ''' </summary>
    Private Sub ConfiguracionFiltrosGestion_Click(sender As Object, e As EventArgs)
        Dim myResultados As ConfiguracionFiltrosForm

        Try
            myResultados = New ConfiguracionFiltrosForm

            myResultados.Formulario = myFormularioBusqueda20.Text
            myResultados.FormularioNombre = myFormularioBusqueda20.Name
            myResultados.MenuGridFormulario = Me

            myResultados.MdiParent = GLOBAL_FormularioPrincipalInstancia
            myResultados.Show()
        Catch ex As Exception
            LogModulo(ex)
        End Try
    End Sub

#End Region

#End Region

End Class
