' Loads one record by Id, shows its justification and dispatch dates in checkable date pickers,
' and saves them back through ProcUpdate. Load fills myDataTable, and the save handler reuses that
' same table as the update's data source, so saving depends on Load having run first. The dispatch
' picker's checked state decides whether the delivery note number label and textbox are visible.
' That visibility is recomputed on every activation and on each change or mouse release of that
' picker.
Option Explicit On

Imports Recursos
Imports BrataFen
Imports Recursos.Comun
Imports System.Drawing.Printing
Imports System.Security.Principal
Imports Recursos.Comun.Datos


Public Class DocumentacionFechaSolicitanteModiForm

    ''' <summary>
    ''' Holds the rows returned by ProcSelect. Saving edits its first row, or a new one if none came
    ''' back, and hands the whole table to the update.
    ''' </summary>
    Private myDataTable As DataTable

    Private Sub PlantillaModiForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim oGestor As New GestorParametros
        Dim ex As Exception

        Try
            Cursor = Cursors.AppStarting

            CargaIconos(Me)

            '' Ponemos la fecha de hoy como valor por defecto para el DateTimePicker.    
            uxpckFechaJustificacion.Value = Date.Today
            ' Both pickers start unchecked while showing today's date, so a date counts as set
            ' only when the record supplies one.
            uxpckFechaJustificacion.Checked = False

            uxpckFechaSalida.Value = Date.Today
            uxpckFechaSalida.Checked = False

            ' The select is filtered by the record id passed under the NombreId parameter name.
            oGestor.Add(NombreId, Id)

            myDataTable = Datos.Select(ProcSelect, oGestor)

            ' With no rows, the pickers keep their unchecked defaults and saving later builds the
            ' row itself.
            If (myDataTable.Rows.Count > 0) Then
                Dim myDataRow As DataRow
                myDataRow = myDataTable.Rows(0)

                If Not IsDBNull(myDataRow("fechajustificado")) Then
                    PonerValor(myDataRow("fechajustificado"), uxpckFechaJustificacion)
                Else
                    uxpckFechaJustificacion.Checked = False
                End If

                If Not IsDBNull(myDataRow("fdocsolicitante")) Then
                    PonerValor(myDataRow("fdocsolicitante"), uxpckFechaSalida)

                    ' The delivery note number is read only when a dispatch date exists. Otherwise
                    ' the textbox gets the text "Por determinar".
                    If Not IsDBNull(myDataRow("nalbarandoc")) Then
                        PonerValor(myDataRow("nalbarandoc"), uxtxtNumeroAlbaran)
                    End If
                Else
                    uxpckFechaSalida.Checked = False
                    uxlblNumeroAlbaran.Visible = True
                    uxtxtNumeroAlbaran.Visible = True
                    uxtxtNumeroAlbaran.Text = "Por determinar"
                End If

                ' When estadocur is 5 or 7, the justification picker is disabled. Its loaded value
                ' is still written back on save.
                If CInt(myDataRow("estadocur")) = 5 Or CInt(myDataRow("estadocur")) = 7 Then
                    uxpckFechaJustificacion.Enabled = False
                End If

                myDataRow = Nothing
            End If

            Cursor = Cursors.Default

        Catch ex

            ControlErrores.Log(ex, Me)

        End Try

    End Sub

    ''' <summary>
    ''' Reapplies the visibility rule each time the form is activated, overriding the Visible flags
    ''' that Load set.
    ''' </summary>
    Private Sub DocumentacionFechaSolicitanteModiForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        uxpckFechaSalida_ValueChanged(sender, e)
    End Sub

    Private Sub uxbtnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnGuardar.Click
        Dim oGestor As New GestorEnlaces

        Try
            Cursor = Cursors.WaitCursor

            ' Preguntamos si de verdad quiere guardar
            If MsgBox("¿Confirma que desea guardar los datos?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmación") <> MsgBoxResult.Yes Then
                Cursor = Cursors.Default
                Exit Sub
            End If

            ' Validamos el Formulario.
            If Not Validacion() Then
                Cursor = Cursors.Default
                Exit Sub
            End If

            Dim myDataRow As DataRow

            ' Rellenamos el Registro con los datos del Formulario
            If myDataTable.Rows.Count = 0 Then
                ' The new row carries only the Id. The date columns are filled just below, exactly
                ' as for an existing row.
                myDataRow = myDataTable.NewRow
                myDataRow(NombreIdRegistro) = Id
                myDataTable.Rows.Add(myDataRow)
                ' The course exists: the row counts as loaded, so the save below updates it.
                myDataRow.AcceptChanges()
            Else
                myDataRow = myDataTable.Rows(0)
            End If

            With myDataRow
                ' Unchecking a picker stores DBNull, so clearing the checkbox clears the saved
                ' date.
                If uxpckFechaJustificacion.Checked Then
                    .Item("fechajustificado") = uxpckFechaJustificacion.Value
                Else
                    .Item("fechajustificado") = DBNull.Value
                End If

                If uxpckFechaSalida.Checked Then
                    .Item("fdocsolicitante") = uxpckFechaSalida.Value
                Else
                    .Item("fdocsolicitante") = DBNull.Value
                End If

            End With
            ' fin rellenar registro

            ' Actualizamos el Registro en la Base de Datos
            With oGestor
                .ProcedimientoUpdate = ProcUpdate

                ' Row columns are mapped to procedure parameter names. The user id and the trimmed
                ' textbox text go as extra parameters, so whatever the textbox holds, even "Por
                ' determinar", is sent.
                .Add(NombreIdRegistro, NombreId, True)
                .Add("fechajustificado", "@FechaJustificado")
                .Add("fdocsolicitante", "@FechaSalida")

                .ParametrosExtra.Add("@IdUsuario", GLOBAL_IdIdentidad)
                .ParametrosExtra.Add("@NumeroAlbaran", uxtxtNumeroAlbaran.Text.Trim())
                .DataSource = myDataTable

                .Actualiza()

            End With
            ' fin actualizar registro

            ' Devolvemos características.
            Id = CInt(myDataRow(NombreIdRegistro))
            ' Id is read back from the row after the update, then OnFinGuardado is called before
            ' the form closes.
            OnFinGuardado()
            Close()

            Cursor = Cursors.Default

        Catch ex As Exception

            ControlErrores.Log(ex, Me)

        End Try
    End Sub


    ''' <summary>
    ''' As written, this always returns True, so it never stops a save.
    ''' </summary>
    Private Function Validacion() As Boolean
        Try
            Return True

        Catch ex As Exception

            Validacion = False
            ControlErrores.Log(ex, Me)

        End Try
    End Function

    ''' <summary>
    ''' Toggling the checkbox also raises ValueChanged (under Mono only the click does), so the
    ''' delivery note fields are shown only while a dispatch date is set.
    ''' </summary>
    Private Sub uxpckFechaSalida_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxpckFechaSalida.ValueChanged, uxpckFechaSalida.MouseUp
        ' The delivery note fields are visible exactly when a dispatch date is checked.
        If Not uxpckFechaSalida.Checked Then
            uxlblNumeroAlbaran.Visible = False
            uxtxtNumeroAlbaran.Visible = False
        Else
            uxlblNumeroAlbaran.Visible = True
            uxtxtNumeroAlbaran.Visible = True
        End If
    End Sub

End Class
