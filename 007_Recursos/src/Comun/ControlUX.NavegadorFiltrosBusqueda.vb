' Gives the search form GalvaraFormBusqueda its runtime behaviour: on Load it finds the grid,
' wires the filter group, cuts the toolbars down for read-only users and sizes the window. Saves
' reported by modification forms come back through the FinGuardado handlers, which update
' myColeccionIds and call the overridable ActualizaGrid. An embedded WebBrowser and the filter
' group are shown and hidden by timer-driven animations whose per-tick state lives in shared
' fields (increments, action kind, target controls). The entry methods fill those fields before
' starting the timer. The IRegistroSeleccionable properties read the id and the name of the
' current row of the selection grid.
Imports System.ComponentModel
Imports Microsoft.Win32
Imports Recursos.Comun.Datos
Imports System.Web

Namespace Comun
    Partial Public Class ControlUX

        Partial Public Class GalvaraFormBusqueda
            Inherits GalvaraForm
            Implements IFormularioActualizable, IRegistroSeleccionable   ' No eliminar. Se usa.

#Region "Métodos"

            ''' <summary>
            ''' Runs once per form. The grid is resolved first because the selection grid, the Enter
            ''' handler and the filter-click marking below all go through myDataGridView.
            ''' </summary>
            Private Sub GalvaraFormBusqueda_Load(sender As Object, e As EventArgs) Handles MyBase.Load

                If Me.myDataGridView Is Nothing Then
                    ' Falls back to the first DataGridView found by BuscarDataGridView's
                    ' depth-first walk of the form's controls; the result stays Nothing if the
                    ' form holds no grid.
                    Me.myDataGridView = Me.BuscarDataGridView(Me)
                End If

                If Me.myDataGridViewModoSeleccion Is Nothing Then
                    ' Unless a different grid was set through GridModoSeleccion, selection reads
                    ' the same grid that shows the search results.
                    Me.myDataGridViewModoSeleccion = myDataGridView
                End If

                If myGroupBoxFiltros IsNot Nothing Then

                    If GLOBAL_MostrarTextoEnGroupBoxFiltros Then
                        If myGroupBoxFiltros.Text = String.Empty Then
                            ' The children get their explicit font before the group shrinks to 7
                            ' points. They would otherwise inherit the smaller group font and only
                            ' the caption is meant to shrink.
                            Dim fuente As New Font(myGroupBoxFiltros.Font.FontFamily, 7)
                            Dim fuente2 = New Font(myGroupBoxFiltros.Font, FontStyle.Regular)

                            For Each myControl In myGroupBoxFiltros.Controls
                                myControl.Font = fuente2
                            Next
                            myGroupBoxFiltros.Font = fuente
                            myGroupBoxFiltros.Text = "Filtros"
                        End If
                    End If

                    ' Plain checkboxes and the checkbox inside each IFiltro both route to
                    ' ClickFiltro, so ticking any filter marks the grid as out of date.
                    For Each elemento As Object In myGroupBoxFiltros.Controls
                        Dim casilla As CheckBox = TryCast(elemento, CheckBox)
                        If casilla IsNot Nothing Then
                            AddHandler casilla.Click, AddressOf ClickFiltro
                        Else
                            Dim filtro As IFiltro = TryCast(elemento, IFiltro)
                            If filtro IsNot Nothing Then
                                AddHandler filtro.CheckBox.Click, AddressOf ClickFiltro
                            End If
                        End If
                    Next

                    ' Mono lays out only the visible controls of a group that is resized (the form
                    ' fitted to the main window): a filter's box, hidden until its checkbox is
                    ' ticked and anchored right, stayed behind past the group's edge. Each one
                    ' keeps here its distance to the group's right edge, as Windows keeps it.
                    Dim distanciasDerecha As New Dictionary(Of Control, Integer)
                    For Each hijo As Control In myGroupBoxFiltros.Controls
                        ' Only controls anchored Right without Left qualify: Top|Right passes,
                        ' Left|Right does not.
                        If (hijo.Anchor And (AnchorStyles.Left Or AnchorStyles.Right)) = AnchorStyles.Right Then
                            ' Example: a group 600 wide with a child at Left 450 stores 150; if
                            ' the group later grows to 800 while that child is hidden, the handler
                            ' below sets its Left to 650.
                            distanciasDerecha(hijo) = myGroupBoxFiltros.Width - hijo.Left
                        End If
                    Next
                    ' The lambda captures the dictionary built here, so distances are measured
                    ' once at Load. Only hidden children are repositioned, because visible ones
                    ' already follow their anchors.
                    AddHandler myGroupBoxFiltros.Resize, Sub()
                                                             For Each distancia In distanciasDerecha
                                                                 If Not distancia.Key.Visible Then distancia.Key.Left = myGroupBoxFiltros.Width - distancia.Value
                                                             Next
                                                         End Sub
                End If

                ' Both flags must be set; the And here evaluates both sides and adds no
                ' short-circuit.
                If Me.bModoSeleccion And Me.bEnterParaAsignarEnModoSeleccion Then
                    AddHandler myDataGridView.KeyDown, AddressOf EnterGrid
                End If

                If GLOBAL_GeneradorEnviosActivo AndAlso GLOBAL_GeneradorEnvios IsNot Nothing Then
                    ' DefaultView is shared by every form that reads GLOBAL_GeneradorEnvios. The
                    ' filter is applied, ToTable takes this form's rows as a new table, and the
                    ' filter is cleared straight away so other forms see the whole table.
                    GLOBAL_GeneradorEnvios.DefaultView.RowFilter = "NombreFormulario ='" & Me.Name & "'"
                    myDataTableGeneradorEnvios = GLOBAL_GeneradorEnvios.DefaultView.ToTable
                    GLOBAL_GeneradorEnvios.DefaultView.RowFilter = String.Empty
                End If

                ' Nothing from here on runs at design time, including the window sizing at the
                ' end.
                If Not GLOBAL_TiempoDiseno Then


                    ' The security table is loaded once and kept in the global for every later
                    ' form. If the query fails, the global stays empty and the toolbars are left
                    ' untouched.
                    If IsNullOrNothing(GLOBAL_SeguridadFormularios) Then

                        Try
                            Dim gestor As New GestorParametros
                            gestor.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                            gestor.Add("@IdAplicacion", GLOBAL_IdAplicacion)
                            GLOBAL_SeguridadFormularios = Datos.Select("SeguridadUnificada_Formulario_Select_Completo", gestor)
                        Catch
                            ' Nos conformamos si da error, no es el final del mundo.
                        End Try

                    End If

                    ' This Exit Sub also skips ControlarResolucion at the end of Load, so without
                    ' security data the window keeps its designed size and position.
                    If IsNullOrNothing(GLOBAL_SeguridadFormularios) Then Exit Sub

                    ' Only the first row matching the form's Name is used below.
                    Dim filas = GLOBAL_SeguridadFormularios.Select("Nombre='" & Me.Name & "'")

                    If filas.Length > 0 Then
                        ' A value of 1 marks the form as read-only for the current identity and
                        ' application.
                        If CByte(filas(0).Item("ParaSoloLectura")) = 1 Then

                            ' Only toolbars in the top panel of ToolStripContainer are trimmed.
                            For Each barra As ToolStrip In Me.ToolStripContainer.TopToolStripPanel.Controls

                                If barra.Name = NombreBarraGeneral Then

                                    ' The loop counts down because each removal shifts the indexes
                                    ' of the items after it.
                                    For i As Integer = barra.Items.Count - 1 To 0 Step -1
                                        Dim boton As ToolStripButton = TryCast(barra.Items(i), ToolStripButton)

                                        ' On the general bar only the view button and the exit
                                        ' button survive; every other item is removed.
                                        If Not barra.Items(i).Name = NombreBotonVer And Not barra.Items(i).Name = "uxToolStripButtonSalir" Then
                                            ControlUX.EliminaBotonBarra(barra, boton)
                                        End If
                                    Next

                                ElseIf barra.Name = NombreBarraDatos Then

                                    For i As Integer = barra.Items.Count - 1 To 0 Step -1
                                        Dim boton As ToolStripButton = TryCast(barra.Items(i), ToolStripButton)

                                        ' On the data bar only the filter, search, calculator and
                                        ' assign buttons survive.
                                        If Not barra.Items(i).Name = "uxToolStripButtonFiltrar" And Not barra.Items(i).Name = "uxToolStripButtonBuscar" And
                                            Not barra.Items(i).Name = "uxToolStripButtonCalculadora" And Not barra.Items(i).Name = "uxToolStripButtonAsignar" Then
                                            ControlUX.EliminaBotonBarra(barra, boton)
                                        End If
                                    Next

                                End If

                            Next

                        End If
                    End If

                End If


                ' Sizing runs last, after the toolbars have been trimmed.
                ControlarResolucion()

            End Sub

            ''' <summary>
            ''' Sizes and centres the form from the primary screen's working area unless the form is
            ''' docked into a control (AcopladoAControl). Being overridable, derived forms can
            ''' replace the rules.
            ''' </summary>
            Public Overridable Sub ControlarResolucion()
                ' Height kept free for the main window's menu; it is subtracted from the form
                ' height and again in the vertical centring below.
                Const hAlturaMenu As Integer = 155

                Dim myRectanguloPantalla As Rectangle

                Dim hAltura As Integer
                Dim hAltoBarraTareas As Integer = 50
                Dim wAncho As Integer

                myRectanguloPantalla = Screen.PrimaryScreen.WorkingArea
                hAltura = myRectanguloPantalla.Height
                wAncho = myRectanguloPantalla.Width

                If Not AcopladoAControl Then

                    ' Example: a working area of 1920×1040 gives Height = 1040 − 155 = 885.
                    Me.Height = hAltura - hAlturaMenu

                    ' Width bands: at most 1024 wide caps the form at 970 (only if it was wider);
                    ' 1025 to 1366 gives 1124; above 1366 gives 1366.
                    If wAncho < 1025 AndAlso Me.Width > 970 Then
                        Me.Width = 970
                    ElseIf wAncho > 1024 AndAlso wAncho <= 1366 Then
                        Me.Width = 1124
                    ElseIf wAncho > 1366 Then
                        Me.Width = 1366
                    End If

                    ' Guards the band values against a narrower area. Example: a 1100-wide area
                    ' falls in the middle band, 1124 exceeds it, so the width becomes 1050.
                    If Me.Width > wAncho Then
                        Me.Width = wAncho - 50
                    End If

                    ' With 1920×1040, Width 1366 and Height 885: X = (1920 − 1366) / 2 = 277, Y =
                    ' (1040 − 885 − 155 + 50) / 2 = 25.
                    Me.Location = New Point(CInt((wAncho - Me.Width) / 2), CInt((hAltura - Me.Height - hAlturaMenu + hAltoBarraTareas) / 2))
                End If

            End Sub

            ''' <summary>
            ''' The filter group's size is captured here, when it is first shown at full size. The
            ''' Mostrar branch of the filter animation stops when the grid has moved down by this
            ''' height.
            ''' </summary>
            Private Sub GalvaraFormBusqueda_Shown(sender As Object, e As EventArgs)

                If myGroupBoxFiltros IsNot Nothing Then
                    mySizeInicialControlFiltros = myGroupBoxFiltros.Size
                End If

                ' And evaluates both operands; the icon is loaded only when the details module is
                ' active and the form is not in design mode.
                If myInformacionDetalles.ModuloDetallesActivo And Not Me.DesignMode Then
                    myInformacionDetalles.CargaIconoDetalle(Me)
                End If

            End Sub

            Private Sub GalvaraFormBusqueda_Deactivate(sender As Object, e As EventArgs)


                ' Calls the panel button's click handler only while the panel is visible, so
                ' leaving the form closes the assigned-files panel rather than opening it.
                If Me.PanelArchivosAsignados IsNot Nothing AndAlso Me.PanelArchivosAsignados.Visible Then
                    Me.myBotonPanelArchivos_Click(sender, e)
                End If

            End Sub

            ''' <summary>
            ''' Only recolours the grid lines to show that the results no longer match the filters;
            ''' the search itself is not run.
            ''' </summary>
            Private Sub ClickFiltro(sender As Object, e As EventArgs)
                If Me.myDataGridView IsNot Nothing Then
                    Me.myDataGridView.GridColor = EstiloPersonalizadoAplicacion.ColorGridDesactualizadoDataGridView
                End If

            End Sub

            ''' <summary>
            ''' Depth-first: each child is tested and, if it is not a grid, searched in full before
            ''' its next sibling. The first grid in that order is returned, or Nothing when there is
            ''' none.
            ''' </summary>
            Public Overridable Function BuscarDataGridView(ByRef control As Control) As DataGridView
                For Each controlHijo As Control In control.Controls
                    Dim dataGrid As DataGridView = TryCast(controlHijo, DataGridView)
                    If dataGrid IsNot Nothing Then
                        Return dataGrid
                    Else
                        dataGrid = Me.BuscarDataGridView(controlHijo)
                        If dataGrid IsNot Nothing Then
                            Return dataGrid
                        End If
                    End If
                Next

                Return Nothing
            End Function

            Public Overridable Sub ModiForm_FormClosed(sender As Object, e As FormClosedEventArgs)
                Dim myModiFormulario As GalvaraFormModi = CType(sender, GalvaraFormModi)

                ' Keeps the count of open modification forms in step.
                iContadorFormulariosModi -= 1
                ' With ids tracked for several forms, the key pairs the Id with the closing form's
                ' Name. Otherwise the name part is the empty string, matching how
                ' ModiForm_FinGuardado_Nuevo adds it.
                If Me.myColeccionIds.TieneIdsVariosFormularios Then
                    If Me.myColeccionIds.Contains(myModiFormulario.Id, myModiFormulario.Name) Then
                        Me.myColeccionIds.Remove(myModiFormulario.Id, myModiFormulario.Name)
                    End If
                Else
                    If Me.myColeccionIds.Contains(myModiFormulario.Id, String.Empty) Then
                        Me.myColeccionIds.Remove(myModiFormulario.Id, String.Empty)
                    End If
                End If

            End Sub

            ''' <summary>
            ''' Método que se ejecuta al pulsar 'Guardar y Nuevo'.
            ''' </summary>
            ''' <remarks></remarks>
            Public Overridable Sub ModiForm_FinGuardado_Nuevo(sender As Object, e As EventArgs)
                ' Holds 0 only while ActualizaGrid runs for this save; ModiForm_FinGuardado_Modi
                ' uses 1, and both reset it to -1 afterwards.
                iTipoActualizacionGrid = 0

                Dim modiForm = TryCast(sender, GalvaraFormModi20)
                ' Insertions from GalvaraFormModi20 are not added to myColeccionIds. During an
                ' Excel import they do not refresh the grid either.
                If modiForm IsNot Nothing AndAlso modiForm.TipoApertura = TipoAperturaFormularioModificacion.Insercion Then

                    If Not modiForm.ImportandoExcel Then
                        Me.ActualizaGrid(modiForm.Id)
                    End If

                Else
                    ' Any sender that is not a GalvaraFormModi makes CType throw
                    ' InvalidCastException.
                    Dim myModiFormulario As GalvaraFormModi = CType(sender, GalvaraFormModi)

                    ' The Id is added only if absent, using the same key shape that
                    ' ModiForm_FormClosed removes, so repeated "save and new" on one form does not
                    ' duplicate entries.
                    If Me.myColeccionIds.TieneIdsVariosFormularios Then
                        If Not Me.myColeccionIds.Contains(myModiFormulario.Id, myModiFormulario.Name) Then
                            Me.myColeccionIds.Add(myModiFormulario.Id, myModiFormulario.Name)
                        End If
                    Else
                        If Not Me.myColeccionIds.Contains(myModiFormulario.Id, String.Empty) Then
                            Me.myColeccionIds.Add(myModiFormulario.Id)
                        End If
                    End If

                    Me.ActualizaGrid(myModiFormulario.Id)
                End If

                iTipoActualizacionGrid = -1
            End Sub

            ''' <summary>
            ''' Método que se ejecuta al pulsar 'Guardar'.
            ''' </summary>
            ''' <remarks></remarks>
            Public Overridable Sub ModiForm_FinGuardado_Modi(sender As Object, e As EventArgs)
                ' Holds 1 while ActualizaGrid runs for a modification, then returns to -1.
                iTipoActualizacionGrid = 1

                Dim modiForm = TryCast(sender, GalvaraFormModi20)
                If modiForm IsNot Nothing Then

                    ' The row as it was before the edit is exposed through
                    ' myDataRowActualizacionGrid only for the duration of the ActualizaGrid call;
                    ' it is cleared afterwards.
                    myDataRowActualizacionGrid = modiForm.DataRowPrevioModificacion

                    Me.ActualizaGrid(modiForm.Id)

                    modiForm = Nothing
                Else
                    Dim myModiFormulario As GalvaraFormModi = CType(sender, GalvaraFormModi)
                    Me.ActualizaGrid(myModiFormulario.Id)
                End If

                myDataRowActualizacionGrid = Nothing
                iTipoActualizacionGrid = -1
            End Sub

            ''' <summary>
            ''' Empty in this class; derived search forms override it to refresh the grid for the
            ''' given id. The save handlers above rely on this override.
            ''' </summary>
            Public Overridable Sub ActualizaGrid(ByRef id As Integer) Implements IFormularioActualizable.ActualizaGrid
            End Sub


            ''' <summary>
            ''' Método que actualiza el contador del grid.
            ''' </summary>
            ''' <remarks></remarks>
            Public Overridable Sub ActualizaContador() Implements IFormularioActualizable.ActualizaContador
            End Sub

            ''' <summary>
            ''' Método que se ejecuta al terminar la consulta si se ha realizado con un ThreadConsulta.
            ''' </summary>
            ''' <param name="sender"></param>
            ''' <param name="e"></param>
            ''' <remarks></remarks>
            Public Overridable Sub ThreadConsulta_FinBusqueda(sender As Object, e As EventArgs) Implements IFormularioActualizable.ThreadConsulta_FinBusqueda

            End Sub

            ''' <summary>
            ''' Muestra las ayudas on line del formulario.
            ''' </summary>
            ''' <param name="sender"></param>
            ''' <param name="e"></param>
            ''' <remarks></remarks>
            Public Overridable Sub myBotonVerAyudaOnline_Click(sender As Object, e As EventArgs) Handles myBotonVerAyudaOnline.Click
                ' Help goes to the shared tools container only when both the container and the
                ' help label exist. Otherwise it opens in this form's own browser. The user name
                ' is URL-encoded so spaces or & in it cannot break the query string.
                If GLOBAL_ContenedorHerramientas IsNot Nothing AndAlso GLOBAL_EtiquetaAyuda IsNot Nothing Then
                    MostrarAyudaEnContenedorHerramientas("http://help.example/mostrar.aspx?IdPrograma=" & GLOBAL_IdAplicacionDistribucion & "&NombreFormulario=" & Me.Name & "&Usuario=" & HttpUtility.UrlEncode(GLOBAL_UsuarioNombre))
                Else

                    If myGroupBoxFiltros IsNot Nothing Then
                        ' A visible filter group is hidden first (animated when enabled), giving
                        ' the grid its full height before the browser grows over it.
                        If myGroupBoxFiltros.Visible Then
                            Me.AlternarFiltros(myGroupBoxFiltros, myDataGridView)
                        End If
                    End If

                    ' This value selects the page that
                    ' GalvaraFormBusqueda_EfectoAtenuacionNavegadorFinalizado loads once the
                    ' animation ends.
                    iTipoAperturaNavegadorWeb = TipoAperturaNavegadorWeb.VerAyudaOnline
                    MostrarNavegadorWeb()
                End If

            End Sub

            ''' <summary>
            ''' Muestra las ayudas on line del formulario en modo edición.
            ''' </summary>
            ''' <param name="sender"></param>
            ''' <param name="e"></param>
            ''' <remarks></remarks>
            Public Overridable Sub myBotonEditarAyudaOnline_Click(sender As Object, e As EventArgs) Handles myBotonEditarAyudaOnline.Click
                If GLOBAL_ContenedorHerramientas IsNot Nothing AndAlso GLOBAL_EtiquetaAyuda IsNot Nothing Then
                    MostrarAyudaEnContenedorHerramientas("http://help.example/default.aspx?IdPrograma=" & GLOBAL_IdAplicacionDistribucion & "&NombreFormulario=" & Me.Name & "&Usuario=" & HttpUtility.UrlEncode(GLOBAL_UsuarioNombre))
                Else

                    If myGroupBoxFiltros IsNot Nothing Then
                        If myGroupBoxFiltros.Visible Then
                            Me.AlternarFiltros(myGroupBoxFiltros, myDataGridView)
                        End If
                    End If

                    ' Selects the edit-mode help page that the animation-finished handler loads.
                    iTipoAperturaNavegadorWeb = TipoAperturaNavegadorWeb.EditarAyudaOnline
                    MostrarNavegadorWeb()
                End If
            End Sub

            Public Overridable Sub myBotonMostrarNavegadorWeb_Click(sender As Object, e As EventArgs) Handles myBotonMostrarNavegadorWeb.Click
                If GLOBAL_ContenedorHerramientas IsNot Nothing AndAlso GLOBAL_EtiquetaAyuda IsNot Nothing Then
                    MostrarNavegadorEnContenedorHerramientas()
                Else

                    If myGroupBoxFiltros IsNot Nothing Then
                        If myGroupBoxFiltros.Visible Then
                            Me.AlternarFiltros(myGroupBoxFiltros, myDataGridView)
                        End If
                    End If

                    ' Selects sPaginaWebInicio as the page to load once the browser has finished
                    ' growing.
                    iTipoAperturaNavegadorWeb = ControlUX.TipoAperturaNavegadorWeb.Normal
                    MostrarNavegadorWeb()
                End If
            End Sub

            Public Overridable Sub myBotonOcultarNavegadorWeb_Click(sender As Object, e As EventArgs) Handles myBotonOcultarNavegadorWeb.Click
                ' With the tools container, hiding means collapsing it; otherwise the in-form
                ' browser shrinks away.
                If GLOBAL_ContenedorHerramientas IsNot Nothing AndAlso GLOBAL_EtiquetaAyuda IsNot Nothing Then
                    GLOBAL_ContenedorHerramientas.Desplegado = False
                Else
                    OcultarNavegadorWeb()
                End If
            End Sub

            ''' <summary>
            ''' Muestra el navegador web sobre el grid (o sobre el panel de contenido, según
            ''' TipoAjusteNavegadorWeb), creciendo desde el centro. Al terminar se lanza
            ''' EfectoAtenuacionNavegadorFinalizado, que carga la página.
            ''' </summary>
            Public Sub MostrarNavegadorWeb()
                ' The browser grows to cover either the whole content panel or just the grid,
                ' according to iTipoAjusteNavegadorWeb.
                If iTipoAjusteNavegadorWeb = TipoAjusteNavegadorWeb.ContentPanel Then
                    myControlAjusteNavegador = ToolStripContainer.ContentPanel
                Else
                    myControlAjusteNavegador = myDataGridView
                End If

                ' Created lazily and reused until OcultarNavegadorWeb finishes and releases it.
                ' Navigation, context menu and scroll bars stay off while it grows and are turned
                ' on when the animation ends.
                If myWebBrowser Is Nothing Then
                    myWebBrowser = New WebBrowser
                    myWebBrowser.AllowNavigation = False
                    myWebBrowser.IsWebBrowserContextMenuEnabled = False
                    myWebBrowser.ScrollBarsEnabled = False
                    ' In ContentPanel mode the browser is a child of the panel. In grid mode it is
                    ' a sibling of the grid, sharing the grid's parent and therefore its
                    ' coordinate space.
                    If iTipoAjusteNavegadorWeb = TipoAjusteNavegadorWeb.ContentPanel Then
                        myControlAjusteNavegador.Controls.Add(myWebBrowser)
                    Else
                        myControlAjusteNavegador.Parent.Controls.Add(myWebBrowser)
                    End If
                End If

                ' Undocked and at zero size, the browser starts as a point at the centre of the
                ' target control.
                myWebBrowser.Dock = DockStyle.None
                myWebBrowser.Size = New Size(0, 0)
                myWebBrowser.Location = New Point(myControlAjusteNavegador.Location.X + myControlAjusteNavegador.Width \ 2, myControlAjusteNavegador.Location.Y + myControlAjusteNavegador.Height \ 2)
                myWebBrowser.Visible = True
                myWebBrowser.BringToFront()

                ' Each tick grows the browser by one step. Example: an 800×400 grid with
                ' iPasosAtenuacion at 20 gives steps of 40×20. Math.Max keeps a step of at least 1
                ' so that a small target still ends the animation.
                mySizeIncremento = New Size(Math.Max(1, myControlAjusteNavegador.Width \ iPasosAtenuacion), Math.Max(1, myControlAjusteNavegador.Height \ iPasosAtenuacion))
                IniciarAtenuacionNavegadorWeb(TipoAccionAlternarNavegadorWeb.Mostrar)
            End Sub

            ''' <summary>
            ''' Oculta el navegador web encogiéndolo hacia el centro.
            ''' </summary>
            Public Sub OcultarNavegadorWeb()
                ' Nothing to hide when no browser exists.
                If myWebBrowser Is Nothing Then Exit Sub

                myWebBrowser.Dock = DockStyle.None
                ' Steps are taken from the browser's current size, so hiding always takes about
                ' iPasosAtenuacion ticks.
                mySizeIncremento = New Size(Math.Max(1, myWebBrowser.Width \ iPasosAtenuacion), Math.Max(1, myWebBrowser.Height \ iPasosAtenuacion))
                IniciarAtenuacionNavegadorWeb(TipoAccionAlternarNavegadorWeb.Ocultar)
            End Sub

            Private Sub IniciarAtenuacionNavegadorWeb(accion As TipoAccionAlternarNavegadorWeb)
                ' Stops any running show or hide so two timers never resize the browser at once.
                If myTimerAtenuacionNavegadorWeb IsNot Nothing Then myTimerAtenuacionNavegadorWeb.Stop()

                iTipoAccionAlternarNavegadorWeb = accion
                ' Tick is bound with Handles, so assigning a new Timer to this WithEvents field
                ' attaches myTimerAtenuacionNavegadorWeb_Tick to it.
                myTimerAtenuacionNavegadorWeb = New Timer
                myTimerAtenuacionNavegadorWeb.Interval = iIntervaloTimerAtenuacionNavegadorWeb
                myTimerAtenuacionNavegadorWeb.Start()
            End Sub

            ''' <summary>
            ''' Botón "Calculadora" de la barra de Datos: abre la calculadora del sistema.
            ''' </summary>
            Public Overridable Sub myBotonCalculadora_Click(sender As Object, e As EventArgs)
                Try
                    ' Any start failure is only logged; the user sees no message.
                    Process.Start("calc.exe")
                Catch ex As Exception
                    Log(ex, Me)
                End Try
            End Sub

            ''' <summary>
            ''' Botón "Ver campos específicos": añade al grid una columna por cada campo específico
            ''' de los registros (up_CamposEspecificosDatos_Select), con el IdCampoEspecifico en el
            ''' Tag de la columna; pulsado otra vez, las quita.
            ''' </summary>
            Public Overridable Sub myBotonVerCamposEspecificos_Click(sender As Object, e As EventArgs)
                Const PrefijoColumna As String = "CampoEspecifico_"
                Dim dt As DataTable
                Dim sIdsCampoEspecificoTipoPropietario As String

                Try
                    dt = TryCast(myDataGridView.DataSource, DataTable)

                    ' Pressed a second time: every column whose name starts with the prefix is
                    ' removed from the grid and from the table. The flag is cleared even when the
                    ' grid has no DataTable.
                    If bCamposEspecificosCargados Then
                        If dt IsNot Nothing Then
                            ' Counts down because RemoveAt shifts the columns after i.
                            For i As Integer = dt.Columns.Count - 1 To 0 Step -1
                                If dt.Columns(i).ColumnName.StartsWith(PrefijoColumna) Then
                                    ' The grid column is removed before the table column it is
                                    ' bound to.
                                    If myDataGridView.Columns.Contains(dt.Columns(i).ColumnName) Then myDataGridView.Columns.Remove(dt.Columns(i).ColumnName)
                                    dt.Columns.RemoveAt(i)
                                End If
                            Next
                        End If
                        bCamposEspecificosCargados = False
                    ElseIf dt IsNot Nothing Then
                        ' Builds a comma-separated id list. Example: owner type 3 with a list of
                        ' {7, 9} gives "3,7,9".
                        sIdsCampoEspecificoTipoPropietario = CStr(myInformacionCamposEspecificos.IdCampoEspecificoTipoPropietario)
                        For Each idCampoEspecificoTipoPropietario As Integer In myInformacionCamposEspecificos.ListaIdCampoEspecificoTipoPropietario
                            sIdsCampoEspecificoTipoPropietario &= "," & idCampoEspecificoTipoPropietario
                        Next

                        ' Runs one query per grid row, passing the row's NombreIdRegistro value as
                        ' owner; rows with no result are skipped.
                        For Each fila As DataRow In dt.Rows
                            Dim dtDatos As DataTable = Datos.Select("up_CamposEspecificosDatos_Select", "@IdPropietario", fila(NombreIdRegistro), "@CadenaIdsCampoEspecificoTipoPropietario", sIdsCampoEspecificoTipoPropietario)
                            If dtDatos Is Nothing Then Continue For

                            For Each dato As DataRow In dtDatos.Rows
                                Dim nombreColumna As String = PrefijoColumna & CStr(dato("IdCampoEspecifico"))

                                ' A column is created the first time its IdCampoEspecifico appears
                                ' in any row. Rows without that field keep DBNull in it.
                                If Not dt.Columns.Contains(nombreColumna) Then
                                    dt.Columns.Add(nombreColumna, GetType(String))
                                    If Not myDataGridView.Columns.Contains(nombreColumna) Then
                                        myDataGridView.Columns.Add(New DataGridViewTextBoxColumn With {.Name = nombreColumna, .DataPropertyName = nombreColumna})
                                    End If
                                    With myDataGridView.Columns(nombreColumna)
                                        ' The grid column's Tag carries the IdCampoEspecifico; the
                                        ' header uses Nombre when the result has that column,
                                        ' falling back to the column name.
                                        .Tag = CInt(dato("IdCampoEspecifico"))
                                        If dtDatos.Columns.Contains("Nombre") Then .HeaderText = CStr(IsNullOrNothing(dato("Nombre"), nombreColumna))
                                    End With
                                End If

                                ' Stores DatoPosible, or an empty string when it is null.
                                fila(nombreColumna) = IsNullOrNothing(dato("DatoPosible"), String.Empty)
                            Next
                        Next
                        ' Set even when the table has no rows, so the next press takes the removal
                        ' branch.
                        bCamposEspecificosCargados = True
                    End If

                    ' The toolbar button shows the current loaded state.
                    If myBotonVerCamposEspecificos IsNot Nothing Then myBotonVerCamposEspecificos.Checked = bCamposEspecificosCargados

                Catch ex As Exception
                    Log(ex, Me)
                End Try
            End Sub

            ''' <summary>
            ''' One animation step per tick. The direction comes from
            ''' iTipoAccionAlternarNavegadorWeb and the step size from mySizeIncremento, both set
            ''' before the timer started.
            ''' </summary>
            Private Sub myTimerAtenuacionNavegadorWeb_Tick(sender As Object, e As EventArgs) Handles myTimerAtenuacionNavegadorWeb.Tick
                Select Case iTipoAccionAlternarNavegadorWeb
                    Case TipoAccionAlternarNavegadorWeb.Ocultar
                        ' Stops once either dimension can no longer shrink by a full step.
                        If myWebBrowser.Size.Width <= mySizeIncremento.Width OrElse myWebBrowser.Size.Height <= mySizeIncremento.Height Then
                            myWebBrowser.Visible = False
                            myTimerAtenuacionNavegadorWeb.Stop()
                            ' Releasing the reference makes the next MostrarNavegadorWeb build a
                            ' fresh browser.
                            myWebBrowser = Nothing

                            Exit Sub
                        End If

                        myWebBrowser.Size = New Size(myWebBrowser.Size.Width - mySizeIncremento.Width, myWebBrowser.Size.Height - mySizeIncremento.Height)

                        ' Moving by half a step each way keeps the shrinking browser centred.
                        ' Example: a 40×20 step moves it 20 right and 10 down.
                        myWebBrowser.Location = New Point(CInt(myWebBrowser.Location.X + mySizeIncremento.Width / 2), CInt(myWebBrowser.Location.Y + mySizeIncremento.Height / 2))

                    Case TipoAccionAlternarNavegadorWeb.Mostrar
                        ' Stops one step short of the target in either dimension and snaps to the
                        ' exact size. Example: with an 800-wide grid and a 40 step, it stops when
                        ' the width reaches 760.
                        If myWebBrowser.Size.Width >= myControlAjusteNavegador.Size.Width - mySizeIncremento.Width OrElse
                            myWebBrowser.Size.Height >= myControlAjusteNavegador.Size.Height - mySizeIncremento.Height Then
                            myWebBrowser.Size = myControlAjusteNavegador.Size
                            myWebBrowser.Location = myControlAjusteNavegador.Location

                            If iTipoAjusteNavegadorWeb = TipoAjusteNavegadorWeb.ContentPanel Then
                                ' Docking only in ContentPanel mode lets the browser follow the
                                ' panel's resizes afterwards. In grid mode the grid's
                                ' LocationChanged and Resize handlers move it instead.
                                myWebBrowser.Dock = DockStyle.Fill
                            End If

                            myTimerAtenuacionNavegadorWeb.Stop()

                            ' Raised only after the browser has reached full size;
                            ' GalvaraFormBusqueda_EfectoAtenuacionNavegadorFinalizado handles it
                            ' and loads the page.
                            RaiseEvent EfectoAtenuacionNavegadorFinalizado(Me, EventArgs.Empty)

                            Exit Sub
                        End If

                        myWebBrowser.Size = New Size(myWebBrowser.Size.Width + mySizeIncremento.Width, myWebBrowser.Size.Height + mySizeIncremento.Height)
                        myWebBrowser.Location = New Point(CInt(myWebBrowser.Location.X - mySizeIncremento.Width / 2), CInt(myWebBrowser.Location.Y - mySizeIncremento.Height / 2))
                End Select
            End Sub

            Private Sub myDataGridView_LocationChanged(sender As Object, e As EventArgs) Handles myDataGridView.LocationChanged
                ' While the filter group is sliding, the visible browser in grid mode tracks the
                ' grid's position.
                If myWebBrowser IsNot Nothing AndAlso myWebBrowser.Visible AndAlso Me.iTipoAjusteNavegadorWeb = TipoAjusteNavegadorWeb.DataGridView AndAlso bRealizandoAtenuacionFiltros Then
                    myWebBrowser.Location = myDataGridView.Location
                End If
            End Sub

            Private Sub myDataGridView_Resize(sender As Object, e As EventArgs) Handles myDataGridView.Resize
                If myWebBrowser IsNot Nothing AndAlso myWebBrowser.Visible AndAlso Me.iTipoAjusteNavegadorWeb = TipoAjusteNavegadorWeb.DataGridView AndAlso bRealizandoAtenuacionFiltros Then
                    ' Same tracking for size while bRealizandoAtenuacionFiltros is set.
                    myWebBrowser.Size = myDataGridView.Size
                End If
            End Sub

            Public Sub Navegar(paginaWeb As String)
                ' Expects myWebBrowser to exist; it is called only after the show animation has
                ' created it.
                myWebBrowser.Navigate(paginaWeb)
            End Sub

            Public Sub NavegarVerAyudaOnline()
                myWebBrowser.Navigate("http://help.example/mostrar.aspx?IdPrograma=" & GLOBAL_IdAplicacionDistribucion & "&NombreFormulario=" & Me.Name)
            End Sub

            Public Sub NavegarEditarAyudaOnline()
                myWebBrowser.Navigate("http://help.example/default.aspx?IdPrograma=" & GLOBAL_IdAplicacionDistribucion & "&NombreFormulario=" & Me.Name)
            End Sub

            Private Sub GalvaraFormBusqueda_EfectoAtenuacionNavegadorFinalizado(sender As Object, e As EventArgs) Handles Me.EfectoAtenuacionNavegadorFinalizado
                ' Turns back on what MostrarNavegadorWeb disabled while the browser was growing,
                ' then loads the page chosen by the button that opened it.
                myWebBrowser.AllowNavigation = True
                myWebBrowser.IsWebBrowserContextMenuEnabled = True
                myWebBrowser.ScrollBarsEnabled = True

                Select Case iTipoAperturaNavegadorWeb
                    Case TipoAperturaNavegadorWeb.Normal
                        Me.Navegar(sPaginaWebInicio)
                    Case TipoAperturaNavegadorWeb.VerAyudaOnline
                        Me.NavegarVerAyudaOnline()
                    Case TipoAperturaNavegadorWeb.EditarAyudaOnline
                        Me.NavegarEditarAyudaOnline()
                End Select
            End Sub

            ''' <summary>
            ''' Shows or hides controlFiltros, moving control (and optionally control2) into or out
            ''' of the space it covers. With the effect disabled, VisibilidadFiltros does it in one
            ''' step.
            ''' </summary>
            Public Overridable Sub AlternarFiltros(controlFiltros As Control, control As Control, Optional control2 As Control = Nothing)
                If bRealizarEfectoAtenuacion Then

                    ' Stays True until the last tick; the grid handlers use it to drag the browser
                    ' along.
                    bRealizandoAtenuacionFiltros = True

                    If myTimerAtenuacionFiltros IsNot Nothing Then
                        ' Disposing the previous timer ensures only one filter animation ticks at
                        ' a time.
                        myTimerAtenuacionFiltros.Dispose()
                    End If
                    myTimerAtenuacionFiltros = New Timer

                    myTimerAtenuacionFiltros.Interval = iIntervaloTimerAtenuacionFiltros

                    ' The tick handler reads these fields, not the parameters.
                    myControlFiltros = controlFiltros
                    myControl = control
                    myControl2 = control2

                    If Not myControlFiltros.Visible Then
                        iTipoAccionAlternarFiltros = TipoAccionAlternarFiltros.Mostrar
                        ' The group becomes visible at once; the grid then slides down over the
                        ' following ticks to uncover it.
                        myControlFiltros.Visible = True
                    Else
                        iTipoAccionAlternarFiltros = TipoAccionAlternarFiltros.Ocultar
                    End If

                    myTimerAtenuacionFiltros.Enabled = True
                Else
                    VisibilidadFiltros(controlFiltros, control, control2)
                End If
            End Sub

            ''' <summary>
            ''' Moves the controls by iIntervaloDesplazamientoPixels per tick, resizing them in the
            ''' opposite sense so their bottom edges stay in place.
            ''' </summary>
            Private Sub myTimerAtenuacionFiltros_Tick(sender As Object, e As EventArgs) Handles myTimerAtenuacionFiltros.Tick

                Select Case iTipoAccionAlternarFiltros
                    Case TipoAccionAlternarFiltros.Ocultar
                        ' Hiding ends when the gap between the grid's top and the filters' top is
                        ' no more than one step; the remaining gap is absorbed in one final move.
                        If myControl.Location.Y - myControlFiltros.Location.Y <= iIntervaloDesplazamientoPixels Then
                            myTimerAtenuacionFiltros.Enabled = False
                            myControlFiltros.Visible = False
                            If myControl2 IsNot Nothing Then
                                myControl2.Location = New Point(myControl2.Location.X, myControl2.Location.Y - (myControl.Location.Y - myControlFiltros.Location.Y))
                                myControl2.Height += myControl.Location.Y - myControlFiltros.Location.Y
                            End If
                            ' The grid takes the filters' position and grows by the gap it closed.
                            ' Example: with a 6-pixel gap left and 10-pixel steps, it grows by 6
                            ' and lands at the filters' top.
                            myControl.Size = New Size(myControl.Size.Width, myControl.Size.Height + (myControl.Location.Y - myControlFiltros.Location.Y))
                            myControl.Location = myControlFiltros.Location

                            bRealizandoAtenuacionFiltros = False
                        Else
                            myControl.Location = New Point(myControl.Location.X, myControl.Location.Y - iIntervaloDesplazamientoPixels)
                            myControl.Height += iIntervaloDesplazamientoPixels

                            If myControl2 IsNot Nothing Then
                                myControl2.Location = New Point(myControl2.Location.X, myControl2.Location.Y - iIntervaloDesplazamientoPixels)
                                myControl2.Height += iIntervaloDesplazamientoPixels
                            End If
                        End If

                    Case TipoAccionAlternarFiltros.Mostrar
                        ' Showing ends when one more step reaches the height captured in Shown.
                        ' Example: a height of 90 and steps of 10 take eight plain steps to a gap
                        ' of 80; the ninth tick moves to 90 and stops.
                        If myControl.Location.Y - myControlFiltros.Location.Y + iIntervaloDesplazamientoPixels >= mySizeInicialControlFiltros.Height Then
                            myTimerAtenuacionFiltros.Enabled = False
                            myControl.Location = New Point(myControl.Location.X, myControl.Location.Y + iIntervaloDesplazamientoPixels)
                            myControl.Height -= iIntervaloDesplazamientoPixels

                            If myControl2 IsNot Nothing Then
                                myControl2.Location = New Point(myControl2.Location.X, myControl2.Location.Y + iIntervaloDesplazamientoPixels)
                                myControl2.Height -= iIntervaloDesplazamientoPixels
                            End If

                            bRealizandoAtenuacionFiltros = False
                        Else
                            myControl.Location = New Point(myControl.Location.X, myControl.Location.Y + iIntervaloDesplazamientoPixels)
                            myControl.Height -= iIntervaloDesplazamientoPixels

                            If myControl2 IsNot Nothing Then
                                myControl2.Location = New Point(myControl2.Location.X, myControl2.Location.Y + iIntervaloDesplazamientoPixels)
                                myControl2.Height -= iIntervaloDesplazamientoPixels
                            End If

                        End If
                End Select

            End Sub

#End Region

#Region "Implementación de la interfaz IRegistroSeleccionable"

#Region "Propiedades"

            ''' <summary>
            ''' Obtiene o establece el grid para la selección de registros del formulario.
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <Browsable(True)>
            <Category("Varios (modo selección)")>
            <Description("Obtiene o establece el grid para la selección de registros del formulario.")>
            Public Property GridModoSeleccion As DataGridView
                Get
                    ' Load fills it with myDataGridView when nothing was assigned.
                    Return Me.myDataGridViewModoSeleccion
                End Get
                Set(value As DataGridView)
                    Me.myDataGridViewModoSeleccion = value
                End Set
            End Property

            ''' <summary>
            ''' Obtiene o establece el nombre del campo que se utilizará para obtener el id del 
            ''' registro seleccionado.
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <Browsable(True)>
            <Category("Varios (modo selección)")>
            <Description("Obtiene o establece el nombre del campo que se utilizará para obtener el id del registro seleccionado en la propiedad IdRegistroSeleccionado.")>
            Public Property NombreValorModoSeleccion As String
                Get
                    Return sNombreValorModoSeleccion
                End Get
                Set(value As String)
                    sNombreValorModoSeleccion = value
                End Set
            End Property

            ''' <summary>
            ''' Obtiene o establece el nombre del campo que se utilizará para obtener el nombre del 
            ''' registro seleccionado.
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <Category("Varios (modo selección)")>
            <Browsable(True)>
            <Description("Obtiene o establece el nombre del campo que se utilizará para obtener el nombre del registro seleccionado en la propiedad NombreRegistroSeleccionado.")>
            Public Property NombreMostrarModoSeleccion As String
                Get
                    Return sNombreMostrarModoSeleccion
                End Get
                Set(value As String)
                    sNombreMostrarModoSeleccion = value
                End Set
            End Property

            ''' <summary>
            ''' Determina si el formulario se encuentra en modo selección (asignación de registros).
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <Browsable(True), Category("Varios")>
            <Description("Obtiene o establece si el formulario se encuentra en modo selección (asignación de registros).")>
            Public Property ModoSeleccion As Boolean Implements IRegistroSeleccionable.ModoSeleccion
                Get
                    Return Me.bModoSeleccion
                End Get
                Set(value As Boolean)
                    Me.bModoSeleccion = value
                End Set
            End Property

            ''' <summary>
            ''' Determina si se asignarán los registro con la tecla Enter en modo selección 
            ''' (asignación de registros).
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <Browsable(False)>
            <Description("Obtiene o establece se asignarán los registro con la tecla Enter en modo selección (asignación de registros).")>
            <DefaultValue(False)>
            Public Property EnterParaAsignarEnModoSeleccion As Boolean
                Get
                    Return Me.bEnterParaAsignarEnModoSeleccion
                End Get
                Set(value As Boolean)
                    Me.bEnterParaAsignarEnModoSeleccion = value
                End Set
            End Property

            ''' <summary>
            ''' Obtiene el id del registro seleccionado en el objeto DataGridView.
            ''' </summary>
            ''' <remarks></remarks>
            <Browsable(False)>
            <Description("Obtiene el id del registro seleccionado en el objeto DataGridView.")>
            Public Overridable ReadOnly Property IdRegistroSeleccionado As Integer Implements IRegistroSeleccionable.IdRegistroSeleccionado
                Get
                    ' Returns 0 until bRegistroAsignado is set, so no selection is reported before
                    ' a record has been assigned.
                    If Not bRegistroAsignado Then Return 0

                    If myDataGridViewModoSeleccion Is Nothing Then
                        Throw New Exception("No se pudo determinar el objeto DataGridView asignado a este formulario. " &
                                    "Sobreescriba la propiedad IdRegistroSeleccionado para solucionar el problema.")
                    Else
                        ' Reads the row bound to the grid's current record; with no row the getter
                        ' falls through to 0.
                        Dim fila As DataRow = ControlUX.CogeRegistroActual(myDataGridViewModoSeleccion)

                        If fila IsNot Nothing Then
                            If String.IsNullOrEmpty(sNombreValorModoSeleccion) Then
                                ' With no field name configured, the first column of the row is
                                ' taken as the id.
                                Return CInt(fila.Item(0))
                            Else
                                ' A named field falls back to 0 when IsNullOrNothing reports a
                                ' null value.
                                Return CInt(IsNullOrNothing(fila, sNombreValorModoSeleccion, 0))
                            End If
                        End If
                    End If

                    Return 0
                End Get

            End Property

            ''' <summary>
            ''' Obtiene el id del registro seleccionado en el objeto DataGridView.
            ''' </summary>
            ''' <remarks></remarks>
            <Browsable(False)>
            <Description("Obtiene el id del registro seleccionado en el objeto DataGridView.")>
            Public Overridable ReadOnly Property IdRegistroSeleccionadoObject As Object Implements IRegistroSeleccionable.IdRegistroSeleccionadoObject
                Get
                    ' Same rules as IdRegistroSeleccionado, but the value is returned without
                    ' conversion; the fallbacks return the Integer 0.
                    If Not bRegistroAsignado Then Return 0

                    If myDataGridViewModoSeleccion Is Nothing Then
                        Throw New Exception("No se pudo determinar el objeto DataGridView asignado a este formulario. " &
                                    "Sobreescriba la propiedad IdRegistroSeleccionado para solucionar el problema.")
                    Else
                        Dim fila As DataRow = ControlUX.CogeRegistroActual(myDataGridViewModoSeleccion)

                        If fila IsNot Nothing Then
                            If String.IsNullOrEmpty(sNombreValorModoSeleccion) Then
                                Return fila.Item(0)
                            Else
                                Return IsNullOrNothing(fila, sNombreValorModoSeleccion, 0)
                            End If
                        End If
                    End If

                    Return 0
                End Get

            End Property

            ''' <summary>
            ''' Obtiene el nombre del registro seleccionado en el objeto DataGridView.
            ''' </summary>
            ''' <remarks></remarks>
            Public Overridable ReadOnly Property NombreRegistroSeleccionado As String Implements IRegistroSeleccionable.NombreRegistroSeleccionado
                Get
                    ' Empty string until a record has been assigned.
                    If Not bRegistroAsignado Then Return String.Empty

                    If myDataGridViewModoSeleccion Is Nothing Then
                        Throw New Exception("No se pudo determinar el objeto DataGridView asignado a este formulario. " &
                                    "Sobreescriba la propiedad IdRegistroSeleccionado para solucionar el problema.")
                    Else
                        Dim fila As DataRow = ControlUX.CogeRegistroActual(myDataGridViewModoSeleccion)

                        If fila IsNot Nothing Then
                            If String.IsNullOrEmpty(sNombreMostrarModoSeleccion) Then
                                ' With no field name configured, the second column of the row is
                                ' taken as the name.
                                Return CStr(fila.Item(1))
                            Else
                                ' A null value in the named field gives the empty string.
                                Return CStr(IsNullOrNothing(fila, sNombreMostrarModoSeleccion, String.Empty))
                            End If
                        End If
                    End If

                    Return String.Empty
                End Get
            End Property
#End Region

#End Region

        End Class
    End Class
End Namespace
