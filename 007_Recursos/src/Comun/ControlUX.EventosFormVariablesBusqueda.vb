' Gives a base Windows form its shared runtime behaviour and declares the state of a derived
' search form. A spell-checking assembly is loaded at runtime by reflection, attached to text
' boxes found by walking the control tree, and detached again the same way. Form events keep a
' shared open-windows bar in step with the window's button, caption, icon and closing; styles and
' layout are reapplied on activation and on first show. Helpers cover recursive menu translation,
' an opacity fade timer, tooltip rows and a once-per-process design-time check, while the search
' form part only declares fields and events that its other members use.
Imports System.Reflection

Namespace Comun
    Partial Public Class ControlUX

#Region "GalvaraForm"

        Partial Public Class GalvaraForm
            Inherits Form

#Region "Traducción"
            ''' <summary>
            ''' Walks the drop-down items depth first and builds each resource key from the form
            ''' name and the item name. For example, form "FrmA" and item "mnuSalir" give the key
            ''' "FrmA_mnuSalir". Separators and other non-menu items are skipped, along with their
            ''' children.
            ''' </summary>
            Private Sub TraducirMenuItem(ByVal menuItem As ToolStripMenuItem)

                Dim textoInterfaz As String

                Dim itemAuxiliar As ToolStripMenuItem

                For Each itemMenu As ToolStripItem In menuItem.DropDownItems
                    itemAuxiliar = TryCast(itemMenu, ToolStripMenuItem)
                    If itemAuxiliar IsNot Nothing Then
                        Try
                            textoInterfaz = myResourceManagerInterfaz.GetString(Name & "_" & itemAuxiliar.Name, myCultureInfo)
                            ' In Visual Basic, Nothing compares equal to String.Empty, so a
                            ' missing resource and an empty one both keep the current text.
                            itemAuxiliar.Text = CType(IIf(textoInterfaz <> String.Empty, textoInterfaz, itemAuxiliar.Text), String)
                        Catch
                        End Try

                        ' The recursion sits outside the Try, so a failed lookup on a parent still
                        ' lets its submenus be translated.
                        TraducirMenuItem(itemAuxiliar)
                    End If
                Next
            End Sub
#End Region

