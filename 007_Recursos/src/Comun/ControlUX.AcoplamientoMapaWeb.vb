' Hosts forms inside other controls, gathers filter parameters and criteria text from filter
' controls, switches the shared tools container between its browser and help tabs, and opens a map
' locator window for an address. The address path starts in the panel overloads of
' MostrarDireccionMapaWeb. They join the address fields and optional coordinates into one string
' and pass it to the string overload, which builds the query URL and shows the locator either
' modally or as an MDI child, depending on the parent form. Coordinates come back through the
' ByRef latitud and longitud arguments only in the modal case, and the panel overloads then write
' them into their text boxes. The public CargaFiltro overloads all forward to one private routine
' that shows or hides a filter's input control to match its check box and fills combos and lists
' once through delegates.
Namespace Comun

    Partial Public Class ControlUX

#Region "Métodos públicos"

        ''' <summary>
        ''' Recoge los controles de la form y los procesa.
        ''' <para>Serian los especificos de formulario, no los controles de usuario.</para> 
        ''' </summary>
        Public Shared Sub CogeInformacionFiltros(ByRef flowLayoutPanel As FlowLayoutPanel, ByRef parametros As Datos.GestorParametros, ByRef cadenaFiltrado As String)
            ' Filters are collected from direct children of the panel and from one level inside a
            ' PanelGalvara; anything nested deeper is not reached. cadenaFiltrado is appended in
            ' control order with no separator, so each filter's CadenaFiltrado must carry its own
            ' joining text. Parameters with the same ParameterName from two filters both reach
            ' parametros.Add.
            Dim filtro As IFiltro
            Dim control As Control
            Dim i As Integer
            Dim parametro As SqlClient.SqlParameter

            ' A PanelGalvara is never itself tested as a filter, even if it implements IFiltro;
            ' only its children are checked. Every other control is tested directly.
            For Each control In flowLayoutPanel.Controls
                If TypeOf (control) Is PanelGalvara Then
                    For i = 0 To control.Controls.Count - 1
                        filtro = TryCast(control.Controls(i), IFiltro)
                        If filtro IsNot Nothing Then
                            ' parametros receives the items of the collection that Clonar returns,
                            ' not filtro.Parametros itself, each keyed by its ParameterName.
                            For Each parametro In filtro.Parametros.Clonar().Values
                                parametros.Add(parametro.ParameterName, parametro)
                            Next
                            ' cadenaFiltrado must be passed ByRef because &= produces a new
                            ' string, and only a ByRef argument carries that new string back to
                            ' the caller.
                            cadenaFiltrado &= filtro.CadenaFiltrado
                        End If
                    Next
                Else
                    ' TryCast yields Nothing for controls that are not filters, such as labels or
                    ' buttons, and those are skipped without error.
                    filtro = TryCast(control, IFiltro)
                    If filtro IsNot Nothing Then
                        For Each parametro In filtro.Parametros.Clonar().Values
                            parametros.Add(parametro.ParameterName, parametro)
                        Next
                        cadenaFiltrado &= filtro.CadenaFiltrado
                    End If
                End If
            Next

        End Sub

        ''' <summary>
        ''' Only the direct children of each tab page are read, and a PanelGalvara inside a tab is
        ''' not searched.
        ''' </summary>
        Public Shared Sub CogeInformacionFiltros(ByRef tabControl As TabControl, ByRef parametros As Datos.GestorParametros, ByRef cadenaFiltrado As String)
            Dim filtro As IFiltro
            Dim control As Control

            Dim controlHijo As Control
            Dim parametro As SqlClient.SqlParameter

            ' The controls of a TabControl are its tab pages, so the inner loop visits each page's
            ' direct children in the order of their Controls collections.
            For Each control In tabControl.Controls
                For Each controlHijo In control.Controls
                    filtro = TryCast(controlHijo, IFiltro)
                    If filtro IsNot Nothing Then
                        ' Same accumulation as the FlowLayoutPanel overload: every parameter is
                        ' added keyed by name, and the criteria text is appended with no
                        ' separator.
                        For Each parametro In filtro.Parametros.Clonar().Values
                            parametros.Add(parametro.ParameterName, parametro)
                        Next
                        cadenaFiltrado &= filtro.CadenaFiltrado
                    End If
                Next
            Next

        End Sub

        ''' <summary>
        ''' Embeds a GalvaraForm borderless and filling controlPadre, marks it AcopladoAControl and
        ''' shows it. The form stays a child of controlPadre until DesacoplarFormularioDeControl
        ''' removes it.
        ''' </summary>
        Public Shared Sub AcoplarFormularioAControl(ByRef controlPadre As Control, _
                                       ByRef formulario As GalvaraForm)

            ' The two suspend calls are paired in reverse order with ResumeLayout and
            ' ResumeDrawing at the end, so the property changes below are all applied before the
            ' parent lays out again.
            ControlUX.SuspendDrawing(controlPadre)
            controlPadre.SuspendLayout()
            ' TopLevel must be False before Parent is set, because WinForms throws when a
            ' top-level form is added to another control's children.
            formulario.TopLevel = False
            formulario.Parent = controlPadre
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.Dock = DockStyle.Fill
            formulario.AcopladoAControl = True
            ' Show comes after Dock and the flags are set, so the form first appears already
            ' docked in its parent.
            formulario.Show()
            controlPadre.ResumeLayout()
            ControlUX.ResumeDrawing(controlPadre)

        End Sub

        ''' <summary>
        ''' Same docking as the GalvaraForm overload, but without SuspendDrawing, and
        ''' AbrirFormulariosModificacionComoModales is forced to True. Use the three-argument
        ''' overload to choose that value.
        ''' </summary>
        Public Shared Sub AcoplarFormularioAControl(ByRef controlPadre As Control, _
                                             ByRef formulario As GalvaraFormBusqueda20)
            controlPadre.SuspendLayout()
            formulario.TopLevel = False
            formulario.Parent = controlPadre
            formulario.AbrirFormulariosModificacionComoModales = True
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.Dock = DockStyle.Fill
            formulario.AcopladoAControl = True
            formulario.Show()
            controlPadre.ResumeLayout()
        End Sub

        Public Shared Sub AcoplarFormularioAControl(ByRef controlPadre As Control, _
                                         ByRef formulario As GalvaraFormBusqueda20, _
                                         ByVal abrirFormulariosModificacionComoModales As Boolean)
            controlPadre.SuspendLayout()
            formulario.TopLevel = False
            formulario.Parent = controlPadre
            ' The caller decides whether forms opened from the embedded search form are modal; the
            ' two-argument overload always passes True.
            formulario.AbrirFormulariosModificacionComoModales = abrirFormulariosModificacionComoModales
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.Dock = DockStyle.Fill
            formulario.AcopladoAControl = True
            formulario.Show()
            controlPadre.ResumeLayout()

        End Sub

        ''' <summary>
        ''' Embeds an edit form and hides its save and exit buttons, leaving the host to provide
        ''' those actions.
        ''' </summary>
        Public Shared Sub AcoplarFormularioAControl(ByRef controlPadre As Control, _
                                               ByRef formulario As GalvaraFormModi20)
            controlPadre.SuspendLayout()
            formulario.TopLevel = False
            formulario.Parent = controlPadre
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None

            ' Each button is checked for Nothing separately, so a form lacking either button is
            ' still embedded without error.
            If formulario.BotonGuardar IsNot Nothing Then
                formulario.BotonGuardar.Visible = False
            End If

            If formulario.BotonSalir IsNot Nothing Then
                formulario.BotonSalir.Visible = False
            End If

            formulario.Dock = DockStyle.Fill
            formulario.AcopladoAControl = True
            formulario.Show()
            controlPadre.ResumeLayout()

        End Sub

        Public Shared Sub AcoplarFormularioAControl(ByRef controlPadre As Control, _
                                               ByRef formulario As GalvaraFormModi20, _
                                               ByVal mostrarBotonGuardar As Boolean, _
                                               ByVal mostrarBotonSalir As Boolean)

            ' Unlike the two-argument overload, this one uses BotonGuardar and BotonSalir without
            ' a Nothing check, so the form must define both buttons.
            controlPadre.SuspendLayout()
            formulario.TopLevel = False
            formulario.Parent = controlPadre
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.BotonGuardar.Visible = mostrarBotonGuardar
            formulario.BotonSalir.Visible = mostrarBotonSalir
            formulario.Dock = DockStyle.Fill
            ' Save is moved to exit's location only when save is shown and exit is hidden, so the
            ' single visible button takes exit's slot. When both are shown or both are hidden,
            ' positions are untouched.
            If mostrarBotonGuardar AndAlso Not mostrarBotonSalir Then
                formulario.BotonGuardar.Location = formulario.BotonSalir.Location 'De esta forma se destruyen las conexiones del botón salir, y se pegan las del guardar
            End If
            formulario.AcopladoAControl = True
            formulario.Show()
            controlPadre.ResumeLayout()

        End Sub

        ''' <summary>
        ''' Reverses the embedding by clearing AcopladoAControl, hiding the form and removing it
        ''' from controlPadre.Controls. The form keeps TopLevel False, no border and Dock Fill, so
        ''' it is ready to be embedded again.
        ''' </summary>
        Public Shared Sub DesacoplarFormularioDeControl(ByRef controlPadre As Control, _
                                                       ByRef formulario As GalvaraForm)

            controlPadre.SuspendLayout()
            formulario.AcopladoAControl = False
            formulario.TopLevel = False
            formulario.Hide()
            ' Remove only detaches the form and the code does not dispose it; the caller still
            ' owns it.
            controlPadre.Controls.Remove(formulario)
            controlPadre.ResumeLayout()
        End Sub

        ''' <summary>
        ''' Switches the tools container's active tab to the browser tab without changing the page
        ''' it shows.
        ''' </summary>
        Public Shared Sub MostrarNavegadorEnContenedorHerramientas()
            GLOBAL_ContenedorHerramientas.EtiquetaActiva = GLOBAL_EtiquetaNavegador
        End Sub

        Public Shared Sub MostrarNavegadorEnContenedorHerramientas(ByVal direccion As String)
            ' Navigates before activating the tab, so the new address is already requested when
            ' the tab becomes active. CType throws InvalidCastException if the tab's assigned form
            ' is not a NavegadorForm.
            CType(GLOBAL_EtiquetaNavegador.FormularioAsignado, NavegadorForm).Navegar(direccion)
            GLOBAL_ContenedorHerramientas.EtiquetaActiva = GLOBAL_EtiquetaNavegador
        End Sub

        Public Shared Sub MostrarAyudaEnContenedorHerramientas(ByVal direccion As String)
            ' Same sequence as the browser overload, but on the help tab, so help pages and
            ' general browsing use separate forms.
            CType(GLOBAL_EtiquetaAyuda.FormularioAsignado, NavegadorForm).Navegar(direccion)
            GLOBAL_ContenedorHerramientas.EtiquetaActiva = GLOBAL_EtiquetaAyuda
        End Sub

        ''' <summary>Abre una consulta en el Bing de la dirección pasada por parámetro</summary>
        ''' <param name="direccion">Dirección que se buscará.</param>
        ''' <param name="formulario">Formulario padre, para saber si es modal o no.</param>
        ''' <param name="latitud">En las versiones posteriores permite la generación de coordenadas con las nuevas versiones de localizador mostrando de esta forma el ];marcador. En fases posteriores puede implantarse el alert <see>autoalert</see></param>
        ''' <param name="longitud">En las versiones posteriores permite la generación de coordenadas con las nuevas versiones de localizador mostrando de esta forma el ];marcador. En fases posteriores puede implantarse el alert <see>autoalert</see></param>
        ''' <returns>Un formulario localizador. Modal o no en función de su formulario padre</returns>
        Public Shared Function MostrarDireccionMapaWeb(ByVal direccion As String, _
                                                ByRef formulario As GalvaraForm, _
                                                Optional ByRef latitud As String = "", _
                                                Optional ByRef longitud As String = "", _
                                                Optional ByVal direccionBusqueda As String = "") As LocalizadorForm

            ' direccion may carry extra query parameters after its first &. latitud and longitud
            ' are written only after a modal, accepted locator. Any exception is logged and
            ' Nothing is returned.
            Dim localizadorForm As LocalizadorForm
            Dim strCadenaBusqueda As String
            Try
                strCadenaBusqueda = "http://mapas.example/mapadireccion.aspx"
                ' The replacement happens before encoding and puts a space on each side, so 'Sol
                ' nº 3' becomes 'Sol  numero  3' with doubled spaces.
                direccion = Replace(direccion, "nº", " numero ")

                ' Only the text before the first & is URL-encoded as the address; everything from
                ' that & on is appended raw as further query parameters. For example, 'Sol 3
                ' Sevilla&latitud=37,3&longitud=-5,9' yields
                ' ?direccion=Sol+3+Sevilla&latitud=37,3&longitud=-5,9. An address whose own text
                ' contains & is split at that character too.
                If InStr(direccion, "&") = 0 Then
                    strCadenaBusqueda += "?direccion=" & System.Web.HttpUtility.UrlEncode(Mid$(direccion, 1))
                Else
                    strCadenaBusqueda += "?direccion=" & System.Web.HttpUtility.UrlEncode(Mid$(direccion, 1, InStr(direccion, "&") - 1))
                    strCadenaBusqueda += Mid$(direccion, InStr(direccion, "&"))
                End If

                ' When a plain address is supplied, the locator receives the base page and that
                ' address through its constructor, separately from the full URL it is given below.
                ' Otherwise the parameterless constructor is used.
                If direccionBusqueda <> "" Then
                    localizadorForm = New LocalizadorForm("http://mapas.example/mapadireccion.aspx?direccion=", direccionBusqueda)
                Else
                    localizadorForm = New LocalizadorForm()
                End If

                localizadorForm.Text = "Mostrar dirección"
                localizadorForm.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow
                localizadorForm.Size = New System.Drawing.Size(750, 600)
                localizadorForm.StartPosition = FormStartPosition.CenterScreen
                localizadorForm.ControlBox = True

                ' A Nothing parent and a non-modal parent both get the locator as an MDI child of
                ' the main form, navigated right after Show. Only a modal parent gets the
                ' ShowDialog path.
                If formulario Is Nothing Then
                    localizadorForm.MdiParent = Declaraciones.GLOBAL_FormularioPrincipalInstancia
                    localizadorForm.Show()
                    localizadorForm.Navegar(strCadenaBusqueda)
                Else
                    If formulario IsNot Nothing Then
                        'Control modal
                        If formulario.Modal Then
                            ' Here the URL goes to ShowDialog rather than Navegar. Coordinates are
                            ' copied out only when Aceptado is True, so a cancelled locator leaves
                            ' latitud and longitud as the caller passed them.
                            Call localizadorForm.ShowDialog(strCadenaBusqueda)
                            If localizadorForm.Aceptado = True Then
                                latitud = localizadorForm.Latitud
                                longitud = localizadorForm.Longitud
                            End If
                        Else
                            localizadorForm.MdiParent = Declaraciones.GLOBAL_FormularioPrincipalInstancia
                            localizadorForm.Show()
                            localizadorForm.Navegar(strCadenaBusqueda)
                        End If
                    End If
                End If

                ' The form is returned on every display path, so callers can keep working with a
                ' non-modal locator after this returns.
                MostrarDireccionMapaWeb = localizadorForm
            Catch ex As Exception
                ' Any failure while building the URL or showing the locator is logged and turned
                ' into a Nothing result, so callers must test the result for Nothing.
                Call ControlErrores.LogModulo(ex)
                MostrarDireccionMapaWeb = Nothing
            End Try
        End Function
        ''' <summary>Abre una consulta en el Bing de la dirección pasada por parámetro</summary>
        ''' <param name="latitud">En las versiones posteriores permite la generación de coordenadas con las nuevas versiones de localizador mostrando de esta forma el ];marcador. En fases posteriores puede implantarse el alert <see>autoalert</see></param>
        ''' <param name="longitud">En las versiones posteriores permite la generación de coordenadas con las nuevas versiones de localizador mostrando de esta forma el ];marcador. En fases posteriores puede implantarse el alert <see>autoalert</see></param>
        ''' <returns>Un formulario localizador. Modal o no en función de su formulario padre</returns>
        Public Shared Function MostrarDireccionMapaWeb(ByRef formulario As GalvaraForm, _
                                                Optional ByRef latitud As String = "", _
                                                Optional ByRef longitud As String = "") As LocalizadorForm
            ' Opens the locator for coordinates alone. latitud and longitud act as input here and,
            ' after a modal acceptance, also as output.
            Dim localizadorForm As New LocalizadorForm()
            Dim strCadenaBusqueda As String

            Try
                strCadenaBusqueda = "http://mapas.example/mapadireccion.aspx"
                ' The address value is just a single space; this overload sends no address text.
                strCadenaBusqueda += "?direccion= "
                ' Coordinates are added only when both are non-empty and numeric; otherwise the
                ' URL carries the address parameter alone. Decimal points become commas, so
                ' latitud '37.38' is sent as '37,38'.
                If latitud <> String.Empty AndAlso IsNumeric(latitud) AndAlso longitud <> String.Empty AndAlso IsNumeric(longitud) Then
                    strCadenaBusqueda += "&latitud=" & Replace(latitud, ".", ",") & "&longitud=" & Replace(longitud, ".", ",")
                End If

                localizadorForm.Text = "Mostrar dirección"
                localizadorForm.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow
                localizadorForm.Size = New System.Drawing.Size(750, 600)
                localizadorForm.StartPosition = FormStartPosition.CenterScreen
                localizadorForm.ControlBox = True

                ' Display and return logic matches the address overload: an MDI child for a
                ' Nothing or non-modal parent, and the dialog path for a modal one.
                If formulario Is Nothing Then
                    localizadorForm.MdiParent = Declaraciones.GLOBAL_FormularioPrincipalInstancia
                    localizadorForm.Show()
                    localizadorForm.Navegar(strCadenaBusqueda)
                Else
                    If formulario IsNot Nothing Then

                        'Control modal
                        If formulario.Modal Then
                            Call localizadorForm.ShowDialog(strCadenaBusqueda)
                            If localizadorForm.Aceptado = True Then
                                latitud = localizadorForm.Latitud
                                longitud = localizadorForm.Longitud
                            End If
                        Else
                            localizadorForm.MdiParent = Declaraciones.GLOBAL_FormularioPrincipalInstancia
                            localizadorForm.Show()
                            localizadorForm.Navegar(strCadenaBusqueda)
                        End If
                    End If
                End If

                MostrarDireccionMapaWeb = localizadorForm
            Catch ex As Exception
                Call ControlErrores.LogModulo(ex)
                MostrarDireccionMapaWeb = Nothing
            End Try

        End Function

        ''' <summary>Abre una consulta en el Bing de la dirección pasada por parámetro</summary>
        ''' <returns>Un formulario localizador. Modal o no en función de su formulario padre</returns>
        Public Shared Function MostrarDireccionMapaWeb(ByRef panelDireccion As Recursos.Comun.PanelDireccion, ByRef formulario As GalvaraForm) As LocalizadorForm
            ' Builds 'direccion poblacion provincia pais' joined by single spaces, skipping empty
            ' boxes and combos with no selected item.
            Dim cadenaBusqueda As String = String.Empty   'Cadena que se le pasa al Bing para la búsqueda.
            Dim cadenaBusquedaPlus As String             'Cadena que se le pasa al Localizador para  Formateados los datos que se le pasan al precargado
            Dim cadenaBusquedaLatitud As String = ""
            Dim cadenaBusquedaLongitud As String = ""
            Dim localizadorForm As LocalizadorForm
            cadenaBusquedaPlus = String.Empty
            Try
                If panelDireccion.TextBoxDireccion.Text <> String.Empty Then
                    cadenaBusqueda += panelDireccion.TextBoxDireccion.Text
                End If

                If panelDireccion.TextBoxPoblacion.Text <> String.Empty Then
                    cadenaBusqueda += " " & panelDireccion.TextBoxPoblacion.Text
                End If

                ' Province and country count only when an item is selected (SelectedIndex <> -1),
                ' so text typed into those combos without a selection is left out.
                If panelDireccion.ComboBoxProvincia.SelectedIndex <> -1 Then
                    cadenaBusqueda += " " & panelDireccion.ComboBoxProvincia.Text
                End If

                If panelDireccion.ComboBoxPais.SelectedIndex <> -1 Then
                    cadenaBusqueda += " " & panelDireccion.ComboBoxPais.Text
                End If

                ' The address is saved here, before coordinates are appended, so the locator's
                ' constructor gets it without them. For example, 'Sol 3', 'Sevilla', province
                ' Sevilla and country España give 'Sol 3 Sevilla Sevilla España'. An empty address
                ' box makes the string start with a space.
                cadenaBusquedaPlus = cadenaBusqueda

                ' Either both coordinates are sent or neither; each must be non-empty and numeric.
                ' The appended '&latitud=…&longitud=…' is what the string overload later splits
                ' off at the first &.
                If panelDireccion.TextBoxLatitud.Text <> String.Empty AndAlso IsNumeric(panelDireccion.TextBoxLatitud.Text) AndAlso panelDireccion.TextBoxLongitud.Text <> String.Empty AndAlso IsNumeric(panelDireccion.TextBoxLongitud.Text) Then
                    cadenaBusqueda += "&latitud=" & Replace(panelDireccion.TextBoxLatitud.Text, ".", ",") & "&longitud=" & Replace(panelDireccion.TextBoxLongitud.Text, ".", ",")
                End If

                ' The two coordinate locals start empty, and the string overload writes them only
                ' after a modal, accepted locator. In every other case the panel is left
                ' unchanged.
                localizadorForm = ControlUX.MostrarDireccionMapaWeb(cadenaBusqueda, formulario, cadenaBusquedaLatitud, cadenaBusquedaLongitud, cadenaBusquedaPlus)


                ' Each box is updated only when a non-empty value came back, and its label is
                ' hidden at the same time. An accepted but empty value leaves the box as it was.
                If Len(cadenaBusquedaLatitud) > 0 Then
                    panelDireccion.TextBoxLatitud.Text = cadenaBusquedaLatitud
                    panelDireccion.LabelLatitud.Visible = False
                End If

                If Len(cadenaBusquedaLongitud) > 0 Then
                    panelDireccion.TextBoxLongitud.Text = cadenaBusquedaLongitud
                    panelDireccion.LabelLongitud.Visible = False
                End If

                MostrarDireccionMapaWeb = localizadorForm
            Catch ex As Exception
                ' Exceptions raised while reading the panel are logged here and give Nothing.
                ' Exceptions inside the string overload are already caught there, which then
                ' returns Nothing normally.
                ControlErrores.LogModulo(ex)
                MostrarDireccionMapaWeb = Nothing
            End Try
        End Function

        ''' <summary>Abre una consulta en el Bing de la dirección pasada por parámetro</summary>
        ''' <returns>Un formulario localizador. Modal o no en función de su formulario padre</returns>
        Public Shared Function MostrarDireccionMapaWeb(ByRef panelDireccion As Recursos.Comun.PanelDireccion2, ByRef formulario As GalvaraForm) As LocalizadorForm
            ' Same flow as the PanelDireccion overload, except the town comes from
            ' ComboBoxPoblacion and counts by its Text. Typed-in town names are therefore
            ' included, while province and country still need a selected item.
            Dim cadenaBusqueda As String = String.Empty    'Cadena que se le pasa al Bing para la búsqueda.
            Dim cadenaBusquedaPlus As String              'Cadena que se le pasa al Localizador parapasar la dirección original
            Dim cadenaBusquedaLatitud As String = ""
            Dim cadenaBusquedaLongitud As String = ""
            Dim localizadorForm As LocalizadorForm
            cadenaBusquedaPlus = String.Empty
            Try
                If panelDireccion.TextBoxDireccion.Text <> String.Empty Then
                    cadenaBusqueda += panelDireccion.TextBoxDireccion.Text
                End If

                If panelDireccion.ComboBoxPoblacion.Text <> String.Empty Then
                    cadenaBusqueda += " " & panelDireccion.ComboBoxPoblacion.Text
                End If

                If panelDireccion.ComboBoxProvincia.SelectedIndex <> -1 Then
                    cadenaBusqueda += " " & panelDireccion.ComboBoxProvincia.Text
                End If

                If panelDireccion.ComboBoxPais.SelectedIndex <> -1 Then
                    cadenaBusqueda += " " & panelDireccion.ComboBoxPais.Text
                End If

                ' As in the other panel overload, the address is kept before coordinates are
                ' appended, so the locator's constructor gets it without them.
                cadenaBusquedaPlus = cadenaBusqueda

                If panelDireccion.TextBoxLatitud.Text <> String.Empty AndAlso IsNumeric(panelDireccion.TextBoxLatitud.Text) AndAlso panelDireccion.TextBoxLongitud.Text <> String.Empty AndAlso IsNumeric(panelDireccion.TextBoxLongitud.Text) Then
                    cadenaBusqueda += "&latitud=" & Replace(panelDireccion.TextBoxLatitud.Text, ".", ",") & "&longitud=" & Replace(panelDireccion.TextBoxLongitud.Text, ".", ",")
                End If

                localizadorForm = ControlUX.MostrarDireccionMapaWeb(cadenaBusqueda, formulario, cadenaBusquedaLatitud, cadenaBusquedaLongitud, cadenaBusquedaPlus)


                If Len(cadenaBusquedaLatitud) > 0 Then
                    panelDireccion.TextBoxLatitud.Text = cadenaBusquedaLatitud
                    panelDireccion.LabelLatitud.Visible = False
                End If

                If Len(cadenaBusquedaLongitud) > 0 Then
                    panelDireccion.TextBoxLongitud.Text = cadenaBusquedaLongitud
                    panelDireccion.LabelLongitud.Visible = False
                End If

                MostrarDireccionMapaWeb = localizadorForm
            Catch ex As Exception
                ControlErrores.LogModulo(ex)
                MostrarDireccionMapaWeb = Nothing
            End Try
        End Function

#End Region

#Region "Métodos privados"
        ''' <summary>
        ''' Handles one filter input, chosen as the first non-Nothing of textBox, comboBox, listBox,
        ''' dateTimePickerDesde and numericUpDown, in that order; any later ones are ignored. The
        ''' chosen input's visibility follows checkBox.Checked and it receives focus. Only the combo
        ''' and list branches can return a DataTable; every other path returns Nothing.
        ''' </summary>
        Private Shared Function CargaFiltro(ByRef checkBox As CheckBox, _
                                            ByRef textBox As TextBox, _
                                            ByRef comboBox As ComboBox, _
                                            ByRef listBox As ListBox, _
                                            ByRef dateTimePickerDesde As DateTimePicker, _
                                            ByRef dateTimePickerHasta As DateTimePicker, _
                                            ByRef label As Label, _
                                            ByRef numericUpDown As NumericUpDown, _
                                            ByVal comboEscribe As Boolean, _
                                            ByRef comboBoxDelegate As CargaDatosComboBoxDelegate, _
                                            ByRef comboBoxODelegate As CargaDatosComboBoxODelegate, _
                                            ByRef listBoxDelegate As CargaDatosListBoxDelegate, _
                                            ByRef listBoxODelegate As CargaDatosListBoxODelegate, _
                                            ByVal objeto As Object) As DataTable
            Dim dataTable As DataTable = Nothing

            ' checkBox is read in every branch that finds a control, so it must not be Nothing
            ' whenever a control argument is given.
            If textBox IsNot Nothing Then
                textBox.Visible = checkBox.Checked
                textBox.Focus()
                Return Nothing
            End If
            If comboBox IsNot Nothing Then
                ' Data is loaded only while the combo is empty, so repeated check-box toggles load
                ' it once. If both delegates are given, the O delegate runs only when the first
                ' left the combo empty, and its table then replaces the first one.
                If comboBoxDelegate IsNot Nothing AndAlso comboBox.Items.Count = 0 Then
                    ' DynamicInvoke passes the array items as the delegate's arguments. DirectCast
                    ' throws if the result is neither a DataTable nor Nothing.
                    dataTable = DirectCast(comboBoxDelegate.DynamicInvoke(New Object() {comboBox}), DataTable)
                End If

                If comboBoxODelegate IsNot Nothing AndAlso comboBox.Items.Count = 0 Then
                    dataTable = DirectCast(comboBoxODelegate.DynamicInvoke(New Object() {comboBox, objeto}), DataTable)
                End If

                comboBox.Visible = checkBox.Checked
                comboBox.Focus()
                ' Removing before adding keeps ComboEscribe from being attached twice when the
                ' filter is toggled repeatedly; RemoveHandler does nothing when the handler is not
                ' attached.
                If comboEscribe Then RemoveHandler comboBox.KeyPress, AddressOf Eventos.ComboEscribe
                If comboEscribe Then AddHandler comboBox.KeyPress, AddressOf Eventos.ComboEscribe
                Return dataTable
            End If
            If listBox IsNot Nothing Then
                ' Same load-once rule and delegate order as the combo branch, but no keypress
                ' handler is attached.
                If listBoxDelegate IsNot Nothing AndAlso listBox.Items.Count = 0 Then
                    dataTable = DirectCast(listBoxDelegate.DynamicInvoke(New Object() {listBox}), DataTable)
                End If

                If listBoxODelegate IsNot Nothing AndAlso listBox.Items.Count = 0 Then
                    dataTable = DirectCast(listBoxODelegate.DynamicInvoke(New Object() {listBox, objeto}), DataTable)
                End If

                listBox.Visible = checkBox.Checked
                listBox.Focus()
                Return dataTable
            End If
            If dateTimePickerDesde IsNot Nothing Then
                dateTimePickerDesde.Visible = checkBox.Checked
                ' label acts as the switch for range mode. When it is given, dateTimePickerHasta
                ' is shown and hidden along with it and must then be non-Nothing; when it is
                ' Nothing, only the Desde picker changes.
                If label IsNot Nothing Then
                    label.Visible = checkBox.Checked
                    dateTimePickerHasta.Visible = checkBox.Checked
                End If
                dateTimePickerDesde.Focus()
                Return Nothing
            End If
            If numericUpDown IsNot Nothing Then
                numericUpDown.Visible = checkBox.Checked
                numericUpDown.Focus()
                Return Nothing
            End If
            ' Reached only when every control argument is Nothing, in which case nothing is
            ' changed.
            Return Nothing
        End Function

#End Region

#Region "sobrecarga de métodos CargaFiltro"

        ''' <summary>
        ''' No delegates are passed, so the private routine returns Nothing anyway, and this Sub,
        ''' like the other Sub overloads, loses nothing by discarding the result.
        ''' </summary>
        Public Shared Sub CargaFiltro(ByRef checkBox As CheckBox, ByRef textBox As TextBox)
            CargaFiltro(checkBox, textBox, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False, Nothing, Nothing, Nothing, Nothing, Nothing)
        End Sub

        Public Shared Sub CargaFiltro(ByRef checkBox As CheckBox, ByRef numericUpDown As NumericUpDown)
            CargaFiltro(checkBox, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, numericUpDown, False, Nothing, Nothing, Nothing, Nothing, Nothing)
        End Sub

        Public Shared Sub CargaFiltro(ByRef checkBox As CheckBox, ByRef comboBox As ComboBox)
            CargaFiltro(checkBox, Nothing, comboBox, Nothing, Nothing, Nothing, Nothing, Nothing, False, Nothing, Nothing, Nothing, Nothing, Nothing)
        End Sub

        ''' <summary>
        ''' With comboEscribe True, Eventos.ComboEscribe is attached to the combo's KeyPress. The
        ''' other combo overloads pass False and leave the combo's handlers untouched.
        ''' </summary>
        Public Shared Sub CargaFiltro(ByRef checkBox As CheckBox, ByRef comboBox As ComboBox, ByVal comboEscribe As Boolean)
            CargaFiltro(checkBox, Nothing, comboBox, Nothing, Nothing, Nothing, Nothing, Nothing, comboEscribe, Nothing, Nothing, Nothing, Nothing, Nothing)
        End Sub

        Public Shared Sub CargaFiltro(ByRef checkBox As CheckBox, ByRef listBox As ListBox)
            CargaFiltro(checkBox, Nothing, Nothing, listBox, Nothing, Nothing, Nothing, Nothing, False, Nothing, Nothing, Nothing, Nothing, Nothing)
        End Sub

        ''' <summary>
        ''' Returns the table the delegate produced, or Nothing if the combo already had items and
        ''' the delegate was therefore not called.
        ''' </summary>
        Public Shared Function CargaFiltro(ByRef checkBox As CheckBox, ByRef comboBox As ComboBox, ByRef comboBoxDelegate As CargaDatosComboBoxDelegate) As DataTable
            Return CargaFiltro(checkBox, Nothing, comboBox, Nothing, Nothing, Nothing, Nothing, Nothing, False, comboBoxDelegate, Nothing, Nothing, Nothing, Nothing)
        End Function

        ''' <summary>
        ''' objeto is handed unchanged to comboBoxODelegate as its second argument, after the combo.
        ''' </summary>
        Public Shared Function CargaFiltro(ByRef checkBox As CheckBox, ByRef comboBox As ComboBox, ByVal objeto As Object, ByRef comboBoxODelegate As CargaDatosComboBoxODelegate) As DataTable
            Return CargaFiltro(checkBox, Nothing, comboBox, Nothing, Nothing, Nothing, Nothing, Nothing, False, Nothing, comboBoxODelegate, Nothing, Nothing, objeto)
        End Function

#End Region

    End Class

End Namespace
