' Loads a saved filter configuration into the filter controls of a search form, saves the checked
' filters back through stored procedures, and builds the submenu for the "generador de envíos"
' forms. Saving writes each filter's value as text, such as "desde-hasta" or "index-list", and
' loading splits that text again, so both sides must keep the same format. After saving, the rows
' for this header, form and user are refreshed in the shared GLOBAL_ConfiguracionFiltros table.
' The filters menu is built only once, on the first hover, while the envíos submenu is rebuilt
' from GLOBAL_GeneradorEnvios on every hover.
Imports System.Windows.Forms
Imports Recursos.Comun
Imports System.Data
Imports System.Collections.Generic
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.Datos
Imports System.Linq

Partial Public Class MenuGrid
    Inherits ContextMenuStrip


#Region "Filtros"

    ''' <summary>
    ''' Applies the configuration stored for IdConfiguracionFiltroCabecera to the filter controls
    ''' directly inside the given container. It then reads the header row and applies its display
    ''' options to the search form. Each error is logged except a failed header read, which exits
    ''' quietly and keeps the filter values already applied.
    ''' </summary>
    Private Sub CargarConfiguracionFiltros(ByVal groupBox As Windows.Forms.Control, ByVal IdConfiguracionFiltroCabecera As Integer)
        Try
            ' An Integer used as a condition is True for any non-zero value, so IdFiltro is only
            ' assigned for a real header id, on a 2.0 search form.
            If IdConfiguracionFiltroCabecera AndAlso myFormularioBusqueda20 IsNot Nothing Then myFormularioBusqueda20.IdFiltro = IdConfiguracionFiltroCabecera

            Dim myDataTable As DataTable
            Try
                ' If the read fails or returns Nothing, the method exits before any control is
                ' changed, so the form keeps its current filters.
                myDataTable = Comun.Datos.Select("up_ConfiguracionFiltros_Select", "@IdConfiguracionFiltroCabecera ", IdConfiguracionFiltroCabecera)
            Catch ex As Exception
                LogModulo(ex)
                Exit Sub
            End Try
            If myDataTable Is Nothing Then Exit Sub

            ' First pass: each enabled filter whose checkbox is also enabled is unchecked, so a
            ' filter with no saved row ends up unchecked. A disabled filter keeps its state.
            For Each Control As Windows.Forms.Control In groupBox.Controls
                If Control IsNot Nothing AndAlso TypeOf Control Is FiltroBase AndAlso CType(Control, FiltroBase).Enabled AndAlso CType(Control, FiltroBase).CheckBox.Enabled() Then
                    CType(Control, FiltroBase).Checked = False
                End If
            Next

            ' Each saved row is matched to the first control whose Name equals NombreFiltro, and
            ' Exit For stops the search there. The case is picked by the lowercased runtime type
            ' name, so a control whose type is not listed is matched but left unchanged.
            For Each dtrFila As DataRow In myDataTable.Rows
                For Each Control As Windows.Forms.Control In groupBox.Controls
                    If Control IsNot Nothing AndAlso Control.Name = CStr(dtrFila("NombreFiltro")) Then
                        Select Case LCase(Control.GetType().Name)
                            Case "filtrobuscar"
                                CType(Control, FiltroBuscar).Checked = True
                                ' TextoTextBox is assigned again after Valor, so the saved text is
                                ' the last value written to the control.
                                CType(Control, FiltroBuscar).TextoTextBox = dtrFila("ValorTexto")
                                CType(Control, FiltroBuscar).Valor = dtrFila("ValorId")
                                CType(Control, FiltroBuscar).TextoTextBox = dtrFila("ValorTexto")

                            Case "filtrocombo", "filtrocombosociedad"
                                CType(Control, FiltroCombo).Checked = True
                                CType(Control, FiltroCombo).Valor = CInt(dtrFila("ValorId"))

                            Case "filtrodate"
                                CType(Control, FiltroDate).Checked = True
                                ' ValorTexto holds either a date or an initial-day setting, in the
                                ' same way save writes it. A date becomes Valor and resets
                                ' DiaInicial to SinAsignar. Any other text is converted to
                                ' TipoDiaInicial.
                                If IsDate(dtrFila("ValorTexto")) Then
                                    CType(Control, FiltroDate).Valor = dtrFila("ValorTexto")
                                    CType(Control, FiltroDate).DiaInicial = DateTimePickerI.TipoDiaInicial.SinAsignar
                                Else
                                    CType(Control, FiltroDate).DiaInicial = dtrFila("ValorTexto")
                                End If

                            Case "filtronumeric"
                                CType(Control, FiltroNumeric).Checked = True
                                CType(Control, FiltroNumeric).Valor = dtrFila("ValorTexto")

                            Case "filtrotext"
                                CType(Control, FiltroText).Checked = True
                                CType(Control, FiltroText).Valor = dtrFila("ValorTexto")

                            Case "filtrolist"
                                CType(Control, FiltroList).Checked = True
                                ' The list is cleared, then each comma-separated piece is assigned
                                ' to SelectedValue in order. For example, "3,7" assigns "3" and
                                ' then "7".
                                CType(Control, FiltroList).ListBox.BorrarValor()
                                For Each valor As String In Split(dtrFila("ValorTexto"), ",")
                                    CType(Control, FiltroList).ListBox.SelectedValue = valor
                                Next

                            Case "filtrodatedesdehasta"
                                CType(Control, FiltroDateDesdeHasta).Checked = True
                                ' The text is split at its first dash: Left keeps the characters
                                ' before it and Right keeps those after it. For example, "A-B"
                                ' gives InStr 2 and Len 3, so Left(…,1) = "A" and Right(…,1) =
                                ' "B". Text with no dash makes Left receive -1, which raises an
                                ' error that the outer Catch logs, and the remaining rows are then
                                ' not applied.
                                If IsDate(Strings.Left(dtrFila("ValorTexto"), (InStr(dtrFila("ValorTexto"), "-") - 1))) Then
                                    CType(Control, FiltroDateDesdeHasta).ValorDesde = Strings.Left(dtrFila("ValorTexto"), (InStr(dtrFila("ValorTexto"), "-") - 1))
                                    CType(Control, FiltroDateDesdeHasta).DiaInicialDesde = DateTimePickerI.TipoDiaInicial.SinAsignar
                                Else
                                    CType(Control, FiltroDateDesdeHasta).DiaInicialDesde = Strings.Left(dtrFila("ValorTexto"), (InStr(dtrFila("ValorTexto"), "-") - 1))
                                End If
                                ' The "hasta" half is handled like the "desde" half: a date goes
                                ' to ValorHasta and any other text to DiaInicialHasta.
                                If IsDate(Strings.Right(dtrFila("ValorTexto"),
                                              Len(dtrFila("ValorTexto")) - InStr(dtrFila("ValorTexto"), "-"))) Then
                                    CType(Control,
                                          FiltroDateDesdeHasta).
                                        ValorHasta = Strings.Right(dtrFila("ValorTexto"),
                                                           Len(dtrFila("ValorTexto")) -
                                                           InStr(dtrFila("ValorTexto"), "-"))
                                    CType(Control, FiltroDateDesdeHasta).DiaInicialHasta = DateTimePickerI.TipoDiaInicial.SinAsignar
                                Else
                                    CType(Control,
                                          FiltroDateDesdeHasta).
                                        DiaInicialHasta = Strings.Right(dtrFila("ValorTexto"),
                                                                Len(dtrFila("ValorTexto")) -
                                                                InStr(dtrFila("ValorTexto"), "-"))
                                End If

                            Case "filtromestrimestre"
                                CType(Control, FiltroMesTrimestre).Checked = True
                                ' The format is "index-list". For example, "1-2,3" selects combo
                                ' index 1 and passes "2,3" to PonerValor with a comma separator.
                                ' It mirrors the CreaListaEnteros output written on save.
                                CType(Control, FiltroMesTrimestre).ComboBox.SelectedIndex = Strings.Left(dtrFila("ValorTexto"), (InStr(dtrFila("ValorTexto"), "-") - 1))
                                Dim valor As String = Strings.Right(dtrFila("ValorTexto"), (Len(dtrFila("ValorTexto")) - (InStr(dtrFila("ValorTexto"), "-"))))
                                PonerValor(valor, CType(Control, FiltroMesTrimestre).ListBox, ",")
                        End Select

                        Exit For
                    End If
                Next
            Next

            Dim row As DataRow
            Try
                ' A failure here exits without logging. The filter values applied above stay in
                ' place.
                row = SelectRegistro("up_ConfiguracionFiltrosCabecera_Select", "@IdConfiguracionFiltroCabecera", IdConfiguracionFiltroCabecera)
            Catch ex As Exception
                Exit Sub
            End Try
            ' The display options are those of a 2.0 search form.
            If row IsNot Nothing AndAlso myFormularioBusqueda20 IsNot Nothing Then
                ' VisualizarFiltro and BuscarAlInicio act only when exactly 1. The other three are
                ' converted to Boolean, so any non-zero value counts as True.
                Dim VisualizarFiltro As Integer = IsNullOrNothing(row("VisualizarFiltro"), 0)
                Dim BuscarAlInicio As Integer = IsNullOrNothing(row("BuscarAlInicio"), 0)
                Dim OcultarBarra As Boolean = IsNullOrNothing(row("OcultarBarra"), 0)
                Dim OcultarMenus As Boolean = IsNullOrNothing(row("OcultarMenus"), 0)
                Dim AjustarGrid As Boolean = IsNullOrNothing(row("AjustarGrid"), 0)

                ' Filtrar is called before Busqueda.
                If VisualizarFiltro = 1 Then myFormularioBusqueda20.Filtrar(Nothing, Nothing)
                If BuscarAlInicio = 1 Then myFormularioBusqueda20.Busqueda()
                ' The toolbar and menus are always set one way or the other, so a header with the
                ' flag off makes them visible again. AjustarGrid is called only when the flag is
                ' True, so False leaves the grid as it was.
                If OcultarBarra = True Then
                    myFormularioBusqueda20.CambiarVisibilidadToolStrip(False)
                Else
                    myFormularioBusqueda20.CambiarVisibilidadToolStrip(True)
                End If

                If OcultarMenus = True Then
                    myFormularioBusqueda20.CambiarVisibilidadMenus(False)
                Else
                    myFormularioBusqueda20.CambiarVisibilidadMenus(True)
                End If

                If AjustarGrid = True Then
                    myFormularioBusqueda20.AjustarGrid(AjustarGrid)
                End If
            End If
        Catch ex As Exception
            LogModulo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the whole saved configuration for this header. All its rows are deleted first, then
    ''' one row is inserted for each checked filter. If the delete fails, nothing is inserted. If an
    ''' insert fails, the Catch logs it, and the rows inserted before the failure remain.
    ''' </summary>
    Public Sub GuardarConfiguracionFiltros(ByVal IdConfiguracionFiltroCabecera As Integer)
        Dim lstFiltros As New List(Of IFiltro)
        Dim dtbDatosOrigen As DataTable
        Try
            Execute("up_ConfiguracionFiltros_Delete", "@IdConfiguracionFiltroCabecera", IdConfiguracionFiltroCabecera)
        Catch ex As Exception
            Log(ex, Me.myForm)
            Exit Sub
        End Try

        Try

            ' Checked filters from the filter group box are collected and sorted with
            ' OrdenarLista. Those from the advanced search panel are appended after them,
            ' unsorted.
            For Each Control As Windows.Forms.Control In myFormularioBusqueda20.GroupBoxFiltros.Controls
                Dim myFiltro As IFiltro = TryCast(Control, IFiltro)
                If myFiltro IsNot Nothing AndAlso myFiltro.CheckBox.Checked Then
                    lstFiltros.Add(myFiltro)
                End If
            Next
            lstFiltros.Sort(AddressOf OrdenarLista)

            If myFormularioBusqueda20.myPanelBusquedaAvanzada IsNot Nothing Then
                For Each Control As Windows.Forms.Control In myFormularioBusqueda20.myPanelBusquedaAvanzada.Controls
                    Dim myFiltro As IFiltro = TryCast(Control, IFiltro)
                    If myFiltro IsNot Nothing AndAlso myFiltro.CheckBox.Checked Then
                        lstFiltros.Add(myFiltro)
                    End If
                Next
            End If

            ' Every insert carries the form name, control name, identity and header id. The
            ' type-specific block adds ValorId, ValorTexto and NombreParametro. A filter of an
            ' unlisted type is still inserted, with only the common parameters.
            For Each Control As IFiltro In lstFiltros
                Dim oPars As New GestorParametros
                oPars.Add("@Formulario", myFormularioBusqueda20.Name)
                oPars.Add("@NombreFiltro", CType(Control, Windows.Forms.Control).Name)
                oPars.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                oPars.Add("@IdConfiguracionFiltroCabecera", IdConfiguracionFiltroCabecera)
                Select Case LCase(Control.GetType().Name)
                    Case "filtrobuscar"
                        oPars.Add("@ValorId", CType(Control, FiltroBuscar).Valor)
                        oPars.Add("@ValorTexto", CType(Control, FiltroBuscar).TextoTextBox)
                        oPars.Add("@NombreParametro", CType(Control, FiltroBuscar).NombreParametro)
                    Case "filtrocombo", "filtrocombosociedad"
                        oPars.Add("@ValorId", CType(Control, FiltroCombo).Valor)
                        oPars.Add("@NombreParametro",
                                  CType(Control,
                                        FiltroCombo).NombreParametro)
                    Case "filtrodate"
                        ' One text field holds either the initial-day setting or, when that is
                        ' SinAsignar, the date value. On load, IsDate tells the two apart. IIf
                        ' evaluates both branches before choosing one.
                        oPars.Add("@ValorTexto",
                                  CStr(IIf(CType(Control, FiltroDate).DiaInicial = DateTimePickerI.TipoDiaInicial.SinAsignar,
                                      CType(Control, FiltroDate).Valor, CType(Control, FiltroDate).DiaInicial)))
                        oPars.Add("@NombreParametro",
                                  CType(Control,
                                        FiltroDate).NombreParametro)
                    Case "filtronumeric"
                        oPars.Add("@ValorTexto", CType(Control, FiltroNumeric).Valor)
                        oPars.Add("@NombreParametro",
                                  CType(Control,
                                        FiltroNumeric).NombreParametro)

                    Case "filtrotext"
                        oPars.Add("@ValorTexto", CType(Control, FiltroText).Valor)
                        oPars.Add("@NombreParametro",
                                  CType(Control,
                                        FiltroText).NombreParametro)
                    Case "filtrolist"
                        oPars.Add("@ValorTexto", CType(Control, FiltroList).Valor)
                        oPars.Add("@NombreParametro",
                                  CType(Control,
                                        FiltroList).NombreParametro)

                    Case "filtrodatedesdehasta"
                        ' Each half is chosen like the single date above and joined with a dash.
                        ' NombreParametro joins the two parameter names the same way. On load, the
                        ' text is split at the first dash.
                        oPars.Add("@ValorTexto",
                                  CStr(IIf(CType(Control, FiltroDateDesdeHasta).DiaInicialDesde = DateTimePickerI.TipoDiaInicial.SinAsignar,
                                      CType(Control, FiltroDateDesdeHasta).ValorDesde,
                                      CType(Control, FiltroDateDesdeHasta).DiaInicialDesde)) & "-" &
                                  CStr(IIf(CType(Control, FiltroDateDesdeHasta).DiaInicialHasta = DateTimePickerI.TipoDiaInicial.SinAsignar,
                                      CType(Control, FiltroDateDesdeHasta).ValorHasta,
                                      CType(Control, FiltroDateDesdeHasta).DiaInicialHasta)))
                        oPars.Add("@NombreParametro",
                                  CType(Control, FiltroDateDesdeHasta).NombreParametroDesde & "-" & CType(Control,
                                                                                                          FiltroDateDesdeHasta).NombreParametroHasta)
                    Case "filtromestrimestre"
                        ' The value is written as combo index, a dash, then the comma list of the
                        ' list box. The parameter name is the month name when the index is 0 and
                        ' the quarter name otherwise.
                        oPars.Add("@ValorTexto",
                                  CType(Control,
                                        FiltroMesTrimestre).ComboBox.SelectedIndex & "-" &
                                  CreaListaEnteros(
                                      CType(Control,
                                            FiltroMesTrimestre).
                                          ListBox, ","))
                        oPars.Add("@NombreParametro",
                                  IIf(CType(Control,
                                            FiltroMesTrimestre).ComboBox.SelectedIndex = 0,
                                      CType(Control, FiltroMesTrimestre).NombreParametroMes,
                                      CType(Control, FiltroMesTrimestre).NombreParametroTrimestre))
                End Select
                Execute("up_ConfiguracionFiltros_Insert", oPars)
            Next

            ' The message appears only when something was saved. With no checked filters, the
            ' delete above has still run, so the configuration is left empty without notice.
            If lstFiltros.Count > 0 Then MsgBox("Configuración filtros guardada correctamente.", MsgBoxStyle.Information, "Guardar configuración filtros.")

            ' The rows just written are read back so the cached table can be refreshed from what
            ' the database holds.
            dtbDatosOrigen = Comun.Datos.Select("up_ConfiguracionFiltros_Select", "@IdConfiguracionFiltroCabecera", IdConfiguracionFiltroCabecera)
            ' The in-memory copy for this header, form and user is refreshed from the database. Rows
            ' already marked Deleted are skipped because their fields can no longer be read. If
            ' the global table is Nothing, there is no cached copy to refresh.
            If GLOBAL_ConfiguracionFiltros IsNot Nothing Then
                For i As Integer = 0 To GLOBAL_ConfiguracionFiltros.Rows.Count - 1
                    If GLOBAL_ConfiguracionFiltros.Rows(i).RowState <> DataRowState.Deleted AndAlso CStr(GLOBAL_ConfiguracionFiltros.Rows(i)("Formulario")) = myFormularioBusqueda20.Name AndAlso CInt(GLOBAL_ConfiguracionFiltros.Rows(i)("IdIdentidad")) = GLOBAL_IdIdentidad AndAlso CInt(GLOBAL_ConfiguracionFiltros.Rows(i)("IdConfiguracionFiltroCabecera")) = IdConfiguracionFiltroCabecera Then
                        GLOBAL_ConfiguracionFiltros.Rows(i).Delete()
                    End If
                Next
                ' ImportRow copies each fresh row into the cached table next to the rows marked
                ' deleted above.
                For Each fila As DataRow In dtbDatosOrigen.Rows
                    GLOBAL_ConfiguracionFiltros.ImportRow(fila)
                Next
            End If

        Catch ex As Exception
            Log(ex, Me.myForm)
        End Try

    End Sub
#End Region

#Region "Menú filtros"

    ''' <summary>
    ''' The filters menu is loaded on the first hover only, because bCargarFiltros is cleared
    ''' afterwards whatever the outcome. A form that is not a 2.0 search form, or one with
    ''' Personalizado data access, loads nothing and still clears the flag.
    ''' </summary>
    Private Sub myMenuFiltros_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myMenuFiltros.MouseEnter

        If Not bCargarFiltros Then
            Exit Sub
        End If

        ' This local has the same name as the field, so the field is neither read nor changed
        ' here.
        Dim myFormularioBusqueda20 As GalvaraFormBusqueda20 = TryCast(myForm, GalvaraFormBusqueda20)

        If myFormularioBusqueda20 IsNot Nothing AndAlso myFormularioBusqueda20.TipoAccesoDatos <> TipoAccesoDatosFormulario.Personalizado Then
            CargarMenuFiltros()
        End If

        bCargarFiltros = False

    End Sub

