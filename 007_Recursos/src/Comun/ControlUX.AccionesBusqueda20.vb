' Adds the standard record actions to a search form: searching, opening an edit form to create,
' view, modify or duplicate a record, and deleting the selected grid row. Busqueda turns the
' on-screen filters into either a parameter collection or a filter string, then starts a
' background query thread. The action methods read the selected grid row, run the optional
' record-lock check first, and then open either the side panel or a separate edit form, modal or
' not. They share myModiForm, iContadorFormulariosModi and ColeccionIds. Eliminar clears locks,
' runs the delete, sends notifications and removes the row locally, signalling its outcome through
' bResultadoEliminacion and EliminarTerminado.
#Region "Imports"

Imports CTI_LINK_WRAPPER
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Windows.Forms
Imports System.Net.Mail
Imports Microsoft.Lync.Model
Imports Microsoft.Lync.Model.Conversation
Imports Microsoft.Lync.Model.Conversation.AudioVideo
Imports Microsoft.Lync.Model.Extensibility

#End Region

Namespace Comun

    Partial Public Class ControlUX


#Region "Clases Formularios"


        Partial Public Class GalvaraFormBusqueda20
            Inherits GalvaraFormBusqueda

#Region "Variables"

#Region "Objetos de Datos"

#End Region

#Region "Formularios"

#End Region

#Region "Variables Generales"

#End Region

#Region "Objetos"

#End Region

#End Region

#Region "Eventos"

#End Region

