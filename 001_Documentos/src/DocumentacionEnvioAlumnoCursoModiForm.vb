' Edits one documentation-submission record for a student-course and saves it back through stored
' procedures. On load it reads the record by Id into myDataTable and fills the reception number,
' dates and result controls. If no record exists, it instead suggests the next reception number.
' It then reads the student-course row separately to show the justification date and the final
' states. On save, after confirmation and validation, it writes the controls into that same
' DataTable row and passes the table to Datos.GestorEnlaces with insert/update procedures and
' column-to-parameter mappings, then stores the resulting key, calls OnFinGuardado and closes; the
' save therefore depends on the table filled during load.
Imports Recursos
Imports Recursos.Comun
Imports Recursos.Comun.Validaciones
Imports Recursos.Declaraciones
Imports Recursos.Comun.Boton

Public Class DocumentacionEnvioAlumnoCursoModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi

    ''' <summary>
    ''' Filled by the load query and reused by the save handler, which edits row 0 or adds exactly
    ''' one new row when the query returned nothing.
    ''' </summary>
    Private myDataTable As DataTable
    ''' <summary>
    ''' Must be set before the form loads: it keys both lookups and is written into the saved row.
    ''' </summary>
    Private iIdAlumnoCurso As Integer
    Public Property IdAlumnoCurso() As Integer
        Get
            Return iIdAlumnoCurso
        End Get
        Set(ByVal value As Integer)
            iIdAlumnoCurso = value
        End Set
    End Property

    Private Sub PlantillaModiForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim aDataRow As DataRow
        Try
            Me.Cursor = Cursors.AppStarting

            CargaIconos(Me)

            ' Verification starts unchecked, so it is saved as null unless a stored date is loaded
            ' or the user checks the picker.
            uxpckFechaVerificacion.Value = Date.Today
            uxpckFechaVerificacion.Checked = False

            uxpckFechaRecepcion.Value = Date.Today

            AñadeElementoSinAsignar(uxcmbResultado)

            myDataTable = Datos.Select(ProcSelect, NombreId, CStr(Id))

            ' No rows means a new record: the controls keep their defaults and only the reception
            ' number is prefilled.
            If (myDataTable.Rows.Count > 0) Then

                aDataRow = myDataTable.Rows(0)

                PonerValor(aDataRow("NumRecepcion"), uxtxtNumRecepcion)
                ' A null date unchecks the picker instead of setting a value, which makes the save
                ' handler write DBNull back for that column.
                If Not IsDBNull(aDataRow("FechaRecepcion")) Then
                    PonerValor(aDataRow("FechaRecepcion"), uxpckFechaRecepcion)
                Else
                    uxpckFechaRecepcion.Checked = False
                End If
                If Not IsDBNull(aDataRow("FechaVerificacion")) Then
                    PonerValor(aDataRow("FechaVerificacion"), uxpckFechaVerificacion)
                Else
                    uxpckFechaVerificacion.Checked = False
                End If


                PonerValor(aDataRow("Respuesta"), uxcmbResultado)

                aDataRow = Nothing
            Else

                MuestraUltimoEnvio()

            End If

            'Cargamos el valor para los estados finales del Colegio y Telrivel del alumno
            aDataRow = Datos.SelectRegistro("up_fx_AlumnosCurso_Select", "@IdAlumnoCurso", IdAlumnoCurso)

            If Not aDataRow Is Nothing Then
                If Not IsDBNull(aDataRow("FechaAlumnoJustificacion")) Then
                    PonerValor(aDataRow("FechaAlumnoJustificacion"), uxpckFechaJustificacion)
                Else
                    uxpckFechaJustificacion.Checked = False
                End If
                ' NoValido overrides the finished state: with NoValido = 1 and AluFinalizado = 2
                ' the combo shows 4.
                If CInt(aDataRow("NoValido")) = 1 Then
                    uxcmbEstadoFinal.SelectedValue = 4  ' No válido
                Else
                    uxcmbEstadoFinal.SelectedValue = aDataRow("AluFinalizado")
                End If

                PonerValor(aDataRow("EstadoFinalTelrivel"), uxcmbEstadoFinalTelrivel)
            End If

            Me.Cursor = Cursors.Default

        Catch ex As Exception

            Comun.ControlErrores.Log(ex, Me)

        End Try

    End Sub

    Private Sub uxButtonGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnGuardar.Click
        Dim aDataRow As DataRow
        Dim myEnlaces As New Datos.GestorEnlaces

        Try

            Me.Cursor = Cursors.WaitCursor

            ' Declining or failing validation returns before myDataTable is touched, so no empty
            ' row is ever added.
            If MsgBox("¿Confirma que desea guardar los datos?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Confirmación") <> MsgBoxResult.Yes Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            If Not Validacion() Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            If (myDataTable.Rows.Count = 0) Then
                aDataRow = myDataTable.NewRow()
                myDataTable.Rows.Add(aDataRow)
            Else
                aDataRow = myDataTable.Rows(0)
            End If

            With aDataRow

                .Item("IdAlumnoCurso") = iIdAlumnoCurso
                .Item("NumRecepcion") = uxtxtNumRecepcion.Text.Trim
                If uxpckFechaRecepcion.Checked Then
                    .Item("FechaRecepcion") = uxpckFechaRecepcion.Value
                Else
                    .Item("FechaRecepcion") = DBNull.Value
                End If

                ' With nothing selected, Respuesta keeps its loaded value, or stays null on a new
                ' row.
                If Not uxcmbResultado.SelectedValue Is Nothing Then .Item("Respuesta") = uxcmbResultado.SelectedValue

                If uxpckFechaVerificacion.Checked Then
                    .Item("FechaVerificacion") = uxpckFechaVerificacion.Value
                Else
                    .Item("FechaVerificacion") = DBNull.Value
                End If

                ' IdPersonal is only written for user type Personal with a non-zero id; otherwise the
                ' row keeps what it had.
                If GLOBAL_IdTipoUsuario = GLOBAL_TipoUsuario.Personal And GLOBAL_IdUsuario <> 0 Then
                    .Item("IdPersonal") = GLOBAL_IdUsuario
                End If

            End With

            With myEnlaces
                .ProcedimientoInsert = ProcInsert
                .ProcedimientoUpdate = ProcUpdate

                ' The key column is the only mapping given True; each following line pairs a row
                ' column with the stored-procedure parameter of the same name.
                .Add(NombreIdRegistro, NombreId, True)
                .Add("idAlumnocurso", "@IdAlumnoCurso")
                .Add("NumRecepcion", "@NumRecepcion")
                .Add("FechaRecepcion", "@FechaRecepcion")
                .Add("Respuesta", "@Respuesta")
                .Add("FechaVerificacion", "@FechaVerificacion")
                .Add("IdPersonal", "@IdPersonal")

                .DataSource = myDataTable
                ' Sends the table through the mappings above using the insert and update
                ' procedures; how it picks between them is decided inside GestorEnlaces.
                .Actualiza()
            End With

            ' Read after Actualiza so Id holds the key of the row just saved before OnFinGuardado
            ' runs.
            Id = aDataRow.Item(NombreIdRegistro)

            OnFinGuardado()

            Me.Close()

            Me.Cursor = Cursors.Default

        Catch ex As Exception

            Comun.ControlErrores.Log(ex, Me)

        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the reception number is numeric, e.g. "12" passes while "" or "12a"
    ''' fails; every call sets or clears the marker on that textbox, so an old error disappears once
    ''' corrected.
    ''' </summary>
    Private Function Validacion() As Boolean

        Try

            Validacion = True

            If Not IsNumeric(uxtxtNumRecepcion.Text) Then
                uxErrorProvider.SetError(uxtxtNumRecepcion, "El dato no es válido.")
                Validacion = False
            Else
                uxErrorProvider.SetError(uxtxtNumRecepcion, String.Empty)
            End If


        Catch ex As Exception

            Comun.ControlErrores.Log(ex, Me)
        End Try

    End Function

    '-----Función que muestra el último número de recepción introducido, incrementado en una unidad por
    '-----si se va a registrar un nuevo envio de documentación.

    Private Sub MuestraUltimoEnvio()
        Dim aDataRow As DataRow

        Try

            ' A missing row or null NumRecepcion leaves the textbox unchanged; otherwise the
            ' returned value is copied as is.
            aDataRow = Datos.SelectRegistro("up_fx_DocumentacionEnvioAlumnoCurso_Select_SiguienteNumero", "@IdAlumnoCurso", iIdAlumnoCurso)

            If Not aDataRow Is Nothing AndAlso aDataRow("NumRecepcion") IsNot DBNull.Value Then
                uxtxtNumRecepcion.Text = aDataRow("NumRecepcion")
            End If

        Catch ex As Exception

            Comun.ControlErrores.Log(ex, Me)

        End Try

    End Sub

End Class
