' Partial form class handling the events of a student documentation search screen, where a grid of
' student-course rows (uxgrdAlumnos) drives a company grid and a set of per-document status cells.
' Selecting, sorting or activating refreshes the grids through PintaGridAlumnos and
' CargaEmpresaAlumnoCurso. Editing a status cell or using the bulk "mark selected" buttons writes
' each change through GuardarDatos and then repaints the cell with PintarCeldaDocumentacion. Child
' forms report back through FinGuardado and ProcesoCerrado events, and those handlers refresh the
' affected rows in place instead of reloading the whole grid. Handlers that may be raised off the
' UI thread go through uxgrdAlumnos.Invoke.
Imports Recursos.Comun
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.Datos

Imports System.Drawing.Printing

Partial Public Class DocumentacionAlumnosForm
    Inherits GalvaraFormBusqueda

#Region "Constantes de tablas y campos"

#End Region

#Region "Propiedades"

#End Region

#Region "Funciones"

    ''' <summary>
    ''' Oculta las columnas que filtra el datagrid de empresa
    ''' </summary>
    Private Sub OcultaColumnasGridEmpresa()

        ' Whether the pending-documentation text column shows depends only on whether the third
        ' item (index 2) of uxlstDatosMostrar is selected. The visibility is set inside the row
        ' loop, so with zero rows in uxgrdEmpresas it is left as it was.
        Try
            uxgrdEmpresas.SuspendLayout()

            For Each mydatarow As DataGridViewRow In uxgrdEmpresas.Rows
                If uxlstDatosMostrar.SelectedItems.Contains(uxlstDatosMostrar.Items.Item(2)) Then
                    uxColumnEmpDocumentacionPendienteTexto.Visible = True
                Else
                    uxColumnEmpDocumentacionPendienteTexto.Visible = False
                End If

            Next

            uxgrdEmpresas.ResumeLayout()

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try

    End Sub

#End Region

#Region "Eventos del formulario"

    ''' <summary>
    ''' Runs every time the form regains focus, including after a modal dialog opened from this form
    ''' closes, so the student grid is repainted each time.
    ''' </summary>
    Private Sub DocumentacionAlumnosForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        PintaGridAlumnos()
    End Sub
#Region "DataGridView"

    ''' <summary>
    ''' Reloads the company data only for a real row change. The bCargando flag skips loads while
    ''' the grid is being filled, and comparing against iFila skips repeated events for the same
    ''' row.
    ''' </summary>
    Private Sub uxgrdAlumnos_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxgrdAlumnos.SelectionChanged
        If uxgrdAlumnos.CurrentRow IsNot Nothing AndAlso (Not bCargando AndAlso iFila <> uxgrdAlumnos.CurrentRow.Index) Then
            iFila = uxgrdAlumnos.CurrentRow.Index
            ' CargaEmpresaAlumnoCurso is wrapped in a Threads.TareaBasica and started with
            ' Ejecuta, whereas the Sorted handler below calls it directly.
            Dim myThread As New Threads.ThreadBasico(New Threads.TareaBasica(AddressOf CargaEmpresaAlumnoCurso))
            myThread.Ejecuta()
        End If
    End Sub

    ''' <summary>
    ''' Sorting reorders the rows, so the grid is repainted and the company data is reloaded for
    ''' whatever row is now current.
    ''' </summary>
    Private Sub uxgrdAlumnos_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxgrdAlumnos.Sorted
        PintaGridAlumnos()
        CargaEmpresaAlumnoCurso()
    End Sub

#End Region

#Region "ComboBox"

    Private Sub uxcmbCentroCaptador_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uxcmbCentroCaptador.KeyPress
        Try

            ' Character 13 is Enter. Only that key opens the selection dialog; other keys keep the
            ' combo's normal behaviour.
            If e.KeyChar = Convert.ToChar(13) Then

                Dim frm As New GeneralFG.ComerialesSeleccionForm()

                frm.ShowDialog()
                frm.Dispose()

                Me.Cursor = Cursors.Default

                ' IdComercial is read from the dialog after it has closed, and that value becomes
                ' the combo's selection.
                Dim myIdComercial As Integer = frm.IdComercial

                uxcmbCentroCaptador.SelectedValue = myIdComercial
                ' Handled: Mono's combo drops the selected item on a key press left to its text box.
                e.Handled = True

            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region

