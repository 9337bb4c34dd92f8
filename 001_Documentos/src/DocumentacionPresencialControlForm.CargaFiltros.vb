' Sets up the course documentation search form: on load it builds a background query object tied
' to the results grid, search button, progress bar and record label, wires every toolbar button to
' its action, strips buttons and bars by user type, and applies the initial state filter. The
' remaining handlers toggle the advanced filter controls through CargaFiltro overloads, reset date
' ranges to today, and let Enter on a centre combo open a picker dialog whose chosen id becomes
' the combo's selected value. The whole Load body shares one Try, so a failure at any step is
' logged and skips every step after it.
Partial Public Class DocumentacionPresencialControlForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

#Region "Declaraciones"

#End Region ' Declaraciones

#Region "Load"

    Private Sub PlantillaForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' The query object is built from the form, ProcSelect and myDataTable first, and only
            ' then given the grid, button, progress bar and status label it reports to; nothing
            ' runs a search until the Buscar handlers wired below are clicked.
            Me.myThreadConsulta = New Recursos.Comun.Threads.ThreadConsulta(Me, ProcSelect, myDataTable)
            Me.myThreadConsulta.DataGridView = uxgrdCursos
            Me.myThreadConsulta.Button = uxButtonBuscar
            Me.myThreadConsulta.ToolStripProgressBar = uxToolStripProgressBar
            Me.myThreadConsulta.ToolStripStatusLabel = uxToolStripStatusLabelRegistros

            Me.myThreadConsulta.FormatearColumnas = True

            ' Each toolbar button gets its Click handler here; VerDocumentacion is also bound to
            ' grid double click, and Buscar to both the toolbar button and uxButtonBuscar.
            AddHandler uxToolStripButtonFasesDocumentacion.Click, AddressOf VerFasesDocumentacion
            AddHandler uxToolStripButtonSalir.Click, AddressOf Salir
            AddHandler uxToolStripButtonFiltrar.Click, AddressOf Filtrar
            AddHandler uxToolStripButtonUbicacionDocumentacion.Click, AddressOf ModificarUbicacion
            AddHandler uxToolStripButtonFasesDocumentacionModificar.Click, AddressOf FasesDocumentacionModificar
            AddHandler uxToolStripButtonEnviosDocumentacion.Click, AddressOf EnviosDocumentacion
            AddHandler uxToolStripButtonSalidaDocumentacionSolicitante.Click, AddressOf SalidaDocumentacionSolicitante
            AddHandler uxToolStripButtonBuscar.Click, AddressOf Buscar
            AddHandler uxButtonBuscar.Click, AddressOf Buscar
            AddHandler uxToolStripButtonVerDocumentacion.Click, AddressOf VerDocumentacion
            AddHandler uxToolStripButtonContraseñaMarcadoDocumentacion.Click, AddressOf ContraseñaMarcadoDocumentacion
            AddHandler uxgrdCursos.DoubleClick, AddressOf VerDocumentacion
            AddHandler uxToolStripButtonControlFases.Click, AddressOf ControlFases
            AddHandler uxToolStripButtonDocumentacionPendiente.Click, AddressOf WordDocumentacionPendiente
            AddHandler uxToolStripButtonInformeFase1.Click, AddressOf InformeFase1

            AddHandler uxToolStripButtonExportarAExcelDocumentacionCurso.Click, AddressOf ExcelDocumentacionCurso
            AddHandler uxToolStripButtonExportarAExcelDocumentacionDocente.Click, AddressOf ExcelDocumentacionDocente
            AddHandler uxToolStripButtonExcelDocumentacionPendiente.Click, AddressOf ExcelDocumentacionPendiente
            AddHandler uxToolStripButtonEstadoCertificacion.Click, AddressOf EstadoCertificacionCurso

            AddHandler uxToolStripButtonObtenerDocumentacion.Click, AddressOf ObtenerDocumentacion
            AddHandler uxToolStripButtonReiniciar.Click, AddressOf Reiniciar
            AddHandler uxToolStripButtonCombinarPdf.Click, AddressOf CombinarPdf

            ' Each Tag holds a handler for the same method wired to that button's Click above, so
            ' adding or changing a button means updating both places to keep them in step;
            ' uxButtonBuscar and the grid have no Tag.
            uxToolStripButtonFasesDocumentacion.Tag = New EventHandler(AddressOf VerFasesDocumentacion)
            uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
            uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
            uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)
            uxToolStripButtonUbicacionDocumentacion.Tag = New EventHandler(AddressOf ModificarUbicacion)
            uxToolStripButtonFasesDocumentacionModificar.Tag = New EventHandler(AddressOf FasesDocumentacionModificar)
            uxToolStripButtonEnviosDocumentacion.Tag = New EventHandler(AddressOf EnviosDocumentacion)
            uxToolStripButtonSalidaDocumentacionSolicitante.Tag = New EventHandler(AddressOf SalidaDocumentacionSolicitante)
            uxToolStripButtonVerDocumentacion.Tag = New EventHandler(AddressOf VerDocumentacion)
            uxToolStripButtonContraseñaMarcadoDocumentacion.Tag = New EventHandler(AddressOf ContraseñaMarcadoDocumentacion)
            uxToolStripButtonControlFases.Tag = New EventHandler(AddressOf ControlFases)
            uxToolStripButtonDocumentacionPendiente.Tag = New EventHandler(AddressOf WordDocumentacionPendiente)
            uxToolStripButtonInformeFase1.Tag = New EventHandler(AddressOf InformeFase1)

            uxToolStripButtonExportarAExcelDocumentacionCurso.Tag = New EventHandler(AddressOf ExcelDocumentacionCurso)
            uxToolStripButtonExportarAExcelDocumentacionDocente.Tag = New EventHandler(AddressOf ExcelDocumentacionDocente)
            uxToolStripButtonExcelDocumentacionPendiente.Tag = New EventHandler(AddressOf ExcelDocumentacionPendiente)
            uxToolStripButtonEstadoCertificacion.Tag = New EventHandler(AddressOf EstadoCertificacionCurso)

            uxToolStripButtonObtenerDocumentacion.Tag = New EventHandler(AddressOf ObtenerDocumentacion)
            uxToolStripButtonReiniciar.Tag = New EventHandler(AddressOf Reiniciar)
            uxToolStripButtonCombinarPdf.Tag = New EventHandler(AddressOf CombinarPdf)

            AddHandler uxToolStripButtonPlanificacionConvocatoria.Click, AddressOf PlanificacionConvocatoria
            AddHandler uxToolStripButtonPlanificacionCompleta.Click, AddressOf PlanificacionCompleta

            uxToolStripButtonPlanificacionConvocatoria.Tag = New EventHandler(AddressOf PlanificacionConvocatoria)
            uxToolStripButtonPlanificacionCompleta.Tag = New EventHandler(AddressOf PlanificacionCompleta)

            ' [In] tests whether the current user type is one of the five listed; for any of them
            ' the password-marking button is removed from the general bar.
            If [In](GLOBAL_IdTipoUsuario, GLOBAL_TipoUsuario.Consulta, GLOBAL_TipoUsuario.Informes, GLOBAL_TipoUsuario.Finanzas, GLOBAL_TipoUsuario.Administracion, GLOBAL_TipoUsuario.Convocar) Then
                EliminaBotonBarra(uxToolStripGeneral, uxToolStripButtonContraseñaMarcadoDocumentacion)
            End If

            ' Convocar is also in the list above, so such a user loses the password button there
            ' and, here, three whole bars plus four more general buttons.
            If GLOBAL_IdTipoUsuario = GLOBAL_TipoUsuario.Convocar Then
                EliminaBarra(uxToolStripInformes)
                EliminaBarra(uxToolStripPlanificacionDidactica)
                EliminaBarra(uxToolStripOtros)
                EliminaBotonBarra(uxToolStripGeneral, uxToolStripButtonEnviosDocumentacion)
                EliminaBotonBarra(uxToolStripGeneral, uxToolStripButtonUbicacionDocumentacion)
                EliminaBotonBarra(uxToolStripGeneral, uxToolStripButtonFasesDocumentacionModificar)
                EliminaBotonBarra(uxToolStripGeneral, uxToolStripButtonSalidaDocumentacionSolicitante)
            End If

            ' This call receives the form itself and VersionFormulario.Version10.
            InicializaFormulario(Me, VersionFormulario.Version10)
            ' The state checkbox is checked before uxchkEstado is assigned below, so its
            ' CheckedChanged is not yet handled by this form; the explicit call on the next line
            ' applies the default state selection once.
            Me.uxFiltroCursos.CheckBoxEstado.Checked = True
            uxchkEstado_CheckedChanged(sender, e)

            ' Assigning these WithEvents fields to the course filter's own controls attaches this
            ' form's KeyPress and CheckedChanged handlers to them.
            Me.uxcmbCentro = Me.uxFiltroCursos.ComboBoxCentro
            Me.uxchkEstado = Me.uxFiltroCursos.CheckBoxEstado

            ' The tree tab is removed at load, so it is never shown on this form.
            uxTabPanel.TabPages.Remove(uxtabArbol)
        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

