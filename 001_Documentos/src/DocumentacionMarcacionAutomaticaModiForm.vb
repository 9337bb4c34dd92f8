Imports Recursos
Imports Recursos.Comun
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.ControlErrores

''' <summary>
''' Rows are edited in memory in myDataTable. Nothing reaches the database until GuardarOtrosDatos
''' walks the row states.
''' </summary>
Public Class DocumentacionMarcacionAutomaticaModiForm

    Enum TipoAccion As Integer
        Nuevo = 1
        Modificar = 2
    End Enum

    Public Overrides Function CargarDatos() As DataTable

        Return New DataTable

    End Function
    Public Overrides Sub CargarControles()

    End Sub
    Public Overrides Sub PostInicializacion()

        Try

            ' The same table feeds the grid and the save loop, so grid edits are what gets saved.
            myDataTable = Comun.Datos.Select("up_fx_DocumentacionMarcacionAutomatica_Select")
            CargaGrid(myDataTable, uxgrd)

        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub
    Public Overrides Function ValidarDatos() As Boolean

        '###############################################################
        '#### Función que comprueba o valida el estado actual de todos
        '#### los controles del formulario, para poder decidir si
        '#### se puede guardar su información en la base de datos o
        '#### no se tiene que guardar.
        '#### Si es `TRUE`, el formulario guarda la información con
        '#### normalidad, si es `FALSE` impide que se guarden los datos
        '###############################################################

        Try
            ' This always returns True, because each row is checked by Validacion when it is
            ' added.
            Return True
        Catch ex As Exception
            Log(ex, Me)
            Return False
        End Try

    End Function
    Public Overrides Sub GuardarDatos(ByRef enlaces As Datos.GestorEnlaces)

    End Sub
    Public Overrides Sub GuardarOtrosDatos()

        Try

            '++ Cuando existe un DataTable paralelo, se invoca a este método
            '++ para que guarde tambien los datos de estos otros DataTables.

            Dim rw As DataRow
            Dim par As GestorParametros

            ' Rows are visited in table order, so a pair that was deleted and then added again
            ' runs its delete before its insert.
            For Each rw In myDataTable.Rows

                par = New GestorParametros

                '++ Hay que saber si la iteración apunta a una fila que ha
                '++ sido eliminada, actualizada o añadida.

                '++ Aquí el Delete se dará de forma real, o sea, se borrará el 
                '++ registro de la Base de Datos.

                If rw.RowState = DataRowState.Deleted Then
                    ' A Deleted row throws when its fields are read, so its changes are undone
                    ' first to get the original id back. A row that was added and then deleted in
                    ' the same session is dropped from the table and never reaches here.
                    rw.RejectChanges()
                    par.Add("@IdDocumentacionMarcacionAutomatica", rw("IdDocumentacionMarcacionAutomatica"))
                    Execute("up_fx_DocumentacionMarcacionAutomatica_Delete", par)
                    Continue For
                End If

                ' Added and Modified rows share one procedure. The row id is not sent, only the
                ' document, situation and value.
                If rw.RowState = DataRowState.Added Or _
                   rw.RowState = DataRowState.Modified Then
                    par.Add("@IdDocumentacion", rw("IdDocumentacion"))
                    par.Add("@IdTipoSituacion", rw("IdTipoSituacion"))
                    ' Recibido holds 0 (No), 1 (Sí) or 2 (N.r.), the values from the combo's
                    ' custom table.
                    par.Add("@Recibido", rw("Recibido"))
                    par.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                    Execute("up_fx_DocumentacionMarcacionAutomatica_InsertYUpdate", par)
                    Continue For
                End If

            Next

        Catch ex As Exception
            ' An exception stops the loop. Rows before it are already saved, and later ones are
            ' not sent. The save's caller logs it and leaves the form open.
            Throw
        End Try

    End Sub

