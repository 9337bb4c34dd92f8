' Adds to the nested search form GalvaraFormBusqueda20 the per-record observations settings, the
' loading of saved filter presets into its filter controls, and its setup hooks.
' CargarConfiguracionFiltros reads preset rows from one of two sources: a stored procedure keyed
' by IdFiltro, or the shared GLOBAL_ConfiguracionFiltros table filtered by the form's Name. It
' unchecks the enabled filters, then checks and fills each control whose Name matches a row's
' NombreFiltro. Flags read from those rows decide whether Filtrar and Busqueda run, and when
' GLOBAL_IdAplicacion is 2 they also set toolbar and menu visibility and grid adjustment.
' PreInicializacionInterna, EstablecerManejadoresAcciones and EstablecerToolTipsBotonBuscar touch
' the status labels, search button and link only when those fields are set. PreInicializacion,
' PostInicializacion and CogeFormularioAccion are overridable extension points.
Imports System
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms

Namespace Comun
Partial Public Class ControlUX

    Partial Public Class GalvaraFormBusqueda20
        Inherits GalvaraFormBusqueda

#Region " Elementos "

        ''' <summary>
        ''' Created together with the form, so the getter returns a live instance even if nothing
        ''' assigns one. The Content serialization attribute on the property makes the designer
        ''' write sub-properties into this instance rather than replace it.
        ''' </summary>
        Private myInformacionObservacionesPorRegistro As New Recursos.ObservacionesPorRegistro.InformacionObservacionesPorRegistro

        ''' <summary>
        ''' Propiedades necesarias para el funcionamiento del módulo de observaciones por registro.
        ''' </summary>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
        <System.ComponentModel.Category("Varios (módulo de observaciones por registro)")>
        <System.ComponentModel.Description("Propiedades necesarias para el funcionamiento del módulo de observaciones por registro.")>
        Public Property InformacionObservacionesPorRegistro() As Recursos.ObservacionesPorRegistro.InformacionObservacionesPorRegistro
            Get
                Return myInformacionObservacionesPorRegistro
            End Get
            Set(value As Recursos.ObservacionesPorRegistro.InformacionObservacionesPorRegistro)
                ' PreInicializacionInterna reads whatever instance is stored here, so it must not
                ' be set to Nothing before that method runs.
                myInformacionObservacionesPorRegistro = value
            End Set
        End Property

        ''' <summary>
        ''' Indica si desde este formulario se pueden editar las observaciones por registro; si
        ''' devuelve False el panel de observaciones se abre en modo ver.
        ''' </summary>
        Public Overridable Function InformacionObservacionesPorRegistro_PermitirEditarObservaciones() As Boolean
            Return True
        End Function

#End Region

#Region " Inicialización "

#End Region