#Region "Corrector Ortofráfico"
            ''' <summary>
            ''' Runs only when both library files are present in GLOBAL_Ruta. Otherwise the flag
            ''' stays False, and every later InicializarCorrectorOrtografico call checks the files
            ''' again.
            ''' </summary>
            Private Sub InstanciarCorrectorOrtografico()
                If My.Computer.FileSystem.FileExists(GLOBAL_Ruta & "\Keyoti.RapidSpell.NET2.dll") AndAlso My.Computer.FileSystem.FileExists(GLOBAL_Ruta & "\Keyoti.RapidSpellMDict.dll") Then
                    Me.myAssemblyRapidSpell = System.Reflection.Assembly.LoadFrom(GLOBAL_Ruta & "\Keyoti.RapidSpell.NET2.dll")
                    ' Every type in the loaded assembly is scanned. If more than one class matches
                    ' the name suffix, the last one found replaces the earlier instance and type.
                    For Each myTypeAuxiliar As Type In myAssemblyRapidSpell.GetTypes()
                        If myTypeAuxiliar.IsClass AndAlso myTypeAuxiliar.FullName.EndsWith(".RapidSpellAsYouType") Then
                            Me.myRapidSpell = Activator.CreateInstance(myTypeAuxiliar)
                            Me.myTypeRapidSpell = myTypeAuxiliar
                            Me.myTypeRapidSpell.GetProperty("LanguageParser").SetValue(myRapidSpell, 6, Nothing) '6 = ESPAÑOL
                            Me.myTypeRapidSpell.GetProperty("GUILanguage").SetValue(myRapidSpell, 6, Nothing) '6 = ESPAÑOL
                        End If
                    Next

                    ' From this point InicializarCorrectorOrtografico and
                    ' EliminarCorrectorOrtografico reuse myTypeRapidSpell and myRapidSpell without
                    ' loading the assembly again.
                    Me.bCorrectorOrtograficoInstanciado = True
                End If
            End Sub
            ''' <summary>
            ''' Walks the control tree depth first. The checker is created lazily, on the first
            ''' TextBoxI that has UtilizarCorrectorOrtografico set, so forms without such boxes
            ''' never load the assembly. Any exception is logged and ends the whole walk, including
            ''' the remaining siblings.
            ''' </summary>
            Protected Friend Sub InicializarCorrectorOrtografico(ByRef control As System.Windows.Forms.Control)
                Try
                    For Each objeto As Object In control.Controls
                        Dim myTextBox As TextBoxI = TryCast(objeto, TextBoxI)
                        If myTextBox IsNot Nothing AndAlso myTextBox.UtilizarCorrectorOrtografico Then
                            If Not Me.bCorrectorOrtograficoInstanciado Then
                                InstanciarCorrectorOrtografico()
                            End If
                            If Me.bCorrectorOrtograficoInstanciado Then
                                ' The attach method is found by name and invoked late-bound on the
                                ' instance created by reflection, with the text box as its single
                                ' argument.
                                Me.myTypeRapidSpell.InvokeMember("AddTextBoxBase", BindingFlags.InvokeMethod, Nothing, Me.myRapidSpell, New Object() {myTextBox})
                            End If
                        ElseIf My.Computer.Info.AvailablePhysicalMemory > 50000000 Then
                            InicializarCorrectorOrtografico(DirectCast(objeto, System.Windows.Forms.Control))
                        End If
                    Next

                    ' Runs at the end of every recursive level as well as the top call, so the two
                    ' language properties are set again after each pass.
                    If Me.bCorrectorOrtograficoInstanciado Then
                        Me.myTypeRapidSpell.GetProperty("LanguageParser").SetValue(myRapidSpell, 6, Nothing) '6 = ESPAÑOL
                        Me.myTypeRapidSpell.GetProperty("GUILanguage").SetValue(myRapidSpell, 6, Nothing) '6 = ESPAÑOL
                    End If
                Catch objException As Exception
                    Log(objException, Me, False)
                End Try
            End Sub
            ''' <summary>
            ''' Mirrors InicializarCorrectorOrtografico but has no memory check. When the checker
            ''' was never created it does nothing, so it is harmless on forms that never attached
            ''' any box.
            ''' </summary>
            Protected Friend Sub EliminarCorrectorOrtografico(ByRef control As System.Windows.Forms.Control)
                Try
                    If Me.bCorrectorOrtograficoInstanciado Then
                        For Each objeto As Object In control.Controls
                            Dim myTextBox As TextBoxI = TryCast(objeto, TextBoxI)
                            If myTextBox IsNot Nothing AndAlso myTextBox.UtilizarCorrectorOrtografico Then
                                Me.myTypeRapidSpell.InvokeMember("RemoveTextBoxBase", BindingFlags.InvokeMethod, Nothing, Me.myRapidSpell, New Object() {myTextBox})
                            Else
                                ' Every control that is not a flagged TextBoxI is searched for
                                ' children, including unflagged text boxes.
                                EliminarCorrectorOrtografico(DirectCast(objeto, System.Windows.Forms.Control))
                            End If
                        Next
                    End If
                Catch objException As Exception
                    Log(objException, Me, False)
                End Try
            End Sub

#End Region

#Region "Sub Main"

