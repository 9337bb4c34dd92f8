' Links a course to an e-learning platform instance and campus, and keeps an ordered list of
' platform contents for that link. For a new record the instance and campus come either from a
' training-action template or from manual choice. Choosing an instance fills the campus combo, and
' choosing a campus fills the content combo. On save, GuardarDatos adds the link fields as extra
' save parameters. GuardarOtrosDatos then writes each content row, removes platform groups for
' deleted rows that had one, and asks the platform module to create or update groups.
' bCargandoCampusInstacia blocks content reloads while the campus combo is being refilled.
Imports Recursos
Imports Recursos.Comun
Public Class PlataformasElearningInstanciasCursosModiForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormModi20

#Region "Declaraciones"

    ''' <summary>
    ''' Course id and owner type given to the constructor; both are sent again as parameters on
    ''' save.
    ''' </summary>
    Private IdCurso As Integer
    Private IdTipoPropietario As PlataformasElearning.TiposPropietarios
    ''' <summary>
    ''' Training action resolved from the course in CargarControles. It stays 0 when the owner-type
    ''' row or the course row is not found, and the action-instance combo is then queried with 0.
    ''' </summary>
    Private iIdAccionFormativa As Integer
    Private iIdTipoPropietarioAccionFormativa As PlataformasElearning.TiposPropietarios
    ''' <summary>
    ''' Contents grid source, one row per IdExternoContenido. Rows marked Deleted are kept until
    ''' GuardarOtrosDatos so their groups can be removed on the platform.
    ''' </summary>
    Private myDataTableContenidos As DataTable
    ''' <summary>
    ''' True only while CargarCampusInstacia refills the campus combo, so a campus selection change
    ''' fired during the refill does not reload the content list.
    ''' </summary>
    Private bCargandoCampusInstacia As Boolean

