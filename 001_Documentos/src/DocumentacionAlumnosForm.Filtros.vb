Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Recursos
Imports BrataFen

Partial Public Class DocumentacionAlumnosForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

#Region "Filtros"

    ' Each filter check box shows or hides the control that Busqueda reads with it. Controls that
    ' load from the database are filled the first time their check box is ticked.

    Private Sub uxchkLocalidad_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkLocalidad.CheckedChanged
        ' Each handler only forwards its controls to CargaFiltro inside Try, so an exception while
        ' toggling or loading a filter is passed to Log with the form and the event returns
        ' normally instead of failing.
        Try
            ' Text filters pass just the check box and the text box, with no loader.
            CargaFiltro(uxchkLocalidad, uxtxtLocalidad)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkNombre_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkNombre.CheckedChanged
        Try
            CargaFiltro(uxchkNombre, uxtxtNombre)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkNif_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkNif.CheckedChanged
        Try
            CargaFiltro(uxchkNif, uxtxtNif)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkProvLugar_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkProvLugar.CheckedChanged
        Try
            ' The province combo is given a delegate to ComunFG.Datos.CargaProvincia rather than
            ' loaded here, so CargaFiltro decides when the loader runs. The centre filter below
            ' follows the same pattern with CargaAcademias.
            CargaFiltro(uxchkProvLugar, uxcmbProvLugar, AddressOf ComunFG.Datos.CargaProvincia)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkCentroCaptador_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkCentroCaptador.CheckedChanged
        Try
            CargaFiltro(uxchkCentroCaptador, uxcmbCentroCaptador, AddressOf ComunFG.Datos.CargaAcademias)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkAluCaptado_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkAluCaptado.CheckedChanged
        Try
            ' Yes/no style combos pass False in place of a loader delegate. The same
            ' three-argument form is used by every combo filter below that takes False.
            CargaFiltro(uxchkAluCaptado, uxcmbIAluCaptado, False)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkAlumnosRequerirDocumentacion_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkAlumnosRequerirDocumentacion.CheckedChanged
        ' This filter has no control of its own: Busqueda sends @AlumnosRequerirDocumentacion = 1
        ' while the box is ticked, so there is nothing to show or load.
    End Sub

    Private Sub uxchkOrdenEnvioDiploma_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkOrdenEnvioDiploma.CheckedChanged
        Try
            ' CargaFiltro runs first so the check box state is applied before
            ' MuestraFechasOrdenEnvioDiploma reads Checked. Unticking the box then hides the dates
            ' even while the combo still holds 1.
            CargaFiltro(uxchkOrdenEnvioDiploma, uxcmbIOrdenEnvDiploma, False)
            MuestraFechasOrdenEnvioDiploma()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxcmbIOrdenEnvDiploma_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbIOrdenEnvDiploma.SelectedIndexChanged
        Try
            ' Visibility also depends on the combo value, so it is re-evaluated on every selection
            ' change. Without this, choosing 1 after ticking the box would leave the dates hidden.
            MuestraFechasOrdenEnvioDiploma()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The send-order dates are only read by Busqueda when the order filter is on and set to 1
    ''' ("Si"), so they are shown only then.
    ''' </summary>
    Private Sub MuestraFechasOrdenEnvioDiploma()
        ' The flag needs both conditions. For example, ticked with value 1 gives True; ticked with
        ' value 0 gives False; ticked with no selection uses the fallback 0 and gives False;
        ' unticked gives False whatever the combo holds.
        Dim bVisible As Boolean = uxchkOrdenEnvioDiploma.Checked AndAlso CInt(IsNullOrNothing(uxcmbIOrdenEnvDiploma.SelectedValue, 0)) = 1
        ' The two pickers and the label between them share one flag, so the range always appears
        ' or disappears as a unit.
        uxpckOrdenEnvioDiplomaFechaDesde.Visible = bVisible
        uxlblOrdenEnvioDiplomaFecha.Visible = bVisible
        uxpckOrdenEnvioDiplomaFechaHasta.Visible = bVisible
    End Sub

    Private Sub uxchkRetrasoOrdeEnvDip_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkRetrasoOrdeEnvDip.CheckedChanged
        Try
            CargaFiltro(uxchkRetrasoOrdeEnvDip, uxcmbRetrasoOrdenEnvDip, False)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkFechaExpDiploma_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkFechaExpDiploma.CheckedChanged
        Try
            ' Date range filters pass both pickers and their label, and depend on the check box
            ' alone, unlike the send-order dates, which also depend on the combo.
            CargaFiltro(uxchkFechaExpDiploma, uxpckFechaExpDipDesde, uxpckFechaExpDipHasta, uxlblFechaExpDip)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkFechaDescargaDiploma_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkFechaDescargaDiploma.CheckedChanged
        Try
            CargaFiltro(uxchkFechaDescargaDiploma, uxpckFechaDescargaDiplomaDesde, uxpckFechaDescargaDiplomaHasta, uxlblFechaDescargaDiploma)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkDiplomaDescargado_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkDiplomaDescargado.CheckedChanged
        Try
            CargaFiltro(uxchkDiplomaDescargado, uxcmbDiplomaDescargado, False)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkDocumentacionPendiente_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkDocumentacionPendiente.CheckedChanged
        Try
            CargaFiltro(uxchkDocumentacionPendiente, uxcmbDocumentacionPendiente, False)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkLlamadaReclDocumentacion_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkLlamadaReclDocumentacion.CheckedChanged
        Try
            CargaFiltro(uxchkLlamadaReclDocumentacion, uxcmbILlamadaRecDocumentacion, False)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkMailEnviado_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkMailEnviado.CheckedChanged
        Try
            CargaFiltro(uxchkMailEnviado, uxcmbIMailEnviado, False)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkSMSEnviado_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkSMSEnviado.CheckedChanged
        Try
            CargaFiltro(uxchkSMSEnviado, uxcmbISmsEnviado, False)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkEstadoFinal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkEstadoFinal.CheckedChanged
        Try
            ' List filters pass only the list control, with no procedure and no loader.
            CargaFiltro(uxchkEstadoFinal, uxlstIEstadoFinal)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkEstadofinalTelrivel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkEstadofinalTelrivel.CheckedChanged
        Try
            CargaFiltro(uxchkEstadofinalTelrivel, uxlstIEstadoFinalTelrivel)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkDocumentacion_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkDocumentacion.CheckedChanged
        Try
            ' The list gives the documents (@CadenaIdsDocumentacion) and the combo their state
            ' (@DocumentacionRecibida).
            CargaFiltro(uxchkDocumentacion, uxlstDocumentacion, "up_fx_DocumentacionNecesariaCurso_Select", "nombre", "iddocumentacionnecesariacurso")
            ' The combo call comes second and takes False, matching the other combo filters.
            CargaFiltro(uxchkDocumentacion, uxcmbDocumentacion, False)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkAlumnoRevisado_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkAlumnoRevisado.CheckedChanged
        Try
            CargaFiltro(uxchkAlumnoRevisado, uxcmbAlumnoRevisado, False)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkEstadoRevision_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkEstadoRevision.CheckedChanged
        Try
            CargaFiltro(uxchkEstadoRevision, uxcmbEstadoRevision, False)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub Filtrar(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Filtrar has no Handles clause and no Try, unlike the handlers above, so an exception
        ' from AlternarFiltros reaches whoever calls it. It passes the filter group box, the tab
        ' panel and Nothing for the third argument.
        AlternarFiltros(uxGroupBoxFiltros, uxTabPanel, Nothing)
    End Sub

#End Region

End Class