#Region "Generales"
            ''' <summary>
            ''' Handles both Enter and Activated, so the bar's selection follows the form whichever
            ''' of the two events the runtime raises.
            ''' </summary>
            Private Sub GalvaraForm_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter, Me.Activated
                Try
                    ' Only MDI children that are not hosted inside a control, and only outside
                    ' design time, have a button on the open-windows bar. Mono raises no Enter
                    ' for an MDI child that is brought to the front, only Activated.
                    If Not GLOBAL_TiempoDiseno AndAlso GLOBAL_BarraVentanasAbiertas IsNot Nothing AndAlso Not Me.bAcopladoAControl AndAlso Not Me.MdiParent Is Nothing Then
                        GLOBAL_BarraVentanasAbiertas.SeleccionarBoton(Me)
                    End If
                Catch

                End Try
            End Sub

            ''' <summary>
            ''' Requires bAgregadoBotonVentana, so a caption change only renames a button that has
            ''' already been added to the bar.
            ''' </summary>
            Private Sub GalvaraForm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
                Try
                    If Me.bAgregadoBotonVentana AndAlso Not GLOBAL_TiempoDiseno AndAlso GLOBAL_BarraVentanasAbiertas IsNot Nothing AndAlso Not Me.bAcopladoAControl AndAlso Not Me.MdiParent Is Nothing Then
                        GLOBAL_BarraVentanasAbiertas.CambiarNombre(Me)
                    End If
                Catch

                End Try
            End Sub

            ''' <summary>
            ''' Tag changes drive the button's icon, under the same conditions as the rename above.
            ''' </summary>
            Private Sub GalvaraForm_TagChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TagChanged
                Try
                    If Me.bAgregadoBotonVentana AndAlso Not GLOBAL_TiempoDiseno AndAlso GLOBAL_BarraVentanasAbiertas IsNot Nothing AndAlso Not Me.bAcopladoAControl AndAlso Not Me.MdiParent Is Nothing Then
                        GLOBAL_BarraVentanasAbiertas.CambiarIcono(Me)
                    End If
                Catch

                End Try
            End Sub

            Public Delegate Sub BeforeLoadEventHandler(ByVal sender As Object, ByVal e As EventArgs)
            Public Delegate Sub TagChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
            ''' <summary>
            ''' Shadows any inherited member of the same name. It is raised only through
            ''' ProvocarBeforeLoad, so the owner must call that method explicitly at the point where
            ''' the event should fire.
            ''' </summary>
            Public Shadows Event BeforeLoad As BeforeLoadEventHandler
            Public Sub ProvocarBeforeLoad()
                RaiseEvent BeforeLoad(Me, EventArgs.Empty)
            End Sub

            ''' <summary>
            ''' Styles and ResumeLayout each sit in their own Try, so a failure while applying
            ''' styles still lets the layout resume. Design time skips both.
            ''' </summary>
            Private Sub GalvaraForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
                Try
                    If Not GLOBAL_TiempoDiseno Then
                        Try
                            If (Me.bAplicarEstilosPersonalizados) Then
                                ControlUX.AplicaEstilosPersonalizados(Me)
                            End If
                        Catch

                        End Try
                        Try
                            Me.ResumeLayout()
                        Catch

                        End Try

                    End If
                Catch

                End Try

            End Sub

            ''' <summary>
            ''' Repeats the Activated work for the first display and then resets the cursor. This
            ''' covers the case where Shown arrives without a matching activation.
            ''' </summary>
            Private Sub GalvaraForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
                Try
                    If Not GLOBAL_TiempoDiseno Then
                        Try
                            If (Me.bAplicarEstilosPersonalizados) Then
                                ControlUX.AplicaEstilosPersonalizados(Me)
                            End If
                        Catch

                        End Try
                        Try
                            Me.ResumeLayout()
                        Catch

                        End Try

                        Me.Cursor = System.Windows.Forms.Cursors.Default

                    End If
                Catch

                End Try

            End Sub

            ''' <summary>
            ''' Removes the bar button under the same conditions that added it. It then drops the
            ''' three reflection references and forces a collection, so the loaded checker objects
            ''' have no remaining reference from this form.
            ''' </summary>
            Private Sub GalvaraForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
                Try
                    If Not GLOBAL_TiempoDiseno AndAlso GLOBAL_BarraVentanasAbiertas IsNot Nothing AndAlso Not Me.bAcopladoAControl AndAlso Not Me.MdiParent Is Nothing Then
                        GLOBAL_BarraVentanasAbiertas.QuitarBoton(Me)
                    End If

                    Me.myAssemblyRapidSpell = Nothing
                    Me.myRapidSpell = Nothing
                    Me.myTypeRapidSpell = Nothing

                    GC.Collect()
                Catch

                End Try


            End Sub


#End Region

#Region "Difuminado"
            ''' <summary>
            ''' Lowers opacity by 0.01 per tick and stops the timer once it is no longer above 0.85.
            ''' Starting from 1, that takes about 15 ticks.
            ''' </summary>
            Private Sub myTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myTimer.Tick
                If Me.Opacity > 0.85 Then
                    Me.Opacity -= 0.01
                Else
                    Me.myTimer.Enabled = False
                End If
            End Sub

            ''' <summary>
            ''' Has no Handles clause, so it runs only where it is attached with AddHandler. It
            ''' stops any fade in progress and restores full opacity.
            ''' </summary>
            Private Sub GalvaraForm_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs)
                Me.myTimer.Enabled = False
                Me.Opacity = 1
            End Sub

            ''' <summary>
            ''' Also attached only through AddHandler. It starts the fade that myTimer_Tick
            ''' performs.
            ''' </summary>
            Private Sub GalvaraForm_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs)
                Me.myTimer.Enabled = True
            End Sub

#End Region

#Region "MyToolTip"
            ''' <summary>
            ''' The collection passes the added row itself as sender. CType throws if the sender is
            ''' not a ToolTipRow, and rows without a control are ignored.
            ''' </summary>
            Private Sub myToolTipRowColeccion_ToolTipRowColeccionRowAdded(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myToolTipRowColeccion.ToolTipRowColeccionRowAdded
                If sender IsNot Nothing Then
                    Dim objeto As ToolTipRow = CType(sender, ToolTipRow)
                    If objeto.Control IsNot Nothing Then
                        Me.myToolTip.SetToolTip(objeto.Control, objeto.Texto)
                    End If
                End If
            End Sub

            Private Sub myToolTipRowColeccion_ToolTipRowColeccionRowDeleted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myToolTipRowColeccion.ToolTipRowColeccionRowDeleted
                If sender IsNot Nothing Then
                    Dim objeto As ToolTipRow = CType(sender, ToolTipRow)
                    If objeto.Control IsNot Nothing Then
                        ' Clearing the text with String.Empty removes the tooltip for that
                        ' control, because myToolTip keeps one entry per control.
                        Me.myToolTip.SetToolTip(objeto.Control, String.Empty)
                    End If
                End If
            End Sub

#End Region

#End Region

            ''' <summary>
            ''' The base form returns Nothing, so callers get a form instance only from subclasses
            ''' that override this method.
            ''' </summary>
            Public Overridable Function CogeInstanciaFormulario(ByVal typeName As String) As Form
                Return Nothing
            End Function

            ''' <summary>
            ''' The shared GLOBAL_TiempoDisenoComprobado flag makes the check run once per process,
            ''' not once per form. It only ever sets GLOBAL_TiempoDiseno to False, leaving it
            ''' unchanged when the process name matches the literal.
            ''' </summary>
            Public Overridable Sub ComprobarTiempoDiseno()
                If Not GLOBAL_TiempoDisenoComprobado Then

                    ' The process name is also stored in the shared GLOBAL_ProcesoActual, where
                    ' other code can read it after this first check.
                    GLOBAL_ProcesoActual = Process.GetCurrentProcess.ProcessName

                    If GLOBAL_ProcesoActual <> "devenv" Then
                        GLOBAL_TiempoDiseno = False
                    End If

                    GLOBAL_TiempoDisenoComprobado = True

                End If

            End Sub

        End Class