#End Region


#Region "Funciones y eventos de los otros modificar"

    ''' <summary>
    ''' Raised when the student documentation edit form finishes saving. If there is a current grid
    ''' row, its values are reloaded by IdAlumnoCurso and the student grid is repainted. With no
    ''' current row, nothing happens.
    ''' </summary>
    Private Sub myDocumentacionPresencialAlumnoModiForm_FinGuardado(ByVal sender As Object, ByVal e As System.EventArgs) Handles myDocumentacionPresencialAlumnoModiForm.FinGuardado
        Try
            Dim myDataRow As DataRow = CogeRegistroActual(uxgrdAlumnos)
            If myDataRow IsNot Nothing Then
                CargaDocumentacionAlumnoCursoValor(CInt(myDataRow("IdAlumnoCurso")))
                PintaGridAlumnos()
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The company key is taken from the current student row, so the reload uses that row's
    ''' IdEmpresa and IdCurso before the company grid is repainted.
    ''' </summary>
    Private Sub myDocumentacionPresencialEmpresaModiForm_FinGuardado(ByVal sender As Object, ByVal e As System.EventArgs) Handles myDocumentacionPresencialEmpresaModiForm.FinGuardado
        Try
            Dim myDataRow As DataRow = CogeRegistroActual(uxgrdAlumnos)
            If myDataRow IsNot Nothing Then
                CargaDocumentacionEmpresaCursoValor(CInt(myDataRow("IdEmpresa")), CInt(myDataRow("IdCurso")))
                PintaGridEmpresas()
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

#End Region



    ''' <summary>
    ''' ProcesoCerrado may arrive on a non-UI thread, so the refresh is marshalled onto the grid's
    ''' thread when InvokeRequired is true. The parameterless delegate leaves the row argument at
    ''' Nothing, which makes the refresh target the current row.
    ''' </summary>
    Private Sub myCallFormHelperFrmAlumnoCurso_ProcesoCerrado(ByVal sender As Object, ByVal e As System.EventArgs) Handles myCallFormHelperFrmAlumnoCurso.ProcesoCerrado
        If uxgrdAlumnos.InvokeRequired Then
            uxgrdAlumnos.Invoke(New ActualizarDatosAlumnoCursoSelecionadoDelegate(AddressOf ActualizarDatosAlumnoCurso))
        Else
            ActualizarDatosAlumnoCurso()
        End If
    End Sub

    Private Sub myCallFormHelperFrmAlumnoCursoEstadoFinal_ProcesoCerrado(ByVal sender As Object, ByVal e As System.EventArgs) Handles myCallFormHelperFrmAlumnoCursoEstadoFinal.ProcesoCerrado

        ' After the final-status form closes, every selected row is refreshed one at a time, with
        ' a separate Invoke per row when off the UI thread.
        For Each myDataRow As DataRow In CogeListaRegistrosSeleccionados(uxgrdAlumnos)

            If uxgrdAlumnos.InvokeRequired Then
                uxgrdAlumnos.Invoke(New ActualizarDatosAlumnoCursoDelegate(AddressOf ActualizarDatosAlumnoCurso), myDataRow)

            Else
                ActualizarDatosAlumnoCurso(myDataRow)

            End If

        Next

    End Sub

    Private Sub myCallFormHelperFrmAlumnos_ProcesoCerrado(ByVal sender As Object, ByVal e As System.EventArgs) Handles myCallFormHelperFrmAlumnos.ProcesoCerrado
        If uxgrdAlumnos.InvokeRequired Then
            uxgrdAlumnos.Invoke(New ActualizarDatosAlumnoDelegate(AddressOf ActualizarDatosAlumno))
        Else
            ActualizarDatosAlumno()
        End If
    End Sub

    ''' <summary>
    ''' The grid row is updated in place from the consulta procedure. When no row is passed, the
    ''' current row is used. If there is no current row either, reading IdAlumnoCurso throws and the
    ''' error is only logged.
    ''' </summary>
    Private Sub ActualizarDatosAlumnoCurso(Optional ByRef myDataRow As DataRow = Nothing)
        Dim myDataTable As New DataTable

        Try
            If myDataRow Is Nothing Then
                myDataRow = CogeRegistroActual(uxgrdAlumnos)
            End If

            myDataTable = Datos.Select("up_fx_DocumentacionAlumnosConsulta_Select_Dinamico", "@IdAlumnoCurso", myDataRow("IdAlumnoCurso"))

            ' An empty result leaves the row untouched. Otherwise only the first result row is
            ' copied; the key columns IdAlumnoCurso and IdAlumno are not overwritten.
            If myDataTable.Rows.Count > 0 Then

                Dim myDataRowResultado As DataRow = myDataTable.Rows(0)

                myDataRow("IdEmpresa") = myDataRowResultado("IdEmpresa")
                myDataRow("NombreCompletoAlumno") = myDataRowResultado("NombreCompletoAlumno")
                myDataRow("NifAlumno") = myDataRowResultado("NifAlumno")
                myDataRow("TelefonoFijoAlumno") = myDataRowResultado("TelefonoFijoAlumno")
                myDataRow("TelefonoMovilAlumno") = myDataRowResultado("TelefonoMovilAlumno")
                myDataRow("EmailAlumno") = myDataRowResultado("EmailAlumno")
                myDataRow("DireccionAlumno") = myDataRowResultado("DireccionAlumno")
                myDataRow("CPAlumno") = myDataRowResultado("CPAlumno")
                myDataRow("PoblacionAlumno") = myDataRowResultado("PoblacionAlumno")
                myDataRow("ProvinciaAlumno") = myDataRowResultado("ProvinciaAlumno")
                myDataRow("CIFEmpresa") = myDataRowResultado("CIFEmpresa")
                myDataRow("NombreEmpresa") = myDataRowResultado("NombreEmpresa")
                myDataRow("DireccionEmpresa") = myDataRowResultado("DireccionEmpresa")
                myDataRow("NumeroEmpresa") = myDataRowResultado("NumeroEmpresa")
                myDataRow("PoblacionEmpresa") = myDataRowResultado("PoblacionEmpresa")
                myDataRow("CPEmpresa") = myDataRowResultado("CPEmpresa")
                myDataRow("ProvinciaEmpresa") = myDataRowResultado("ProvinciaEmpresa")

                myDataRow("EstadoFinal") = myDataRowResultado("EstadoFinal")
                myDataRow("EstadoMulticanal") = myDataRowResultado("EstadoMulticanal")
                myDataRow("EstadoPlataforma") = myDataRowResultado("EstadoPlataforma")
                myDataRow("NumLlamadas") = myDataRowResultado("NumLlamadas")
                myDataRow("MailEnviados") = myDataRowResultado("MailEnviados")
                myDataRow("MailErroneos") = myDataRowResultado("MailErroneos")
                myDataRow("SMSEnviados") = myDataRowResultado("SMSEnviados")
                myDataRow("SMSErroneos") = myDataRowResultado("SMSErroneos")

                myDataRow("DocumentacionPendiente") = myDataRowResultado("DocumentacionPendiente")
                myDataRow("DocumentacionPendienteTexto") = myDataRowResultado("DocumentacionPendienteTexto")

            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' A student can appear in several course rows, so the refreshed name, NIF and email are
    ''' written to every row of the form's table that has the same IdAlumno, not just to the current
    ''' one.
    ''' </summary>
    Private Sub ActualizarDatosAlumno()
        Dim myDataRow As DataRow
        Dim myDataRowResultado As DataRow
        Dim myDataTable As New DataTable

        Try

            myDataRow = CogeRegistroActual(uxgrdAlumnos)

            ' The local myDataTable shadows the form field, which is why the loop below reaches
            ' the grid's table as Me.myDataTable.
            myDataTable = Datos.Select("up_fx_Alumnos_Select", "@IdAlumno", myDataRow("IdAlumno"))

            If myDataTable.Rows.Count > 0 Then

                myDataRowResultado = myDataTable.Rows(0)

                For Each myDataRowOriginal As DataRow In Me.myDataTable.Rows
                    If CInt(myDataRow("IdAlumno")) = CInt(myDataRowOriginal("IdAlumno")) Then
                        myDataRowOriginal("NombreCompletoAlumno") = myDataRowResultado("NombreCompletoAlumno")
                        ' The source columns are named NIF and email, unlike the grid's NifAlumno
                        ' and EmailAlumno.
                        myDataRowOriginal("NifAlumno") = myDataRowResultado("NIF")
                        myDataRowOriginal("EmailAlumno") = myDataRowResultado("email")
                    End If
                Next

            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)

        End Try
    End Sub


    Private Sub uxlstDatosMostrar_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxlstDatosMostrar.SelectedIndexChanged
        Try
            ' Item 1 of the list gates the call, mail and SMS filters. Selecting it enables them
            ' and clears them. Deselecting only disables them and keeps their checked state.
            If uxlstDatosMostrar.SelectedItems.Contains(uxlstDatosMostrar.Items.Item(1)) Then
                uxchkLlamadaReclDocumentacion.Checked = False
                uxchkLlamadaReclDocumentacion.Enabled = True
                uxchkMailEnviado.Checked = False
                uxchkMailEnviado.Enabled = True
                uxchkSMSEnviado.Checked = False
                uxchkSMSEnviado.Enabled = True
            Else
                uxchkLlamadaReclDocumentacion.Enabled = False
                uxchkMailEnviado.Enabled = False
                uxchkSMSEnviado.Enabled = False
            End If

            ' Item 2 gates the pending-documentation filter, which is cleared in both branches, so
            ' toggling that item always resets the filter.
            If uxlstDatosMostrar.SelectedItems.Contains(uxlstDatosMostrar.Items.Item(2)) Then
                uxchkDocumentacionPendiente.Checked = False
                uxchkDocumentacionPendiente.Enabled = True
            Else
                uxchkDocumentacionPendiente.Checked = False
                uxchkDocumentacionPendiente.Enabled = False
            End If
        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub


    ''' <summary>
    ''' Has no Handles clause, so it runs only where attached with AddHandler. It disposes the
    ''' Process that raised Exited, which the Process only raises when EnableRaisingEvents is set.
    ''' </summary>
    Private Sub myProcessEmail_Exited(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myProcessEmail As Process = CType(sender, Process)
        myProcessEmail.Dispose()
    End Sub


    Private Sub myProcessSMS_Exited(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myProcessSMS As Process = CType(sender, Process)
        myProcessSMS.Dispose()
    End Sub


    ''' <summary>
    ''' Enter in the barcode filter runs the search at once.
    ''' </summary>
    Private Sub uxfltCodigoBarras_KeyDownTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uxfltCodigoBarras.KeyDownTextBox
        Try
            If e.KeyCode = Keys.Enter Then


                Busqueda()

                ' Filtrar runs only when the filter group is visible and the sender's type name is
                ' ToolStripButton. The plain And evaluates both conditions.
                If uxGroupBoxFiltros.Visible = True And TypeName(sender) = "ToolStripButton" Then
                    Filtrar(Me, New EventArgs)
                End If
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' A change of grid view (column layout) needs the custom cell painting reapplied.
    ''' </summary>
    Private Sub uxMenuGrid_VistaModificada(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxMenuGrid.VistaModificada
        PintaGridAlumnos()
    End Sub

    ''' <summary>
    ''' Opens the document owner selection form as a non-modal MDI child. It is limited to student
    ''' documents by setting DocumentosAlumnos and hiding every course, teacher and company
    ''' checkbox.
    ''' </summary>
    Private Sub CombinarPdf(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripButtonCombinarPdf.Click

        Dim frmDocumentacionSeleccionaPropietarios As New DocumentacionSeleccionaPropietariosModiForm()

        Try
            With frmDocumentacionSeleccionaPropietarios
                .DocumentosAlumnos = True
                ' The IdAlumnoCurso values from uxgrdAlumnos are passed as one comma-separated
                ' string.
                .CadenaIdsAlumnoCursos = CreaListaEnteros(uxgrdAlumnos, "IdAlumnoCurso", ",")
                .MdiParent = Recursos.Declaraciones.GLOBAL_FormularioPrincipalInstancia
                .uxchkCursos.Visible = False
                .uxchkDocentes.Visible = False
                .uxchkDocentesCurso.Visible = False
                .uxchkEmpresas.Visible = False
                .uxchkEmpresasCurso.Visible = False
                .Show()
            End With

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxgrdAlumnos_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxgrdAlumnos.CellDoubleClick
        Try

            ' Header clicks report index -1 for row or column and are ignored.
            If Not (e.RowIndex <> -1 AndAlso e.ColumnIndex <> -1) Then
                Exit Sub
            End If

            ' Only cells that already hold a value open the editor. Empty cells are left alone.
            If Not Datos.IsNullOrNothingOrEmpty(uxgrdAlumnos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then

                uxgrdAlumnos.BeginEdit(True)

                ' The editing control is cast to ComboBox, so this only works on combo box
                ' columns. On any other column the cast throws and the error is logged.
                CType(uxgrdAlumnos.EditingControl, ComboBox).BackColor = Color.White

                CType(uxgrdAlumnos.EditingControl, ComboBox).DroppedDown = True

            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

    Private Sub uxgrdAlumnos_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxgrdAlumnos.CellEndEdit
        Try

            ' A documentation column's Tag holds its documentation id. It is converted implicitly
            ' to Integer and passed to GuardarDatos as IdDocumentacion.
            Dim iColumn As Integer = uxgrdAlumnos.Columns(e.ColumnIndex).Tag

            ' Recibido
            ' 0 --> No Recibido
            ' 1 --> Revisado OK
            ' 2 --> No requerido
            ' 3 --> Recibido
            ' 4 --> Recibido KO + Llamada Reclamada
            ' 5 --> Recibido KO + Llamada Pendiente
            Dim iIdAlumnoCurso As Integer
            Dim iRecibido As Integer

            iIdAlumnoCurso = uxgrdAlumnos.Rows(e.RowIndex).Cells(uxColumnIdAlumnoCurso.Index).Value
            ' The cell value is the new status code. An empty value fails the implicit Integer
            ' conversion and lands in the Catch, so nothing is saved.
            iRecibido = uxgrdAlumnos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

            ' The save runs before the repaint, so the cell's colour reflects the value just
            ' written.
            GuardarDatos(iColumn, iIdAlumnoCurso, iRecibido)

            PintarCeldaDocumentacion(uxgrdAlumnos.Rows(e.RowIndex), e.ColumnIndex)

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub


    ''' <summary>
    ''' One handler serves six bulk buttons. After a password check against the setting
    ''' ContrasenaMarcadoSeleccionAlumnos, it sets every eligible selected cell to the status tied
    ''' to the clicked button.
    ''' </summary>
    Private Sub MarcarSeleccionadoComo(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxToolStripButtonAlumnosTodaSeleccionadaRecibida.Click, uxToolStripButtonAlumnosTodaSeleccionadaOk.Click, uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.Click, uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.Click, uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.Click, uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.Click

        Dim frm As New ContrasenaForm

        Try

            frm.Contrasena = My.Settings.ContrasenaMarcadoSeleccionAlumnos
            frm.ShowDialog()

            If frm.ContrasenaCorrecta Then

                ' Binding is suspended so the grid does not react to each cell write during the
                ' loop, and it is resumed after all cells are saved.
                Me.BindingContext(uxgrdAlumnos.DataSource).SuspendBinding()

                Dim iRecibido As Integer

                Dim ButtonClicked As ToolStripButton = TryCast(sender, ToolStripButton)

                ' When the sender is some other ToolStripItem, its Tag is expected to hold the
                ' ToolStripButton it stands for. The mapping below then matches on that button's
                ' name.
                If ButtonClicked Is Nothing Then ButtonClicked = CType(CType(sender, ToolStripItem).Tag, ToolStripButton)

                ' Recibido
                ' 0 --> No Recibido
                ' 1 --> Revisado OK
                ' 2 --> No requerido
                ' 3 --> Recibido
                ' 4 --> Recibido KO + Llamada Reclamada
                ' 5 --> Recibido KO + Llamada Pendiente

                Select Case ButtonClicked.Name
                    Case uxToolStripButtonAlumnosTodaSeleccionadaRecibida.Name
                        iRecibido = Tipos.EstadosCertificacionDocumentacion.Pendiente
                    Case uxToolStripButtonAlumnosTodaSeleccionadaOk.Name
                        iRecibido = Tipos.EstadosCertificacionDocumentacion.Verificable
                    Case uxToolStripButtonAlumnosTodaSeleccionadaNoRequerida.Name
                        iRecibido = Tipos.EstadosCertificacionDocumentacion.NoSeRequiere
                    Case uxToolStripButtonAlumnosTodaSeleccionadaKoReclamada.Name
                        iRecibido = Tipos.EstadosCertificacionDocumentacion.Incompleto
                    Case uxToolStripButtonAlumnosTodaSeleccionadaKoPendienteReclamar.Name
                        iRecibido = Tipos.EstadosCertificacionDocumentacion.NoVerificable
                    Case uxToolStripButtonAlumnosTodaSeleccionadaNoRecibida.Name
                        iRecibido = Tipos.EstadosCertificacionDocumentacion.SinEstado
                End Select

                ' Comprobamos que existe el estado en la tabla
                myDataTableEstadosDocumentacion.DefaultView.RowFilter = " IdEstado = " & iRecibido & ""

                ' The status is applied only if the states table has a row with that IdEstado.
                ' Otherwise no cell changes.
                If myDataTableEstadosDocumentacion.DefaultView.Count > 0 Then
                    Dim iIdDocumentacion As Integer
                    Dim iIdAlumnoCurso As Integer

                    ' Recorremos las celdas seleccionadas y las ponemos al estado que corresponda.
                    For Each myCell As DataGridViewCell In uxgrdAlumnos.SelectedCells

                        ' Only columns whose Tag is a positive number are documentation columns.
                        ' Cells in other columns, such as names or ids, are skipped even when
                        ' selected.
                        If IsNumeric(uxgrdAlumnos.Columns(myCell.ColumnIndex).Tag) AndAlso CInt(uxgrdAlumnos.Columns(myCell.ColumnIndex).Tag) > 0 Then

                            ' Cells that are null or blank after trimming are not set, so a bulk
                            ' mark never fills a cell that had no value.
                            If CStr(Datos.IsNullOrNothing(myCell.Value, "")).Trim() <> String.Empty Then
                                myCell.Value = iRecibido

                                iIdDocumentacion = uxgrdAlumnos.Columns(myCell.ColumnIndex).Tag
                                iIdAlumnoCurso = uxgrdAlumnos.Rows(myCell.RowIndex).Cells(uxColumnIdAlumnoCurso.Index).Value
                                GuardarDatos(iIdDocumentacion, iIdAlumnoCurso, iRecibido)

                                PintarCeldaDocumentacion(uxgrdAlumnos.Rows(myCell.RowIndex), myCell.ColumnIndex)
                            End If

                        End If

                    Next

                End If

                Me.BindingContext(uxgrdAlumnos.DataSource).ResumeBinding()

            Else

                MsgBox("La contraseña introducida no es correcta.", MsgBoxStyle.Information, "Atención")

            End If

        Catch ex As Exception
            ControlErrores.Log(ex, Me)

        Finally
            ' The password form is disposed in Finally, whether the password was wrong or the
            ' update failed.
            frm.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Inserts or updates one documentation record for a student-course with the status Recibido,
    ''' stamped with the global IdIdentidad. The wait cursor is reset to the default only when the
    ''' save completes.
    ''' </summary>
    Private Sub GuardarDatos(ByVal IdDocumentacion As Integer, ByVal IdAlumnoCurso As Integer, ByVal Recibido As Integer)
        Try

            Me.Cursor = Cursors.WaitCursor

            Dim gestorParametros As New GestorParametros()

            gestorParametros.Add("@IdDocumentacion", IdDocumentacion)
            gestorParametros.Add("@IdAlumnoCurso", IdAlumnoCurso)
            gestorParametros.Add("@Recibido", Recibido)
            gestorParametros.Add("@IdIdentidad", Recursos.Declaraciones.GLOBAL_IdIdentidad)

            Datos.Execute("up_fx_DocumentacionRegistro_InsertYUpdate", gestorParametros)

            ' For every status except Pendiente, once the record is saved,
            ' BrataFen.ComunFG.Datos.PasarARutaDestinoArchivosDocumentacionRegistro is called with
            ' the documentation and student-course ids and the argument 2.
            If Recibido <> Tipos.EstadosCertificacionDocumentacion.Pendiente Then BrataFen.ComunFG.Datos.PasarARutaDestinoArchivosDocumentacionRegistro(IdDocumentacion, IdAlumnoCurso, 2)

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ControlErrores.Log(ex, Me)
        End Try
    End Sub

End Class
