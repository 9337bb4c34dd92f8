' Edits a single documentation-requirement record. On load it fills the type combo and the plan
' list, fetches the row for Id through ProcSelect and copies its columns into the controls. On
' save it asks for confirmation, validates the name, copies the controls back into the same row
' and sends it through a GestorEnlaces bound to the insert and update procedures. The DataTable
' fetched on load is kept in a field and reused on save, so load must run before save. When that
' table came back empty, save adds a new row instead of editing row 0; afterwards it stores the
' Id, raises OnFinGuardado and closes.
Option Explicit On

Imports System.Data
Imports Recursos.Comun

Public Class DocumentacionNecesariaCursoModiForm

#Region " Load "

    ''' <summary>
    ''' Holds the result of the ProcSelect query: either no row, for a new record, or the record
    ''' being edited in row 0. Save writes into this same table and passes it to the gestor as its
    ''' DataSource.
    ''' </summary>
    Dim myDataTable As DataTable

    Private Sub PlantillaModiForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CargaIconos(Me)
            BrataFen.ComunFG.Datos.CargaDocumentacionNecesariaCusosTipos(uxcmbTipo)
            BrataFen.ComunFG.Datos.CargaPlanTipo(uxlstTipoPlan)
            ' Selections are cleared after the lists are filled, so that only the ids stored in
            ' the record end up selected below.
            uxlstTipoPlan.SelectedItems.Clear()
            uxlstResponsableEntrega.ListBox.ClearSelected()

            ' Id is passed as text. An Id with no matching row leaves the table empty and the
            ' controls at their defaults.
            myDataTable = Recursos.Comun.DATOS.Select(ProcSelect, NombreId, CStr(Id))
            If myDataTable.Rows.Count > 0 Then
                With myDataTable.Rows(0)
                    PonerValor(.Item("Nombre"), uxtxtNombre)
                    PonerValor(.Item("Texto"), uxtxtTexto)
                    PonerValor(.Item("iddocumentacionnecesariacursotipo"), uxcmbTipo)
                    PonerValor(.Item("observaciones"), uxtxtObservaciones)
                    PonerValor(.Item("valorpresencial"), uxchkPresencial)
                    PonerValor(.Item("valordistancia"), uxchkDistancia)
                    PonerValor(.Item("valormixtadistancia"), uxchkMixtaDistancia)
                    PonerValor(.Item("valormixtateleformacion"), uxchkMixtaTeleformacion)
                    PonerValor(.Item("valorteleformacion"), uxchkTeleformacion)
                    PonerValor(.Item("valorsinmodalidad"), uxchkSinModalidad)
                    PonerValor(.Item("valorsolicitudvarios"), uxchkVariosMeses)

                    ' A null column becomes an empty string, so no plan is selected; otherwise the
                    ' stored value is passed with '/' as its separator to pick the matching list
                    ' items.
                    Dim planes As String = CStr(DATOS.IsNullOrNothing(.Item("valortiposplanes"), String.Empty))
                    SeleccionaListBoxPorId(uxlstTipoPlan, planes, "/")

                    PonerValor(.Item("ImprimirEnDocumentos"), uxchkImprimirEnDocumentos)
                    PonerValor(.Item("DocumentacionModuloTransversal"), uxchkDocumentacionModuloTransversal)
                    PonerValor(.Item("SolicitarEnProcesoPreinscripcion"), uxchkSolicitarEnProcesoPreinscripcion)
                    PonerValor(.Item("DocumentacionPnl"), uxchkDocumentacionPnl)
                    PonerValor(.Item("DocumentacionInspecciones"), uxchkDocumentacionInspecciones)

                    ' Works like the plans above, but this stored list of responsible types is
                    ' passed with a comma as its separator.
                    SeleccionaListBoxPorId(uxlstResponsableEntrega.ListBox, CStr(DATOS.IsNullOrNothing(.Item("CadenaIdsTiposResponsablesEntrega"), String.Empty)), ",")


                End With
            End If
        Catch ex As Exception : Log(ex, Me)
        End Try
    End Sub

#End Region

#Region " Guardar "

    Private Sub uxButtonGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxBtnGuardar.Click
        Dim gestor As New Recursos.Comun.DATOS.GestorEnlaces
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Each early exit restores the cursor by hand, because the normal path only resets it
            ' at the end.
            If MsgBox("¿Confirma que desea guardar los datos?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Confirmación") <> MsgBoxResult.Yes Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            If Not Validacion() Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            Dim drG As DataRow
            ' An empty table means Load found nothing for Id, so the record is created as a new
            ' row in the same table.
            If myDataTable.Rows.Count = 0 Then
                drG = myDataTable.NewRow
                myDataTable.Rows.Add(drG)
            Else
                drG = myDataTable.Rows(0)
            End If
            With drG
                .Item("Nombre") = uxtxtNombre.Text.Trim
                .Item("Texto") = uxtxtTexto.Text.Trim
                .Item("iddocumentacionnecesariacursotipo") = uxcmbTipo.SelectedValue
                .Item("observaciones") = uxtxtObservaciones.Text.Trim
                ' A checked box is True, which Visual Basic holds as -1, so True * -1 gives 1 and
                ' an unchecked box gives False * -1 = 0. Every flag below is saved as 0 or 1 this
                ' way.
                .Item("presencial") = uxchkPresencial.Checked * -1
                .Item("distancia") = uxchkDistancia.Checked * -1
                .Item("mixtadistancia") = uxchkMixtaDistancia.Checked * -1
                .Item("mixtateleformacion") = uxchkMixtaTeleformacion.Checked * -1
                .Item("teleformacion") = uxchkTeleformacion.Checked * -1
                .Item("sinmodalidad") = uxchkSinModalidad.Checked * -1
                .Item("solicitudvarios") = uxchkVariosMeses.Checked * -1
                ' The selected plan ids are joined with commas into one string column, which is
                ' sent as the @Planes parameter.
                .Item("valortiposplanes") = CreaListaEnteros(uxlstTipoPlan, ",", False, False)
                .Item("ImprimirEnDocumentos") = uxchkImprimirEnDocumentos.Checked * -1
                .Item("DocumentacionModuloTransversal") = uxchkDocumentacionModuloTransversal.Checked * -1
                .Item("SolicitarEnProcesoPreinscripcion") = uxchkSolicitarEnProcesoPreinscripcion.Checked * -1
                .Item("DocumentacionPnl") = uxchkDocumentacionPnl.Checked * -1
                .Item("DocumentacionInspecciones") = uxchkDocumentacionInspecciones.Checked * -1
                .Item("CadenaIdsTiposResponsablesEntrega") = CreaListaEnteros(Me.uxlstResponsableEntrega.ListBox, ",", False, False)

            End With


            ' Each Add pairs a DataTable column with a stored-procedure parameter. The first pairs
            ' the record's key column with NombreId and, unlike the rest, is flagged with True.
            With gestor
                .ProcedimientoInsert = ProcInsert
                .ProcedimientoUpdate = ProcUpdate

                .Add(NombreIdRegistro, NombreId, True)
                .Add("Texto", "@Texto")
                .Add("iddocumentacionnecesariacursotipo", "@iddocumentacionnecesariacursotipo")
                .Add("Nombre", "@Nombre")
                .Add("observaciones", "@observaciones")
                .Add("presencial", "@presencial")
                .Add("distancia", "@distancia")
                .Add("mixtadistancia", "@mixtadistancia")
                .Add("mixtateleformacion", "@mixtateleformacion")
                .Add("teleformacion", "@teleformacion")
                .Add("sinmodalidad", "@sinmodalidad")
                .Add("solicitudvarios", "@solicitudvarios")
                .Add("valortiposplanes", "@Planes")
                .Add("ImprimirEnDocumentos", "@ImprimirEnDocumentos")
                .Add("DocumentacionModuloTransversal", "@DocumentacionModuloTransversal")
                .Add("SolicitarEnProcesoPreinscripcion", "@SolicitarEnProcesoPreinscripcion")
                .Add("DocumentacionPnl", "@DocumentacionPnl")
                .Add("DocumentacionInspecciones", "@DocumentacionInspecciones")
                .Add("CadenaIdsTiposResponsablesEntrega", "@CadenaIdsTiposResponsablesEntrega")

                .DataSource = myDataTable
                .Actualiza()
            End With

            ' The key is read back from the row after Actualiza, so for a new row this relies on
            ' Actualiza having filled the key column.
            Id = CInt(drG.Item(NombreIdRegistro))
            ' Id is set first so that OnFinGuardado, which runs before the form closes, sees the
            ' saved record's key.
            OnFinGuardado()
            Me.Close()

            Me.Cursor = Cursors.Default
        Catch ex As Exception : Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the trimmed name is non-empty and no other record of the selected
    ''' type has that exact name. Each failure is shown on the name box through the error provider,
    ''' and an earlier error is cleared once a name is entered. If an exception is logged, the
    ''' result is whatever had been set before it.
    ''' </summary>
    Private Function Validacion() As Boolean
        Try
            Validacion = True
            If String.IsNullOrEmpty(uxtxtNombre.Text.Trim) Then
                uxErrorProvider.SetError(uxtxtNombre, "Por favor, introduzca un nombre.")
                Validacion = False
            Else
                uxErrorProvider.SetError(uxtxtNombre, String.Empty)
            End If

            ' The duplicate lookup runs even when the name is empty, asking for records filtered
            ' by the selected type and the trimmed name.
            Dim dt As DataTable = Recursos.Comun.DATOS.Select("up_fx_DocumentacionNecesariaCurso_Select", "@IdDocumentacionNecesariaCursoTipo", uxcmbTipo.SelectedValue, "@Nombre", uxtxtNombre.Text.Trim)
            If dt IsNot Nothing Then
                Dim ok As Boolean = True
                For Each dr As DataRow In dt.Rows
                    ' Rows carrying this form's own Id are skipped, so re-saving an edited record
                    ' does not clash with itself. The name match is exact, including case, against
                    ' the name with surrounding spaces removed, as it is saved.
                    If CInt(dr.Item(NombreIdRegistro)) <> Id AndAlso CStr(dr.Item("nombre")) = uxtxtNombre.Text.Trim Then
                        uxErrorProvider.SetError(uxtxtNombre, "Ya existe otro registro con el mismo nombre para el tipo de documentación seleccionado. Por favor, cambie el nombre.")
                        Validacion = False
                        ok = False
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception : Log(ex, Me)
        End Try
    End Function

#End Region

End Class
