' Builds and launches the search of the presencial documentation control form, and opens the
' secondary forms that work on the course row selected in uxgrdCursos. Busqueda reads the filter
' group box and the plan/action and course filter controls into a GestorParametros, and hands the
' result to myThreadConsulta, which then runs. Most filters also pass through CreaCadenaFiltro,
' placed between InicializaCadenaFiltro and FinalizaCadenaFiltro on the status label text. Buscar
' is the search entry point and may also fold the filter panel away through Filtrar. The
' modification handlers share one pattern: take the current row, pass its NombreIdRegistro value
' to a child form held in a form-level field, and show that form as a modeless MDI child of the
' main form.
Imports Recursos
Imports Recursos.Comun
Imports Recursos.Comun.Precondicion
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.Compatibilidad
Imports Recursos.Comun.ControlErrores
Imports BrataFen
Imports BrataFen.Tablas

Imports Recursos.Comun.Datos
Imports Recursos.Comun.Threads

Partial Public Class DocumentacionPresencialControlForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

    ''' <summary>
    ''' Parameters are assembled only while myThreadConsulta is stopped. The gestor is handed to the
    ''' thread as the last step, so an exception while reading a control leaves the thread's
    ''' previous parameters in place and also skips Ejecuta.
    ''' </summary>
    Private Sub Busqueda()

        ' Replaced by a fresh GestorParametros inside the state check, so each accepted search
        ' starts from an empty parameter set.
        Dim myGestor As New GestorParametros

        Try
            ' Solo buscamos si no hay una búsqueda en curso
            If myThreadConsulta.Estado = ThreadConsulta.EstadoThread.Parado Then
                myGestor = New GestorParametros
                ' The bar is set to 10 here and nothing in this method moves it further.
                uxToolStripProgressBar.Value = 10
                ' The label text is opened here and closed by FinalizaCadenaFiltro at the end.
                ' Every CreaCadenaFiltro in between works on that same text, so they must stay
                ' inside this pair.
                InicializaCadenaFiltro(uxToolStripStatusLabelFiltro.Text)
                ' Parameters taken from uxGroupBoxFiltros go into the gestor first, and the
                ' explicit filters below are added on top of them.
                CogeInformacionFiltros(uxGroupBoxFiltros, myGestor, uxToolStripStatusLabelFiltro.Text)
                ' Necesitamos pasar un par de id del usuario
                myGestor.Add("@IdUsuario", GLOBAL_IdUsuario)
                ' Both user ids are sent on every accepted search, whatever filters are ticked.
                myGestor.Add("@IdTipoUsuario", GLOBAL_IdTipoUsuario)

                ' Lugar donde hay que hacer modificaciones de filtros
                ' --------------------------------------------------------------------------------
                ' Acciones y planes
                If uxFiltroPlanesAcciones.CheckBoxAcciones.Checked And _
                                             uxFiltroPlanesAcciones.IdsAccionesSeleccionadas <> String.Empty Then
                    ' Once actions are chosen, this is the only plan/action parameter sent. Every
                    ' other filter of uxFiltroPlanesAcciones sits in the Else branch and is
                    ' skipped, even if its checkbox is ticked.
                    myGestor.Add("@CadenaIdsAcciones", uxFiltroPlanesAcciones.IdsAccionesSeleccionadas)
                    CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Con acciones")
                Else
                    ' With no actions chosen, modalities, action code and action name can combine
                    ' freely with each other and with the plan filters that follow.
                    If uxFiltroPlanesAcciones.CheckBoxModalidades.Checked And _
                                                 uxFiltroPlanesAcciones.IdsModalidadesSeleccionadas <> String.Empty Then
                        myGestor.Add("@CadenaIdsModalidades", uxFiltroPlanesAcciones.IdsModalidadesSeleccionadas)
                        CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Con las modalidades seleccionadas")
                    End If
                    If uxFiltroPlanesAcciones.CheckBoxCodigoAccion.Checked And _
                                               uxFiltroPlanesAcciones.TextBoxCodigoAccion.Text <> String.Empty Then
                        myGestor.Add("@CodigoAccion", uxFiltroPlanesAcciones.TextBoxCodigoAccion.Text)
                        CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Código de acción")
                    End If
                    If uxFiltroPlanesAcciones.CheckBoxDenominacionAccion.Checked And _
                                               uxFiltroPlanesAcciones.TextBoxDenominacionAccion.Text <> String.Empty Then
                        myGestor.Add("@DenominacionAccion", uxFiltroPlanesAcciones.TextBoxDenominacionAccion.Text)
                        CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Denominación de la acción")
                    End If
                    If uxFiltroPlanesAcciones.CheckBoxPlanes.Checked And _
                                                 uxFiltroPlanesAcciones.IdsPlanesSeleccionados <> String.Empty Then
                        ' Chosen plans work the same way as chosen actions: tipo de plan, años,
                        ' código and denominación de plan sit in the Else branch below and are
                        ' ignored while plans are selected.
                        myGestor.Add("@CadenaIdsPlanes", uxFiltroPlanesAcciones.IdsPlanesSeleccionados)
                        CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Con planes")
                    Else
                        If uxFiltroPlanesAcciones.CheckBoxTiposPlan.Checked And _
                                     uxFiltroPlanesAcciones.IdsTiposPlanSeleccionados <> String.Empty Then
                            myGestor.Add("@CadenaIdsTipoPlanes", uxFiltroPlanesAcciones.IdsTiposPlanSeleccionados)
                            CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Con tipo de plan")
                        End If
                        If uxFiltroPlanesAcciones.CheckBoxAnos.Checked And _
                                     uxFiltroPlanesAcciones.IdsAnosSeleccionados <> String.Empty Then
                            ' The parameter name is spelled @CadenaIdsAños with ñ, while the
                            ' property reads IdsAnosSeleccionados.
                            myGestor.Add("@CadenaIdsAños", uxFiltroPlanesAcciones.IdsAnosSeleccionados)
                            CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Con años")
                        End If
                        If uxFiltroPlanesAcciones.CheckBoxCodigoPlan.Checked And _
                                     uxFiltroPlanesAcciones.TextBoxCodigoPlan.Text <> String.Empty Then
                            myGestor.Add("@CodigoPlan", uxFiltroPlanesAcciones.TextBoxCodigoPlan.Text)
                            CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Código de plan")
                        End If
                        If uxFiltroPlanesAcciones.CheckBoxDenominacionPlan.Checked And _
                                     uxFiltroPlanesAcciones.TextBoxDenominacionPlan.Text <> String.Empty Then
                            myGestor.Add("@DenominacionPlan", uxFiltroPlanesAcciones.TextBoxDenominacionPlan.Text)
                            CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Denominación del plan")
                        End If
                    End If
                End If

                ' Los cursos
                ' --------------------------------------------------------------------------------
                If uxchkDocumentacionPendiente.Checked Then
                    ' CInt throws if the combo's SelectedValue cannot be converted, which ends the
                    ' search in the Catch without running the thread. This filter adds no text to
                    ' the status label.
                    myGestor.Add("@DocumentacionPendiente", CInt(uxcmbDocumentacionPendiente.SelectedValue))
                End If
                If uxFiltroCursos.CheckBoxFechaInicio.Checked Then
                    ' Filtro de fecha de inicio
                    myGestor.Add("@FechaInicio", uxFiltroCursos.DateTimePickerFechaInicioDesde.Value)
                    myGestor.Add("@FechaInicio2", uxFiltroCursos.DateTimePickerFechaInicioHasta.Value)
                    ' This overload takes the checkbox and both pickers, so the label text comes
                    ' from the controls and not from a fixed phrase.
                    CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, uxFiltroCursos.CheckBoxFechaInicio, uxFiltroCursos.DateTimePickerFechaInicioDesde, uxFiltroCursos.DateTimePickerFechaInicioHasta)
                End If
                If uxFiltroCursos.CheckBoxFechaFin.Checked Then
                    ' Filtro de fecha de fin
                    myGestor.Add("@FechaFinDesde", uxFiltroCursos.DateTimePickerFechaFinDesde.Value)
                    myGestor.Add("@FechaFinHasta", uxFiltroCursos.DateTimePickerFechaFinHasta.Value)
                    CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, uxFiltroCursos.CheckBoxFechaFin, uxFiltroCursos.DateTimePickerFechaFinDesde, uxFiltroCursos.DateTimePickerFechaFinHasta)
                End If
                If uxchkAlbaran.Checked Then
                    ' The number is sent as typed, even when the box is empty, because only the
                    ' checkbox is tested here, unlike the plan and action text filters above.
                    myGestor.Add("@NumAlbaran", uxtxtAlbaran.Text)
                    CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, uxchkAlbaran, uxtxtAlbaran, CadenaArgs.Igual)
                End If
                If uxFiltroCursos.CheckBoxCentro.Checked Then
                    ' SelectedValue is passed unconverted, unlike @DocumentacionPendiente.
                    myGestor.Add("@IdComercial", uxFiltroCursos.ComboBoxCentro.SelectedValue)
                    CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, uxFiltroCursos.CheckBoxCentro, uxFiltroCursos.ComboBoxCentro)
                End If
                If uxchkCentroCaptador.Checked Then
                    myGestor.Add("@IdComercialCaptador", uxcmbCentroCaptador.SelectedValue)
                    CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, uxchkCentroCaptador, uxcmbCentroCaptador)
                End If
                If uxFiltroCursos.CheckBoxConClaseEn.Checked Then
                    ' Only one date is sent for this filter, and the label gets the fixed text
                    ' "Con clase".
                    myGestor.Add("@FechaClase", uxFiltroCursos.DateTimePickerConClaseEn.Value)
                    CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Con clase")
                End If
                If uxFiltroCursos.CheckBoxCodigo.Checked Then
                    myGestor.Add("@CodCurso", uxFiltroCursos.TextBoxCodigo.Text)
                    CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, uxFiltroCursos.CheckBoxCodigo, uxFiltroCursos.TextBoxCodigo, CadenaArgs.Igual)
                End If
                If uxFiltroCursos.CheckBoxEstado.Checked Then
                    ' CreaListaEnteros turns ListBoxEstado into one value, with "," as separator,
                    ' and that value is sent as the single @Estado parameter.
                    myGestor.Add("@Estado", CreaListaEnteros(uxFiltroCursos.ListBoxEstado, ",", True, True))
                    CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Con estado")
                End If
                If uxFiltroCursos.CheckBoxLugar.Checked Then
                    myGestor.Add("@IdLugar", uxFiltroCursos.ComboBoxLugar.SelectedValue)
                    CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, uxFiltroCursos.CheckBoxLugar, uxFiltroCursos.ComboBoxLugar)
                End If
                'Filtros de documentación
                If uxchkPendienteRecibir.Checked Then
                    ' These three flags send the constant 1 when ticked and nothing otherwise.
                    ' None of them adds text to the status label.
                    myGestor.Add("@PendienteRecibir", 1)
                End If
                If uxchkPendienteRevisar.Checked Then
                    myGestor.Add("@PendienteRevisar", 1)
                End If
                If uxchkPendienteDevolucion.Checked Then
                    myGestor.Add("@PendienteDevolucion", 1)
                End If
                If uxchkFechaSolicitante.Checked Then
                    ' Checked is True at this point, and a True Boolean converts to -1 in Visual
                    ' Basic, so True * -1 gives 1. The parameter is therefore 1 whenever it is
                    ' sent, the same as the flags above.
                    myGestor.Add("@ConFechaSolicitante", (uxchkFechaSolicitante.Checked * -1))
                End If
                If uxchkFechaJustificado.Checked Then
                    myGestor.Add("@ConFechaJustificado", (uxchkFechaJustificado.Checked * -1))
                End If
                If uxchkFechaBonificado.Checked Then
                    ' The Desde picker's own checkbox chooses between sending a date range and
                    ' sending a plain flag. The Hasta picker is read only when Desde is ticked.
                    If uxpckBonificadoFechaDesde.Checked Then
                        myGestor.Add("@FechaBonificado", uxpckBonificadoFechaDesde.Value)
                        myGestor.Add("@FechaBonificado2", uxpckBonificadoFechaHasta.Value)
                    Else
                        ' With no range chosen, True * -1 evaluates to 1, so the flag is sent as
                        ' 1.
                        myGestor.Add("@FechaBonificadoSiNo", (uxchkFechaBonificado.Checked * -1))
                    End If

                    ' The label is built from the same three controls in both branches.
                    CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, uxchkFechaBonificado, uxpckBonificadoFechaDesde, uxpckBonificadoFechaHasta)
                End If
                If uxchkFechas.Checked Then
                    ' The item chosen in the combo (its position, as the combo holds plain texts)
                    ' chooses which date column the Desde/Hasta range applies to. No item chosen adds
                    ' no date parameters, even though uxchkFechas is ticked.
                    If uxcmbFecha.SelectedIndex = 0 Then 'Fecha Recepcion Vacia
                        ' Each index sends a Desde/Hasta pair whose second name ends in 2, so only
                        ' one date column gets a range per search. None of these pairs adds text
                        ' to the status label.
                        myGestor.Add("@FechaRecepcion", uxpckFechaDesde.Value)
                        myGestor.Add("@FechaRecepcion2", uxpckFechaHasta.Value)
                    ElseIf uxcmbFecha.SelectedIndex = 1 Then 'Fecha Incompleta
                        myGestor.Add("@FechaIncompleta", uxpckFechaDesde.Value)
                        myGestor.Add("@FechaIncompleta2", uxpckFechaHasta.Value)
                    ElseIf uxcmbFecha.SelectedIndex = 2 Then 'Fecha Recepcion Incompleta
                        myGestor.Add("@FechaRecepcionIncompleta", uxpckFechaDesde.Value)
                        myGestor.Add("@FechaRecepcionIncompleta2", uxpckFechaHasta.Value)
                    ElseIf uxcmbFecha.SelectedIndex = 3 Then 'Fecha Envio Solicitante
                        myGestor.Add("@FechaEnvioSolicitante", uxpckFechaDesde.Value)
                        myGestor.Add("@FechaEnvioSolicitante2", uxpckFechaHasta.Value)
                    ElseIf uxcmbFecha.SelectedIndex = 4 Then 'FechaJustificado
                        myGestor.Add("@FechaJustificado", uxpckFechaDesde.Value)
                        myGestor.Add("@FechaJustificado2", uxpckFechaHasta.Value)
                    End If
                End If
                ' --------------------------------------------------------------------------------

                myThreadConsulta.GestorParametros = myGestor
                ' The gestor was handed over just above, after every Add, so the thread never
                ' receives a partly built set. The label text is closed last.
                FinalizaCadenaFiltro(uxToolStripStatusLabelFiltro.Text)
            End If
            ' Ejecuta sits outside the state check, so it runs on every call that raises no
            ' exception. When the thread was not stopped, no new parameters were assigned before
            ' this call.
            myThreadConsulta.Ejecuta()

        Catch ex As Exception
            ' The error is logged and swallowed, so Buscar, the caller, carries on to its own
            ' Filtrar step.
            Log(ex, Me)
        End Try

    End Sub

    Private Sub Salir(ByVal sender As Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    Private Sub Filtrar(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Passes the filter group box and the tab panel to AlternarFiltros, with Nothing as the
        ' third argument. Buscar calls this to fold the panel after a toolbar search.
        AlternarFiltros(uxGroupBoxFiltros, uxTabPanel, Nothing)
    End Sub

    Private Sub Buscar(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Busqueda()
            ' TypeName gives the runtime class name, so only a sender of exactly class
            ' ToolStripButton matches. Menu items and other senders run the search without
            ' touching the panel.
            If uxGroupBoxFiltros.Visible And TypeName(sender) = "ToolStripButton" Then
                ' Filtramos si está habilitado el panel de filtros, y e los casos
                ' que nos envie un origen el toolstripbutton
                Filtrar(Me, New System.EventArgs)
            End If
        Catch ex As Exception
            ' Catches exceptions from Filtrar; those from Busqueda are already caught inside it.
            Log(ex, Me)
        End Try

    End Sub

    Private Sub ControlFases(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The form to open is named by this string together with the Aplicacion member;
            ' MuestraFormulario decides which form that is.
            MuestraFormulario(Aplicacion.Telrivel, _
                              "frmcontrolfases")

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub VerFasesDocumentacion(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Unlike the other secondary forms, this one is modal and owned by the Using block. It
            ' is disposed once ShowDialog returns, so it needs no field and no handlers.
            Using myFaseModiForm As New DocumentacionFasesControlForm

                myFaseModiForm.ShowDialog()
            End Using

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the location form for the current course row as a modeless MDI child. Show returns at
    ''' once, so the field keeps the reference, and a later call overwrites it with a new instance.
    ''' </summary>
    Private Sub ModificarUbicacion(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim myRow As DataRow

        ' The form is created before the row check, so when no row is selected a new instance is
        ' stored in the field but never shown.
        Try
            ' Declarar formulario de modificación de documentación a recibir
            myDocumentacionUbicacionModiForm = New DocumentacionUbicacionModiForm

            ' Coger registro.
            myRow = CogeRegistroActual(uxgrdCursos)

            ' When CogeRegistroActual returns Nothing, the user gets a message and nothing else
            ' happens.
            If myRow Is Nothing Then
                MsgBox("Seleccione un registro.", vbInformation, "Modificación")
            Else
                ' Cuando el modiForm termine, que llame a este método
                AddHandler myDocumentacionUbicacionModiForm.FinGuardado, AddressOf ModiForm_FinGuardado_Modi

                ' Both handlers are attached only after a row is confirmed, so an instance that is
                ' never shown carries none. FinGuardado is routed to ModiForm_FinGuardado_Modi.
                AddHandler myDocumentacionUbicacionModiForm.FormClosed, AddressOf ModiForm_FormClosed

                ' Pasarle el ID como argumento.
                myDocumentacionUbicacionModiForm.Id = myRow(NombreIdRegistro)

                ' Reutilizar el acceso al formulario principal.
                myDocumentacionUbicacionModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia

                ' Mostrar formulario.
                myDocumentacionUbicacionModiForm.Show()

            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as ModificarUbicacion, but no FinGuardado or FormClosed handler is attached, so
    ''' this form is not told when the child saves or closes.
    ''' </summary>
    Private Sub FasesDocumentacionModificar(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim myRow As DataRow

        Try
            ' Declarar formulario de modificación de documentación a recibir
            myDocumentacionFasesModiForm = New DocumentacionFasesModiForm

            ' Coger registro.
            myRow = CogeRegistroActual(uxgrdCursos)

            If myRow Is Nothing Then
                MsgBox("Seleccione un registro.", vbInformation, "Modificación")
            Else

                ' Pasarle el ID como argumento.
                myDocumentacionFasesModiForm.Id = myRow(NombreIdRegistro)

                ' Reutilizar el acceso al formulario principal.
                myDocumentacionFasesModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia

                ' Mostrar formulario.
                myDocumentacionFasesModiForm.Show()

            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Passes the row's NombreIdRegistro value as IdCurso rather than Id. Like
    ''' FasesDocumentacionModificar, it attaches no handlers.
    ''' </summary>
    Private Sub EnviosDocumentacion(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim myRow As DataRow

        Try
            ' Declarar formulario de modificación de documentación a recibir
            myDocumentacionEnvioCursoPresencialForm = New DocumentacionEnvioCursoPresencialForm

            ' Coger registro.
            myRow = CogeRegistroActual(uxgrdCursos)

            If myRow Is Nothing Then
                MsgBox("Seleccione un registro.", vbInformation, "Modificación")
            Else

                myDocumentacionEnvioCursoPresencialForm.IdCurso = myRow(NombreIdRegistro)

                ' Reutilizar el acceso al formulario principal.
                myDocumentacionEnvioCursoPresencialForm.MdiParent = GLOBAL_FormularioPrincipalInstancia

                ' Mostrar formulario.
                myDocumentacionEnvioCursoPresencialForm.Show()

            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Here both handlers are attached before the row check, so they sit on the new instance even
    ''' when no row is selected and the form is never shown. A save is routed to
    ''' ModiForm_FinGuardado_Nuevo rather than the _Modi handler.
    ''' </summary>
    Private Sub SalidaDocumentacionSolicitante(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myRow As DataRow
        Try
            ' Declarar formulario de modificación de documentación a recibir
            myDocumentacionFechaSolicitanteModiForm = New DocumentacionFechaSolicitanteModiForm

            ' Cuando el modiForm termine, que llame a este método
            AddHandler myDocumentacionFechaSolicitanteModiForm.FinGuardado, AddressOf ModiForm_FinGuardado_Nuevo

            AddHandler myDocumentacionFechaSolicitanteModiForm.FormClosed, AddressOf ModiForm_FormClosed

            ' Coger registro.
            myRow = CogeRegistroActual(uxgrdCursos)

            If myRow Is Nothing Then
                MsgBox("Seleccione un registro.", vbInformation, "Modificación")
            Else
                ' Pasarle el ID como argumento.
                myDocumentacionFechaSolicitanteModiForm.Id = myRow(NombreIdRegistro)

                ' Reutilizar el acceso al formulario principal.
                myDocumentacionFechaSolicitanteModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia

                ' Mostrar formulario.
                myDocumentacionFechaSolicitanteModiForm.Show()

            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

End Class