#End Region ' Load

#Region "Events FiltroAvanzado"

    Private Sub uxchkCentroCaptador_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles uxchkCentroCaptador.CheckedChanged

        Try
            ' Centre-captador filter: this overload takes the checkbox, the combo and the loader
            ' CargaAcademias to fill the combo.
            CargaFiltro(Me.uxchkCentroCaptador, Me.uxcmbCentroCaptador, AddressOf ComunFG.Datos.CargaAcademias)
        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    Private Sub uxchkAlbaran_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles uxchkAlbaran.CheckedChanged

        Try
            ' Delivery-note filter uses the overload with a text box in place of a combo.
            CargaFiltro(Me.uxchkAlbaran, Me.uxtxtAlbaran)
        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

#End Region ' Events FiltroAvanzado

#Region "Events FiltroAvanzadoBonificado"
    Private Sub uxchkCursoBonificado_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles uxchkCursoBonificado.CheckedChanged
        Try
            ' Same combo overload as the pending-documentation filter, called with False and no
            ' loader delegate.
            CargaFiltro(Me.uxchkCursoBonificado, uxcmbCursoBonificado, False)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
    Private Sub uxchkBonificadoFecha_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles uxchkFechaBonificado.CheckedChanged
        Try
            ' CargaFiltro gets the checkbox, both pickers and the label between them; both dates
            ' then go back to today on every toggle, checked or not.
            CargaFiltro(Me.uxchkFechaBonificado, Me.uxpckBonificadoFechaDesde, Me.uxpckBonificadoFechaHasta, Me.uxlblBonificadoFecha)

            ' Setting Value raises ValueChanged when the date actually changes, which runs
            ' uxpckBonificadoFechaDesde_ValueChanged and refreshes the visibility of the end
            ' picker and label.
            uxpckBonificadoFechaDesde.Value = Date.Today
            uxpckBonificadoFechaHasta.Value = Date.Today
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' uxcmbCentro is set to the course filter's centre combo in Load, which joins this handler.
    ''' </summary>
    Private Sub uxcmbCentro_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles uxcmbCentro.KeyPress

        Try
            ' Only Enter opens the picker; other keys are left unhandled and reach the combo.
            If e.KeyChar = Convert.ToChar(Keys.Enter) Then
                ' The dialog is modal, so the id is read and applied only after the user closes
                ' it, and the cursor is reset to default afterwards.
                Dim frm As New GeneralFG.ComerialesSeleccionForm
                frm.ShowDialog()
                frm.Dispose()
                Me.Cursor = Cursors.Default
                Dim id As Integer = frm.IdComercial
                uxFiltroCursos.ComboBoxCentro.SelectedValue = id
                ' Handled: Mono's combo drops the selected item on a key press left to its text box.
                e.Handled = True
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Same Enter-to-pick flow as the centre combo, but the value is set on this form's own
    ''' captador combo.
    ''' </summary>
    Private Sub uxcmbCentroCaptador_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles uxcmbCentroCaptador.KeyPress

        Try
            If e.KeyChar = Convert.ToChar(Keys.Enter) Then
                Dim frm As New GeneralFG.ComerialesSeleccionForm
                frm.ShowDialog()
                frm.Dispose()
                Me.Cursor = Cursors.Default
                Dim id As Integer = frm.IdComercial
                uxcmbCentroCaptador.SelectedValue = id
                e.Handled = True
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

#End Region ' Events FiltroAvanzadoBonificado

#Region "Events Filtros Fechas"

    Private Sub uxchkFechas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkFechas.CheckedChanged

        Try
            ' Visibility of all date controls follows the checkbox. The type combo goes back to
            ' its first item and both dates go back to today on every toggle, so a hidden filter
            ' never keeps an old range.
            uxcmbFecha.Visible = uxchkFechas.Checked
            ' Setting index 0 throws if the combo has no items; the Catch then logs it and the
            ' pickers below keep their old visibility and values.
            uxcmbFecha.SelectedIndex = 0
            uxpckFechaDesde.Visible = uxchkFechas.Checked
            uxpckFechaDesde.Value = Date.Today
            uxlblFechas.Visible = uxchkFechas.Checked
            uxpckFechaHasta.Visible = uxchkFechas.Checked
            uxpckFechaHasta.Value = Date.Today
        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    Private Sub uxpckBonificadoFechaDesde_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxpckBonificadoFechaDesde.ValueChanged

        Try

            ' When the start picker's checkbox is cleared, the end picker and its label are hidden
            ' and the method returns early; otherwise both are shown.
            If uxpckBonificadoFechaDesde.Checked = False Then
                uxpckBonificadoFechaHasta.Visible = False
                uxlblBonificadoFecha.Visible = False
                Return
            End If

            uxpckBonificadoFechaHasta.Visible = True
            uxlblBonificadoFecha.Visible = True
        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

#End Region ' Events Filtros Fechas

#Region "Events Informes Cursos"

    Private Sub uxchkDocumentacionPendiente_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles uxchkDocumentacionPendiente.CheckedChanged

        Try
            ' Pending-documentation filter: checkbox plus combo, with the same False argument as
            ' the subsidised-course filter.
            CargaFiltro(uxchkDocumentacionPendiente, uxcmbDocumentacionPendiente, False)
        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    Private Sub uxchkEstado_CheckedChanged(sender As Object, e As System.EventArgs) Handles uxchkEstado.CheckedChanged

        Try
            ' Selects the state list entries whose ids are in the list "2,3,4,5,7," split on
            ' commas; the same selection is applied whether the box was checked or cleared, and
            ' Load calls this once directly.
            SeleccionaListBoxPorId(uxFiltroCursos.ListBoxEstado, "2,3,4,5,7,", ",")
        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

#End Region ' Events Informes Cursos

End Class