#Region "GuardarDatosDocumentacion"

    Private Sub uxfndDocumentacion_ClickBoton(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxfndDocumentacion.ClickBoton

        Try
            ' A new finder form is created on every click.
            uxfndDocumentacion.ControlEnlazado = New DocumentacionNecesariaCursoForm
        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub
    Private Sub uxbtnAñadir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnAñadir.Click

        Try

            If Not Validacion() Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            GuardarDatosDocumentacion(TipoAccion.Nuevo)

        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub
    Private Sub uxbtnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnEliminar.Click

        Try

            Dim myDataRow As DataRow = CogeRegistroActual(uxgrd)

            If myDataRow Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information, "Eliminar")
                Exit Sub
            End If


            If MsgBox("¿Confirma la eliminación de la línea seleccionada?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Confirmación") = MsgBoxResult.Yes Then

                EliminarRegistro(uxgrd)
                RestablecerDatos()

            End If


        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    Public Sub RestablecerDatos()

        Try

            PonerValor(DBNull.Value, String.Empty, uxfndDocumentacion)
            PonerValor(DBNull.Value, uxcmbTipoSituacion)
            PonerValor(DBNull.Value, uxcmbRecibido)

        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    Public Overridable Sub GuardarDatosDocumentacion(ByVal myTipoAccion As TipoAccion)

        Try

            Dim myDataRowMarca As DataRow

            If myTipoAccion = TipoAccion.Nuevo Then
                ' New rows take id 0 and are only added to the table after all their fields are
                ' filled.
                myDataRowMarca = myDataTable.NewRow
                '++ Cargamos el identificador de la Documentación (solo si es un nuevo registro)
                myDataRowMarca("IdDocumentacionMarcacionAutomatica") = 0
            ElseIf myTipoAccion = TipoAccion.Modificar Then
                ' The selected grid row is edited in place, which marks it Modified for the next
                ' save.
                myDataRowMarca = CogeRegistroActual(uxgrd)
            Else
                myDataRowMarca = Nothing
            End If


            If Not myDataRowMarca Is Nothing Then
                myDataRowMarca("IdDocumentacion") = uxfndDocumentacion.Valor
                myDataRowMarca("Documentacion") = uxfndDocumentacion.TextoTextBox
                myDataRowMarca("IdTipoSituacion") = uxcmbTipoSituacion.Valor
                myDataRowMarca("TipoSituacion") = uxcmbTipoSituacion.ComboBox.Text
                myDataRowMarca("Recibido") = uxcmbRecibido.Valor
                myDataRowMarca("RecibidoTexto") = uxcmbRecibido.ComboBox.Text

            End If

            If myTipoAccion = TipoAccion.Nuevo Then
                myDataTable.Rows.Add(myDataRowMarca)
            End If

            ' The inputs are cleared after each add so the next pair starts empty.
            RestablecerDatos()

        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    Private Sub CargarDatosDocumentacion()

        Try

            Dim myDataRowDocumentacion As DataRow
            myDataRowDocumentacion = CogeRegistroActual(uxgrd)

            If myDataRowDocumentacion Is Nothing Then Exit Sub

            PonerValor(myDataRowDocumentacion("IdDocumentacion"), myDataRowDocumentacion("Documentacion"), uxfndDocumentacion)
            PonerValor(myDataRowDocumentacion("IdTipoSituacion"), uxcmbTipoSituacion)
            PonerValor(myDataRowDocumentacion("Recibido"), uxcmbRecibido)

        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    Private Function Validacion() As Boolean

        Try

            ' All three checks run even after one fails, so every empty field shows its own error
            ' at once.
            Validacion = True

            ' An empty finder counts as 0 and is rejected.
            If CInt(IsNullOrNothing(uxfndDocumentacion.Valor, 0)) = 0 Then
                uxErrorProvider.SetError(uxfndDocumentacion, "Por favor, seleccione una documentación.")
                Validacion = False
            Else
                uxErrorProvider.SetError(uxfndDocumentacion, String.Empty)
            End If

            If CogeRegistroActual(uxcmbTipoSituacion.ComboBox) Is Nothing Then
                uxErrorProvider.SetError(uxcmbTipoSituacion, "Por favor, seleccione el tipo de situación.")
                Validacion = False
            Else
                uxErrorProvider.SetError(uxcmbTipoSituacion, String.Empty)
            End If

            If CogeRegistroActual(uxcmbRecibido.ComboBox) Is Nothing Then
                uxErrorProvider.SetError(uxcmbRecibido, "Por favor, seleccione el valor.")
                Validacion = False
            Else
                uxErrorProvider.SetError(uxcmbRecibido, String.Empty)
            End If


            '++ 1.Si se ha cargado la documentación (IGUAL O MAYOR A 1): 
            '++    1.1 y NO hay ninguna fila en el grid con los mismos valores (Documentación, Situación): OK
            If (CInt(IsNullOrNothing(uxfndDocumentacion.Valor, 0)) > 0) And (Not CogeRegistroActual(uxcmbTipoSituacion.ComboBox) Is Nothing) Then
                '-- 1.1                
                Dim mydataRowsArray() As DataRow = myDataTable.Select("IdDocumentacion = " & uxfndDocumentacion.Valor & " AND IdTipoSituacion = " & CStr(uxcmbTipoSituacion.Valor))
                ' DataTable.Select skips Deleted rows by default, so a pair removed from the grid
                ' can be added again. For example, with document 5 and situation 3 already in the
                ' grid, adding 5 and 3 again is rejected.
                If mydataRowsArray.Length > 0 Then
                    '-- Existe una Documentación con la misma Situación
                    uxErrorProvider.SetError(uxfndDocumentacion, "El documento seleccionado ya tiene asignado un valor para la situación seleccionada.")
                    Validacion = False
                Else
                    uxErrorProvider.SetError(uxfndDocumentacion, String.Empty)
                End If
            End If

        Catch ex As Exception
            ' Any exception counts as invalid, so no row is added.
            Validacion = False
            Log(ex, Me)
        End Try

    End Function
    Private Sub uxgrd_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxgrd.CellClick

        Try

            ' CurrentRow is Nothing when the grid has no rows.
            If uxgrd.CurrentRow Is Nothing Then
            Else
                CargarDatosDocumentacion()
            End If

        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

#End Region

End Class
