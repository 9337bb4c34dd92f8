''' <summary>
''' Edits, for the form named in NombreFormulario, three sending rules kept as rows of myDataTable
''' and told apart by IdTipo 0, 1 and 2, which match the Insercion, Modificacion and Eliminacion
''' radio buttons. Each rule holds a value, a condition formula built from the supplied grid's
''' column headers, and a destination that is either an email template with a recipient or a news
''' item. On load the rows are read or seeded and the checked type's row is shown. Switching the
''' type button copies the controls into the row being left and then displays the new row. Guardar
''' writes the current row back and sends the whole table to the insert, update and delete
''' procedures. DataGrid and NombreFormulario must be set before the form loads.
''' </summary>
Public Class GeneradorEnvios

    ''' <summary>
    ''' Load reads this grid's columns with no check, so it must be assigned before the form is
    ''' shown.
    ''' </summary>
    Public Property DataGrid() As DataGridView
        Get
            Return myDataGrid
        End Get
        Set(ByVal value As DataGridView)
            myDataGrid = value
        End Set
    End Property
    Public Property NombreFormulario() As String
        Get
            Return _NombreFormulario
        End Get
        Set(ByVal value As String)
            _NombreFormulario = value
        End Set
    End Property


    Private myDataGrid As DataGridView
    ''' <summary>
    ''' Shared by PonerDatos and GuardarDatos, which both find the single row whose IdTipo matches
    ''' the type number.
    ''' </summary>
    Private myDataTable As DataTable
    Private _NombreFormulario As String

    Private Sub ComparadorForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim myRow As DataRow

        Comun.ControlUX.CargaIconos(Me)
        ' The parameter must be added before CargaDatosAhora so that the combo lists only this
        ' form's templates; seeded rows below also read uxcmbPlantilla.Valor after this load.
        uxcmbPlantilla.ParametrosSelect.Parametros.Add("@FormularioPadre", NombreFormulario)
        uxcmbPlantilla.CargaDatosAhora()

        For i = 0 To myDataGrid.ColumnCount - 1
            ' Only visible columns with a header are offered, and these headers are what
            ' uxbtnAgregar_Click inserts into the formula.
            If myDataGrid.Columns.Item(i).Visible = True AndAlso myDataGrid.Columns.Item(i).HeaderText <> "" Then
                uxlstColumnas.Items.Add(myDataGrid.Columns.Item(i).HeaderText)
            End If
        Next

        'obtenemos la tabla con los datos
        '------------------------------------------------------------------
        myDataTable = Recursos.Comun.Datos.Select("up_GeneradorEnvios_Select", "@NombreFormulario", NombreFormulario)

        ' With nothing stored, one row per type is seeded; IIf gives IdValor 1, 0 and 1 for IdTipo
        ' 0, 1 and 2, and IdTipoDestino 0 makes PonerDatos select email.
        If Not myDataTable Is Nothing AndAlso myDataTable.Rows.Count = 0 Then
            For i = 0 To 2
                myRow = myDataTable.NewRow
                myRow("IdGeneradorEnvios") = 0
                myRow("IdTipo") = i
                myRow("NombreFormulario") = NombreFormulario
                myRow("IdValor") = IIf(i = 1, 0, 1)
                myRow("Condicion") = ""
                myRow("IdNoticia") = DBNull.Value
                myRow("IdPlantillaEmail") = uxcmbPlantilla.Valor
                myRow("Destino") = ""
                myRow("IdTipoDestino") = 0

                myDataTable.Rows.Add(myRow)
            Next
        End If

        ' The value combo is shown only for the modification type.
        uxcmbValores.Visible = uxRadioButtonModificacion.Checked
        If uxRadioButtonInsercion.Checked Then
            PonerDatos(0)
        ElseIf uxRadioButtonModificacion.Checked Then
            PonerDatos(1)
        ElseIf uxRadioButtonEliminacion.Checked Then
            PonerDatos(2)
        End If

        ' The type handlers are attached only after the first display, so no change to these
        ' buttons during load saves controls into a row.
        AddHandler uxRadioButtonInsercion.CheckedChanged, AddressOf uxRadioButtonTipo_CheckedChanged
        AddHandler uxRadioButtonModificacion.CheckedChanged, AddressOf uxRadioButtonTipo_CheckedChanged
        AddHandler uxRadioButtonEliminacion.CheckedChanged, AddressOf uxRadioButtonTipo_CheckedChanged

    End Sub

    Private Function Validar() As Boolean
        Return True
    End Function


    Private Sub uxbtnGuardar_Click(sender As Object, e As EventArgs) Handles uxbtnGuardar.Click
        If Not Validar() Then Exit Sub

        ' The handler saves a row only when its button is unchecked, so the row for the button
        ' still checked is copied here before the update.
        If uxRadioButtonInsercion.Checked Then
            GuardarDatos(0)
        ElseIf uxRadioButtonModificacion.Checked Then
            GuardarDatos(1)
        ElseIf uxRadioButtonEliminacion.Checked Then
            GuardarDatos(2)
        End If

        With New Recursos.Comun.Datos.GestorEnlaces
            .DataSource = myDataTable

            .ProcedimientoDelete = "up_GeneradorEnvios_Delete"
            .ProcedimientoInsert = "up_GeneradorEnvios_Insert"
            .ProcedimientoUpdate = "up_GeneradorEnvios_Update"

            ' Noticia is filled by GuardarDatos but has no mapping here, so it is only used for
            ' display and is not sent to the procedures.
            .Add("IdGeneradorEnvios", "@IdGeneradorEnvio", True)
            .Add("IdTipo", "@IdTipo")
            .Add("NombreFormulario", "@NombreFormulario")
            .Add("IdValor", "@IdValor")
            .Add("Condicion", "@Condicion")
            .Add("IdNoticia", "@IdNoticia")
            .Add("IdPlantillaEmail", "@IdPlantillaEmail")
            .Add("Destino", "@Destino")
            .Add("IdTipoDestino", "@IdTipoDestino")

            .ParametrosExtra.Add("@IdIdentidad", GLOBAL_IdIdentidad)

            .Actualiza()

        End With

        Me.Close()
    End Sub

    Private Sub uxbtnLeyenda_Click(sender As Object, e As EventArgs) Handles uxbtnLeyenda.Click
        Dim myform As New AgrupadosFormulaLeyendaForm

        myform.ShowDialog()
        myform.Dispose()

    End Sub

    Private Sub uxbtnAgregar_Click(sender As Object, e As EventArgs) Handles uxbtnAgregar.Click
        If uxlstColumnas.SelectedIndices.Count > 0 Then
            ' A space is added only when the text does not already end in one; for example ""
            ' becomes "[Col] ", and "a+b" becomes "a+b [Col] ".
            If uxtxtFormula.Text = "" OrElse Microsoft.VisualBasic.Right(uxtxtFormula.Text, 1) = " " Then
                uxtxtFormula.Text &= "[" & CStr(uxlstColumnas.Items(uxlstColumnas.SelectedIndices(0))) & "] "
            Else
                uxtxtFormula.Text &= " [" & CStr(uxlstColumnas.Items(uxlstColumnas.SelectedIndices(0))) & "] "
            End If
        End If
    End Sub

    Private Sub uxRadioButtonAccion_CheckedChanged(sender As Object, e As EventArgs) Handles uxRadioButtonEmail.CheckedChanged, uxRadioButtonNoticias.CheckedChanged
        uxcmbPlantilla.Visible = uxRadioButtonEmail.Checked
        uxtxtDestino.Visible = uxRadioButtonEmail.Checked

        uxfndNoticia.Visible = uxRadioButtonNoticias.Checked

    End Sub

    Private Sub uxRadioButtonTipo_CheckedChanged(sender As Object, e As EventArgs)
        ' A button losing its check stores the controls into its own row, and a button gaining its
        ' check loads that type's row into the controls.
        If TryCast(sender, RadioButtonI).Checked = False Then  'guardamos
            If TryCast(sender, RadioButtonI).Name = "uxRadioButtonInsercion" Then
                GuardarDatos(0)
            ElseIf TryCast(sender, RadioButtonI).Name = "uxRadioButtonModificacion" Then
                GuardarDatos(1)
            ElseIf TryCast(sender, RadioButtonI).Name = "uxRadioButtonEliminacion" Then
                GuardarDatos(2)
            End If
        Else
            uxcmbValores.Visible = uxRadioButtonModificacion.Checked
            If uxRadioButtonInsercion.Checked Then
                PonerDatos(0)
            ElseIf uxRadioButtonModificacion.Checked Then
                PonerDatos(1)
            ElseIf uxRadioButtonEliminacion.Checked Then
                PonerDatos(2)
            End If
        End If
    End Sub

    Private Sub GuardarDatos(tipo As Integer)
        For Each myrow As DataRow In myDataTable.Rows
            If tipo = CInt(myrow("IdTipo")) Then
                myrow("IdValor") = uxcmbValores.Valor
                myrow("Condicion") = uxtxtFormula.Text

                ' IdNoticia stays DBNull unless news is chosen and a positive id is selected,
                ' while the Noticia text is kept whenever news is chosen.
                myrow("IdNoticia") = IIf(uxRadioButtonNoticias.Checked AndAlso uxfndNoticia.Valor > 0, uxfndNoticia.Valor, DBNull.Value)
                myrow("Noticia") = IIf(uxRadioButtonNoticias.Checked, uxfndNoticia.TextoTextBox, DBNull.Value)

                myrow("IdPlantillaEmail") = IIf(uxRadioButtonEmail.Checked, uxcmbPlantilla.Valor, DBNull.Value)
                myrow("Destino") = IIf(uxRadioButtonEmail.Checked, uxtxtDestino.Valor, DBNull.Value)

                ' 0 means email and 1 means news; with neither button checked, the row keeps its
                ' previous IdTipoDestino.
                If uxRadioButtonEmail.Checked Then
                    myrow("IdTipoDestino") = 0
                ElseIf uxRadioButtonNoticias.Checked Then
                    myrow("IdTipoDestino") = 1
                End If
            End If
        Next
    End Sub

    Private Sub PonerDatos(tipo As Integer)
        For Each myrow As DataRow In myDataTable.Rows
            If tipo = CInt(myrow("IdTipo")) Then
                Comun.ControlUX.PonerValor(myrow("IdValor"), uxcmbValores)
                Comun.ControlUX.PonerValor(myrow("Condicion"), uxtxtFormula)

                ' Setting the destination button fires uxRadioButtonAccion_CheckedChanged, which
                ' switches the visible controls to match before they are filled.
                If CInt(myrow("IdTipoDestino")) = 1 Then
                    uxRadioButtonNoticias.Checked = True

                    Comun.ControlUX.PonerValor(myrow("IdNoticia"), myrow("Noticia"), uxfndNoticia)
                End If

                ' A row whose IdTipoDestino is neither 0 nor 1 leaves the destination controls
                ' unchanged.
                If CInt(myrow("IdTipoDestino")) = 0 Then
                    uxRadioButtonEmail.Checked = True

                    Comun.ControlUX.PonerValor(myrow("IdPlantillaEmail"), uxcmbPlantilla)
                    Comun.ControlUX.PonerValor(myrow("Destino"), uxtxtDestino)
                End If
            End If
        Next
    End Sub


    Private Sub uxbtnSalir_Click(sender As Object, e As EventArgs) Handles uxbtnSalir.Click
        Me.Close()
    End Sub


End Class