#End Region

#Region "GalvaraFormBusqueda"

        Partial Public Class GalvaraFormBusqueda
            Inherits GalvaraForm
            Implements IRegistroSeleccionable, IFormularioActualizable

            Public Event EfectoAtenuacionNavegadorFinalizado As EfectoAtenuacionNavegadorFinalizadoEventHandler

            Public Event AntesDeMostrarInforme As AntesDeMostrarInformeEventHandler

#Region "Variables"

            Private bCargado As Boolean

            Private sProcSelect As String
            Private sProcInsert As String
            Private sProcUpdate As String
            Private sProcDelete As String

            Private sNombreId As String
            Private sNombreIdRegistro As String

            ''' <summary>
            ''' Protected Friend, so subclasses and any other code in the same assembly can read and
            ''' change this counter directly.
            ''' </summary>
            Protected Friend iContadorFormulariosModi As Integer

#End Region

#Region "Seguridad"

#Region "Constantes"
            Private Const iIntervaloTimerAtenuacionNavegadorWeb As Integer = 10
            Private Const iPasosAtenuacion As Integer = 35
            Private Const sPaginaWebInicio As String = "http://www.google.es/"
#End Region

            ''' <summary>
            ''' Declared WithEvents, so handlers with Handles clauses on this field attach
            ''' automatically each time a browser or timer instance is assigned.
            ''' </summary>
            Private WithEvents myWebBrowser As System.Windows.Forms.WebBrowser
            Private WithEvents myTimerAtenuacionNavegadorWeb As System.Windows.Forms.Timer

            Private iTipoAccionAlternarNavegadorWeb As TipoAccionAlternarNavegadorWeb

            Private mySizeIncremento As Size
            Private iTipoAperturaNavegadorWeb As TipoAperturaNavegadorWeb
            Private iTipoAjusteNavegadorWeb As TipoAjusteNavegadorWeb
            Private myControlAjusteNavegador As Control

#End Region

#Region "Ayuda Online"
            Private bMostrarAyudaOnline As Boolean
            Private WithEvents myBarraAyudaOnline As ToolStrip
            Private WithEvents myBotonVerAyudaOnline As ToolStripButton
            Private WithEvents myBotonEditarAyudaOnline As ToolStripButton
            Private WithEvents myBotonMostrarNavegadorWeb As ToolStripButton
            Private WithEvents myBotonOcultarNavegadorWeb As ToolStripButton

