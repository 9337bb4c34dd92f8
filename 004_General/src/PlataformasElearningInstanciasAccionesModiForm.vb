' Edits one record that links the constructor's action id and owner type to a chosen platform
' instance and campus, plus that record's ordered list of contents. The mode combo picks where the
' campus and contents come from: at "1" they are chosen from lists loaded for the selected
' instance, and at "0" they are typed into text boxes. The contents live in myDataTableContenidos,
' which CargarControles loads and which the add, delete and move handlers edit in memory.
' GuardarDatos only adds extra parameters to the record's save, while GuardarOtrosDatos writes the
' content rows through their own procedures.
Option Explicit On

Imports Recursos.Comun
Imports Recursos.Comun.ControlUX
Imports Recursos.Declaraciones

Public Class PlataformasElearningInstanciasAccionesModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

    Dim IdAccionFormativa As Integer
    Dim IdTipoPropietario As General.PlataformasElearning.TiposPropietarios
    ''' <summary>
    ''' Content rows for this record, shared by the grid, the add, delete and move handlers,
    ''' ActualizarNumeroOrden and GuardarOtrosDatos.
    ''' </summary>
    Private myDataTableContenidos As DataTable

    Public Overrides Function CargarDatos() As DataTable
        Return New DataTable
    End Function
    Public Overrides Sub CargarControles()
        myDataTableContenidos = Datos.Select("up_pe_PlataformasElearningInstanciasAccionesFormativasContenidos_Select", "@IdPlataformaElearningInstanciaAccionFormativa", Me.Id)
        CargaGrid(myDataTableContenidos, uxgrdContenidos)
    End Sub
    ''' <summary>
    ''' An existing record (Id not 0) has its instance, campus and mode locked. A new record starts
    ''' in mode 1.
    ''' </summary>
    Public Overrides Sub PostInicializacion()
        If Me.Id <> 0 Then
            uxfndPlataformaInstancias.Enabled = False
            uxcmbCampusEmpresa.Enabled = False
            uxcmbAsistido.Enabled = False
        Else
            PonerValor(1, uxcmbAsistido)
        End If
    End Sub

    Public Sub New(ByVal IdAccionFormativa As Integer, ByVal IdTipoPropietario As General.PlataformasElearning.TiposPropietarios)

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Me.IdTipoPropietario = IdTipoPropietario
        Me.IdAccionFormativa = IdAccionFormativa

    End Sub

    ''' <summary>
    ''' The only rule checked is that an instance was chosen, where a Valor of 0 means none. The
    ''' error mark is cleared once one is set, and any exception is logged and makes the result
    ''' False.
    ''' </summary>
    Public Overrides Function ValidarDatos() As Boolean
        Try
            ValidarDatos = True

            If (uxfndPlataformaInstancias.Valor = 0) Then
                uxErrorProvider.SetError(uxfndPlataformaInstancias, "Por favor, introduzca una instancia de plataforma.")
                ValidarDatos = False
                Exit Function
            Else
                uxErrorProvider.SetError(uxfndPlataformaInstancias, String.Empty)
            End If
        Catch ex As Exception
            ValidarDatos = False
            ControlErrores.Log(ex, Me)
        End Try
    End Function

    Public Overrides Sub GuardarDatos(ByRef enlaces As Datos.GestorEnlaces)
        enlaces.ParametrosExtra.Add("@IdAccionFormativa", Me.IdAccionFormativa)
        enlaces.ParametrosExtra.Add("@IdTipoPropietario", Me.IdTipoPropietario)

        ' Only "0" selects the typed campus id and name. Any other mode value sends the combo's
        ' selected value and its shown text.
        If (uxcmbAsistido.Valor.ToString.Equals("0")) Then
            enlaces.ParametrosExtra.Add("@IdEmpresaCampus", uxtxtIdCampus.TextBox.Text)
            enlaces.ParametrosExtra.Add("@NombreCampus", uxtxtNombreCampus.TextBox.Text)
        Else
            enlaces.ParametrosExtra.Add("@IdEmpresaCampus", uxcmbCampusEmpresa.Valor)
            enlaces.ParametrosExtra.Add("@NombreCampus", uxcmbCampusEmpresa.ComboBox.Text)
        End If

        enlaces.ParametrosExtra.Add("@IdIdentidad", GLOBAL_IdIdentidad)
    End Sub
    Public Overrides Sub GuardarOtrosDatos()
        ' Rows added while Id was still 0 hold 0 in the parent column, so the loop below writes
        ' the current Id into every row that is not deleted. Deleted rows are skipped because a
        ' DataRow throws when a deleted row's values are read or written.
        Dim enlaces As New Datos.GestorEnlaces(Me.myDataTableContenidos)
        enlaces.ProcedimientoDelete = "up_pe_PlataformasElearningInstanciasAccionesFormativasContenidos_Delete"
        enlaces.ProcedimientoInsert = "up_pe_PlataformasElearningInstanciasAccionesFormativasContenidos_Insert"
        enlaces.ProcedimientoUpdate = "up_pe_PlataformasElearningInstanciasAccionesFormativasContenidos_Update"

        Dim row As DataRow
        For Each row In myDataTableContenidos.Rows
            If row.RowState <> DataRowState.Deleted Then
                row.Item("IdPlataformaElearningInstanciaAccionFormativa") = Me.Id
            End If
        Next

        enlaces.Add("IdPlataformaElearningInstanciaAccionFormativaContenido", "@IdPlataformaElearningInstanciaAccionFormativaContenido", True)
        enlaces.Add("IdExternoContenido", "@IdExternoContenido")
        enlaces.Add("NombreContenido", "@NombreContenido")
        enlaces.Add("Orden", "@Orden")
        enlaces.Add("IdPlataformaElearningInstanciaAccionFormativa", "@IdPlataformaElearningInstanciaAccionFormativa")

        enlaces.ParametrosExtra.Add("@IdIdentidad", GLOBAL_IdIdentidad)

        enlaces.Actualiza()
    End Sub

    Private Sub uxfndPlataformaInstancias_ClickBoton(sender As Object, e As System.EventArgs) Handles uxfndPlataformaInstancias.ClickBoton
        uxfndPlataformaInstancias.ControlEnlazado = New General.PlataformasElearningInstanciasForm
    End Sub

    ''' <summary>
    ''' In mode 1 the campus combo is reloaded for the new instance, and for an existing record the
    ''' saved campus is selected again. In mode 0 the saved campus id and name are copied into the
    ''' text boxes. Both paths read row 0 of myDataTable, so an existing record needs a loaded row
    ''' there.
    ''' </summary>
    Private Sub uxfndPlataformaInstancias_IdSeleccionadoCambiado(sender As Object, e As System.EventArgs) Handles uxfndPlataformaInstancias.IdSeleccionadoCambiado
        If (uxcmbAsistido.Valor.ToString.Equals("1")) Then
            If uxfndPlataformaInstancias.Valor <> 0 Then
                Dim dtCampus As DataTable = ModuloPlataformasElearning.CargarCampus(uxfndPlataformaInstancias.Valor)
                CargaCombo(uxcmbCampusEmpresa.ComboBox, dtCampus, "uxColumnNombre", "uxColumnIdCampus")
                If Me.Id <> 0 Then
                    PonerValor(myDataTable.Rows(0).Item("IdEmpresaCampus"), uxcmbCampusEmpresa)
                End If
            End If
        Else
            If Me.Id <> 0 Then
                PonerValor(myDataTable.Rows(0).Item("IdEmpresaCampus"), uxtxtIdCampus)
                PonerValor(myDataTable.Rows(0).Item("NombreCampus"), uxtxtNombreCampus)
            End If
        End If

    End Sub

    Private Sub uxcmbCampusEmpresa_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles uxcmbCampusEmpresa.SelectedValueChanged

    End Sub

    Private Sub uxcmbAsistido_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles uxcmbAsistido.SelectedValueChanged
        ' The two panels depend on the exact strings, so a mode value that is neither "0" nor "1"
        ' hides both.
        uxpnlAsistido.Visible = uxcmbAsistido.Valor.ToString.Equals("1")
        uxpnlManual.Visible = uxcmbAsistido.Valor.ToString.Equals("0")
    End Sub

    Private Sub uxfndFitroContenidos_ClickBoton(sender As Object, e As System.EventArgs) Handles uxfndFitroContenidos.ClickBoton
        ' Single quotes are doubled so the typed text stays inside the LIKE literal. For example,
        ' O'Neil gives uxColumnCodigoYNombre LIKE '%O''Neil%'. The matches are copied by position,
        ' with column 1 as the id and column 0 as the display text, so the loaded table must keep
        ' that column order.
        Dim datos As DataTable = General.ModuloPlataformasElearning.CargarCursosPorCampus(uxfndPlataformaInstancias.Valor, CInt(uxcmbCampusEmpresa.Valor))
        Dim filtro As String = "uxColumnCodigoYNombre LIKE '%" + uxfndFitroContenidos.TextBox.Text.Replace("'", "''") + "%'"

        Dim rows As DataRow() = datos.Select(filtro)
        Dim dt As DataTable = datos.Clone
        dt.Clear()

        For Each fila As DataRow In rows
            Dim newRow As DataRow = dt.NewRow()
            newRow("uxColumnIdCurso") = fila(1)
            newRow("uxColumnCodigoYNombre") = fila(0)
            dt.Rows.Add(newRow)
        Next

        CargaCombo(uxcmbCodContenido.ComboBox, dt, "uxColumnCodigoYNombre", "uxColumnIdCurso")
    End Sub

    ''' <summary>
    ''' A code already in the list is refused with a message box, wherever it came from. A new row
    ''' gets Orden 0, and ActualizarNumeroOrden then moves it to its place in the sequence.
    ''' </summary>
    Private Sub uxbtnAddContenido_Click(sender As System.Object, e As System.EventArgs) Handles uxbtnAddContenido.Click
        If uxcmbAsistido.Valor.ToString.Equals("1") Then
            If Not String.IsNullOrEmpty(uxcmbCodContenido.ComboBox.Text) Then
                uxErrorProvider.SetError(uxcmbCodContenido.ComboBox, "")
                ' The value is joined into the filter unquoted, so the match is numeric against
                ' IdExternoContenido.
                Dim rows As DataRow() = myDataTableContenidos.Select("IdExternoContenido = " + uxcmbCodContenido.Valor.ToString)
                If (rows.Length = 0) Then
                    Dim newRow As DataRow = myDataTableContenidos.NewRow
                    newRow("IdPlataformaElearningInstanciaAccionFormativa") = Me.Id
                    newRow("IdExternoContenido") = uxcmbCodContenido.Valor
                    newRow("NombreContenido") = uxcmbCodContenido.ComboBox.Text
                    newRow("Orden") = 0
                    myDataTableContenidos.Rows.Add(newRow)
                Else
                    MessageBox.Show("Ese código ya está en la lista", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                uxErrorProvider.SetError(uxcmbCodContenido.ComboBox, "Por favor introduzca un código")
            End If
        Else
            ' The content code is stored as a number, so a code that is not one is refused like an empty one.
            If Integer.TryParse(uxtxtCodContenido.TextBox.Text, Nothing) And Not String.IsNullOrEmpty(uxtxtNombreContenido.TextBox.Text) Then
                Dim rows As DataRow() = myDataTableContenidos.Select("IdExternoContenido = " + uxtxtCodContenido.Valor.ToString)
                If (rows.Length = 0) Then
                    Dim newRow As DataRow = myDataTableContenidos.NewRow
                    newRow("IdPlataformaElearningInstanciaAccionFormativa") = Me.Id
                    newRow("IdExternoContenido") = uxtxtCodContenido.TextBox.Text
                    newRow("NombreContenido") = uxtxtNombreContenido.TextBox.Text
                    newRow("Orden") = 0
                    myDataTableContenidos.Rows.Add(newRow)
                    uxErrorProvider.SetError(uxtxtCodContenido.TextBox, "")
                Else
                    MessageBox.Show("Ese código ya está en la lista", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                uxErrorProvider.SetError(uxtxtCodContenido.TextBox, "Por favor indique un codigo y un nombre de contenido")
            End If
        End If
        ' The mode is locked after every click, whether or not a row was added. This keeps the
        ' content list from mixing the two sources.
        uxcmbAsistido.Enabled = False
        ActualizarNumeroOrden()
    End Sub

    Private Sub uxbtnDeleteContenido_Click(sender As System.Object, e As System.EventArgs) Handles uxbtnDeleteContenido.Click
        ' Deleting leaves a gap in Orden, and renumbering closes it.
        EliminarRegistro(uxgrdContenidos)
        ActualizarNumeroOrden()
    End Sub

    Private Sub uxbtnSubir_Click(sender As System.Object, e As System.EventArgs) Handles uxbtnSubir.Click
        Try
            ' Moving uses the Orden column in ascending order, the same sequence that
            ' ActualizarNumeroOrden numbers.
            SubirRegistro(uxgrdContenidos, uxColumnOrden.Name, System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As System.Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnBajar_Click(sender As System.Object, e As System.EventArgs) Handles uxbtnBajar.Click
        Try
            BajarRegistro(uxgrdContenidos, uxColumnOrden.Name, System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As System.Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the grid rows in display order, skips deleted rows, and numbers the rest from 1. For
    ''' example, orders 1 and 3 left by a delete plus a new row at 0 become 1, 2 and 3. A value is
    ''' written only when it differs, so rows already in place keep their current row state.
    ''' </summary>
    Public Sub ActualizarNumeroOrden()
        Try
            Const columnaOrden As String = "Orden"

            Dim row As DataRow
            Dim rowGrid As DataGridViewRow

            Dim numeroOrden As Integer = 0
            For Each rowGrid In uxgrdContenidos.Rows
                row = CogeRegistro(rowGrid)
                If row.RowState <> DataRowState.Deleted Then
                    numeroOrden += 1
                    ' CInt fails on a DBNull Orden. The catch below then logs the error and stops
                    ' the renumbering at that row.
                    If CInt(row(columnaOrden)) <> numeroOrden Then
                        row(columnaOrden) = numeroOrden
                    End If
                End If
            Next

        Catch ex As System.Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub
End Class
