' Saves the record shown in a modification form, and opens the side panels for attached files and
' observations. The save button calls LlamadaGuardar, which checks for a lock and runs
' GuardarDatosInterno. That method goes through validation, suggestions, audits and a
' confirmation, writes the data, and then updates the labels and the title. Configuration is saved
' separately. The files and observations handlers need a stored id, so an unsaved new record is
' saved first through the same path. The handlers then read bResultadoValidacion,
' iIdGuardadoAnteriormente and Id to learn the outcome. The empty overridable methods are hooks
' that a derived form fills in.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Runtime.InteropServices
Imports SevenZip

Namespace Comun
    Partial Public Class ControlUX
        Partial Public Class GalvaraFormModi20
            Inherits GalvaraFormModi

            ''' <summary>
            ''' Handles six file menu items. A new record with no stored id must be saved first.
            ''' NecesarioGuardarManualmente only shows a notice and refuses; otherwise the user is
            ''' asked to save. Next the files panel is created if needed and given the owner id. The
            ''' call is then sent on to the panel action that matches the sender's Name. A Name that
            ''' no Case lists does nothing. Any exception, including a sender that is not a
            ''' ToolStripMenuItem, is logged and not rethrown.
            ''' </summary>
            Public Overridable Sub myToolStripButtonArchivos_Click(sender As Object, e As EventArgs) Handles myToolStripMenuItemNuevoArchivoRapido.Click, _
            myToolStripMenuItemNuevoArchivo.Click, myToolStripMenuItemEscanearArchivo.Click, _
            myToolStripMenuItemVerArchivosMiniatura.Click, _
            myToolStripMenuItemVerArchivos.Click, _
            myToolStripMenuItemConfigurarArchivos.Click

                Dim drFila As DataRow = Nothing
                Try
                    ' All three conditions mark a record that has never been stored. After a
                    ' successful save, iIdGuardadoAnteriormente is no longer 0, so the next click
                    ' skips this block.
                    If TipoApertura = TipoAperturaFormularioModificacion.Insercion AndAlso Id = 0 AndAlso iIdGuardadoAnteriormente = 0 Then

                        'Puesto a FALSE por defecto porque sólo lo activan en los 2 formularios de POAs.
                        If NecesarioGuardarManualmente Then
                            MsgBox("Es necesario guardar el registro para asociarle archivos. ", MsgBoxStyle.Information, "Módulo de archivos")
                            Exit Sub
                        End If

                        'Es un registro nuevo, no se ha guardado, hay que preguntar si desea guardarse este registro
                        If MsgBox("Es necesario guardar el registro para asociarle archivos. " + Chr(13) + Chr(10) + "¿Desea guardar el registro?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Módulo de archivos") = MsgBoxResult.Yes Then
                            ' GuardarDatosInterno marks a possible deletion only for
                            ' iOpcionGuardado 2, so 1 is handled like a plain save.
                            ' bPreguntarAlGuardar is set only after this save, so this save uses
                            ' the earlier value and later saves ask for confirmation.
                            iOpcionGuardado = 1
                            LlamadaGuardar()
                            bPreguntarAlGuardar = True
                            ' bResultadoValidacion is False only if ValidarDatos rejected the data
                            ' or the write threw. The other early exits in GuardarDatosInterno
                            ' leave it as ValidarDatos set it.
                            If Not bResultadoValidacion Then
                                Exit Sub
                            End If
                        Else
                            'El usuario no desea guardar, no se muestra el módulo
                            Exit Sub
                        End If

                    End If

                    If myPanelArchivosAsignados Is Nothing Then
                        InicializarPanelArchivosAsignados()
                    End If

                    If Not myPanelArchivosAsignados Is Nothing Then
                        ' "0" means the panel has no owner yet. IIf takes iIdGuardadoAnteriormente
                        ' while Id is still 0, so a record saved just above can be used. For
                        ' example, Id 0 and a stored id 57 give "57".
                        If myPanelArchivosAsignados.CadenaIdsPropietarios = "0" Then
                            myPanelArchivosAsignados.CadenaIdsPropietarios = IIf(Id = 0, iIdGuardadoAnteriormente, Id)
                        End If
                    End If

                    Dim mySenderMenu As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
                    ' The match is on the menu item's Name string, not on the field that raised
                    ' the event, so these texts must equal the designer names.
                    Select Case mySenderMenu.Name
                        Case "uxToolStripMenuNuevoArchivoRapido"
                            myPanelArchivosAsignados.uxToolStripButtonNuevo_Click(Nothing, Nothing)
                        Case "uxToolStripMenuNuevoArchivo"
                            myPanelArchivosAsignados.uxToolStripButtonAsignarArchivo_Click(Nothing, Nothing)
                        Case "uxToolStripMenuVerArchivos"
                            myPanelArchivosAsignados.uxToolStripButtonVerArchivos_Click(Nothing, Nothing)
                        Case "uxToolStripMenuVerArchivosMiniatura"
                            myPanelArchivosAsignados.uxToolStripButtonVerArchivosMiniaturas_Click(Nothing, Nothing)
                        Case "uxToolStripMenuEscanearArchivo"
                            myPanelArchivosAsignados.uxToolStripButtonEscanear_Click(Nothing, Nothing)
                        Case "uxToolStripMenuConfigurarArchivos"
                            myPanelArchivosAsignados.uxToolStripButtonConfiguracion_Click()
                    End Select

                Catch ex As Exception
                    ControlErrores.Log(ex, Me)
                End Try
            End Sub

            ''' <summary>
            ''' Sets the files button to show the count. If counting is turned off or the count is
            ''' 0, the button shows the plain yellow folder. Otherwise, for example, 3 gives "3
            ''' Archivos" with the green folder. Does nothing when the toolbar has no files button.
            ''' </summary>
            Public Sub ActualizarToolStripArchivos(NumeroArchivos As Integer)
                Try
                    If myToolStripSplitButtonArchivos Is Nothing Then
                        Exit Sub
                    End If
                    If GLOBAL_VerNumeroArchivos = False OrElse NumeroArchivos = 0 Then
                        myToolStripSplitButtonArchivos.Text = "Archivos "
                        myToolStripSplitButtonArchivos.Image = GLOBAL_ResourceManager.GetObject("CarpetaAmarilla16")
                    Else
                        myToolStripSplitButtonArchivos.Text = NumeroArchivos & " Archivos"
                        myToolStripSplitButtonArchivos.Image = GLOBAL_ResourceManager.GetObject("CarpetaVerde16")
                    End If
                Catch ex As Exception
                    ControlErrores.Log(ex, Me)
                End Try
            End Sub

            ''' <summary>
            ''' Toggles the observations panel. If no panel exists, one is opened; it starts in
            ''' new-observation mode when the record has no observations yet. If a panel exists, it
            ''' is closed and disposed. It uses the same save-first rule as the files menu.
            ''' </summary>
            Public Overridable Sub myToolStripButtonModuloObservaciones_Click(sender As Object, e As EventArgs) Handles myToolStripSplitButtonObservaciones.ButtonClick

                Dim drFila As DataRow = Nothing
                Try

                    If TipoApertura = TipoAperturaFormularioModificacion.Insercion AndAlso Id = 0 AndAlso iIdGuardadoAnteriormente = 0 Then
                        'Es un registro nuevo, no se ha guardado, hay que preguntar si desea guardarse este registro

                        If MsgBox("Es necesario guardar el registro para asociarle observaciones. " + Chr(13) + Chr(10) + "¿Desea guardar el registro?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Módulo de observaciones") = MsgBoxResult.Yes Then
                            iOpcionGuardado = 1
                            LlamadaGuardar()
                            bPreguntarAlGuardar = True
                            If Not bResultadoValidacion Then
                                Exit Sub
                            End If
                        Else
                            'El usuario no desea guardar, no se muestra el módulo
                            Exit Sub
                        End If

                    End If

                    If myPanelObservaciones Is Nothing Then
                        ' Exit Sub keeps the closing code below from running on the panel that was
                        ' just opened.
                        MostrarObservaciones(myInformacionObservaciones.NumeroObservaciones = 0)
                        Exit Sub
                    End If

                    'Como ya existe, quiere decir que está abierto
                    'Se cierra
                    If Not IsNullOrNothing(myPanelObservaciones) Then
                        ' Drawing is paused while the form is taken out of the panel, to avoid
                        ' showing half-removed content. It is resumed before the panel is
                        ' disposed, so each suspend is matched by a resume.
                        SuspendDrawing(myPanelObservaciones)
                    End If

                    ' The form is detached and closed before the panel is disposed. Both fields
                    ' are then set to Nothing, so the next click takes the opening branch again.
                    DesacoplarFormularioDeControl(myPanelObservaciones, myObservacionesForm)
                    myObservacionesForm.Close()
                    myObservacionesForm = Nothing

                    If Not IsNullOrNothing(myPanelObservaciones) Then
                        ResumeDrawing(myPanelObservaciones)
                        myPanelObservaciones.Visible = False
                        Controls.Remove(myPanelObservaciones)
                        myPanelObservaciones.Dispose()
                    End If
                    myPanelObservaciones = Nothing

                Catch ex As Exception
                    ControlErrores.Log(ex, Me)
                End Try

            End Sub

            ''' <summary>
            ''' Adds a new observation. If the panel is closed, it is opened in new-observation
            ''' mode. If it is already open, the existing form is reused. Either way, the form's new
            ''' action is then run.
            ''' </summary>
            Public Overridable Sub myToolStripButtonObservaciones_Click(sender As Object, e As EventArgs) Handles myToolStripMenuItemNuevaObservacion.Click
                Dim drFila As DataRow = Nothing
                Try

                    If TipoApertura = TipoAperturaFormularioModificacion.Insercion AndAlso Id = 0 AndAlso iIdGuardadoAnteriormente = 0 Then
                        'Es un registro nuevo, no se ha guardado, hay que preguntar si desea guardarse este registro

                        If MsgBox("Es necesario guardar el registro para asociarle observaciones. " + Chr(13) + Chr(10) + "¿Desea guardar el registro?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Módulo de observaciones") = MsgBoxResult.Yes Then
                            iOpcionGuardado = 1
                            LlamadaGuardar()
                            bPreguntarAlGuardar = True
                            If Not bResultadoValidacion Then
                                Exit Sub
                            End If
                        Else
                            'El usuario no desea guardar, no se muestra el módulo
                            Exit Sub
                        End If

                    End If

                    If myPanelObservaciones Is Nothing Then
                        MostrarObservaciones(True)
                    End If

                    'Si llega aqui myPanelObservaciones existe
                    myObservacionesForm.uxToolStripButtonNuevo_Click(Nothing, Nothing)

                Catch ex As Exception
                    ControlErrores.Log(ex, Me)
                End Try
            End Sub

            ''' <summary>
            ''' Builds the panel and the observations form, fits the form into the panel, and places
            ''' the panel just above the toolbar. The panel's right edge lines up with the
            ''' observations button. It has no Try, so errors go to the calling handler's Catch.
            ''' </summary>
            Private Sub MostrarObservaciones(NuevaObservacion As Boolean)
                Dim iLeftPanelObs, iLeftToolStrip As Integer
                iLeftToolStrip = myToolStripSplitButtonObservaciones.Owner.Left
                myPanelObservaciones = New Panel
                myObservacionesForm = New ObservacionesForm

                ' The panel, the form and this form stay suspended until the end of the method, so
                ' the layout work below is drawn once. The resumes at the end are in the same
                ' order.
                SuspendDrawing(myPanelObservaciones)
                SuspendDrawing(myObservacionesForm)
                SuspendDrawing(Me)

                myObservacionesForm.IdTipoPropietario = myInformacionObservaciones.IdTipoPropietario
                ' The owner is Id, so in personalised data access a record saved without Id being
                ' updated would be given owner 0.
                myObservacionesForm.IdPropietario = Id
                myObservacionesForm.NuevaObservacion = NuevaObservacion
                ' Whenever the form reports a changed count, the toolbar button text is refreshed.
                AddHandler myObservacionesForm.NumeroObservacionesCambiado, AddressOf ActualizarToolStripObservaciones
                myPanelObservaciones.Width = myObservacionesForm.Width
                myPanelObservaciones.Height = myObservacionesForm.Height
                myPanelObservaciones.BorderStyle = BorderStyle.FixedSingle

                Controls.Add(myPanelObservaciones)
                myPanelObservaciones.BringToFront()
                AcoplarFormularioAControl(myPanelObservaciones, myObservacionesForm)
                myObservacionesForm.BringToFront()

                iLeftToolStrip = myToolStripSplitButtonObservaciones.Owner.Left

                ' For example, a parent height of 600, a panel height of 300 and a toolbar height
                ' of 25 give Top = 600 - 300 - 25 - 37 = 238.
                myPanelObservaciones.Top = myPanelObservaciones.Parent.Height - myPanelObservaciones.Height - myToolStripSplitButtonObservaciones.Owner.Height - 37

                Dim oToolStripSplitButton As ToolStripSplitButton
                ' Walks the toolbar items from last to first. It finds the split button by its
                ' Text and adds that button's X offset to the toolbar's Left. If no item matches,
                ' only the toolbar's Left is used.
                For j As Integer = myToolStripSplitButtonObservaciones.Owner.Items.Count - 1 To 0 Step -1
                    Select Case myToolStripSplitButtonObservaciones.Owner.Items(j).GetType().Name
                        Case "ToolStripSplitButton"
                            oToolStripSplitButton = CType(myToolStripSplitButtonObservaciones.Owner.Items(j), ToolStripSplitButton)
                            If oToolStripSplitButton.Text = myToolStripSplitButtonObservaciones.Text Then
                                iLeftToolStrip = iLeftToolStrip + oToolStripSplitButton.Bounds.X
                                Exit For
                            End If
                    End Select
                Next
                ' Aligns the right edges. For example, a toolbar Left of 0, a button X of 500, a
                ' button width of 80 and a panel width of 400 give 0 + 500 - 400 + 80 = 180.
                iLeftPanelObs = iLeftToolStrip - myPanelObservaciones.Width + myToolStripSplitButtonObservaciones.Width

                ' Comprobamos que el coordenada x no se nos quede en número negativo.
                If iLeftPanelObs < 0 Then
                    iLeftPanelObs = 0
                End If

                ' Ubicación y visualización del panel de observaciones.
                myPanelObservaciones.Left = iLeftPanelObs
                ' With bottom and right anchors, the panel stays next to the button when the form
                ' is resized.
                myPanelObservaciones.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right

                myPanelObservaciones.Visible = True

                ResumeDrawing(myPanelObservaciones)
                ResumeDrawing(myObservacionesForm)
                ResumeDrawing(Me)

            End Sub

            ''' <summary>
            ''' Stores the count in myInformacionObservaciones when it exists, and sets the button
            ''' text and icon. For example, 0 gives "Obs. " with Folio16, and 2 gives "2 Obs." with
            ''' Convocatoria16.
            ''' </summary>
            Public Sub ActualizarToolStripObservaciones(NumeroObservaciones As Integer)
                If Not myInformacionObservaciones Is Nothing Then
                    myInformacionObservaciones.NumeroObservaciones = NumeroObservaciones
                End If
                If NumeroObservaciones = 0 Then
                    myToolStripSplitButtonObservaciones.Text = "Obs. "
                    myToolStripSplitButtonObservaciones.Image = GLOBAL_ResourceManager.GetObject("Folio16")
                Else
                    myToolStripSplitButtonObservaciones.Text = NumeroObservaciones & " Obs."
                    myToolStripSplitButtonObservaciones.Image = GLOBAL_ResourceManager.GetObject("Convocatoria16")
                End If
            End Sub

            ''' <summary>
            ''' This overload takes no count; it reads the current count from the open observations
            ''' form. It is the one used as the form's event handler.
            ''' </summary>
            Private Sub ActualizarToolStripObservaciones()
                ActualizarToolStripObservaciones(myObservacionesForm.NumeroObservaciones)
            End Sub

            ''' <summary>
            ''' After each data binding of myGridContador, the row count is shown in the label next
            ''' to the save button. DataGridView's Rows.Count includes the new-row placeholder when
            ''' the grid allows adding rows.
            ''' </summary>
            Private Sub myGridContador_DataBindingComplete(sender As Object, e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles myGridContador.DataBindingComplete
                Dim sTexto As String

                Try
                    ' Si contador activado, ponemos el número de registros al lado del botón de guardar.
                    sTexto = "Nº elementos: " & myGridContador.Rows.Count

                    If Not myToolStripLabelNumeroElementos Is Nothing Then
                        myToolStripLabelNumeroElementos.Text = sTexto
                    End If
                Catch ex As Exception
                    ControlErrores.Log(ex, Me)

                End Try
            End Sub

            ''' <summary>
            ''' Creates the files panel only once. It copies the owner type and the tree settings
            ''' from myInformacionArchivos and also copies ModoVer. These values are read once, so
            ''' changes made later are not picked up.
            ''' </summary>
            Private Sub InicializarPanelArchivosAsignados()
                If myPanelArchivosAsignados Is Nothing Then
                    myPanelArchivosAsignados = New PanelArchivosAsignados
                    myPanelArchivosAsignados.AmpliableArriba = True
                    myPanelArchivosAsignados.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
                    myPanelArchivosAsignados.IdTipoPropietario = myInformacionArchivos.IdTipoPropietario
                    myPanelArchivosAsignados.VerArbolConsulta = myInformacionArchivos.VerArbolConsulta
                    myPanelArchivosAsignados.ProcSelectArbolConsulta = myInformacionArchivos.ProcSelectArbolConsulta
                    myPanelArchivosAsignados.ModoVer = ModoVer
                    Controls.Add(myPanelArchivosAsignados)
                    'Mostrar miniaturas en los campos multipágina
                    myPanelArchivosAsignados.Show()
                    ' Show runs first, so the panel is shown once and then starts out hidden.
                    myPanelArchivosAsignados.Visible = False

                End If
            End Sub

            ''' <summary>
            ''' Copies FechaModificacion from the first loaded row into dUltimaFechaModificacion. A
            ''' DBNull value gives the type's default value. If the table is missing, has no rows or
            ''' lacks the column, the field is not changed. Any exception, such as a failed CDate,
            ''' is ignored and the field keeps its earlier value.
            ''' </summary>
            Private Sub CogerUltimaFechaModificacion()
                Try
                    If Not myDataTable Is Nothing AndAlso myDataTable.Rows.Count > 0 AndAlso myDataTable.Columns.Contains("FechaModificacion") Then
                        If myDataTable.Rows(0)("FechaModificacion") IsNot DBNull.Value Then
                            dUltimaFechaModificacion = CDate(myDataTable.Rows(0)("FechaModificacion"))
                        Else
                            dUltimaFechaModificacion = Nothing
                        End If
                    End If
                Catch
                End Try
            End Sub

            ''' <summary>
            ''' Runs the load handler again to reload the data, then sets the save button from
            ''' ModoVer, because loading does not reset it.
            ''' </summary>
            Public Sub Recargar()
                GalvaraFormModi20_Load(Me, EventArgs.Empty)
                CambiarButtonGuardarEnabled(Not ModoVer)
            End Sub

            ''' <summary>
            ''' Sets the new toolbar save button when bUsarNuevaBarra is set; otherwise it sets the
            ''' classic button. ByRef has no effect for callers that pass an expression, such as Not
            ''' ModoVer.
            ''' </summary>
            Public Sub CambiarButtonGuardarEnabled(ByRef valor As Boolean)
                If bUsarNuevaBarra Then
                    If Not myToolStripButtonGuardar Is Nothing Then
                        myToolStripButtonGuardar.Enabled = valor
                    End If
                Else
                    myButtonGuardar.Enabled = valor
                End If
            End Sub

            ''' <summary>
            ''' Loads the localised button texts from the resources, with the Spanish fallback texts
            ''' given here. Only buttons that exist are changed.
            ''' </summary>
            Public Overridable Sub EstablecerTextosBotonesDeGuardarYSalir()
                If Not myButtonGuardar Is Nothing Then
                    myButtonGuardar.Text = ControlUX.CogerRecurso("BotonGuardar", "Guardar", myAssembly, "Recursos.RecursosGalvara")
                End If
                If Not myButtonSalir Is Nothing Then
                    myButtonSalir.Text = ControlUX.CogerRecurso("BotonSalir", "Salir", myAssembly, "Recursos.RecursosGalvara")
                End If
            End Sub

            ''' <summary>
            ''' Each call adds one ToolTipRow for each existing button, so calling it again adds
            ''' more rows.
            ''' </summary>
            Public Overridable Sub EstablecerToolTipsBotonesDeGuardarYSalir()
                If Not myButtonGuardar Is Nothing Then
                    ToolTipColeccion.Add(New ToolTipRow(myButtonGuardar, ControlUX.CogerRecurso("TextoToolTipBotonGuardar", TextoToolTipBotonGuardar, myAssembly, "Recursos.RecursosGalvara")))
                End If
                If Not myButtonSalir Is Nothing Then
                    ToolTipColeccion.Add(New ToolTipRow(myButtonSalir, ControlUX.CogerRecurso("TextoToolTipBotonSalir", TextoToolTipBotonSalir, myAssembly, "Recursos.RecursosGalvara")))
                End If
            End Sub

            Public Overridable Sub EstablecerTextoPreguntaGuardar()
                ' The question is replaced only while it still equals the default text. A custom
                ' question set by a derived form is kept, and the resource comes from
                ' RecursosGalvara.dll in GLOBAL_Ruta.
                If sPreguntaGuardar = TextoPreguntaGuardar Then
                    sPreguntaGuardar = ControlUX.CogerRecurso("PreguntaGuardarDatos", TextoPreguntaGuardar, GLOBAL_Ruta & "\RecursosGalvara.dll", "Recursos.RecursosGalvara")
                End If
            End Sub

            ''' <summary>
            ''' Sets iOpcionGuardado to 0 for a plain button save. Only 2 sets the modified flag
            ''' after saving.
            ''' </summary>
            Protected Sub myButtonGuardar_Click(ByVal sender As Object, _
                  ByVal e As EventArgs) Handles myButtonGuardar.Click
                iOpcionGuardado = 0
                LlamadaGuardar()
            End Sub

            ''' <summary>
            ''' The data is saved only when the lock check allows it. The configuration is saved
            ''' whether or not the data save succeeded. GuardarDatosInterno repeats the same lock
            ''' check itself, so the check also applies when it is called directly.
            ''' </summary>
            Protected Sub LlamadaGuardar()
                Dim bComprobarBloqueo As Boolean = True

                ' Control de si existe bloqueo con posterioridad a la apertura del formulario.
                If Me.bComprobarBloqueoRegistros Then bComprobarBloqueo = Not ComprobarBloqueo()
                If bComprobarBloqueo Then
                    GuardarDatosInterno()
                End If
                ' Se permite guardar la configuración independientemente.
                ' Comprobamos si la opción de ocultar está desactivada porque si no siempre queda visible
                If bUsarNuevaBarra OrElse (Not bUsarNuevaBarra AndAlso Not bOcultarOpcionesGuardado) Then
                    ' The condition above reduces to: the new toolbar is used, or the save options
                    ' are not hidden.
                    GuardarConfiguracionInterno()
                End If
            End Sub

            ''' <summary>
            ''' The base close runs first, then the configuration is saved under the same condition
            ''' as in LlamadaGuardar.
            ''' </summary>
            Public Overrides Sub CerrarFormulario()
                MyBase.CerrarFormulario()
                ' Comprobamos si la opción de ocultar está desactivada porque si no siempre queda visible
                If bUsarNuevaBarra OrElse (Not bUsarNuevaBarra AndAlso Not bOcultarOpcionesGuardado) Then
                    GuardarConfiguracionInterno()
                End If
            End Sub


            ''' <summary>
            ''' Hook with no default behaviour. A derived form fills it in.
            ''' </summary>
            Public Overridable Sub PreInicializacion()
            End Sub

            ''' <summary>
            ''' Hook for adding search parameters. It does nothing by default.
            ''' </summary>
            Public Overridable Sub CogeParametrosBusqueda(ByRef parametros As GestorParametros)
            End Sub

            ''' <summary>
            ''' Returns an empty table by default, so a form that does not override this has no rows
            ''' to show.
            ''' </summary>
            Public Overridable Function CargarDatos() As DataTable
                Return New DataTable
            End Function

            ''' <summary>
            ''' With no rows, nothing is filled in. myDataTable must not be Nothing here.
            ''' bAutoCubrir turns on automatic filling from the first row.
            ''' </summary>
            Public Overridable Sub CargarControlesInterno()
                If myDataTable.Rows.Count = 0 Then
                    Exit Sub
                End If

                If bAutoCubrir Then
                    PonerValorControles(Me)
                End If

            End Sub

            ''' <summary>
            ''' Walks the control tree depth first. A control that implements IControlModificacion
            ''' with AutoCubrir set takes its value from row 0, and its own children are not
            ''' visited. Every other control is searched recursively.
            ''' </summary>
            Public Overridable Sub PonerValorControles(ByRef control As Control)
                For Each cControles As Control In control.Controls
                    Dim oControlModificacion As IControlModificacion = TryCast(cControles, IControlModificacion)
                    If Not oControlModificacion Is Nothing AndAlso oControlModificacion.AutoCubrir Then
                        oControlModificacion.PonerValor(myDataTable.Rows(0))
                    Else
                        PonerValorControles(cControles)
                    End If
                Next
            End Sub

            ''' <summary>
            ''' Hook with no default behaviour.
            ''' </summary>
            Public Overridable Sub PostInicializacion()
            End Sub

            ''' <summary>
            ''' Hook with no default behaviour.
            ''' </summary>
            Public Overridable Sub CargarControles()
            End Sub

            ''' <summary>
            ''' Always passes by default. An override returns False to stop the save and show the
            ''' errors collected from ErrorProvider.
            ''' </summary>
            Public Overridable Function ValidarDatos() As Boolean
                Return True
            End Function

            ''' <summary>
            ''' Always passes by default. It is not called in this file.
            ''' </summary>
            Public Overridable Function ValidarDatosFila() As Boolean
                Return True
            End Function

            ''' <summary>
            ''' Runs a save in stages, in this order: lock check, ValidarDatos, suggestions, audits,
            ''' confirmation, closing rule, write, labels, FinalizarGuardado, control state and
            ''' title. Each early exit puts the default cursor back first. An exception anywhere is
            ''' logged and ends the save.
            ''' </summary>
            Public Overridable Sub GuardarDatosInterno()
                Dim bComprobarBloqueo As Boolean
                Dim oGestorEnlaces As GestorEnlaces
                Dim bVisualizacionPantallaMensajesError, bVisualizacionPantallaMensajesError2 As Boolean
                Dim bPosibleEliminacion As Boolean = False
                Dim dtEtiquetas As DataTable
                Dim bImprimirEtiquetas As Boolean
                Dim bNoPasoAuditorias As Boolean
                Dim frmErrores As ControlErroresVisualizadorForm

                Try

                    Cursor = Cursors.WaitCursor
                    bComprobarBloqueo = True
                    ' Control de si existe bloqueo con posterioridad a la apertura del formulario.
                    If Me.bComprobarBloqueoRegistros Then bComprobarBloqueo = Not ComprobarBloqueo()


                    'si no se puede guardar, volvemos
                    If Not bComprobarBloqueo Then
                        Cursor = Cursors.Default
                        Exit Sub
                    End If

                    ' This value is also the flag that the files and observations handlers read
                    ' after calling LlamadaGuardar.
                    bResultadoValidacion = ValidarDatos()

                    If bResultadoValidacion = False Then

                        Cursor = Cursors.Default

                        If Not GLOBAL_SeguridadUnificadaConfiguraciones Is Nothing AndAlso GLOBAL_SeguridadUnificadaConfiguraciones.Rows.Count > 0 Then
                            ' Reads the row with IdValor 30 from
                            ' GLOBAL_SeguridadUnificadaConfiguraciones. If its Activado is
                            ' nonzero, the error window is suppressed. The filter stays set on the
                            ' shared table's DefaultView.
                            GLOBAL_SeguridadUnificadaConfiguraciones.DefaultView.RowFilter = "IdValor = 30"
                            If GLOBAL_SeguridadUnificadaConfiguraciones.DefaultView.ToTable().Rows.Count > 0 Then
                                bVisualizacionPantallaMensajesError2 = IsNullOrNothing(GLOBAL_SeguridadUnificadaConfiguraciones.DefaultView.ToTable().Rows(0)("Activado"), 0)
                            End If
                        End If

                        If GLOBAL_VisualizacionPantallaMensajesError And Not bVisualizacionPantallaMensajesError2 Then
                            sDescripcionErrores = String.Empty

                            ' Collects every ErrorProvider message into sDescripcionErrores. The
                            ' trailing line break is then removed. For example, "- A\r\n- B\r\n"
                            ' becomes "- A\r\n- B".
                            BuscaErrores(Me)

                            frmErrores = New ControlErroresVisualizadorForm
                            frmErrores.MensajeAdicional = "Por favor, compruebe los datos introducidos." & Chr(13) & Chr(10) & "Existen datos incorrectos o sin rellenar."
                            If Strings.Right(sDescripcionErrores, 2) = Chr(13) & Chr(10) Then
                                sDescripcionErrores = Strings.Left(sDescripcionErrores, sDescripcionErrores.Length - 2)
                            End If
                            frmErrores.Imagen = "_Error"
                            frmErrores.Detalles = sDescripcionErrores

                            frmErrores.Validacion = True
                            ' The window is only for information. The save stops after it in every
                            ' case.
                            frmErrores.ShowDialog()
                            frmErrores.Dispose()
                        End If

                        Exit Sub
                    End If

                    ' A Tag of 1 on ErrorProviderSugerencias means there are pending suggestions.
                    ' If the window is suppressed, the save goes on without asking.
                    If Not ErrorProviderSugerencias Is Nothing AndAlso CInt(IsNullOrNothing(ErrorProviderSugerencias.Tag, 0)) = 1 Then

                        Cursor = Cursors.Default

                        If Not GLOBAL_SeguridadUnificadaConfiguraciones Is Nothing AndAlso GLOBAL_SeguridadUnificadaConfiguraciones.Rows.Count > 0 Then
                            GLOBAL_SeguridadUnificadaConfiguraciones.DefaultView.RowFilter = "IdValor = 30"
                            If GLOBAL_SeguridadUnificadaConfiguraciones.DefaultView.ToTable().Rows.Count > 0 Then
                                bVisualizacionPantallaMensajesError = IsNullOrNothing(GLOBAL_SeguridadUnificadaConfiguraciones.DefaultView.ToTable().Rows(0)("Activado"), 0)
                            End If
                        End If

                        If GLOBAL_VisualizacionPantallaMensajesError And Not bVisualizacionPantallaMensajesError Then
                            sDescripcionErroresSugerencias = String.Empty

                            BuscaErroresSugerencias(Me)

                            frmErrores = New ControlErroresVisualizadorForm
                            frmErrores.MensajeAdicional = "Existen datos que parecen no estar correctos." & vbNewLine & "¿Desea guardar de todos modos?"
                            If Strings.Right(sDescripcionErroresSugerencias, 2) = Chr(13) & Chr(10) Then
                                sDescripcionErroresSugerencias = Strings.Left(sDescripcionErroresSugerencias, sDescripcionErroresSugerencias.Length - 2)
                            End If
                            frmErrores.Imagen = "Bombilla"
                            frmErrores.Detalles = sDescripcionErroresSugerencias

                            frmErrores.Validacion = True

                            frmErrores.Sugerencia = True

                            frmErrores.ShowDialog()

                            ' Guardar is False when the user chose not to save despite the
                            ' suggestions.
                            If frmErrores.Guardar = False Then
                                frmErrores.Dispose()
                                Exit Sub
                            End If
                            frmErrores.Dispose()
                        End If

                    End If

                    ' Audit rules that fail stop the save. Any message is left to
                    ' ValidacionAuditorias.
                    bNoPasoAuditorias = Not ValidacionAuditorias()

                    If bNoPasoAuditorias Then
                        Cursor = Cursors.Default
                        Exit Sub
                    End If

                    ' Any answer other than Yes cancels the save.
                    If bPreguntarAlGuardar Then
                        If MsgBox(sPreguntaGuardar, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmación") <> MsgBoxResult.Yes Then
                            Cursor = Cursors.Default
                            Exit Sub
                        End If
                    End If

                    ' For an insertion, the form closes only when bCerrarFormularioAlGuardar is
                    ' set. For a modification it always does.
                    If iTipoAperturaFormularioModificacion = TipoAperturaFormularioModificacion.Insercion Then
                        If bCerrarFormularioAlGuardar Then
                            CerrarObligatorio = True
                        End If
                    ElseIf iTipoAperturaFormularioModificacion = TipoAperturaFormularioModificacion.Modificacion Then
                        CerrarObligatorio = True
                    End If

                    ' Until the write below ends, a failure counts as a failed save for the
                    ' callers that read bResultadoValidacion.
                    bResultadoValidacion = False
                    ' Directo writes through GestorEnlaces bound to myDataTable. Personalizado
                    ' leaves the whole write to the derived form's GuardarDatos. Any other value
                    ' writes nothing here, yet the save is still counted as successful.
                    Select Case iTipoAccesoDatos
                        Case TipoAccesoDatosFormulario.Directo
                            oGestorEnlaces = New GestorEnlaces(myDataTable)

                            ' With bAutoGuardar, the procedures and the id link are set, and a
                            ' link is added for each control. Without it, the
                            ' GuardarDatos(oGestorEnlaces) override must add every link.
                            If bAutoGuardar Then
                                With oGestorEnlaces
                                    .ProcedimientoInsert = ProcInsert
                                    .ProcedimientoUpdate = ProcUpdate

                                    ' Para controlar bien errores por auditorias.
                                    .RellenarPrimerRegistro = True

                                    ' Añadimos la gestion para las estructuras de arboles
                                    .Add(NombreIdRegistro, NombreId, True)
                                    AgregarEnlacesControles(oGestorEnlaces, Me)
                                End With
                            End If

                            ' The override can change the links before Actualiza writes them.
                            GuardarDatos(oGestorEnlaces)
                            oGestorEnlaces.Actualiza()

                            ' -- Recuperamos el id del registro que se acaba guardar, para recargar los tabs
                            ' -- con los datos de este y permitir añadir etiquetas, nuevas observaciones, etc.
                            If Not myDataTable Is Nothing AndAlso myDataTable.Rows.Count Then
                                ' Copies the stored id from the first row into both fields. Later
                                ' saves and the files and observations modules then act on the
                                ' stored record.
                                iIdGuardadoAnteriormente = myDataTable.Rows(0)(NombreIdRegistro)
                                Me.Id = myDataTable.Rows(0)(NombreIdRegistro)
                            End If
                            GuardarOtrosDatos()

                        Case TipoAccesoDatosFormulario.Personalizado
                            GuardarDatos()
                            GuardarOtrosDatos()
                    End Select
                    ' Reached only when the write did not throw.
                    bResultadoValidacion = True

                    ' Only a save started with option 2 leaves the form marked as modified. Every
                    ' other save clears the mark.
                    If iOpcionGuardado = 2 Then
                        bPosibleEliminacion = True
                    End If

                    'Comprobamos si se imprime la etiqueta al guardar.
                    bImprimirEtiquetas = False

                    If TipoApertura = TipoAperturaFormularioModificacion.Insercion AndAlso _
                        Not myInformacionArchivos Is Nothing AndAlso myInformacionArchivos.ModuloArchivosActivo Then
                        ' The settings for this owner type decide whether labels are printed. A
                        ' row must have ActivarEtiquetas and ImprimirEtiquetasAlGuardar both equal
                        ' to 1.
                        dtEtiquetas = Datos.Select("up_ArchivosTiposPropietariosConfiguracion_Select", "@IdTipoPropietario", myInformacionArchivos.IdTipoPropietario)

                        If Not dtEtiquetas Is Nothing AndAlso dtEtiquetas.Rows.Count > 0 AndAlso dtEtiquetas.Columns.Contains("ActivarEtiquetas") Then
                            If CInt(IsNullOrNothing(dtEtiquetas.Rows(0)("ActivarEtiquetas"), 0)) = 1 AndAlso _
                            CInt(IsNullOrNothing(dtEtiquetas.Rows(0)("ImprimirEtiquetasAlGuardar"), 0)) = 1 Then
                                bImprimirEtiquetas = True
                            End If
                        Else
                            ' The global setting applies only when the owner type has no settings
                            ' row or no ActivarEtiquetas column.
                            If GLOBAL_ImprimirEtiquetasAlGuardar Then
                                bImprimirEtiquetas = True
                            End If
                        End If
                    End If
                    If bImprimirEtiquetas Then
                        ImprimirEtiquetas()
                    End If

                    ' FinalizarGuardado runs before the control state is saved and before the
                    ' title is changed.
                    FinalizarGuardado()
                    GuardarEstadoControles()

                    ' Resets the modified flag to the value decided above.
                    bModificacionDetectada = bPosibleEliminacion

                    ' FinalizarGuardado may have closed the form: its title is left alone then.
                    If IsDisposed Then Exit Sub

                    ' The base title is captured on the first save only, so later saves rebuild
                    ' the title from the same text.
                    If Len(sDescripcionInicial) = 0 Then
                        sDescripcionInicial = Text
                    End If

                    'este proceso que viene de atrás se metió en una función para poderlo llamar desde otro sitio
                    Text = sDescripcionInicial
                    CambiarDescripcion()

                    ' For example, "Añadir / modificar cliente" becomes "Añadir cliente" while Id
                    ' is 0. In modification mode it becomes "Modificar cliente". An insertion with
                    ' a stored Id keeps the combined text.
                    If bCambiarDescripcion Then
                        If Id = 0 Then
                            'Insercion
                            Text = Replace(Text, "Añadir / modificar", "Añadir")
                        Else
                            If iTipoAperturaFormularioModificacion = TipoAperturaFormularioModificacion.Modificacion Then
                                Text = Replace(Text, "Añadir / modificar", "Modificar")
                            End If
                        End If
                    End If

                    ' Updates the modified indicator after the flag and the title have been set.
                    ActualizarSeñalizadoEstadoModificacion()

                    Cursor = Cursors.Default

                Catch ex As Exception
                    ' An exception after the write started leaves bResultadoValidacion False. The
                    ' cursor stays as it was when the exception happened.
                    ControlErrores.Log(ex, Me)
                End Try
            End Sub

            ''' <summary>
            ''' Adds "- message" and a line break to sDescripcionErrores for each control with an
            ''' ErrorProvider error. Each control's own message comes before its children's. With no
            ''' ErrorProvider, nothing is added.
            ''' </summary>
            Private Sub BuscaErrores(control As Control)
                If ErrorProvider Is Nothing Then
                    Exit Sub
                End If
                For j As Integer = 0 To control.Controls.Count - 1
                    If ErrorProvider.GetError(control.Controls(j)) <> "" Then
                        sDescripcionErrores = sDescripcionErrores + "- " + ErrorProvider.GetError(control.Controls(j)) + Chr(13) + Chr(10)
                    End If
                    BuscaErrores(control.Controls(j))
                Next
            End Sub

            ''' <summary>
            ''' Works the same way for ErrorProviderSugerencias and adds to
            ''' sDescripcionErroresSugerencias.
            ''' </summary>
            Private Sub BuscaErroresSugerencias(control As Control)
                If ErrorProviderSugerencias Is Nothing Then
                    Exit Sub
                End If
                For j As Integer = 0 To control.Controls.Count - 1
                    If ErrorProviderSugerencias.GetError(control.Controls(j)) <> "" Then
                        sDescripcionErroresSugerencias = sDescripcionErroresSugerencias + "- " + ErrorProviderSugerencias.GetError(control.Controls(j)) + Chr(13) + Chr(10)
                    End If
                    BuscaErroresSugerencias(control.Controls(j))
                Next
            End Sub

        End Class
    End Class
End Namespace