#End Region

#Region "Filtros"

#Region "Constantes"
            Private Const iIntervaloTimerAtenuacionFiltros As Integer = 5
            Private Const iIntervaloDesplazamientoPixels As Integer = 10
#End Region

            Private WithEvents myTimerAtenuacionFiltros As System.Windows.Forms.Timer

            Private myControlFiltros As Control
            Private myControl As Control
            Private myControl2 As Control
            Private myBotonBuscar As System.Windows.Forms.Button

            Private iTipoAccionAlternarFiltros As TipoAccionAlternarFiltros
            Private bRealizandoAtenuacionFiltros As Boolean
            Private bRealizarEfectoAtenuacion As Boolean

            Private mySizeInicialControlFiltros As Size

#End Region

#Region "Grid"

            ''' <summary>
            ''' Protected WithEvents lets derived forms assign their own grid while keeping the
            ''' event handlers bound to whatever instance is current.
            ''' </summary>
            Protected WithEvents myDataGridView As DataGridView
#End Region

#Region "Modo Selección"

            Private sNombreValorModoSeleccion As String
            Private sNombreMostrarModoSeleccion As String
            Private bModoSeleccion As Boolean

            Private WithEvents myBotonAsignar As System.Windows.Forms.ToolStripButton

            Private bRegistroAsignado As Boolean

#End Region

#Region "Asignación manual desde grid en modo selección"

            Private WithEvents myDataGridViewModoSeleccion As DataGridView
            Private bEnterParaAsignarEnModoSeleccion As Boolean
            Private WithEvents myBotonAsignarInferior As ToolStripButton

#End Region

#Region "Controles"

            Protected myGroupBoxFiltros As GroupBox
            Protected myToolStripContainer As ToolStripContainer

            Private myMenuStrip As MenuStrip
            Private myContextMenuStrip As ContextMenuStrip

            ''' <summary>
            ''' Created when the form is constructed, so each search form owns its own collection
            ''' and the field is not Nothing before the first use.
            ''' </summary>
            Private myColeccionIds As New ColeccionIds

#End Region

#Region "Formularios modificaciones"

            Private iEstiloBarrasFormulario As EstiloBarrasFormulario
            Private iComprobarSeguridad As ComprobarSeguridadFormulario

            Protected bAbrirFormulariosModificacionComoModales As Boolean

#End Region

#Region "Asignación manual para geeneración de envíos"

            Private WithEvents myBotonCalculadora As System.Windows.Forms.ToolStripButton

#End Region

#Region "Archivos"

#Region "Barra"
            Private WithEvents myBarraAsignacionArchivos As ToolStrip
            Private WithEvents myBotonPanelArchivos As ToolStripButton
            Private WithEvents myBotonVerArchivos As ToolStripButton
            Private WithEvents myBotonVerArchivosMiniaturas As ToolStripButton
            Private WithEvents myBotonNuevoArchivo As ToolStripButton
#End Region

#Region "Archivos Asignados"
            Private myDataTableConfiguracionArchivos As DataTable
            ''' <summary>
            ''' Initialised at declaration like the other information holders below, so each form
            ''' instance starts with its own object and not a shared one.
            ''' </summary>
            Protected myInformacionArchivos As New Recursos.ModuloArchivos.InformacionArchivos

            Private WithEvents myPanelArchivosAsignados As PanelArchivosAsignados
            Private bOcultarBotonNuevoArchivo As Boolean

#End Region

#Region "Archivos Informes"
            Private bPanelVisible As Boolean

#End Region

#End Region

#Region "Informes"

            Private WithEvents myImpresionInformes2Form As Form
            Private WithEvents myBarraInformes As ToolStrip
            Private WithEvents myBotonInformes As ToolStripButton
            Private WithEvents myBotonImprimirPredeterminados As ToolStripButton
            Private WithEvents myBotonVisualizarPredeterminados As ToolStripButton
            Private WithEvents myBotonEnviarPorEmailPredeterminados As ToolStripButton
            Private WithEvents myBotonConfigurarDestinatarios As ToolStripButton
            Private WithEvents myBotonInformesRegistroAvisos As ToolStripButton
            Private WithEvents myBotonAsignaInformeConArchivos As ToolStripButton

            Protected myInformacionInformes As New Impresiones.InformacionInformes
            Private myInformacionNotificaciones As New Notificaciones.InformacionNotificaciones

#End Region

