' Edits where one course's documentation is kept: either in a cabinet (Armario, Balda, Posicion)
' or in a box (Caja, ArmarioCaja). On load, one row is read with ProcSelect for the current Id and
' copied into the text boxes, and the two option buttons then decide which group is editable.
' Saving asks for confirmation and runs Validacion. It then writes the trimmed values into the
' cached row and passes column/parameter pairs to GestorEnlaces with the insert and update
' procedures. bCargando keeps the handlers idle until loading has finished.
Imports Recursos

Public Class DocumentacionUbicacionModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi

    ''' <summary>
    ''' Filled by the load select and reused when saving: no rows means a new row is added,
    ''' otherwise the first row is overwritten.
    ''' </summary>
    Dim myDataTable As DataTable
    ''' <summary>
    ''' Stays True while load fills the controls, so HabilitaDeshabilitaCampos clears nothing and
    ''' the Denominacion handler does not restore anything during that time.
    ''' </summary>
    Dim bCargando As Boolean = True

    Private Sub PlantillaModiForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            Me.Cursor = Cursors.AppStarting

            ' Icono de la pantalla
            Recursos.Comun.ControlUX.CargaIconos(Me)

            AddHandler uxtxtDenominacion.KeyDown, AddressOf Recursos.Comun.Eventos.CancelaEscrituraKeyDown
            AddHandler uxtxtArmario.KeyPress, AddressOf Recursos.Comun.Eventos.FiltraSoloNumeros
            AddHandler uxtxtPosicion.KeyPress, AddressOf Recursos.Comun.Eventos.FiltraSoloNumeros
            AddHandler uxoptArmario.Click, AddressOf HabilitaDeshabilitaCampos
            AddHandler uxoptCaja.Click, AddressOf HabilitaDeshabilitaCampos

            ' The table is kept so the save can tell a new record from an existing one.
            myDataTable = Recursos.Comun.Datos.Select(ProcSelect, NombreId, CStr(Id))

            If myDataTable.Rows.Count > 0 Then
                Dim myDatarow As DataRow = myDataTable.Rows(0)

                Recursos.Comun.ControlUX.PonerValor(myDatarow("NombreAccion"), uxtxtDenominacion)
                Recursos.Comun.ControlUX.PonerValor(myDatarow("Armario"), uxtxtArmario)
                Recursos.Comun.ControlUX.PonerValor(myDatarow("Descripcion"), uxtxtDescripcion)
                Recursos.Comun.ControlUX.PonerValor(myDatarow("Balda"), uxtxtBalda)
                Recursos.Comun.ControlUX.PonerValor(myDatarow("Posicion"), uxtxtPosicion)
                Recursos.Comun.ControlUX.PonerValor(myDatarow("Caja"), uxtxtCaja)
                Recursos.Comun.ControlUX.PonerValor(myDatarow("ArmarioCaja"), uxtxtArmarioCaja)

                myDatarow = Nothing
            Else
                ' With no stored location, the denomination is still loaded separately so the form
                ' can show which course it belongs to.
                uxtxtDenominacion.Text = BrataFen.ComunFG.Datos.CargaDenominacionCurso(Id)
            End If

            ' Tag keeps the loaded text, which the TextChanged handler puts back after any later
            ' change.
            uxtxtDenominacion.Tag = uxtxtDenominacion.Text

            ' Cleared before the box check below so that HabilitaDeshabilitaCampos actually runs
            ' for it.
            bCargando = False

            ' Any box data selects box mode, e.g. Caja "7" with ArmarioCaja empty. Setting Checked
            ' from code does not raise Click, so the handler is called directly to clear and
            ' disable the cabinet fields.
            If uxtxtCaja.Text.Trim <> String.Empty Or uxtxtArmarioCaja.Text.Trim <> String.Empty Then
                uxoptCaja.Checked = True
                HabilitaDeshabilitaCampos(uxoptCaja, EventArgs.Empty)
            End If

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try

    End Sub

    Private Sub uxButtonGuardar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxbtnGuardar.Click
        Dim myDR As DataRow = Nothing
        ' Built over the same table that the load filled.
        Dim myEnlaces As New Recursos.Comun.Datos.GestorEnlaces(myDataTable)

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Elementos principales obligatorios
            If MsgBox("¿Confirma que desea guardar los datos?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Confirmación") <> MsgBoxResult.Yes Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' Comprobamos los datos introducidos son correctos
            If Validacion() = False Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' A newly added row stays in the Added state until saved, which the Catch block relies
            ' on to undo it.
            If myDataTable.Rows.Count = 0 Then
                ' El registro no existe
                myDR = myDataTable.NewRow
                myDataTable.Rows.Add(myDR)
            Else
                ' Recuperamos el registro existente
                myDR = myDataTable.Rows(0)
            End If

            With myDR
                .Item("Armario") = uxtxtArmario.Text.Trim
                .Item("Descripcion") = uxtxtDescripcion.Text.Trim
                .Item("Balda") = uxtxtBalda.Text.Trim
                .Item("Posicion") = uxtxtPosicion.Text.Trim
                .Item("Caja") = uxtxtCaja.Text.Trim
                .Item("ArmarioCaja") = uxtxtArmarioCaja.Text.Trim
                ' Ties the location row to the course being edited.
                .Item("IdCurso") = Id
            End With

            With myEnlaces
                .ProcedimientoInsert = ProcInsert
                .ProcedimientoUpdate = ProcUpdate
                .RellenarPrimerRegistro = True

                .Add("Armario", "@Armario").Valor = uxtxtArmario.Text.Trim
                .Add("Descripcion", "@Descripcion").Valor = uxtxtDescripcion.Text.Trim
                .Add("Balda", "@Balda").Valor = uxtxtBalda.Text.Trim
                .Add("Posicion", "@Posicion").Valor = uxtxtPosicion.Text.Trim
                .Add("Caja", "@Caja").Valor = uxtxtCaja.Text.Trim
                .Add("ArmarioCaja", "@ArmarioCaja").Valor = uxtxtArmarioCaja.Text.Trim
                .Add("IdCurso", "@IdCurso").Valor = Id

                ' Runs with the insert and update procedures and the parameter values set above.
                .Actualiza()
            End With

            ' Reached only when Actualiza raised no exception, before the form closes.
            OnFinGuardado()

            Me.Close()

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ' Removing the unsaved new row leaves the table empty again, so a retry adds one row
            ' instead of two.
            If myDR IsNot Nothing AndAlso myDR.RowState = DataRowState.Added Then myDataTable.Rows.Remove(myDR)
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Every check runs, so all messages show at once; one failure returns False and an exception
    ''' also returns False.
    ''' </summary>
    Private Function Validacion() As Boolean
        Dim intNumCarpetas As Integer

        Try
            Validacion = True

            ' Rejects filling both groups, e.g. Armario "2" with Caja "7". Both groups empty
            ' passes, and passing clears the two earlier messages.
            If (Not String.IsNullOrEmpty(uxtxtArmario.Text.Trim) OrElse Not String.IsNullOrEmpty(uxtxtBalda.Text.Trim) OrElse Not String.IsNullOrEmpty(uxtxtPosicion.Text.Trim)) _
                And Not (String.IsNullOrEmpty(uxtxtCaja.Text.Trim) AndAlso String.IsNullOrEmpty(uxtxtArmarioCaja.Text.Trim)) Then
                uxErrorProvider.SetError(uxtxtArmario, "Por favor, indique sólo los datos de armario o de caja.")
                uxErrorProvider.SetError(uxtxtCaja, "Por favor, indique sólo los datos de armario o de caja.")
                Validacion = False
            Else
                uxErrorProvider.SetError(uxtxtArmario, String.Empty)
                uxErrorProvider.SetError(uxtxtCaja, String.Empty)
            End If

            ' The shelf capacity check applies only to numeric cabinets 1 to 5, and CargaBalda
            ' looks up the count for that cabinet and shelf.
            If IsNumeric(uxtxtArmario.Text.Trim()) AndAlso Recursos.Comun.Datos.Between(CInt(uxtxtArmario.Text), 1, 5) Then
                intNumCarpetas = BrataFen.ComunFG.Datos.CargaBalda(uxtxtArmario.Text, uxtxtBalda.Text)
                ' Only a count of exactly 10 marks the shelf as full.
                If intNumCarpetas = 10 Then
                    uxErrorProvider.SetError(uxtxtBalda, "No puede haber más de 10 carpetas por balda.")
                    Validacion = False
                Else
                    uxErrorProvider.SetError(uxtxtBalda, String.Empty)
                End If
            End If

        Catch ex As Exception
            Validacion = False
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Function

    ''' <summary>
    ''' Shared Click handler of both option buttons: it empties the group that is not selected and
    ''' enables only the selected one. If neither is checked, all five boxes are disabled and
    ''' nothing is cleared.
    ''' </summary>
    Private Sub HabilitaDeshabilitaCampos(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bArmario As Boolean
        Dim bCaja As Boolean

        Try
            If Not bCargando Then
                bCaja = uxoptCaja.Checked
                bArmario = uxoptArmario.Checked

                If bArmario Then
                    uxtxtCaja.Text = String.Empty
                    uxtxtArmarioCaja.Text = String.Empty
                End If

                If bCaja Then
                    uxtxtArmario.Text = String.Empty
                    uxtxtBalda.Text = String.Empty
                    uxtxtPosicion.Text = String.Empty
                End If

                uxtxtCaja.Enabled = bCaja
                uxtxtArmarioCaja.Enabled = bCaja
                uxtxtArmario.Enabled = bArmario
                uxtxtBalda.Enabled = bArmario
                uxtxtPosicion.Enabled = bArmario
            End If
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxtxtDenominacion_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxtxtDenominacion.TextChanged
        Try
            ' After load, any edit to the denomination is replaced with the text saved in Tag.
            If Not bCargando Then uxtxtDenominacion.Text = CStr(uxtxtDenominacion.Tag)
        Catch ex As Exception
            Recursos.Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

End Class