#Region " Carga de la configuración de filtros "


        ''' <summary>
        ''' Carga la configuración de los filtros
        ''' </summary>
        Public Sub CargarConfiguracionFiltros(ByVal groupBox As System.Windows.Forms.GroupBox)

            ' Any exception not caught below is logged and ends the method, such as a failed CInt,
            ' CDate or CDec on a stored value. Controls already filled keep their new values, and
            ' the start-up flags are not applied.
            Try

                ' Each preset row overwrites these five values, so the last row read decides them
                ' unless the header row read later replaces them. As locals they start at 0 and
                ' False.
                Dim filtroMostrarAlInicio As Integer
                Dim filtroBuscarAlInicio As Integer
                Dim filtroOcultarBarra As Boolean
                Dim filtroOcultarMenu As Boolean
                Dim filtroAjustarGrid As Boolean
                Dim dataTableConfiguracionFiltros As DataTable = Nothing
                ' Application 2 supports named presets by IdFiltro plus toolbar, menu and grid
                ' settings. Every other application uses only the form's generic preset.
                If GLOBAL_IdAplicacion = 2 Then

                    If IsNullOrNothing(groupBox) Then Exit Sub

                    ' IdFiltro selects a saved preset; 0 means the form's default preset from the
                    ' shared table.
                    If IdFiltro > 0 Then 'Si es 0 hay que hacer lo genérico.

                        Try
                            dataTableConfiguracionFiltros = Datos.Select("up_ConfiguracionFiltros_Select", "@IdConfiguracionFiltroCabecera ", IdFiltro)

                        Catch ex As Exception

                            ' A failed preset query is logged and the method leaves, and all
                            ' controls keep their current state.
                            ControlErrores.Log(ex, Me)
                            Exit Sub

                        End Try

                    Else

                        If Not GLOBAL_ConfiguracionFiltros Is Nothing Then
                            If GLOBAL_ConfiguracionFiltros.Rows.Count > 0 Then
                                ' RowFilter is set on the DefaultView of the shared global table,
                                ' so the filter stays on that view for any other code using it.
                                ' ToTable copies out only the rows whose Formulario equals this
                                ' form's Name.
                                GLOBAL_ConfiguracionFiltros.DefaultView.RowFilter = "Formulario = '" & Name & "'"
                                dataTableConfiguracionFiltros = GLOBAL_ConfiguracionFiltros.DefaultView.ToTable()
                            End If
                        End If

                        ' With no shared table, or an empty one, dataTableConfiguracionFiltros
                        ' stays Nothing and the form is left untouched.
                        If dataTableConfiguracionFiltros Is Nothing Then Exit Sub

                    End If

                    ' Filters are cleared only when the preset has rows. An empty preset leaves
                    ' the current checks, and the flags keep 0 and False unless the header row
                    ' sets them.
                    If dataTableConfiguracionFiltros.Rows.Count > 0 Then

                        For Each ctl As Control In groupBox.Controls

                            If Not ctl Is Nothing Then

                                If TypeOf ctl Is FiltroBase Then

                                    Dim filtro As FiltroBase = DirectCast(ctl, FiltroBase)

                                    ' Disabled filters, and filters whose CheckBox is disabled,
                                    ' keep their state. All others are unchecked so that only
                                    ' filters named in the preset end up checked.
                                    If filtro.Enabled Then

                                        If filtro.CheckBox.Enabled Then

                                            filtro.Checked = False

                                        End If

                                    End If

                                End If

                            End If

                        Next

                    End If

                    Dim fila As DataRow

                    ' Each row describes one filter. Its NombreFiltro must equal the Name of a
                    ' direct child of groupBox, because GroupBox.Controls lists only direct
                    ' children, not controls inside nested containers.
                    For Each fila In dataTableConfiguracionFiltros.Rows

                        filtroMostrarAlInicio = CInt(IsNullOrNothing(fila("VisualizarFiltro"), 0))
                        filtroBuscarAlInicio = CInt(IsNullOrNothing(fila("BuscarAlInicio"), 0))

                        'Configuración general
                        filtroOcultarBarra = CBool(IsNullOrNothing(fila("OcultarBarra"), 0))
                        filtroOcultarMenu = CBool(IsNullOrNothing(fila("OcultarMenus"), 0))
                        filtroAjustarGrid = CBool(IsNullOrNothing(fila("AjustarGrid"), 0))

                        For Each ctl As Control In groupBox.Controls

                            If Not ctl Is Nothing Then

                                If ctl.Name = CStr(fila("NombreFiltro")) Then

                                    ' Dispatch uses the lower-cased runtime type name, not
                                    ' inheritance, so a subclass with another type name falls into
                                    ' Case Else and is not filled. FiltroComboSociedad is listed
                                    ' explicitly and filled through the FiltroCombo cast.
                                    Select Case LCase(ctl.GetType().Name)

                                        Case "filtrobuscar"

                                            With DirectCast(ctl, FiltroBuscar)

                                                .Checked = True
                                                .TextoTextBox = CStr(fila("ValorTexto"))
                                                .Valor = CInt(fila("ValorId"))
                                                ' TextoTextBox is assigned again after Valor, so the
                                                ' stored text is what remains, whatever setting
                                                ' Valor did to the box.
                                                .TextoTextBox = CStr(fila("ValorTexto"))

                                            End With


                                            ' Exit For leaves the scan of controls once the
                                            ' matching one is handled, so only the first control
                                            ' with that Name is used. Case Else exits the same way
                                            ' without filling anything.
                                            Exit For

                                        Case "filtrocombo", "filtrocombosociedad"

                                            With DirectCast(ctl, FiltroCombo)

                                                .Checked = True
                                                .Valor = CInt(fila("ValorId"))

                                            End With

                                            Exit For

                                        Case "filtrodate"

                                            With DirectCast(ctl, FiltroDate)
                                                .Checked = True

                                                ' ValorTexto holds either a date or an integer code
                                                ' of TipoDiaInicial. A date sets Valor and resets
                                                ' DiaInicial to SinAsignar; otherwise the number
                                                ' becomes DiaInicial and Valor keeps its previous
                                                ' value.
                                                If IsDate(fila("ValorTexto")) Then
                                                    .Valor = CDate(fila("ValorTexto"))
                                                    .DiaInicial = DateTimePickerI.TipoDiaInicial.SinAsignar
                                                Else
                                                    .DiaInicial = CType(CInt(fila("ValorTexto")), DateTimePickerI.TipoDiaInicial)
                                                End If

                                            End With

                                            Exit For

                                        Case "filtronumeric"

                                            With DirectCast(ctl, FiltroNumeric)
                                                .Checked = True
                                                ' CDec parses with the current culture, so the
                                                ' stored decimal text must use that culture's
                                                ' separators.
                                                .Valor = CDec(fila("ValorTexto"))
                                            End With

                                            Exit For

                                        Case "filtrotext"

                                            With DirectCast(ctl, FiltroText)
                                                .Checked = True
                                                .Valor = CStr(fila("ValorTexto"))
                                            End With

                                            Exit For

                                        Case "filtrolist"

                                            With DirectCast(ctl, FiltroList)
                                                .Checked = True
                                                .ListBox.BorrarValor()

                                                Dim valores() As String
                                                Dim i As Integer
                                                Dim valor As String

                                                ' ValorTexto is a comma list. After BorrarValor each
                                                ' piece is assigned to SelectedValue in turn, so
                                                ' "4,7" assigns "4" then "7". Pieces are not
                                                ' trimmed, so "4, 7" passes " 7".
                                                valores = Split(CStr(fila("ValorTexto")), ",")
                                                For i = 0 To valores.Length - 1
                                                    valor = valores(i)
                                                    .ListBox.SelectedValue = valor
                                                Next

                                            End With

                                            Exit For

                                        Case "filtrodatedesdehasta"

                                            With DirectCast(ctl, FiltroDateDesdeHasta)
                                                .Checked = True

                                                ' ValorTexto is split at its first '-': the left
                                                ' part is the from value and the rest is the to
                                                ' value, each either a date or a TipoDiaInicial
                                                ' code. For "3-5", InStr gives 2, Left(s, 1) is "3"
                                                ' and Right(s, 3 - 2) is "5". Without any '-', InStr
                                                ' returns 0 and Left(s, -1) throws an
                                                ' ArgumentException.
                                                If IsDate(Strings.Left(CStr(fila("ValorTexto")), InStr(CStr(fila("ValorTexto")), "-") - 1)) Then

                                                    .ValorDesde = CDate(Strings.Left(CStr(fila("ValorTexto")), InStr(CStr(fila("ValorTexto")), "-") - 1))
                                                    .DiaInicialDesde = DateTimePickerI.TipoDiaInicial.SinAsignar

                                                Else

                                                    .DiaInicialDesde = CType(CInt(Strings.Left(CStr(fila("ValorTexto")), InStr(CStr(fila("ValorTexto")), "-") - 1)), DateTimePickerI.TipoDiaInicial)

                                                End If

                                                If IsDate(Strings.Right(CStr(fila("ValorTexto")), Len(fila("ValorTexto")) - InStr(CStr(fila("ValorTexto")), "-"))) Then

                                                    .ValorHasta = CDate(Strings.Right(CStr(fila("ValorTexto")), Len(fila("ValorTexto")) - InStr(CStr(fila("ValorTexto")), "-")))
                                                    .DiaInicialHasta = DateTimePickerI.TipoDiaInicial.SinAsignar

                                                Else

                                                    .DiaInicialHasta = CType(CInt(Strings.Right(CStr(fila("ValorTexto")), Len(fila("ValorTexto")) - InStr(CStr(fila("ValorTexto")), "-"))), DateTimePickerI.TipoDiaInicial)

                                                End If

                                            End With

                                            Exit For

                                        Case "filtromestrimestre"

                                            With DirectCast(ctl, FiltroMesTrimestre)

                                                .Checked = True
                                                ' ValorTexto has the form index-list. The part
                                                ' before the first '-' selects the ComboBox entry,
                                                ' and the rest goes to PonerValor with ',' as
                                                ' separator. For "2-1,4" the index is 2 and
                                                ' PonerValor receives "1,4".
                                                .ComboBox.SelectedIndex = CInt(Strings.Left(CStr(fila("ValorTexto")), InStr(CStr(fila("ValorTexto")), "-") - 1))
                                                Dim valor As String = Strings.Right(CStr(fila("ValorTexto")), Len(fila("ValorTexto")) - InStr(CStr(fila("ValorTexto")), "-"))
                                                PonerValor(valor, DirectCast(ctl, FiltroMesTrimestre).ListBox, ",")

                                            End With

                                            Exit For

                                        Case Else

                                            Exit For

                                    End Select

                                End If

                            End If

                        Next

                    Next

                    ' Comparing the integer IdFiltro with Nothing means comparing it with 0. The
                    ' header row is therefore read only for a named preset, and its flags replace
                    ' those from the detail rows.
                    If Not IdFiltro = Nothing Then
                        Dim row As DataRow
                        Try
                            ' A failure here is logged and ends the method after the filters are
                            ' filled but before any flag is applied.
                            row = SelectRegistro("up_ConfiguracionFiltrosCabecera_Select", "@IdConfiguracionFiltroCabecera", IdFiltro)
                        Catch ex As Exception

                            ControlErrores.Log(ex, Me)
                            Exit Sub
                        End Try

                        ' When no header row comes back, the flags from the last detail row stay
                        ' in force.
                        If Not row Is Nothing Then

                            filtroMostrarAlInicio = CInt(IsNullOrNothing(row("VisualizarFiltro"), 0))
                            filtroBuscarAlInicio = CInt(IsNullOrNothing(row("BuscarAlInicio"), 0))

                            'Configuración general
                            filtroOcultarBarra = CBool(IsNullOrNothing(row("OcultarBarra"), 0))
                            filtroOcultarMenu = CBool(IsNullOrNothing(row("OcultarMenus"), 0))
                            filtroAjustarGrid = CBool(IsNullOrNothing(row("AjustarGrid"), 0))

                        End If
                    End If

                    'Configuración general
                    If filtroMostrarAlInicio = 1 Then
                        ' The flag must equal exactly 1; any other value skips this call.
                        Filtrar(Nothing, Nothing)
                    End If

                    If filtroBuscarAlInicio = 1 Then
                        ' Busqueda runs only after every preset filter is filled and Filtrar has
                        ' had its turn, so it sees the loaded values.
                        Busqueda()
                    End If

                    ' Toolbar and menus are set explicitly either way. A preset without the flag
                    ' therefore shows them again even if an earlier preset hid them.
                    If filtroOcultarBarra Then

                        CambiarVisibilidadToolStrip(False)

                    Else

                        CambiarVisibilidadToolStrip(True)

                    End If

                    If filtroOcultarMenu Then
                        CambiarVisibilidadMenus(False)
                    Else
                        CambiarVisibilidadMenus(True)
                    End If

                    ' AjustarGrid is called only when the flag is set, so False does not undo an
                    ' earlier adjustment.
                    If filtroAjustarGrid Then
                        AjustarGrid(filtroAjustarGrid)
                    End If

                Else

                    ' This path mirrors the one above but has no named presets, no header row, and
                    ' no toolbar, menu or grid settings.
                    If IsNullOrNothing(groupBox) Then Exit Sub
                    ' Any non-zero IdFiltro leaves the form untouched on this path.
                    If Not IdFiltro = Nothing Then Exit Sub

                    If Not GLOBAL_ConfiguracionFiltros Is Nothing Then
                        If GLOBAL_ConfiguracionFiltros.Rows.Count > 0 Then
                            GLOBAL_ConfiguracionFiltros.DefaultView.RowFilter = "Formulario = '" & Name & "'"
                            dataTableConfiguracionFiltros = GLOBAL_ConfiguracionFiltros.DefaultView.ToTable()
                        End If
                    End If

                    If dataTableConfiguracionFiltros Is Nothing Then Exit Sub

                    ' Unlike the path above, filters are cleared whenever the shared table has
                    ' rows, even if none of them belong to this form.
                    For Each ctl As Control In groupBox.Controls
                        If Not ctl Is Nothing Then
                            If TypeOf ctl Is FiltroBase Then
                                Dim filtro As FiltroBase = DirectCast(ctl, FiltroBase)
                                    If filtro.Enabled Then
                                        If filtro.CheckBox.Enabled Then
                                        filtro.Checked = False
                                    End If
                                End If
                            End If
                        End If
                    Next

                    ' Only the display and search flags are read here; the toolbar, menu and grid
                    ' columns of a preset are ignored for these applications.
                    For Each fila As DataRow In dataTableConfiguracionFiltros.Rows

                        filtroMostrarAlInicio = CInt(IsNullOrNothing(fila("VisualizarFiltro"), 0))
                        filtroBuscarAlInicio = CInt(IsNullOrNothing(fila("BuscarAlInicio"), 0))

                        For Each ctl As Control In groupBox.Controls

                            If Not ctl Is Nothing Then

                                If ctl.Name = CStr(fila("NombreFiltro")) Then

                                    Select Case LCase(ctl.GetType().Name)

                                        Case "filtrobuscar"
                                            With DirectCast(ctl, FiltroBuscar)
                                                .Checked = True
                                                .TextoTextBox = CStr(fila("ValorTexto"))
                                                .Valor = CInt(fila("ValorId"))
                                                .TextoTextBox = CStr(fila("ValorTexto"))
                                            End With
                                            Exit For
                                        Case "filtrocombo", "filtrocombosociedad"
                                            With DirectCast(ctl, FiltroCombo)
                                                .Checked = True
                                                .Valor = CInt(fila("ValorId"))
                                            End With
                                            Exit For
                                        Case "filtrodate"
                                            With DirectCast(ctl, FiltroDate)
                                                .Checked = True
                                                If IsDate(fila("ValorTexto")) Then
                                                    .Valor = CDate(fila("ValorTexto"))
                                                    .DiaInicial = DateTimePickerI.TipoDiaInicial.SinAsignar
                                                Else
                                                    .DiaInicial = CType(CInt(fila("ValorTexto")), DateTimePickerI.TipoDiaInicial)
                                                End If
                                            End With
                                            Exit For
                                        Case "filtronumeric"
                                            With DirectCast(ctl, FiltroNumeric)
                                                .Checked = True
                                                .Valor = CDec(fila("ValorTexto"))
                                            End With
                                            Exit For
                                        Case "filtrotext"
                                            With DirectCast(ctl, FiltroText)
                                                .Checked = True
                                                .Valor = CStr(fila("ValorTexto"))
                                            End With
                                            Exit For
                                        Case "filtrolist"
                                            With DirectCast(ctl, FiltroList)
                                                .Checked = True
                                                .ListBox.BorrarValor()
                                                Dim valores() As String
                                                Dim i As Integer
                                                Dim valor As String
                                                valores = Split(CStr(fila("ValorTexto")), ",")
                                                For i = 0 To valores.Length - 1
                                                    valor = valores(i)
                                                    .ListBox.SelectedValue = valor
                                                Next
                                            End With
                                            Exit For
                                        Case "filtrodatedesdehasta"
                                            With DirectCast(ctl, FiltroDateDesdeHasta)
                                                .Checked = True
                                                If IsDate(Strings.Left(CStr(fila("ValorTexto")), InStr(CStr(fila("ValorTexto")), "-") - 1)) Then
                                                    .ValorDesde = CDate(Strings.Left(CStr(fila("ValorTexto")), InStr(CStr(fila("ValorTexto")), "-") - 1))
                                                    .DiaInicialDesde = DateTimePickerI.TipoDiaInicial.SinAsignar
                                                Else
                                                    .DiaInicialDesde = CType(CInt(Strings.Left(CStr(fila("ValorTexto")), InStr(CStr(fila("ValorTexto")), "-") - 1)), DateTimePickerI.TipoDiaInicial)
                                                End If
                                                If IsDate(Strings.Right(CStr(fila("ValorTexto")), Len(fila("ValorTexto")) - InStr(CStr(fila("ValorTexto")), "-"))) Then
                                                    .ValorHasta = CDate(Strings.Right(CStr(fila("ValorTexto")), Len(fila("ValorTexto")) - InStr(CStr(fila("ValorTexto")), "-")))
                                                    .DiaInicialHasta = DateTimePickerI.TipoDiaInicial.SinAsignar
                                                Else
                                                    .DiaInicialHasta = CType(CInt(Strings.Right(CStr(fila("ValorTexto")), Len(fila("ValorTexto")) - InStr(CStr(fila("ValorTexto")), "-"))), DateTimePickerI.TipoDiaInicial)
                                                End If
                                            End With
                                            Exit For
                                        Case "filtromestrimestre"
                                            With DirectCast(ctl, FiltroMesTrimestre)
                                                .Checked = True
                                                .ComboBox.SelectedIndex = CInt(Strings.Left(CStr(fila("ValorTexto")), InStr(CStr(fila("ValorTexto")), "-") - 1))
                                                Dim valor As String = Strings.Right(CStr(fila("ValorTexto")), Len(fila("ValorTexto")) - InStr(CStr(fila("ValorTexto")), "-"))
                                                PonerValor(valor, DirectCast(ctl, FiltroMesTrimestre).ListBox, ",")
                                            End With
                                            Exit For
                                        Case Else
                                            Exit For
                                    End Select

                                End If

                            End If

                        Next

                    Next
                    'Configuración general
                    If filtroMostrarAlInicio = 1 Then
                        ' These flags come from the last row for this form, or stay 0 when the
                        ' form has no rows.
                        Filtrar(Nothing, Nothing)
                    End If

                    If filtroBuscarAlInicio = 1 Then
                        Busqueda()
                    End If

                End If

            Catch ex As Exception

                ControlErrores.Log(ex, Me)

            End Try

        End Sub


#End Region

#Region " Métodos virtuales Diseñador "

        ''' <summary>
        ''' Each label is touched only when its field is set. The observation modules are loaded
        ''' only at run time and only when active.
        ''' </summary>
        Private Sub PreInicializacionInterna()

            If Not Me.myToolStripStatusLabelFiltro Is Nothing Then

                ' With AutoSize off, the label keeps its assigned width instead of resizing to fit
                ' the filter text.
                Me.myToolStripStatusLabelFiltro.AutoSize = False
                Me.myToolStripStatusLabelFiltro.Text = String.Empty

            End If

            If Not Me.myToolStripStatusLabelRegistros Is Nothing Then

                Me.myToolStripStatusLabelRegistros.Text = String.Empty

            End If

            'Carga los iconos de observaciones (si están activadas)
            If InformacionObservaciones.ModuloObservacionesActivo And Not Me.DesignMode Then

                ' The DesignMode check keeps this from running while the form is open in the
                ' Visual Studio designer.
                InformacionObservaciones.CargaIconoObservacion(Me)

            End If

            'Carga la columna de observaciones por registro (si están activadas)
            If InformacionObservacionesPorRegistro.ModuloObservacionesPorRegistroActivo And Not Me.DesignMode Then

                InformacionObservacionesPorRegistro.CargarModuloObservacionesPorRegistro(Me)

            End If

        End Sub

        ''' <summary>
        ''' Empty overridable hook; the base form does nothing here.
        ''' </summary>
        Public Overridable Sub PreInicializacion()

        End Sub

        ''' <summary>
        ''' AddHandler adds a handler on every call. Calling this twice makes one click run Buscar
        ''' or LinkClick twice, so it should run once per form.
        ''' </summary>
        Public Overridable Sub EstablecerManejadoresAcciones()

            If Not Me.myButtonBuscar Is Nothing Then
                AddHandler Me.myButtonBuscar.Click, AddressOf Me.Buscar
            End If

            If Not Me.myLinkBusquedaAvanzada Is Nothing Then
                AddHandler Me.myLinkBusquedaAvanzada.Click, AddressOf Me.LinkClick
            End If

        End Sub

        Public Sub EstablecerToolTipsBotonBuscar()

            If Not Me.myButtonBuscar Is Nothing Then
                ' Only the tooltip text mentions Ctrl + B. The text is built from the button's
                ' Text at call time, so later changes to the button's Text are not reflected.
                ToolTipColeccion.Add(New ToolTipRow(Me.myButtonBuscar, Me.myButtonBuscar.Text + " (Ctrl + B)"))
            End If

        End Sub

        ''' <summary>
        ''' Empty overridable hook matching PreInicializacion; the base form does nothing here.
        ''' </summary>
        Public Overridable Sub PostInicializacion()

        End Sub

        ''' <summary>
        ''' The default ignores tipoAccion and always returns a new GalvaraFormModi20. Override
        ''' this to pick a form per action.
        ''' </summary>
        Public Overridable Function CogeFormularioAccion(ByVal tipoAccion As TipoAccionEstandarFormulario) As GalvaraFormModi20

            ' A new form is built on every call; nothing is cached or reused between actions.
            Return New GalvaraFormModi20

        End Function

#End Region

    End Class

End Class
End Namespace