#Region "InformeBasico"

            Private WithEvents myBotonInformesBasico As ToolStripButton
            Private WithEvents myImpresionInformesBasicoForm As Form

#End Region

#Region "Alertas"

            Private WithEvents myBarraAvisos As ToolStrip
            Private WithEvents myBotonAvisos As ToolStripButton
            Private WithEvents myBotonEnviarEmail As ToolStripButton
            Private WithEvents myBotonEnviarSMS As ToolStripButton
            Private WithEvents myBotonRegistroAvisos As ToolStripButton

            Protected myInformacionAvisos As New Avisos.InformacionAvisos


#End Region

#Region "Punteos"

            Private WithEvents myBarraPunteos As System.Windows.Forms.ToolStrip
            Private WithEvents myBotonPunteosTipos As System.Windows.Forms.ToolStripButton
            Private WithEvents myBotonPunteosAsignar As System.Windows.Forms.ToolStripButton
            Private WithEvents myBotonPunteosAsignarAvanzada As System.Windows.Forms.ToolStripButton
            Private WithEvents myBotonPunteosFiltrar As System.Windows.Forms.ToolStripButton


            ''' <summary>
            ''' Public and not read-only, so code outside the form can replace this instance as well
            ''' as read it. The same holds for the criteria and advanced fields that follow.
            ''' </summary>
            Public myInformacionPunteos As New Punteos.Informacion

#End Region

#Region "Criterios"

            Private WithEvents myBarraCriterios As System.Windows.Forms.ToolStrip
            Private WithEvents myBotonCriteriosTipos As System.Windows.Forms.ToolStripButton
            Private WithEvents myBotonCriteriosAsignar As System.Windows.Forms.ToolStripButton
            Private WithEvents myBotonCriteriosAsignarAvanzada As System.Windows.Forms.ToolStripButton
            Private WithEvents myBotonCriteriosFiltrar As System.Windows.Forms.ToolStripButton

            Public myInformacionCriterios As New Criterios.InformacionCriterios

#End Region

#Region "Punteos Avanzados"

            Private WithEvents myBarraPunteosAvanzados As System.Windows.Forms.ToolStrip
            Private WithEvents myBotonPunteosAvanzadosAsignar As System.Windows.Forms.ToolStripButton
            Private WithEvents myBotonPunteosAvanzadosAsignarAvanzada As System.Windows.Forms.ToolStripButton
            Private WithEvents myBotonPunteosAvanzadosFiltrar As System.Windows.Forms.ToolStripButton

            Public myInformacionPunteosAvanzados As New PunteosAvanzados.Informacion

#End Region

#Region "CamposEspecificos"

            Private myInformacionCamposEspecificos As New Recursos.CamposEspecificos.InformacionCamposEspecificos
            Private WithEvents myBotonVerCamposEspecificos As ToolStripButton
            Private bCamposEspecificosCargados As Boolean
            Private iColumnasCamposEspecificas As Integer


#End Region

#Region "Observaciones"

            Private myInformacionObservaciones As New Recursos.Observaciones.InformacionObservaciones

#End Region

#Region "Detalles"

            Protected myInformacionDetalles As New Detalles.InformacionDetalles

#End Region

#Region "Archivos Modificaciones Anclar"

            Private WithEvents myArchivosForm As Form
            Protected iAnclarArchivosForm As AnclarArchivosForm
            Private iTamañoArchivosForm As Integer


#End Region

            ''' <summary>
            ''' Protected Friend, so code elsewhere in the assembly can set the update kind and its
            ''' row, which are then visible to the form's grid logic.
            ''' </summary>
            Protected Friend iTipoActualizacionGrid As Integer
            Protected Friend myDataRowActualizacionGrid As DataRow

            Protected Friend myDataTableGeneradorEnvios As DataTable

#Region "Botones"

            Private WithEvents myBotonDuplicar As ToolStripButton

#End Region

#Region "Propiedades"
#Region "Seguridad"
            Private _SeguridadPermitirExportar As Boolean
            Private _SeguridadPermitirAgrupados As Boolean
            Private _SeguridadPermitirInformes As Boolean

#End Region

#Region "General"
            Private _OpcionDuplicar As Boolean
            Private _MenuGrid As MenuGrid

#End Region

#End Region

#Region "Instancias de formulario"

            ''' <summary>
            ''' WithEvents, so any Handles clauses for this form's events follow the instance
            ''' currently assigned to the field.
            ''' </summary>
            Private WithEvents myInstanciaFormularioAvisos As Form

#End Region

        End Class

#End Region

    End Class
End Namespace