#End Region

    Sub New(ByVal IdCurso As Integer, ByVal IdTipoPropietario As PlataformasElearning.TiposPropietarios)
        Me.InitializeComponent()
        Me.IdTipoPropietario = IdTipoPropietario
        Me.IdCurso = IdCurso
    End Sub

    ''' <summary>
    ''' Returns an empty table instead of running a query.
    ''' </summary>
    Public Overrides Function CargarDatos() As System.Data.DataTable
        Return New DataTable
    End Function

    Public Overrides Sub CargarControles()
        Try
            Dim Registro As DataRow
            ' The owner-type row names the select procedure and its id parameter, so the course is
            ' read the same way whatever owner it has. For example, a row with ProcedimientoSelect
            ' P and ParametroId @X calls P with @X = IdCurso.
            Dim RegistroPropietario As DataRow = Datos.SelectRegistro("up_pe_TiposPropietarios_Select", "@IdTipoPropietario", Me.IdTipoPropietario)

            If Not RegistroPropietario Is Nothing Then
                Registro = Recursos.Comun.Datos.SelectRegistro(CStr(RegistroPropietario("ProcedimientoSelect")), CStr(RegistroPropietario("ParametroId")), Me.IdCurso)

                If Not Registro Is Nothing Then
                    Me.iIdAccionFormativa = CInt(Registro("IdAccionFormativa"))
                    Me.iIdTipoPropietarioAccionFormativa = CType(Registro("IdTipoPropietarioAccionFormativa"), PlataformasElearning.TiposPropietarios)
                End If
            End If

            ' Parameters are added before CargaDatosAhora so the combo only lists instances for
            ' this training action and owner type.
            uxcmbInstanciaAccion.ParametrosSelect.Parametros.Add("@IdAccionFormativa", iIdAccionFormativa)
            uxcmbInstanciaAccion.ParametrosSelect.Parametros.Add("@IdTipoPropietario", iIdTipoPropietarioAccionFormativa)
            uxcmbInstanciaAccion.CargaDatosAhora()

            ' Runs before values are placed, so in edit mode every selection control is already
            ' locked.
            ConfigurarControles()

            ' Instance is set first, then its campus list is loaded, then the campus is selected;
            ' in any other order the saved campus would not be in the list yet.
            If Me.Id <> 0 Then
                Recursos.Comun.ControlUX.PonerValor(Me.myDataTable.Rows(0)("IdPlataformaElearningInstancia"), Me.uxcmbInstancia)
                CargarCampusInstacia()
                Recursos.Comun.ControlUX.PonerValor(Me.myDataTable.Rows(0)("IdEmpresaCampus"), Me.uxcmbCampusEmpresa)
            End If

            ' Loaded even when Id is 0, because the add, delete and save handlers all work on this
            ' table.
            Me.myDataTableContenidos = Datos.Select("up_pe_PlataformasElearningInstanciasCursosContenidos_Select", "@IdPlataformaElearningInstanciaCurso", Me.Id)
            ControlUX.CargaGrid(myDataTableContenidos, uxgrdContenidos)
        Catch ex As Exception
            ' Errors are only logged, so the form may open partly loaded.
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Public Overrides Sub PostInicializacion()

    End Sub

    ''' <summary>
    ''' Only the instance combo is checked; a null, empty or 0 value counts as missing.
    ''' </summary>
    Public Overrides Function ValidarDatos() As Boolean
        Try
            ValidarDatos = True

            If CInt(Datos.IsNullOrNothingOrEmpty(uxcmbInstancia.Valor, 0)) = 0 Then
                Me.uxErrorProvider.SetError(Me.uxcmbInstancia, "Por favor, introduzca una instancia de plataforma.")
                ValidarDatos = False
                Exit Function
            Else
                ' Clears an error left from an earlier failed check.
                Me.uxErrorProvider.SetError(Me.uxcmbInstancia, String.Empty)
            End If
        Catch ex As Exception
            ValidarDatos = False
            ControlErrores.Log(ex, Me)
        End Try
    End Function

    Public Overrides Sub GuardarDatos(ByRef enlaces As Recursos.Comun.Datos.GestorEnlaces)
        ' The instance id is read from the combo's current data row, and the campus name is taken
        ' from the combo's displayed text.
        Dim RegistroInstancia As DataRow = Recursos.Comun.ControlUX.CogeRegistroActual(uxcmbInstancia.ComboBox)

        enlaces.ParametrosExtra.Add("@IdPlataformaElearningInstancia", RegistroInstancia("IdPlataformaElearningInstancia"))
        enlaces.ParametrosExtra.Add("@IdCurso", Me.IdCurso)
        enlaces.ParametrosExtra.Add("@IdTipoPropietario", Me.IdTipoPropietario)
        enlaces.ParametrosExtra.Add("@IdEmpresaCampus", Me.uxcmbCampusEmpresa.Valor)
        enlaces.ParametrosExtra.Add("@NombreCampus", Me.uxcmbCampusEmpresa.ComboBox.Text)
        enlaces.ParametrosExtra.Add("@IdIdentidad", GLOBAL_IdIdentidad)
    End Sub

    ''' <summary>
    ''' Two passes over the contents table, each followed by a call to the platform module.
    ''' </summary>
    Public Overrides Sub GuardarOtrosDatos()
        Dim enlaces As New Comun.Datos.GestorEnlaces(myDataTableContenidos)
        Dim objParams As Recursos.Comun.Datos.GestorParametros
        Dim Resultado As ModuloPlataformasElearning.Resultado
        Dim sContendidos As String = String.Empty

        Try
            ' A Deleted row's values cannot be read, so each one is restored, checked for a
            ' platform group and deleted again. Ids build a comma list with a trailing comma; rows
            ' 12 and 15 give "12,15,".
            For Each row As DataRow In myDataTableContenidos.Rows
                If row.RowState = DataRowState.Deleted Then
                    row.RejectChanges()
                    If CInt(Datos.IsNullOrNothingOrEmpty(row("IdExternoGrupo"), 0)) <> 0 Then
                        sContendidos = sContendidos + CStr(row("IdPlataformaElearningInstanciaCursoContenido")) + ","
                    End If
                    row.Delete()
                End If
            Next

            If sContendidos <> String.Empty Then
                ' Groups are removed in one call. A non-zero result is only shown as information
                ' and does not stop the rest of the save.
                Resultado = ModuloPlataformasElearning.EliminarGrupos(sContendidos)

                If Resultado.NumeroResultado <> 0 Then
                    MsgBox(Resultado.TextoResultado, MsgBoxStyle.Information, "Eliminación de grupos")
                End If
            End If

            ' Added and Modified rows go to the insert-or-update procedure with this record's Id.
            ' Unchanged rows are skipped, so ActualizarNumeroOrden only marks rows whose order
            ' really moved.
            For Each row As DataRow In myDataTableContenidos.Rows
                objParams = New Comun.Datos.GestorParametros

                If row.RowState = DataRowState.Added OrElse row.RowState = DataRowState.Modified Then
                    objParams.Add("@IdPlataformaElearningInstanciaCursoContenido", row("IdPlataformaElearningInstanciaCursoContenido"))
                    objParams.Add("@IdPlataformaElearningInstanciaCurso", Me.Id)
                    objParams.Add("@IdExternoContenido", row("IdExternoContenido"))
                    objParams.Add("@NombreContenido", row("NombreContenido"))
                    objParams.Add("@Orden", row("Orden"))
                    objParams.Add("@IdIdentidad", GLOBAL_IdIdentidad)
                    Recursos.Comun.Datos.Execute("up_pe_PlataformasElearningInstanciasCursosContenidos_InsertyUpdate", objParams)
                ElseIf row.RowState = DataRowState.Deleted Then
                    ' Restored again so its key can be read for the delete procedure.
                    row.RejectChanges()
                    Comun.Datos.Execute("up_pe_PlataformasElearningInstanciasCursosContenidos_Delete", "@IdPlataformaElearningInstanciaCursoContenido", row("IdPlataformaElearningInstanciaCursoContenido"))
                End If
            Next

            ' Runs after every content row is written, so group creation sees the final list for
            ' this record.
            Resultado = ModuloPlataformasElearning.CrearActualizarGrupos(Me.Id, 0)

            If Resultado.NumeroResultado <> 0 Then
                MsgBox(Resultado.TextoResultado, MsgBoxStyle.Information, "Creación de grupos")
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' For a new record, Accion mode enables only the template combo. Manual mode clears the
    ''' template combo, enables instance and campus, and reloads campuses. If neither option is
    ''' checked nothing changes. An existing record locks every selection control.
    ''' </summary>
    Private Sub ConfigurarControles()
        If Me.Id = 0 Then
            If Me.uxoptAccion.Checked Then
                uxcmbInstanciaAccion.Enabled = True
                uxcmbInstancia.Enabled = False
                uxcmbCampusEmpresa.Enabled = False
            ElseIf Me.uxoptManual.Checked Then
                uxcmbInstanciaAccion.Enabled = False
                Recursos.Comun.ControlUX.PonerValor(DBNull.Value, uxcmbInstanciaAccion)
                uxcmbInstancia.Enabled = True
                uxcmbCampusEmpresa.Enabled = True
                CargarCampusInstacia()
            End If
        Else
            uxoptAccion.Enabled = False
            uxoptManual.Enabled = False
            uxcmbInstanciaAccion.Enabled = False
            uxcmbInstancia.Enabled = False
            uxcmbCampusEmpresa.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires on the option being unchecked, so a switch runs
    ''' ConfigurarControles twice; the second run sees the final state.
    ''' </summary>
    Private Sub uxoptAccion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxoptAccion.CheckedChanged
        Try
            ConfigurarControles()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same handling as uxoptAccion; whichever option ends checked decides the layout.
    ''' </summary>
    Private Sub uxoptManual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxoptManual.CheckedChanged
        Try
            ConfigurarControles()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only for a new record with a positive template id. The template row is read through the
    ''' combo's own select procedure. Its instance and campus are copied in the same order as
    ''' CargarControles, and the content combo is reloaded.
    ''' </summary>
    Private Sub uxcmbInstanciaAccion_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbInstanciaAccion.SelectedValueChanged
        Try
            Dim Fila As DataRow
            Dim myDataTable As DataTable
            Dim Registro As DataRow

            If CInt(Datos.IsNullOrNothingOrEmpty(uxcmbInstanciaAccion.Valor, 0)) > 0 And Me.Id = 0 Then
                Registro = Datos.SelectRegistro(uxcmbInstanciaAccion.ProcSelect, _
                                                "@IdPlataformaElearningInstanciaAccionFormativa", _
                                                uxcmbInstanciaAccion.Valor)

                Recursos.Comun.ControlUX.PonerValor(Registro("IdPlataformaElearningInstancia"), Me.uxcmbInstancia)
                Me.CargarCampusInstacia()
                Recursos.Comun.ControlUX.PonerValor(Registro("IdEmpresaCampus"), Me.uxcmbCampusEmpresa)
                Me.CargarContenidosPlataforma()

                myDataTable = Datos.Select("up_pe_PlataformasElearningInstanciasAccionesFormativasContenidos_Select", _
                                           "@IdPlataformaElearningInstanciaAccionFormativa", _
                                           Registro("IdPlataformaElearningInstanciaAccionFormativa"))

                ' Each template content is selected in the content combo and added through the
                ' button handler, so duplicate checks, control locking and renumbering all apply
                ' as for a manual add.
                For Each Fila In myDataTable.Rows
                    Recursos.Comun.ControlUX.PonerValor(Fila("IdExternoContenido"), uxcmbCodContenido)
                    Me.uxbtnAddContenido_Click(Nothing, Nothing)
                Next
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxcmbInstancia_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbInstancia.SelectedValueChanged
        Try
            Me.CargarCampusInstacia()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the campus combo for the selected instance, or empties it when there is none.
    ''' </summary>
    Private Sub CargarCampusInstacia()
        Dim myDT As DataTable

        Try
            Me.bCargandoCampusInstacia = True
            ' The integer is used as a condition, so any non-zero instance id loads campuses.
            If CInt(Datos.IsNullOrNothingOrEmpty(uxcmbInstancia.Valor, 0)) Then
                myDT = ModuloPlataformasElearning.CargarCampus(uxcmbInstancia.Valor)
                ControlUX.CargaCombo(Me.uxcmbCampusEmpresa.ComboBox, myDT, "uxColumnNombre", "uxColumnIdCampus")
            Else
                ' The bound table is emptied rather than unbound, so the combo keeps its binding
                ' for the next load.
                If Not uxcmbCampusEmpresa.ComboBox.DataSource Is Nothing Then
                    CType(uxcmbCampusEmpresa.ComboBox.DataSource, DataTable).Clear()
                End If
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        Finally
            ' Reset in Finally so a failed load does not leave content reloads blocked.
            Me.bCargandoCampusInstacia = False
        End Try
    End Sub

    Private Sub uxcmbCampusEmpresa_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxcmbCampusEmpresa.SelectedValueChanged
        CargarContenidosPlataforma()
    End Sub

    ''' <summary>
    ''' Reapplies the text filter to the campus content list.
    ''' </summary>
    Private Sub uxfndFitroContenidos_ClickBoton(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxfndFitroContenidos.ClickBoton
        CargarContenidosPlataforma()
    End Sub

    ''' <summary>
    ''' Content combo list for the selected instance and campus, filtered by the finder text.
    ''' </summary>
    Private Sub CargarContenidosPlataforma()
        Dim resultexto As DataRow()
        Dim myDT, dtfiltrado As DataTable
        Dim rowNuevo As DataRow

        Try
            ' Skipped while campuses are being reloaded, or when no campus is chosen.
            If CInt(uxcmbCampusEmpresa.Valor) > 0 And bCargandoCampusInstacia = False Then
                myDT = ModuloPlataformasElearning.CargarCursosPorCampus(uxcmbInstancia.Valor, uxcmbCampusEmpresa.Valor)

                ' The text is matched anywhere in code and name; quotes are doubled so O'Brien
                ' becomes O''Brien, and an empty filter matches every row.
                resultexto = myDT.Select("uxColumnCodigoYNombre LIKE '%" + uxfndFitroContenidos.TextBox.Text.Replace("'", "''") + "%'")
                ' Clone copies only the schema, giving an empty table of the same shape for the
                ' matches.
                dtfiltrado = myDT.Clone
                dtfiltrado.Clear()

                For Each row As DataRow In resultexto
                    rowNuevo = dtfiltrado.NewRow
                    ' Columns are read by position: position 1 is taken as the course id and
                    ' position 0 as the display text.
                    rowNuevo("uxColumnIdCurso") = row(1)
                    rowNuevo("uxColumnCodigoYNombre") = row(0)
                    dtfiltrado.Rows.Add(rowNuevo)
                Next

                Recursos.Comun.ControlUX.CargaCombo(uxcmbCodContenido.ComboBox, dtfiltrado, "uxColumnCodigoYNombre", "uxColumnIdCurso")
            Else
                If Not uxcmbCodContenido.ComboBox.DataSource Is Nothing Then
                    CType(uxcmbCodContenido.ComboBox.DataSource, DataTable).Clear()
                End If
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the selected content with Orden 0 as a placeholder; ActualizarNumeroOrden sets the real
    ''' order at the end.
    ''' </summary>
    Private Sub uxbtnAddContenido_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnAddContenido.Click
        Try
            Dim NewRow As DataRow
            Dim Rows() As DataRow

            If Not String.IsNullOrEmpty(uxcmbCodContenido.ComboBox.Text) Then
                Me.uxErrorProvider.SetError(uxcmbCodContenido.ComboBox, String.Empty)
                ' Select skips rows marked Deleted by default, so a removed content can be added
                ' again before saving.
                Rows = myDataTableContenidos.Select("IdExternoContenido = " + uxcmbCodContenido.Valor.ToString())
                If Rows.Length = 0 Then
                    NewRow = myDataTableContenidos.NewRow
                    NewRow("IdPlataformaElearningInstanciaCurso") = Me.Id
                    NewRow("IdExternoContenido") = uxcmbCodContenido.Valor
                    NewRow("NombreContenido") = uxcmbCodContenido.ComboBox.Text
                    NewRow("Orden") = 0
                    myDataTableContenidos.Rows.Add(NewRow)
                Else
                    Windows.Forms.MessageBox.Show("El contenido seleccionado ya está asignado", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                Me.uxErrorProvider.SetError(uxcmbCodContenido.ComboBox, "Por favor introduzca un código")
            End If

            ' Once any content exists, instance and campus can no longer change, which keeps the
            ' contents tied to them.
            If uxgrdContenidos.Rows.Count > 0 Then
                uxoptAccion.Enabled = False
                uxoptManual.Enabled = False
                uxcmbInstanciaAccion.Enabled = False
                uxcmbInstancia.Enabled = False
                uxcmbCampusEmpresa.Enabled = False
            End If

            ActualizarNumeroOrden()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' A row that already has a platform group is removed only when nobody is enrolled and the user
    ''' answers Yes; No and Cancel both keep it. A row without a group is removed directly.
    ''' </summary>
    Private Sub uxbtnDeleteContenido_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnDeleteContenido.Click
        Dim RegistroAEliminar As DataRow
        Dim myDT As DataTable
        Dim Eliminar As Boolean = False

        Try
            RegistroAEliminar = Recursos.Comun.ControlUX.CogeRegistroActual(uxgrdContenidos)

            If Not RegistroAEliminar Is Nothing Then
                If CInt(Datos.IsNullOrNothingOrEmpty(RegistroAEliminar("IdExternoGrupo"), 0)) <> 0 Then
                    myDT = Datos.Select("up_pe_PlataformasElearningInstanciasCursosContenidosMatriculaciones_Select", _
                                        "@IdPlataformaElearningInstanciaCursoContenido", _
                                        RegistroAEliminar("IdPlataformaElearningInstanciaCursoContenido"))

                    If Not myDT Is Nothing AndAlso myDT.Rows.Count > 0 Then
                        MsgBox("No se puede eliminar el contenido porque hay usuarios matriculados.", MsgBoxStyle.OkOnly, "Eliminar contenidos")
                    Else
                        If MsgBox("Al eliminar el contenido se eliminará el grupo en la plataforma. ¿Desea continuar?", MsgBoxStyle.YesNoCancel, "Eliminar contenidos") = MsgBoxResult.Yes Then
                            Eliminar = True
                        End If
                    End If
                Else
                    Eliminar = True
                End If

                If Eliminar Then
                    Recursos.Comun.ControlUX.EliminarRegistro(uxgrdContenidos)
                End If
            End If

            ' With no contents left on a new record, the selection controls are unlocked and set
            ' up again from the checked option.
            If uxgrdContenidos.Rows.Count = 0 And Me.Id = 0 Then
                uxoptAccion.Enabled = True
                uxoptManual.Enabled = True
                Me.ConfigurarControles()
            End If

            ActualizarNumeroOrden()
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Numbers the grid's non-deleted rows 1..n in display order, writing only values that differ.
    ''' For example, orders 1, 2, 4 change only the third row to 3, so only it is resaved.
    ''' </summary>
    Public Sub ActualizarNumeroOrden()
        Dim iOrden As Integer
        Dim myRow As DataRow

        Try

            iOrden = 0

            For Each fila As System.Windows.Forms.DataGridViewRow In uxgrdContenidos.Rows
                myRow = Recursos.Comun.ControlUX.CogeRegistro(fila)
                If myRow.RowState <> DataRowState.Deleted Then
                    iOrden = iOrden + 1
                    If CInt(myRow("Orden")) <> iOrden Then
                        myRow("Orden") = iOrden
                    End If
                End If
            Next
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Up and down moves go through ControlUX using the Orden column in ascending order.
    ''' </summary>
    Private Sub uxbtnSubir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnSubir.Click
        Try
            Recursos.Comun.ControlUX.SubirRegistro(Me.uxgrdContenidos, uxColumnOrden.Name, System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxbtnBajar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxbtnBajar.Click
        Try
            Recursos.Comun.ControlUX.BajarRegistro(Me.uxgrdContenidos, uxColumnOrden.Name, System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

End Class