#Region "Funciones y Procedimientos"

            ''' <summary>
            ''' idRegistro 0 runs a search from the filters. Any other value searches only that
            ''' record. Errors are logged and not rethrown, so callers never see a failure.
            ''' </summary>
            Public Overridable Shadows Sub Busqueda(ByVal idRegistro As Integer)

                Try

                    ' When GLOBAL_TiempoDiseno is set, the method returns before touching any
                    ' thread or control.
                    If GLOBAL_TiempoDiseno Then Exit Sub

                    'Eliminamos posibles registros guardados
                    If ComprobarBloqueoRegistros Then
                        ' Dates stored for lock checks belong to the previous result set, so they
                        ' are dropped before new rows are loaded.
                        myFechasBloqueoDictionary.Clear()
                    End If

                    ' When the specific-fields module is active and its toggle button is checked,
                    ' the button's click handler runs as if the user had clicked it, before the
                    ' query starts.
                    If InformacionCamposEspecificos.ModuloCamposEscpecificosActivo AndAlso Not BotonVerCamposEspecificos Is Nothing AndAlso BotonVerCamposEspecificos.Checked Then
                        myBotonVerCamposEspecificos_Click(Nothing, Nothing)
                    End If

                    ' With direct access the query thread receives a parameter collection. With
                    ' custom access the basic thread works from a filter string instead.
                    Select Case iTipoAccesoDatos

                        Case TipoAccesoDatosFormulario.Directo

                            ' Parameters are only rebuilt while the query thread is stopped.
                            ' Ejecuta below is still called in every state, using whatever
                            ' GestorParametros the thread already holds.
                            If myThreadConsulta.Estado = Threads.ThreadConsulta.EstadoThread.Parado Then

                                Dim gParam As New Datos.GestorParametros

                                'Añadimos a los control
                                If Not myToolStripProgressBar.Owner Is Nothing Then
                                    ' Busqueda may run off the UI thread, so the progress bar is
                                    ' set through Invoke on its owner. The bar is only touched
                                    ' when it sits on a strip.
                                    If myToolStripProgressBar.Owner.InvokeRequired Then
                                        myToolStripProgressBar.Owner.Invoke(New Threads.TareaBasicaParametro(AddressOf ActualizarBarraProgreso), 10)
                                    Else
                                        myToolStripProgressBar.Value = 10
                                    End If
                                End If

                                If Not myToolStripStatusLabelFiltro.Owner Is Nothing Then
                                    If myToolStripStatusLabelFiltro.Owner.InvokeRequired Then
                                        ' Starts building the filter text shown in the status
                                        ' label. The Coge calls below add to it, and
                                        ' FinalizaCadenaFiltro closes it once all parameters are
                                        ' in.
                                        myToolStripStatusLabelFiltro.Owner.Invoke(New Threads.TareaBasicaParametroReferencia(AddressOf InicializaCadenaFiltro), myToolStripStatusLabelFiltro.Text)
                                    Else
                                        InicializaCadenaFiltro(myToolStripStatusLabelFiltro.Text)
                                    End If
                                End If

                                ' Example: Busqueda(0) reads the filter group box, the advanced
                                ' panel and the form's own filters. Busqueda(42) skips all three
                                ' and adds only NombreId = 42.
                                If idRegistro = 0 Then

                                    'Asociamos Valores
                                    ControlUX.CogeInformacionFiltros(myGroupBoxFiltros, gParam, myToolStripStatusLabelFiltro.Text)
                                    ' The advanced panel is optional and is only read when it
                                    ' holds controls.
                                    If Not myPanelBusquedaAvanzada Is Nothing Then
                                        If myPanelBusquedaAvanzada.Controls.Count > 0 Then
                                            ControlUX.CogeInformacionFiltros(myPanelBusquedaAvanzada, gParam, myToolStripStatusLabelFiltro.Text)
                                        End If
                                    End If

                                    ' This instance CogeInformacionFiltros is separate from the
                                    ' shared ControlUX one above. It adds the form's own
                                    ' parameters to the same collection and label text.
                                    CogeInformacionFiltros(gParam, myToolStripStatusLabelFiltro.Text)
                                Else
                                    ' Only the id parameter is set here, so none of the on-screen
                                    ' filters narrow the lookup.
                                    gParam.Add(NombreId, idRegistro)
                                End If

                                ' Marker filters are added in both branches, so they also apply to
                                ' a lookup by id.
                                CogeInformacionFiltrosMarcadores(gParam, myToolStripStatusLabelFiltro.Text)

                                'Le pasamos el dataTable
                                myThreadConsulta.GestorParametros = gParam

                                If Not myToolStripStatusLabelFiltro.Owner Is Nothing Then
                                    If myToolStripStatusLabelFiltro.Owner.InvokeRequired Then
                                        myToolStripStatusLabelFiltro.Owner.Invoke(New Threads.TareaBasicaParametroReferencia(AddressOf FinalizaCadenaFiltro), myToolStripStatusLabelFiltro.Text)
                                    Else
                                        FinalizaCadenaFiltro(myToolStripStatusLabelFiltro.Text)
                                    End If
                                End If
                            End If

                            myThreadConsulta.Ejecuta()

                        ' In this branch idRegistro is ignored: the search always comes from the
                        ' filters.
                        Case TipoAccesoDatosFormulario.Personalizado

                            ' A call while the thread is stopped starts it. A call while it is
                            ' working cancels it, so calling Busqueda twice in a row acts as a
                            ' start/cancel toggle.
                            Select Case myThreadBasico.Estado

                                Case Threads.ThreadBasico.EstadoThread.Parado

                                    ' Same UI-thread handling of the progress bar and filter label
                                    ' as in the direct branch.
                                    If Not myToolStripProgressBar.Owner Is Nothing Then
                                        If myToolStripProgressBar.Owner.InvokeRequired Then
                                            myToolStripProgressBar.Owner.Invoke(New Threads.TareaBasicaParametro(AddressOf ActualizarBarraProgreso), 10)
                                        Else
                                            myToolStripProgressBar.Value = 10
                                        End If
                                    End If

                                    If Not myToolStripStatusLabelFiltro.Owner Is Nothing Then
                                        If myToolStripStatusLabelFiltro.Owner.InvokeRequired Then
                                            myToolStripStatusLabelFiltro.Owner.Invoke(New Threads.TareaBasicaParametroReferencia(AddressOf InicializaCadenaFiltro), myToolStripStatusLabelFiltro.Text)
                                        Else
                                            InicializaCadenaFiltro(myToolStripStatusLabelFiltro.Text)
                                        End If
                                    End If

                                    'Asociamos Valores
                                    CogeCadenaFiltradoAccesoPersonalizado(myToolStripStatusLabelFiltro.Text)

                                    ' No parameter collection exists on this path, so Nothing is
                                    ' passed and only the label text is built. Overrides of
                                    ' CogeInformacionFiltros must accept a null collection.
                                    Dim gParamNulo As Datos.GestorParametros = Nothing
                                    CogeInformacionFiltros(gParamNulo, myToolStripStatusLabelFiltro.Text)

                                    If Not myToolStripStatusLabelFiltro.Owner Is Nothing Then
                                        If myToolStripStatusLabelFiltro.Owner.InvokeRequired Then
                                            myToolStripStatusLabelFiltro.Owner.Invoke(New Threads.TareaBasicaParametroReferencia(AddressOf FinalizaCadenaFiltro), myToolStripStatusLabelFiltro.Text)
                                        Else
                                            FinalizaCadenaFiltro(myToolStripStatusLabelFiltro.Text)
                                        End If
                                    End If

                                    'Lanzamos el hilo
                                    myThreadBasico.Ejecuta()

                                Case Threads.ThreadBasico.EstadoThread.Trabajando

                                    myThreadBasico.Cancela()

                            End Select

                    End Select

                Catch ex As Exception
                    ' Logging replaces propagation, so a failed search leaves the grid showing its
                    ' previous results.
                    Log(ex, Me)
                End Try

            End Sub

            ''' <summary>
            ''' Shortcut for a filter-driven search. The 0 means that no single record is requested.
            ''' </summary>
            Public Overridable Shadows Sub Busqueda()

                Try

                    Me.Busqueda(0)

                Catch ex As Exception
                    Log(ex, Me)
                End Try

            End Sub

            ''' <summary>
            ''' Opens a form for a new record. When bLateralBotonNuevo is set, the side panel is
            ''' used instead of a separate form.
            ''' </summary>
            Public Overridable Shadows Sub Nuevo(ByVal sender As Object, ByVal e As System.EventArgs)

                Try

                    If bLateralBotonNuevo Then

                        ' The side panel handles the whole action, so none of the wiring below is
                        ' applied to it.
                        Me.MostrarFormularioModificacionLateral(TipoAccionEstandarFormulario.Nuevo)

                        Exit Sub
                    End If

                    'Cogemos el form adecuado
                    myModiForm = Me.CogeFormularioAccion(TipoAccionEstandarFormulario.Nuevo)

                    'Controlamos la posible salida del proceso
                    If myModiForm Is Nothing Then Exit Sub

                    ' Handlers are attached before the form is shown, because a modal ShowDialog
                    ' would otherwise finish before they exist. FinGuardado_Nuevo lets the search
                    ' form react when the new record is saved.
                    AddHandler myModiForm.FinGuardado, AddressOf ModiForm_FinGuardado_Nuevo

                    AddHandler myModiForm.FormClosed, AddressOf ModiForm_FormClosed

                    ' The form keeps the Id that CogeFormularioAccion gave it: 0 opens it for a new
                    ' record, another id names the record that the new one belongs to.

                    'Uso de archivos adjuntos
                    myModiForm.InformacionArchivos = InformacionArchivos

                    ' The edit form keeps a reference back to this search form.
                    myModiForm.FormularioBusqueda = Me

                    myModiForm.InformacionInformes = InformacionInformes

                    myModiForm.BotonesAcciones = Me.BotonesAcciones

                    'Uso de observaciones
                    myModiForm.InformacionObservaciones = InformacionObservaciones

                    ' Counts every separate edit form opened from this form. Ver, Modificar and
                    ' Nuevo increment it; Duplicar does not.
                    iContadorFormulariosModi += 1

                    ' Modal forms block here until closed. Otherwise the AppStarting cursor covers
                    ' the time taken to load.
                    If bAbrirFormulariosModificacionComoModales Then
                        myModiForm.ShowDialog()
                    Else
                        Me.Cursor = Cursors.AppStarting

                        ' If this search form is an MDI child, the edit form becomes a child of
                        ' the global main form rather than of this form's own parent. Otherwise it
                        ' gets its own taskbar entry.
                        If Not MdiParent Is Nothing Then
                            myModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                        Else
                            myModiForm.ShowInTaskbar = True
                        End If

                        myModiForm.Show()
                        Me.Cursor = Cursors.Default
                    End If

                Catch ex As Exception
                    Log(ex, Me)
                End Try

            End Sub

            ''' <summary>
            ''' Opens the selected record read-only. With no selection it shows a message; a null id
            ''' makes it return silently.
            ''' </summary>
            Public Overridable Shadows Sub Ver(ByVal sender As Object, ByVal e As System.EventArgs)

                Try

                    Dim row As DataRow = CogeRegistroActual(myDataGridView)

                    If row Is Nothing Then
                        MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Ver")
                        Exit Sub

                    Else
                        If row(NombreIdRegistro) Is DBNull.Value Then Exit Sub

                    End If

                    If bLateralBotonVer Then
                        ' If the side panel already shows this record, it is only switched into
                        ' view mode and its save button is disabled, so no reload happens.
                        ' Otherwise the panel is reopened for the selected record.
                        If Not IsNothing(myPanel) AndAlso myPanel.Visible AndAlso myModiFormLateral.Id = CInt(row(NombreIdRegistro)) Then
                            If myModiFormLateral.ModoVer = False Then
                                myModiFormLateral.ModoVer = True
                                myModiFormLateral.CambiarButtonGuardarEnabled(False)
                            End If
                        Else
                            Me.MostrarFormularioModificacionLateral(TipoAccionEstandarFormulario.Ver)
                        End If

                        Exit Sub
                    End If

                    myModiForm = Me.CogeFormularioAccion(TipoAccionEstandarFormulario.Ver)

                    AddHandler myModiForm.FormClosed, AddressOf ModiForm_FormClosed

                    myModiForm.InformacionArchivos = InformacionArchivos

                    ' The id is taken from the row only when CogeFormularioAccion returned a form
                    ' whose Id is still 0.
                    If myModiForm.Id = 0 Then myModiForm.Id = CInt(row(NombreIdRegistro))

                    myModiForm.ModoVer = True

                    myModiForm.FormularioBusqueda = Me

                    ' ColeccionIds collects the ids of records opened for viewing or editing here.
                    ' Nuevo and Duplicar add nothing to it.
                    ColeccionIds.Add(myModiForm.Id)

                    iContadorFormulariosModi += 1

                    If bAbrirFormulariosModificacionComoModales Then
                        myModiForm.ShowDialog()
                    Else
                        Me.Cursor = Cursors.AppStarting

                        If Not MdiParent Is Nothing Then
                            myModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                        Else
                            myModiForm.ShowInTaskbar = True
                        End If

                        myModiForm.Show()
                        Me.Cursor = Cursors.Default
                    End If

                Catch ex As Exception
                    Log(ex, Me)
                End Try

            End Sub

            ''' <summary>
            ''' Opens the selected record for editing. When record locking is enabled and the record
            ''' is locked, it falls back to Ver, which opens the record read-only.
            ''' </summary>
            Public Overridable Shadows Sub Modificar(ByVal sender As Object, ByVal e As System.EventArgs)

                Try

                    If bComprobarBloqueoRegistros Then
                        ' ComprobarBloqueo throws if no lock date column is configured. The outer
                        ' Catch logs that, and no form opens.
                        If ComprobarBloqueo(TipoAccionEstandarFormulario.Modificar) Then
                            Ver(sender, e)
                            Exit Sub
                        End If
                    End If

                    Dim row As DataRow = CogeRegistroActual(myDataGridView)

                    If row Is Nothing Then
                        MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
                        Exit Sub

                    Else
                        If row(NombreIdRegistro) Is DBNull.Value Then Exit Sub

                    End If

                    If bLateralBotonModificar Then
                        ' If the side panel already shows this record in view mode, it is switched
                        ' to edit mode and saving is re-enabled. If it shows another record, or is
                        ' hidden, it is reopened for this one.
                        If Not IsNothing(myPanel) AndAlso myPanel.Visible AndAlso myModiFormLateral.Id = CInt(row(NombreIdRegistro)) Then
                            If myModiFormLateral.ModoVer Then
                                myModiFormLateral.CambiarButtonGuardarEnabled(True)
                                myModiFormLateral.ModoVer = False
                            End If
                        Else
                            Me.MostrarFormularioModificacionLateral(TipoAccionEstandarFormulario.Modificar)
                        End If

                        Exit Sub
                    End If

                    'Cogemos el form adecuado
                    myModiForm = Me.CogeFormularioAccion(TipoAccionEstandarFormulario.Modificar)

                    ' FinGuardado_Modi is the handler for saving an existing record, unlike the
                    ' new-record handler that Nuevo and Duplicar use.
                    AddHandler myModiForm.FinGuardado, AddressOf ModiForm_FinGuardado_Modi

                    AddHandler myModiForm.FormClosed, AddressOf ModiForm_FormClosed

                    'Asignamos valores a la clase base para poderla tratar
                    myModiForm.DataRowPrevioModificacion = row.Table.NewRow

                    'rellenamos los valores con la informacion del registro actual
                    For iCont As Integer = 0 To row.Table.Columns.Count - 1
                        myModiForm.DataRowPrevioModificacion(iCont) = row(iCont)
                    Next

                    'Uso de archivos adjuntos
                    myModiForm.InformacionArchivos = InformacionArchivos

                    myModiForm.FormularioBusqueda = Me

                    myModiForm.InformacionInformes = InformacionInformes

                    myModiForm.BotonesAcciones = Me.BotonesAcciones

                    'Uso de observaciones
                    If Not Datos.IsNullOrNothing(InformacionObservaciones) AndAlso InformacionObservaciones.ModuloObservacionesActivo Then
                        If row.Table.Columns.Contains("NumeroObservaciones") AndAlso Not Datos.IsNullOrNothing(row("NumeroObservaciones")) Then
                            InformacionObservaciones.NumeroObservaciones = CInt(row("NumeroObservaciones"))
                        Else
                            Dim gParam As New Datos.GestorParametros
                            gParam.Add("@IdTipoPropietario", myInformacionArchivos.IdTipoPropietario)
                            gParam.Add("@CadenaIdsPropietario", CInt(row(NombreIdRegistro)))
                            Dim rDatos As DataRow = Datos.SelectRegistro("up_Observaciones_Select_NumeroArchivos", gParam)

                            If Not rDatos Is Nothing Then
                                ' The count is the first column of the single row returned. If no
                                ' row comes back, the previous NumeroObservaciones value is kept.
                                InformacionObservaciones.NumeroObservaciones = CInt(rDatos(0))
                            End If
                        End If
                    End If
                    myModiForm.InformacionObservaciones = InformacionObservaciones

                    ' As in Ver, the row's id is used only when the form came back with Id 0.
                    If myModiForm.Id = 0 Then myModiForm.Id = CInt(row(NombreIdRegistro))

                    ColeccionIds.Add(myModiForm.Id)

                    iContadorFormulariosModi += 1

                    If bAbrirFormulariosModificacionComoModales Then
                        myModiForm.ShowDialog()
                    Else
                        Me.Cursor = Cursors.AppStarting

                        If Not MdiParent Is Nothing Then
                            myModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                        Else
                            myModiForm.ShowInTaskbar = True
                        End If

                        myModiForm.Show()
                        Me.Cursor = Cursors.Default
                    End If

                Catch ex As Exception
                    Log(ex, Me)
                End Try

            End Sub

            ''' <summary>
            ''' Opens a copy of the selected record. A locked record makes it stop without a
            ''' fallback; ComprobarBloqueo has already shown the reason.
            ''' </summary>
            Public Overridable Shadows Sub Duplicar(ByVal sender As Object, ByVal e As System.EventArgs)

                Try

                    If bComprobarBloqueoRegistros Then
                        If ComprobarBloqueo(TipoAccionEstandarFormulario.Duplicar) Then
                            Exit Sub
                        End If
                    End If

                    Dim row As DataRow = CogeRegistroActual(myDataGridView)

                    If row Is Nothing Then
                        MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Modificación")
                        Exit Sub

                    Else
                        If row(NombreIdRegistro) Is DBNull.Value Then Exit Sub

                    End If

                    ' With the side panel enabled, duplication opens the panel in plain Nuevo
                    ' mode, not from the selected record.
                    If bLateralBotonNuevo Then
                        Me.MostrarFormularioModificacionLateral(TipoAccionEstandarFormulario.Nuevo)

                        Exit Sub

                    End If
                    'Cogemos el form adecuado
                    myModiForm = Me.CogeFormularioAccion(TipoAccionEstandarFormulario.Duplicar)

                    ' The copy is saved as a new record, so the new-record handler is attached.
                    AddHandler myModiForm.FinGuardado, AddressOf ModiForm_FinGuardado_Nuevo

                    AddHandler myModiForm.FormClosed, AddressOf ModiForm_FormClosed

                    ' Id is set to the source record and ModoDuplicar marks it as a template for a
                    ' new record.
                    myModiForm.Id = CInt(row(NombreIdRegistro))

                    myModiForm.ModoDuplicar = True

                    myModiForm.FormularioBusqueda = Me

                    myModiForm.BotonesAcciones = Me.BotonesAcciones

                    If bAbrirFormulariosModificacionComoModales Then
                        myModiForm.ShowDialog()
                    Else
                        Me.Cursor = Cursors.AppStarting

                        If Not MdiParent Is Nothing Then
                            myModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                        Else
                            myModiForm.ShowInTaskbar = True
                        End If

                        myModiForm.Show()
                        Me.Cursor = Cursors.Default
                    End If

                Catch ex As Exception
                    Log(ex, Me)
                End Try

            End Sub

            ''' <summary>
            ''' Deletes the selected record in the database and in the grid. iTipoActualizacionGrid
            ''' is 2 while the deletion is under way and goes back to -1 on the normal path and on
            ''' exceptions.
            ''' </summary>
            Public Overridable Shadows Sub Eliminar(ByVal sender As Object, ByVal e As System.EventArgs)

                Try
                    'Decimos que vamos a uan actualizacion de un registro
                    iTipoActualizacionGrid = 2 'Eliminar

                    If bComprobarBloqueoRegistros Then
                        If ComprobarBloqueo(TipoAccionEstandarFormulario.Eliminar) Then
                            Exit Sub
                        End If
                    End If

                    ' Reset first so that callers only see True after the row has really been
                    ' removed below.
                    bResultadoEliminacion = False

                    Dim row As DataRow = CogeRegistroActual(myDataGridView)

                    If row Is Nothing Then
                        MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Eliminar")
                        Exit Sub
                    Else
                        If row(NombreIdRegistro) Is DBNull.Value Then Exit Sub

                    End If

                    ' AvisoEnUso gets the message and the row; a True result cancels the deletion.
                    If AvisoEnUso("No se puede eliminar el registro seleccionado porque se está visualizando.", row) Then Exit Sub

                    'Comprobamos si existe el registro en la labla BloqueosDocumentos
                    If GLOBAL_UsoBloqueoDocumentos AndAlso Me.UsoBloqueoDocumento AndAlso Me.IdTipoDocumento <> 0 Then
                        Dim gParam2 As New Datos.GestorParametros
                        gParam2.Add("@IdTipoDocumento", Me.IdTipoDocumento)
                        gParam2.Add("@IdRegistro", row(NombreIdRegistro))
                        Dim dtDatos As DataTable = Datos.Select("up_BloqueosDocumentos_Select", gParam2)

                        ' Any lock row owned by another identity blocks the deletion. Example:
                        ' locks held by identities 5 and 7 while GLOBAL_IdIdentidad is 5 find 7
                        ' and stop. Locks held only by 5 do not block.
                        If Not dtDatos Is Nothing AndAlso dtDatos.Rows.Count > 0 Then
                            Dim bBloqueadoPorTerceros As Boolean
                            For Each rowDoc As DataRow In dtDatos.Rows
                                If CInt(rowDoc("IdIdentidad")) <> GLOBAL_IdIdentidad Then
                                    bBloqueadoPorTerceros = True
                                    Exit For
                                End If
                            Next

                            If bBloqueadoPorTerceros Then
                                MsgBox("No se puede eliminar el registro seleccionado porque está bloqueado por otro usuario.", MsgBoxStyle.Exclamation, "Eliminar")
                                Exit Sub
                            End If
                        End If
                    End If

                    'Comprobamos si es posible la eliminacion
                    If MsgBox("¿Confirma la eliminación del registro?", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Confirmación") = MsgBoxResult.Yes AndAlso ComprobacionEliminar() Then

                        'Ponemos en modo espera
                        Me.Cursor = Cursors.WaitCursor

                        'Comprobamos si existe el registro en la labla BloqueosDocumentos. Lo borramos
                        If GLOBAL_UsoBloqueoDocumentos OrElse GLOBAL_UsoActividadDocumentos Then
                            ' The current identity's own lock on this record is removed before the
                            ' record itself is deleted.
                            If Me.UsoBloqueoDocumento AndAlso Me.IdTipoDocumento <> 0 Then
                                Dim gParam2 As New Datos.GestorParametros
                                gParam2.Add("@IdTipoDocumento", Me.IdTipoDocumento)
                                gParam2.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                                gParam2.Add("@IdRegistro", row(NombreIdRegistro))
                                Datos.Execute("up_BloqueosDocumentos_Delete", gParam2)
                            End If
                        End If

                        Select Case iTipoAccesoDatos
                            Case TipoAccesoDatosFormulario.Directo
                                Try
                                    ' On failure the cursor is reset and the method returns before
                                    ' the grid row is touched, so the grid still matches the
                                    ' database.
                                    Datos.Execute(ProcDelete, NombreId, row(NombreIdRegistro))
                                Catch exED As Exception
                                    If GLOBAL_VentanaControlErroresPersonalizada Then
                                        Log(exED, Me, True, "No se ha podido borrar el registro.")

                                    Else
                                        MsgBox("No se ha podido borrar el registro. " & exED.Message, MsgBoxStyle.Information, "Eliminar registro")

                                    End If

                                    Me.Cursor = Cursors.Default
                                    Exit Sub
                                End Try

                            Case TipoAccesoDatosFormulario.Personalizado

                                ' EliminarPersonalizado is empty in this class. Without an
                                ' override, custom access deletes nothing in the database but
                                ' still removes the row from the grid below.
                                EliminarPersonalizado(CInt(row(NombreIdRegistro)))

                        End Select

                        'Creamos los avisos si existen
                        If GLOBAL_GeneradorEnviosActivo AndAlso Not myDataTableGeneradorEnvios Is Nothing Then
                            ' Only notification definitions with IdTipo 2 are used for deletions.
                            ' The filter is cleared afterwards so other code sees the full table.
                            myDataTableGeneradorEnvios.DefaultView.RowFilter = "IdTipo=2"

                            If myDataTableGeneradorEnvios.DefaultView.ToTable().Rows.Count > 0 Then
                                ' The index runs over the filtered view's row count and is
                                ' passed with the filtered table to GenerarAviso.
                                For iCont As Integer = 0 To myDataTableGeneradorEnvios.DefaultView.Count - 1
                                    ' Each notification gets a detached copy of the row, because
                                    ' the original row is deleted below.
                                    Dim rowEliminador As DataRow = row.Table.NewRow
                                    For iCont2 As Integer = 0 To row.Table.Columns.Count - 1
                                        rowEliminador(iCont2) = row(iCont2)
                                    Next

                                    GenerarAviso(myDataTableGeneradorEnvios.DefaultView.ToTable, rowEliminador, iCont, Nothing)
                                Next
                            End If

                            myDataTableGeneradorEnvios.DefaultView.RowFilter = String.Empty

                        End If

                        ' The menu's DataTable handlers are detached around Delete and
                        ' AcceptChanges so they do not react to the removal. AcceptChanges then
                        ' drops the row from myDataTable instead of leaving it marked Deleted.
                        If Not Me.MenuGrid Is Nothing Then
                            Me.MenuGrid.RemoveHandlerDataTable()
                            row.Delete()
                            myDataTable.AcceptChanges()
                            Me.MenuGrid.AddHandlerDataTable()
                        Else
                            row.Delete()
                            myDataTable.AcceptChanges()
                        End If

                        ' Refreshes the count after the removal, then the result flag is set and
                        ' EliminarTerminado is raised only on this successful path.
                        ActualizaContador()

                        bResultadoEliminacion = True
                        RaiseEvent EliminarTerminado(Me, EventArgs.Empty)

                        'Ponemos el cursor por defecto
                        Me.Cursor = Cursors.Default
                    End If

                    'Decimos que no hay actualizacion
                    iTipoActualizacionGrid = -1

                Catch ex As Exception
                    ' Reset here too, so a failed deletion does not leave the grid flagged as
                    ' being updated.
                    iTipoActualizacionGrid = -1
                    Log(ex, Me)
                End Try

            End Sub

            Public Overridable Sub Salir(ByVal sender As Object, ByVal e As System.EventArgs)

                Me.Close()

            End Sub

            ''' <summary>
            ''' Toggles the filter group box over the grid. If the advanced search panel is visible,
            ''' LinkClick runs as if its link had been clicked.
            ''' </summary>
            Public Overridable Shadows Sub Filtrar(ByVal sender As Object, ByVal e As System.EventArgs)

                AlternarFiltros(myGroupBoxFiltros, myDataGridView, Nothing)

                If Not myPanelBusquedaAvanzada Is Nothing AndAlso myPanelBusquedaAvanzada.Visible Then
                    LinkClick(Nothing, Nothing)
                End If

            End Sub

            Public Overridable Sub Buscar(ByVal sender As Object, ByVal e As System.EventArgs)

                Me.Busqueda()
                ' TypeName returns the exact runtime class name, so only a real ToolStripButton,
                ' not a subclass, also toggles the visible filters after searching.
                If Not myGroupBoxFiltros Is Nothing AndAlso myGroupBoxFiltros.Visible AndAlso TypeName(sender) = "ToolStripButton" Then Me.Filtrar(Me, EventArgs.Empty)
            End Sub

            ''' <summary>
            ''' The base always allows deletion. Overrides can return False to cancel after the user
            ''' has confirmed.
            ''' </summary>
            Public Overridable Function ComprobacionEliminar() As Boolean
                Return True
            End Function

            ''' <summary>
            ''' Hook for deletions under custom data access, called with the record id.
            ''' </summary>
            Public Overridable Sub EliminarPersonalizado(ByVal id As Integer)

            End Sub

            ''' <summary>
            ''' Returns True when the selected record is locked for the given action and shows the
            ''' reason. Returns False when it is not locked or when no row is selected, since Exit
            ''' Function leaves the default False.
            ''' </summary>
            Public Overridable Function ComprobarBloqueo(ByVal tipoAccion As TipoAccionEstandarFormulario) As Boolean

                ' The date column name must be configured; without it there is no date to check
                ' and the method throws.
                If sCampoFechaBloqueo = String.Empty Then
                    Throw New Exception("El campo fecha es un dato requerido para comprobar el bloqueo de registros.")
                End If

                Dim row As DataRow = ControlUX.CogeRegistroActual(myDataGridView)
                If row Is Nothing Then Exit Function

                Dim gParam As New Datos.GestorParametros
                ' The company parameter is only sent when a company column name is configured.
                If sCampoIdSociedadBloqueo <> String.Empty Then
                    gParam.Add("@IdSociedad", row(sCampoIdSociedadBloqueo))
                End If
                gParam.Add("@Fecha", row(sCampoFechaBloqueo))
                gParam.Add("@IdUsuario", GLOBAL_IdUsuario)
                gParam.Add("@IdTipoUsuario", GLOBAL_IdTipoUsuario)
                gParam.Add("@TipoAccion", CInt(tipoAccion))
                Dim dtBloqueos As DataTable = Datos.Select("up_BloqueosRegistros_Comprobar", gParam)

                ' Only the first row of the result is read: Bloqueado = 1 means locked, and
                ' Descripcion is the message shown to the user.
                If CInt(dtBloqueos.Rows(0)("Bloqueado")) = 1 Then
                    MsgBox(dtBloqueos.Rows(0)("Descripcion"), MsgBoxStyle.Information, "Bloqueo de registros")
                    Return True
                Else
                    Return False
                End If

            End Function

#End Region

        End Class

#End Region

    End Class

End Namespace
