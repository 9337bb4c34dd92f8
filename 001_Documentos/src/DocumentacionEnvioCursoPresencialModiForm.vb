' Edits the reception, verification, incomplete and justification record for the documentation
' sent for one classroom course, identified by IdCurso, and keeps the course state in step with
' the justification date. On load the form reads the existing record through ProcSelect, or, when
' none comes back, fills in the reception number from the last shipment. It then reads the course
' row to learn its state, which decides whether the justification date can be edited. Saving asks
' for confirmation, validates, may require a password, and writes the single row through
' GestorEnlaces before it moves the course between Ejecutado and Justificado. IdCurso must be set
' before the form loads, because both load queries filter on it.
Imports Recursos
Imports BrataFen

Public Class DocumentacionEnvioCursoPresencialModiForm

#Region " Declaraciones "

    ''' <summary>
    ''' Result of ProcSelect: only its first row is used. Saving appends a row when it is empty, and
    ''' the table is handed to GestorEnlaces as DataSource so that it inserts or updates.
    ''' </summary>
    Private myDataTable As DataTable

    ''' <summary>
    ''' Course row read on load. Only its state columns and FechaJustificado are used.
    ''' </summary>
    Private myDataRowCurso As DataRow

    Private iIdCurso As Int32
    Property IdCurso() As Int32
        Get
            Return iIdCurso
        End Get

        Set(ByVal Value As Int32)
            iIdCurso = Value
        End Set
    End Property

    ''' <summary>
    ''' State captured once at load and never refreshed, so validation and the state change after
    ''' saving work from the state the form opened with.
    ''' </summary>
    Private iIdEstadoCurso As Integer
    Private sEstadoCurso As String

#End Region

#Region " Eventos del formulario "

    Private Sub PlantillaModiForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.AppStarting

            Comun.ControlUX.CargaIconos(Me)

            ' Optional dates default to today but unchecked, so a date missing from the database
            ' shows as blank. An unchecked picker is saved back as DBNull.
            uxpckFechaVerificacion.Value = Date.Today
            uxpckFechaVerificacion.Checked = False

            uxpckFechaIncompleta.Value = Date.Today
            uxpckFechaIncompleta.Checked = False

            uxpckFechaJustificado.Value = Date.Today
            uxpckFechaJustificado.Checked = False

            uxpckFechaRecepcion.Value = Date.Today
            ' Adds an unassigned entry so the result can be left empty.
            Comun.ControlUX.AñadeElementoSinAsignar(uxcmbResultado)

            myDataTable = Comun.Datos.Select(ProcSelect, NombreId, CStr(Id), "@IdCurso", iIdCurso)

            If myDataTable.Rows.Count > 0 Then

                Dim r As DataRow = myDataTable.Rows(0)

                Comun.ControlUX.PonerValor(r("numrecepcion"), uxtxtNumRecepcion)

                If Not IsDBNull(r("fecharecepcion")) Then
                    Comun.ControlUX.PonerValor(r("fecharecepcion"), uxpckFechaRecepcion)
                Else
                    uxpckFechaRecepcion.Checked = False
                End If

                If Not IsDBNull(r("fechaverificacion")) Then
                    Comun.ControlUX.PonerValor(r("fechaverificacion"), uxpckFechaVerificacion)
                Else
                    uxpckFechaVerificacion.Checked = False
                End If

                If Not IsDBNull(r("fechaincompleta")) Then
                    Comun.ControlUX.PonerValor(r("fechaincompleta"), uxpckFechaIncompleta)
                Else
                    uxpckFechaIncompleta.Checked = False
                End If

                Comun.ControlUX.PonerValor(r("respuestavalor"), uxcmbResultado)

                If Not IsDBNull(r("fechajustificado")) Then
                    Comun.ControlUX.PonerValor(r("fechajustificado"), uxpckFechaJustificado)
                Else
                    uxpckFechaJustificado.Checked = False
                End If

                r = Nothing
            Else
                ' No record exists for the course yet, so the reception number is taken from the
                ' last shipment instead.
                MuestraUltimoEnvio()
            End If

            myDataRowCurso = Comun.Datos.SelectRegistro("up_fx_CursosDeAccion_Select", "@IdCurso", iIdCurso)
            iIdEstadoCurso = CInt(myDataRowCurso("EstadoCur"))
            sEstadoCurso = CStr(myDataRowCurso("Estado"))

            ' Regla 4
            If iIdEstadoCurso <> CInt(ComunFG.Datos.EstadoCurso.Ejecutado) And iIdEstadoCurso <> CInt(ComunFG.Datos.EstadoCurso.Justificado) Then
                ' In any state other than Ejecutado or Justificado, including AFacturar, the date
                ' is locked in whatever state the record loaded it.
                uxpckFechaJustificado.Enabled = False
            End If

            ' En un alta se pone la fecha de justificación del curso si no se ha rellenado esta fecha
            If Id = 0 And Not uxpckFechaJustificado.Checked Then
                Comun.ControlUX.PonerValor(myDataRowCurso("FechaJustificado"), uxpckFechaJustificado)
            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxButtonGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnGuardar.Click
        Dim myGestor As New Comun.Datos.GestorEnlaces
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Declining returns before any validation or write happens.
            If MsgBox("¿Confirma que desea guardar los datos?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmación") <> MsgBoxResult.Yes Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            If Not Validacion() Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' Regla (No recuerdo el número desde FG): En el FC hay que pedir contraseña para guardar un curso justificado com fecha de justificación en blanco
            If (iIdEstadoCurso = CInt(ComunFG.Datos.EstadoCurso.AFacturar) Or iIdEstadoCurso = CInt(ComunFG.Datos.EstadoCurso.Justificado)) And Not uxpckFechaJustificado.Checked Then

                ' Reached only for AFacturar or Justificado courses whose justification date is
                ' unchecked. A wrong or cancelled password leaves without writing anything.
                Dim f As New ContrasenaForm
                f.Contrasena = "<contraseña>"
                f.ShowDialog()
                If Not f.ContrasenaCorrecta Then
                    Me.Cursor = Cursors.Default
                    MsgBox("Debe introducir correctamente la contraseña para guardar los datos, ya que el curso está en estado " & IIf(iIdEstadoCurso = CInt(ComunFG.Datos.EstadoCurso.AFacturar), """A facturar""", """Justificado""") & ", pero la fecha de justificación está desmarcada.", MsgBoxStyle.Information, "Contraseña incorrecta")
                    Exit Sub
                End If
            End If

            Dim myDataRowActual As DataRow

            ' With no loaded row, a new one is appended so GestorEnlaces performs an insert.
            ' Otherwise the loaded row is changed in place and updated.
            If myDataTable.Rows.Count = 0 Then
                myDataRowActual = myDataTable.NewRow
                myDataTable.Rows.Add(myDataRowActual)
            Else
                myDataRowActual = myDataTable.Rows(0)
            End If

            With myDataRowActual
                .Item("IdCurso") = iIdCurso
                .Item("numrecepcion") = uxtxtNumRecepcion.Text.Trim
                If uxpckFechaRecepcion.Checked Then
                    .Item("fecharecepcion") = uxpckFechaRecepcion.Value
                Else
                    .Item("fecharecepcion") = DBNull.Value
                End If
                ' With nothing selected, respuestavalor keeps its loaded value, or stays unset on
                ' a new row.
                If Not uxcmbResultado.SelectedValue Is Nothing Then
                    .Item("respuestavalor") = uxcmbResultado.SelectedValue
                End If
                If uxpckFechaVerificacion.Checked Then
                    .Item("fechaverificacion") = uxpckFechaVerificacion.Value
                Else
                    .Item("fechaverificacion") = DBNull.Value
                End If
                If uxpckFechaIncompleta.Checked Then
                    .Item("fechaincompleta") = uxpckFechaIncompleta.Value
                Else
                    .Item("fechaincompleta") = DBNull.Value
                End If
                If uxpckFechaJustificado.Checked Then
                    .Item("fechajustificado") = uxpckFechaJustificado.Value
                Else
                    .Item("fechajustificado") = DBNull.Value
                End If
            End With

            With myGestor
                .ProcedimientoInsert = ProcInsert
                .ProcedimientoUpdate = ProcUpdate

                ' Links the key column to the key parameter with the extra True flag. After
                ' Actualiza, the key is read back from this column.
                .Add(NombreIdRegistro, NombreId, True)
                .Add("idcurso", "@IdCurso")
                .Add("numrecepcion", "@numrecepcion")
                .Add("fecharecepcion", "@fecharecepcion")
                ' The column and parameter names differ here: respuestavalor feeds @resultado.
                .Add("respuestavalor", "@resultado")
                .Add("fechaverificacion", "@fechaverificacion")
                .Add("fechaincompleta", "@fechaincompleta")
                .Add("fechajustificado", "@fechajustificado")

                .DataSource = myDataTable

                ' The record is written before the state change. If this throws, control goes to
                ' the Catch and the course state is left alone. Example: loaded as Ejecutado with
                ' the date checked, the course becomes Justificado. Loaded as Justificado with the
                ' date unchecked, it returns to Ejecutado. Loaded as AFacturar, only the record is
                ' saved.
                .Actualiza()
            End With

            ' Todas las acciones de cambio de estados deben estar en la capa de datos
            ' por si cambian en el futuro las reglas de negocio de transiciones de estados.
            If (iIdEstadoCurso = CInt(ComunFG.Datos.EstadoCurso.Ejecutado) And uxpckFechaJustificado.Checked) Then
                ' Al marcar una Fecha de Justificado, el estado pasa a Justificado
                ComunFG.Datos.CambiarEstadoCurso(iIdCurso, ComunFG.Datos.EstadoCurso.Justificado)
            ElseIf (iIdEstadoCurso = CInt(ComunFG.Datos.EstadoCurso.Justificado) And Not uxpckFechaJustificado.Checked) Then
                ' Al desmarcar una Fecha de Justificado, el estado vuelve a F2 Concluido
                ComunFG.Datos.CambiarEstadoCurso(iIdCurso, ComunFG.Datos.EstadoCurso.Ejecutado)
            End If

            ' Takes the key from the saved row so that OnFinGuardado sees the identifier even
            ' after an insert.
            Id = CInt(myDataRowActual(NombreIdRegistro))

            OnFinGuardado()
            Me.Close()

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Function Validacion() As Boolean
        Try
            ' Both checks always run, so each control's error marker is either set or cleared on
            ' every call.
            Validacion = True

            ' IsNumeric rejects empty text, so a reception number is mandatory.
            If Not IsNumeric(uxtxtNumRecepcion.Text) Then
                uxErrorProvider.SetError(uxtxtNumRecepcion, "El dato no es válido.")
                Validacion = False
            Else
                uxErrorProvider.SetError(uxtxtNumRecepcion, String.Empty)
            End If

            'Si el estado no es F2 Concluido, Justificado o A facturar, no se puede dar el estado justificado
            If iIdEstadoCurso <> CInt(ComunFG.Datos.EstadoCurso.Ejecutado) And iIdEstadoCurso <> CInt(ComunFG.Datos.EstadoCurso.Justificado) And iIdEstadoCurso <> CInt(ComunFG.Datos.EstadoCurso.AFacturar) And uxpckFechaJustificado.Checked Then
                ' A checked date is refused outside Ejecutado, Justificado and AFacturar. For
                ' example, an AFacturar course with a checked date passes, even though the picker
                ' is locked for that state on load.
                uxErrorProvider.SetError(uxpckFechaJustificado, "El curso está en estado " & sEstadoCurso & ". No se puede pasar a Justificado.")
                Validacion = False
            Else
                uxErrorProvider.SetError(uxpckFechaJustificado, String.Empty)
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Function

    Private Sub MuestraUltimoEnvio()
        'En caso de ser un alta, muestra el último envío realizado en su lote correspondiente
        Try
            ' Only the first column of the returned row is used. A missing row or a DBNull value
            ' leaves the text box as it was.
            Dim dDocEnvio As DataRow = Comun.Datos.SelectRegistro("up_fx_DocumentacionEnvioUltimo", "@idcurso", iIdCurso)

            If Not dDocEnvio Is Nothing AndAlso dDocEnvio(0) IsNot DBNull.Value Then
                uxtxtNumRecepcion.Text = CStr(dDocEnvio(0))
            End If
        Catch ex As Exception
            Comun.ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

End Class
