' Shows and edits the two phase closures of one record. Each phase has an end date, a department
' and an optional person. On load, the record selected by Id is read into myDataTable and spread
' over the controls. On save, the controls are written back into that same row, which
' GestorEnlaces sends to the insert or update procedure. The checkbox handlers keep each person
' combo's list in step with its two checkboxes. The form closes once the save is done.
Imports Recursos.Comun
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.ControlErrores
Imports BrataFen.ComunFG.Datos

Public Class DocumentacionFasesModiForm

    ''' <summary>
    ''' Filled on load and reused on save. The save then edits the loaded row, or adds one when the
    ''' select returned no rows.
    ''' </summary>
    Private myDataTable As DataTable

#Region "Carga formulario"
    Private Sub PlantillaModiForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CargaIconos(Me)

            CargaDepartamentoPersonal(uxcmbDepartamento1)
            CargaDepartamentoPersonal(uxcmbDepartamento2)

            AddHandler uxcmbDepartamento1.KeyPress, AddressOf Eventos.ComboEscribe
            AddHandler uxcmbDepartamento2.KeyPress, AddressOf Eventos.ComboEscribe


            ' Both dates default to today. They are overwritten only when the record holds a date.
            uxpckFechaPrimera.Value = Date.Today
            uxpckFechaSegunda.Value = Date.Today

            ' The record is selected by the parameter named NombreId with the current Id. When
            ' this returns no rows, the controls keep their defaults.
            myDataTable = Datos.Select(ProcSelect, NombreId, CStr(Id))
            If myDataTable.Rows.Count > 0 Then
                Dim row As DataRow = myDataTable.Rows(0)
                If Not IsDBNull(row("finfase1")) Then
                    PonerValor(row("finfase1"), uxpckFechaPrimera)
                Else
                    ' Unchecking the picker marks a null end date. The save turns that back into
                    ' DBNull.
                    uxpckFechaPrimera.Checked = False
                End If

                PonerValor(row("IdDepartamentoF1"), uxcmbDepartamento1)
                If Not IsDBNull(row("personalF1")) Then
                    ' Checking this box fires its CheckedChanged handler, which reloads the person
                    ' list and checks the active-staff box.
                    uxchkPersonal1.Checked = True
                    ' A personalobsoletoF1 value of 0 keeps the active-staff list. Any other value
                    ' unchecks the box, and its handler switches to CargaPersonalCorto. Either way
                    ' the list is loaded before PonerValor selects the stored person.
                    If CInt(row("personalobsoletoF1")) = 0 Then
                        uxchkPersonalActivo1.Checked = True

                    Else
                        uxchkPersonalActivo1.Checked = False

                    End If

                    PonerValor(row("personalF1"), uxcmbPersonal1)
                Else
                    uxchkPersonal1.Checked = False
                End If

                If Not IsDBNull(row("finfase2")) Then
                    PonerValor(row("finfase2"), uxpckFechaSegunda)
                Else
                    uxpckFechaSegunda.Checked = False
                End If

                PonerValor(row("IdDepartamentoF2"), uxcmbDepartamento2)
                If Not IsDBNull(row("personalF2")) Then
                    uxchkPersonal2.Checked = True
                    ' Same rule as phase one: 0 keeps the active-staff list, and any other value
                    ' switches to CargaPersonalCorto before the person is selected.
                    If CInt(row("personalobsoletoF2")) = 0 Then
                        uxchkPersonalActivo2.Checked = True

                    Else
                        uxchkPersonalActivo2.Checked = False

                    End If

                    PonerValor(row("personalF2"), uxcmbPersonal2)
                Else
                    uxchkPersonal2.Checked = False
                End If

                PonerValor(row("InspeccionInem"), uxchkInspeccionInem)
                PonerValor(row("InspeccionTelrivel"), uxchkInspeccionTelrivel)

                row = Nothing
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
#End Region