#End Region

#Region "Generador de envíos"

    ''' <summary>
    ''' Unlike the filters menu, this submenu is rebuilt on every hover, so changes to
    ''' GLOBAL_GeneradorEnvios show up at once.
    ''' </summary>
    Private Sub myMenuGeneradorEnvios_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myMenuGeneradorEnvios.MouseEnter
        CargarMenuEnvios()
    End Sub

    Private Sub CargarMenuEnvios()

        Try
            ' Clearing first keeps repeated hovers from duplicating the entries.
            myMenuGeneradorEnvios.DropDownItems.Clear()

            Dim myMenu As ToolStripMenuItem

            ' The shared DefaultView is filtered to this form's name and sorted by IdTipo. ToTable
            ' takes a snapshot to loop over, and the filter and sort are reset afterwards so other
            ' users of the view see the whole table. An exception before the reset skips it.
            GLOBAL_GeneradorEnvios.DefaultView.RowFilter = "NombreFormulario = '" & Me.myForm.Name & "'"
            GLOBAL_GeneradorEnvios.DefaultView.Sort = "IdTipo"

            For Each row As DataRow In GLOBAL_GeneradorEnvios.DefaultView.ToTable.Rows
                ' The icon depends on the send type, and any unknown type gets the same icon as
                ' Insercion.
                Select Case CType(row("IdTipo"), Integer)
                    Case TipoEnvio.Insercion
                        myMenu = New ToolStripMenuItem(row("Nombre").ToString, GLOBAL_ResourceManager.GetObject("Nuevo16"), AddressOf Envio_Click)
                    Case TipoEnvio.Modificacion
                        myMenu = New ToolStripMenuItem(row("Nombre").ToString, GLOBAL_ResourceManager.GetObject("Modificar16"), AddressOf Envio_Click)
                    Case TipoEnvio.Eliminacion
                        myMenu = New ToolStripMenuItem(row("Nombre").ToString, GLOBAL_ResourceManager.GetObject("CheckNo16"), AddressOf Envio_Click)
                    Case Else
                        myMenu = New ToolStripMenuItem(row("Nombre").ToString, GLOBAL_ResourceManager.GetObject("Nuevo16"), AddressOf Envio_Click)
                End Select
                ' Tag keeps IdGeneradorEnvio, which Envio_Click reads to open that entry.
                myMenu.Tag = row("IdGeneradorEnvio")
                myMenuGeneradorEnvios.DropDownItems.Add(myMenu)
            Next

            GLOBAL_GeneradorEnvios.DefaultView.RowFilter = String.Empty
            GLOBAL_GeneradorEnvios.DefaultView.Sort = String.Empty

            ' Two fixed items follow the list. "Nuevo envío" also uses Envio_Click but has no Tag,
            ' so the opened form gets no Id.
            myMenuGeneradorEnvios.DropDownItems.Add("Gestión de evíos", GLOBAL_ResourceManager.GetObject("Servicio16"), AddressOf EnviosGestion_Click)
            myMenuGeneradorEnvios.DropDownItems.Add("Nuevo envío", GLOBAL_ResourceManager.GetObject("Nuevo16"), AddressOf Envio_Click)

        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me.myForm)
        End Try

    End Sub

    ''' <summary>
    ''' Opens a new edit form as a non-modal MDI child each time, and passes it this form's name and
    ''' grid. Id is set only when the clicked item carries a Tag.
    ''' </summary>
    Private Sub Envio_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim myFormEnvios As New GeneradorEnviosModiForm()

        If CType(sender, ToolStripMenuItem).Tag IsNot Nothing Then
            myFormEnvios.Id = CType(CType(sender, ToolStripMenuItem).Tag, Integer)
        End If
        myFormEnvios.NombreFormulario = Me.myForm.Name
        myFormEnvios.DataGrid = Me.myDataGridView

        myFormEnvios.MdiParent = GLOBAL_FormularioPrincipalInstancia
        myFormEnvios.Show()

    End Sub

    ''' <summary>
    ''' Opens the management form as an MDI child and gives it the search form field and the grid.
    ''' </summary>
    Private Sub EnviosGestion_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim myFormEnvios As New GeneradorEnviosForm()

        myFormEnvios.FormularioBusqueda = Me.myFormularioBusqueda20
        myFormEnvios.DataGrid = Me.myDataGridView

        myFormEnvios.MdiParent = GLOBAL_FormularioPrincipalInstancia
        myFormEnvios.Show()
    End Sub

#End Region

End Class