#Region "Guardar/Validación"
    Private Sub uxButtonGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnGuardar.Click

        Dim gestor As New Datos.GestorEnlaces

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Any answer other than Yes restores the cursor and leaves without touching the data.
            If MsgBox("¿Confirma que desea guardar los datos?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, _
                                       "Confirmación") <> MsgBoxResult.Yes Then
                Me.Cursor = Cursors.Default
                Return
            End If

            If Not Validacion() Then
                Me.Cursor = Cursors.Default
                Exit Sub
            Else

                Dim row As DataRow

                ' With no loaded row, a blank row is added so the same field mapping serves both a
                ' new and an existing record.
                If myDataTable.Rows.Count = 0 Then
                    row = myDataTable.NewRow
                    myDataTable.Rows.Add(row)
                Else
                    row = myDataTable.Rows.Item(0)
                End If

                With row
                    ' An unchecked person box stores DBNull, whatever the combo shows.
                    If uxchkPersonal1.Checked Then
                        .Item("personalF1") = uxcmbPersonal1.SelectedValue
                    Else
                        .Item("personalF1") = DBNull.Value
                    End If
                    If uxpckFechaPrimera.Checked Then
                        .Item("finfase1") = uxpckFechaPrimera.Value
                    Else
                        .Item("finfase1") = DBNull.Value
                    End If

                    If uxchkPersonal2.Checked Then
                        .Item("personalF2") = uxcmbPersonal2.SelectedValue
                    Else
                        .Item("personalF2") = DBNull.Value
                    End If
                    If uxpckFechaSegunda.Checked Then
                        .Item("finfase2") = uxpckFechaSegunda.Value
                    Else
                        .Item("finfase2") = DBNull.Value
                    End If

                    ' A True Boolean converts to -1 in VB. So True * -1 gives 1 and False gives 0,
                    ' which is the 1/0 value the inspection columns receive.
                    .Item("InspeccionInem") = uxchkInspeccionInem.Checked * -1
                    .Item("InspeccionTelrivel") = uxchkInspeccionTelrivel.Checked * -1

                End With


                With gestor
                    .ProcedimientoInsert = ProcInsert
                    .ProcedimientoUpdate = ProcUpdate
                    ' The key column is mapped to the NombreId parameter with the extra True flag.
                    ' The other Add calls map one row column to one procedure parameter each.
                    .Add(NombreIdRegistro, NombreId, True)
                    .Add("personalF1", "@IdPersonalF1")
                    .Add("finfase1", "@FechaFase1")
                    .Add("personalF2", "@IdPersonalF2")
                    .Add("finfase2", "@FechaFase2")
                    .Add("InspeccionInem", "@InspeccionInem")
                    .Add("InspeccionTelrivel", "@InspeccionTelrivel")
                    .DataSource = myDataTable
                    .Actualiza()
                End With

                ' The key is read back from the row after Actualiza, so OnFinGuardado sees the
                ' record's identifier, including that of a newly added row.
                Id = row(NombreIdRegistro)
                OnFinGuardado()
                Me.Close()

            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub


    ''' <summary>
    ''' The save goes ahead only when this returns True.
    ''' </summary>
    Private Function Validacion() As Boolean

        Try

            Return True

        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Function

    Private Sub uxchkPersonal1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkPersonal1.CheckedChanged
        CargaFiltro(uxchkPersonal1, uxcmbPersonal1)
        ' The active-staff box is shown only while a person is being assigned. It is reset to
        ' checked each time.
        uxchkPersonalActivo1.Visible = uxchkPersonal1.Checked
        ' This fires the active-staff handler only if the box was unchecked. When the box was
        ' already checked, the list loaded by CargaFiltro stays as it is.
        uxchkPersonalActivo1.Checked = True

    End Sub

    Private Sub uxchkPersonal2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkPersonal2.CheckedChanged
        CargaFiltro(uxchkPersonal2, uxcmbPersonal2)
        uxchkPersonalActivo2.Visible = uxchkPersonal2.Checked
        uxchkPersonalActivo2.Checked = True

    End Sub

    Private Sub uxchkPersonalActivo1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkPersonalActivo1.CheckedChanged
        ' Checked loads the list through CargaPersonalActivo. Unchecked loads it through
        ' CargaPersonalCorto.
        If uxchkPersonalActivo1.Checked Then
            CargaPersonalActivo(uxcmbPersonal1)
        Else
            CargaPersonalCorto(uxcmbPersonal1)
        End If
    End Sub

    Private Sub uxchkPersonalActivo2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkPersonalActivo2.CheckedChanged
        ' Mirrors the phase-one handler for uxcmbPersonal2.
        If uxchkPersonalActivo2.Checked Then
            CargaPersonalActivo(uxcmbPersonal2)
        Else
            CargaPersonalCorto(uxcmbPersonal2)
        End If
    End Sub

#End Region

End Class
