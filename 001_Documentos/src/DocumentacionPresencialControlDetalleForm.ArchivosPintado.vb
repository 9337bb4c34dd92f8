' Handles the documentation cells of four grids on this form (course, students, teachers and
' companies): it either shows the files of the selected documentation record in a reduced files
' window or opens each of those files directly. It also repaints colours on those grids. Both file
' actions first find the focused grid and build parameters from its current row. They then add the
' current column's Tag as @IdDocumentacion and look up the record with SelectRegistro. The
' painting methods do nothing while bCargando is True; otherwise they colour status cells and pass
' each documentation cell to PintarCeldaDocumentacion. Sort and view-change handlers re-run the
' painting, and a row-enter handler refreshes the owner lists of the assigned-files panel.
Imports System.Data.SqlClient
Imports Recursos
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlErrores
Imports Recursos.Declaraciones 'son constantes globales
Imports RecursosGalvara

Partial Public Class DocumentacionPresencialControlDetalleForm
    Inherits GalvaraFormBusqueda

    '*============================================================================================================================================
    'Funcion: VerArchivosDocumentacion
    'Fecha Creacion: 10 de junio de 2010
    'Fecha Modificacion:
    'DESCRIPCION: Crear un formulario archivos2 para visualizar los archivos de la documentacion.
    '*============================================================================================================================================
    Private Sub VerArchivosDocumentacion(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Every error in the lookup or in opening the form is only passed to Log(ex, Me), so the
        ' user sees no error message from this method.
        Try
            Dim iNumColumnaDocumentacion As Integer
            Dim myDataGrid As DataGridView = Nothing
            Dim myDataRow As DataRow
            Dim myGestorParametros As New GestorParametros

            Dim strCaption As String = String.Empty

            ' Select Case True takes the first grid whose Focused is True. If no grid has focus,
            ' or the focused grid has no current row, myDataGrid stays Nothing and the last Else
            ' branch asks the user to select documentation.
            Select Case True
                Case uxgrdCurso.Focused
                    myDataRow = CogeRegistroActual(uxgrdCurso)

                    If Not myDataRow Is Nothing Then
                        ' The key is read from the bound DataRow through the column's
                        ' DataPropertyName, so it does not depend on whether the id column is
                        ' visible.
                        myGestorParametros.Add("@IdCurso", myDataRow.Item(uxColumnIdCurso.DataPropertyName))

                        myDataGrid = uxgrdCurso
                        ' iColumnaCurso is the first documentation column of this grid. For
                        ' example, with iColumnaCurso = 5 and the current cell in column 7, column
                        ' 7's Tag becomes @IdDocumentacion below.
                        iNumColumnaDocumentacion = iColumnaCurso
                        strCaption = "curso"
                    End If

                Case uxgrdAlumnos.Focused
                    myDataRow = CogeRegistroActual(uxgrdAlumnos)

                    If Not myDataRow Is Nothing Then

                        ' Students are identified by their enrolment in the course
                        ' (@IdAlumnoCurso), not by a plain student id.
                        myGestorParametros.Add("@IdAlumnoCurso", myDataRow.Item(uxColumnIdAlumnoCurso.DataPropertyName))

                        myDataGrid = uxgrdAlumnos
                        iNumColumnaDocumentacion = iColumnaAlumno
                        strCaption = "alumno"
                    End If

                Case uxgrdDocentes.Focused
                    myDataRow = CogeRegistroActual(uxgrdDocentes)

                    If Not myDataRow Is Nothing Then
                        myGestorParametros.Add("@IdDocenteCurso", myDataRow.Item(uxColumnIdDocenteCurso.DataPropertyName))

                        myDataGrid = uxgrdDocentes
                        iNumColumnaDocumentacion = iColumnaDocente
                        strCaption = "docente"
                    End If

                Case uxgrdEmpresas.Focused
                    myDataRow = CogeRegistroActual(uxgrdEmpresas)

                    If Not myDataRow Is Nothing Then
                        ' Unlike the other three grids, a company lookup sends two keys: the row's
                        ' company id and the form-level iIdCurso.
                        myGestorParametros.Add("@IdEmpresa", myDataRow.Item(uxColumnIdEmpresa.DataPropertyName))
                        myGestorParametros.Add("@IdCurso", iIdCurso)

                        myDataGrid = uxgrdEmpresas
                        iNumColumnaDocumentacion = iColumnaEmpresa
                        strCaption = "empresa"
                    End If
            End Select

            If Not myDataGrid Is Nothing Then
                If Not myDataGrid.CurrentCell Is Nothing Then
                    ' Cells to the left of the documentation start column hold ordinary data, so
                    ' they get the "please select documentation" message instead of a lookup.
                    If myDataGrid.CurrentCell.ColumnIndex >= iNumColumnaDocumentacion Then
                        ' Cambiamos el cursor 
                        Cursor = Cursors.WaitCursor

                        ' uso un objeto que lleva las propiedades del objeto a pasar 
                        Call myGestorParametros.Add("@IdDocumentacion", myDataGrid.Columns(myDataGrid.CurrentCell.ColumnIndex).Tag)

                        ' SelectRegistro runs the stored procedure with the owner key and the
                        ' documentation id. Nothing means no record exists for that pair, and the
                        ' user is told there are no files.
                        myDataRow = SelectRegistro("up_fx_DocumentacionRegistro_Select", myGestorParametros)

                        If Not myDataRow Is Nothing Then
                            Dim myDatosArchivosControl As New Recursos.ModuloArchivos.PropiedadesDatosBusqueda
                            ' The files window is scoped to owner type RegistrosDocumentacion,
                            ' with the record's IdDocumentacionRegistro as owner id.
                            myDatosArchivosControl.IdTipoPropietario = BrataFen.ComunFG.Datos.TiposPropietariosArchivos.RegistrosDocumentacion
                            myDatosArchivosControl.IdPropietario = myDataRow.Item("IdDocumentacionRegistro")
                            ' A null DescripcionDocumentacion becomes an empty owner name rather
                            ' than failing.
                            myDatosArchivosControl.NombrePropietario = IsNullOrNothing(myDataRow.Item("DescripcionDocumentacion"), String.Empty)
                            myDatosArchivosControl.IdCampoEspecificoTipoPropietarioArchivosTipos = 2

                            Dim myArchivosFORM As New General.Archivos2ReducidoForm
                            myArchivosFORM.PropiedadesDatos = myDatosArchivosControl
                            ' The window opens as a non-modal MDI child of the global main form,
                            ' so this method continues at once and restores the cursor.
                            myArchivosFORM.MdiParent = Recursos.Declaraciones.GLOBAL_FormularioPrincipalInstancia
                            myArchivosFORM.Show()


                            Cursor = Cursors.Default
                        Else

                            ' The cursor is reset before the message box so the wait cursor does
                            ' not remain while the message is shown.
                            Cursor = Cursors.Default
                            MessageBox.Show("No hay archivos para la documentación y el " & strCaption & " seleccionados.", "Ver archivos de documentación", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                    Else
                        ' The current cell lies left of the documentation columns.
                        MessageBox.Show("Por favor, seleccione la documentación de un alumno / curso / docente / empresa para poder ver sus archivos asignados.", "Ver archivos de documentación", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    ' The focused grid has a current row but no current cell.
                    MessageBox.Show("Por favor, seleccione la documentación de un alumno / curso / docente / empresa para poder ver sus archivos asignados.", "Ver archivos de documentación", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ' No grid had focus, or the focused grid had no current row.
                MessageBox.Show("Por favor, seleccione la documentación de un alumno / curso / docente / empresa para poder ver sus archivos asignados.", "Ver archivos de documentación", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the grid, row and documentation column with the same rules and messages as
    ''' VerArchivosDocumentacion. Instead of showing a window, it fetches every file attached to the
    ''' documentation record and opens each one.
    ''' </summary>
    Private Sub AbrirArchivosDocumentacion(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Errors are only logged through Log(ex, Me), as in VerArchivosDocumentacion.
        Try
            Dim iNumColumnaDocumentacion As Integer
            Dim myDataGrid As DataGridView = Nothing
            Dim myDataRow As DataRow
            Dim myGestorParametros As New GestorParametros

            Dim strCaption As String = String.Empty

            ' As above, only a focused grid with a current row sets myDataGrid; otherwise the last
            ' Else message is shown.
            Select Case True
                Case uxgrdCurso.Focused
                    myDataRow = CogeRegistroActual(uxgrdCurso)

                    If Not myDataRow Is Nothing Then
                        myGestorParametros.Add("@IdCurso", myDataRow.Item(uxColumnIdCurso.DataPropertyName))

                        myDataGrid = uxgrdCurso
                        iNumColumnaDocumentacion = iColumnaCurso
                        strCaption = "curso"
                    End If

                Case uxgrdAlumnos.Focused
                    myDataRow = CogeRegistroActual(uxgrdAlumnos)

                    If Not myDataRow Is Nothing Then

                        myGestorParametros.Add("@IdAlumnoCurso", myDataRow.Item(uxColumnIdAlumnoCurso.DataPropertyName))

                        myDataGrid = uxgrdAlumnos
                        iNumColumnaDocumentacion = iColumnaAlumno
                        strCaption = "alumno"
                    End If

                Case uxgrdDocentes.Focused
                    myDataRow = CogeRegistroActual(uxgrdDocentes)

                    If Not myDataRow Is Nothing Then
                        myGestorParametros.Add("@IdDocenteCurso", myDataRow.Item(uxColumnIdDocenteCurso.DataPropertyName))

                        myDataGrid = uxgrdDocentes
                        iNumColumnaDocumentacion = iColumnaDocente
                        strCaption = "docente"
                    End If

                Case uxgrdEmpresas.Focused
                    myDataRow = CogeRegistroActual(uxgrdEmpresas)

                    If Not myDataRow Is Nothing Then
                        myGestorParametros.Add("@IdEmpresa", myDataRow.Item(uxColumnIdEmpresa.DataPropertyName))
                        ' Company lookups again add the form-level iIdCurso to the company id.
                        myGestorParametros.Add("@IdCurso", iIdCurso)

                        myDataGrid = uxgrdEmpresas
                        iNumColumnaDocumentacion = iColumnaEmpresa
                        strCaption = "empresa"
                    End If
            End Select

            If Not myDataGrid Is Nothing Then
                If Not myDataGrid.CurrentCell Is Nothing Then
                    ' Only cells at or right of the grid's documentation start column trigger the
                    ' lookup.
                    If myDataGrid.CurrentCell.ColumnIndex >= iNumColumnaDocumentacion Then
                        ' Cambiamos el cursor 
                        Cursor = Cursors.WaitCursor

                        ' uso un objeto que lleva las propiedades del objeto a pasar 
                        Call myGestorParametros.Add("@IdDocumentacion", myDataGrid.Columns(myDataGrid.CurrentCell.ColumnIndex).Tag)

                        ' The record is looked up the same way as in VerArchivosDocumentacion;
                        ' Nothing is reported as "no files".
                        myDataRow = SelectRegistro("up_fx_DocumentacionRegistro_Select", myGestorParametros)

                        If Not myDataRow Is Nothing Then
                            Dim myParametros As New GestorParametros
                            ' Files are queried by owner id and owner type, the same pair
                            ' VerArchivosDocumentacion hands to the files window, so both actions
                            ' reach the same files.
                            myParametros.Add("@IdPropietario", myDataRow.Item("IdDocumentacionRegistro"))
                            myParametros.Add("@IdTipoPropietario", BrataFen.ComunFG.Datos.TiposPropietariosArchivos.RegistrosDocumentacion)

                            Dim myAdmArc As New Recursos.ModuloArchivos.GestorArchivos2()
                            Dim dtFiles As DataTable = myAdmArc.ObtenerArchivos(myParametros)

                            ' A Nothing table and an empty table both count as "no files" and give
                            ' the same message as a missing record.
                            If Not dtFiles Is Nothing AndAlso dtFiles.Rows.Count > 0 Then
                                For Each myRowFile As DataRow In dtFiles.Rows
                                    ' For each file, the save mode is set to AbrirLeer before that
                                    ' file is opened. With three file rows, this runs three mode
                                    ' changes and three opens, one file after another.
                                    myAdmArc.CambiarModoGuardadoArchivo(myRowFile.Item("IdArchivo"), BrataFen.ComunFG.Datos.TiposPropietariosArchivos.RegistrosDocumentacion, Recursos.ModuloArchivos.TipoModoGuardado.AbrirLeer, False)
                                    myAdmArc.AbrirArchivo(myRowFile.Item("IdArchivo"))
                                Next

                                Cursor = Cursors.Default
                            Else

                                Cursor = Cursors.Default
                                MessageBox.Show("No hay archivos para la documentación y el " & strCaption & " seleccionados.", "Ver archivos de documentación", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If

                        Else

                            ' The cursor is reset before the message so the message box does not
                            ' appear under the wait cursor.
                            Cursor = Cursors.Default
                            MessageBox.Show("No hay archivos para la documentación y el " & strCaption & " seleccionados.", "Ver archivos de documentación", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        ' The current cell lies left of the documentation columns.
                        MessageBox.Show("Por favor, seleccione la documentación de un alumno / curso / docente / empresa para poder ver sus archivos asignados.", "Ver archivos de documentación", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    ' The focused grid has a current row but no current cell.
                    MessageBox.Show("Por favor, seleccione la documentación de un alumno / curso / docente / empresa para poder ver sus archivos asignados.", "Ver archivos de documentación", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ' No grid had focus, or the focused grid had no current row.
                MessageBox.Show("Por favor, seleccione la documentación de un alumno / curso / docente / empresa para poder ver sus archivos asignados.", "Ver archivos de documentación", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub


    ''' <summary>
    ''' Runs when the background query finishes. It only stores the query's DataTable in
    ''' myDataTableCurso; it does not bind or repaint any grid.
    ''' </summary>
    Public Overrides Sub ThreadConsulta_FinBusqueda(ByVal sender As System.Object, ByVal e As System.EventArgs)
        myDataTableCurso = myThreadConsulta.DataTable
    End Sub

    '*============================================================================================================================================
    'Funcion: PintaGridAlumnos
    'Fecha Creacion: 11 de junio de 2010
    'Fecha Modificacion:
    'DESCRIPCION: Pinta en el GridAlumnos el color de la letra para poder diferencias los autónomos de todos los demás incluidos los parciales de 
    'formacion y en los campos de documentación que tiene imagenes le da un color de fondo para saber distinguirlos.
    '*============================================================================================================================================
    Private Sub PintaGridAlumnos()
        Try
            ' Painting is skipped while bCargando is True. The Sorted and VistaModificada handlers
            ' below call this method again afterwards.
            If bCargando = True Then Exit Sub
            Dim myDataGridViewRow As System.Windows.Forms.DataGridViewRow
            For Each myDataGridViewRow In uxgrdAlumnos.Rows
                ' le añadimos el color Blue a los autónomos.
                If CInt(IsNullOrNothing(myDataGridViewRow.Cells(uxColumnAutonomoAlumno.Index).Value, 0)) = 1 Then
                    myDataGridViewRow.Cells(uxColumnNombreAlumno.Index).Style.ForeColor = Color.Blue
                Else
                    myDataGridViewRow.Cells(uxColumnNombreAlumno.Index).Style.ForeColor = Color.Black
                End If

                ' le añadimos el color YellowGreen al nombre del alumno si se le ha entregado el diploma
                If CInt(IsNullOrNothing(myDataGridViewRow.Cells(uxColumnEntregaDiploma.Index).Value, 0)) = 1 Then
                    myDataGridViewRow.Cells(uxColumnNombreAlumno.Index).Style.BackColor = Color.YellowGreen
                End If

                ' le añadimos el color de alumno certificado al NIF si se ha certificado y tiene resultado positivo

                If CInt(IsNullOrNothing(myDataGridViewRow.Cells(uxColumnIdTipoEstadoCertificacionCurso.Name).Value, 0)) = Tipos.EstadosCertificacionCurso.CursoCertificado Then
                    ' The row counts as certified when either final-state column holds
                    ' CertificadoOficial or PararAcreditar.
                    If CInt(myDataGridViewRow.Cells(uxColumnAluFinalizado.Index).Value) = Tipos.EstadosFinales.CertificadoOficial Or CInt(myDataGridViewRow.Cells(uxColumnAluFinalizado.Index).Value) = Tipos.EstadosFinales.PararAcreditar Or CInt(myDataGridViewRow.Cells(uxColumnEstadoFinalTelrivel.Index).Value) = Tipos.EstadosFinales.CertificadoOficial Or CInt(myDataGridViewRow.Cells(uxColumnEstadoFinalTelrivel.Index).Value) = Tipos.EstadosFinales.PararAcreditar Then
                        ' The NIF background copies the uxlblAlumnoCertificado label's colour, so
                        ' the cell matches that label.
                        myDataGridViewRow.Cells(uxColumnNifAlumno.Index).Style.BackColor = uxlblAlumnoCertificado.BackColor
                    End If
                End If

                ' le añadimos un color Al campo de Diploma descargado
                If CStr(IsNullOrNothing(myDataGridViewRow.Cells(uxColumnFechaDescargaDiplomaAlumnoCurso.Index).Value, String.Empty)) = "No" Then
                    myDataGridViewRow.Cells(uxColumnFechaDescargaDiplomaAlumnoCurso.Index).Style.BackColor = Color.LightSalmon
                Else
                    myDataGridViewRow.Cells(uxColumnFechaDescargaDiplomaAlumnoCurso.Index).Style.BackColor = Color.LightGreen
                End If

                ' le añadimos un color Al campo de Diploma Enviado
                If CStr(IsNullOrNothing(myDataGridViewRow.Cells(uxColumnFechaEnvioDiplomaAlumnoCurso.Index).Value, String.Empty)) = "No" Then
                    myDataGridViewRow.Cells(uxColumnFechaEnvioDiplomaAlumnoCurso.Index).Style.BackColor = Color.LightSalmon
                Else
                    myDataGridViewRow.Cells(uxColumnFechaEnvioDiplomaAlumnoCurso.Index).Style.BackColor = Color.LightGreen
                End If

                ' Pintamos el color de fondo de los botones que indican el estado de los archivos
                For i As Integer = iColumnaAlumno To uxgrdAlumnos.ColumnCount - 1
                    If (CStr(uxgrdAlumnos.Columns(i).Tag) <> "0") And _
                        (Not uxgrdAlumnos.Columns(i).Equals(uxColumnVerDocumentacionAlumno)) Then
                        Call PintarCeldaDocumentacion(myDataGridViewRow.Cells(i))
                    End If
                Next


            Next
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
    '*============================================================================================================================================
    'Funcion: PintaGridDocentes
    'Fecha Creacion: 11 de junio de 2010
    'Fecha Modificacion:
    'DESCRIPCION: Los docentes no pudieron tener color en la letra por lo que se pinta el fondo del campo de documentaciones del Docente.
    '*============================================================================================================================================
    Private Sub PintaGridDocentes()
        ' Teacher rows get no font colours; only their documentation cells are painted.
        Try
            ' Skipped while bCargando is True, like the other painting methods.
            If bCargando = True Then Exit Sub

            Dim myDataGridViewRow As System.Windows.Forms.DataGridViewRow
            For Each myDataGridViewRow In Me.uxgrdDocentes.Rows

                ' Pintamos el color de fondo de los botones que indican el estado de los archivos
                For i As Integer = iColumnaDocente To uxgrdDocentes.ColumnCount - 1
                    If (CStr(uxgrdDocentes.Columns(i).Tag) <> "0") And _
                        (Not uxgrdDocentes.Columns(i).Equals(uxColumnVerDocumentacionDocente)) Then
                        Call PintarCeldaDocumentacion(myDataGridViewRow.Cells(i))
                    End If
                Next

            Next
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    '*============================================================================================================================================
    'Funcion: PintaGridEmpresas
    'Fecha Creacion: 11 de junio de 2010
    'FEcha Modificacion:
    'DESCRIPCION: Las empresas no pueden tener color en la letra solo en el fondo de la celda
    '*============================================================================================================================================
    Private Sub PintaGridEmpresas()
        ' Company rows are painted the same way as teacher rows: only the documentation cells from
        ' iColumnaEmpresa onward.
        Try
            If bCargando = True Then Exit Sub

            Dim myDataGridViewRow As System.Windows.Forms.DataGridViewRow
            For Each myDataGridViewRow In Me.uxgrdEmpresas.Rows

                ' Pintamos el color de fondo de los botones que indican el estado de los archivos
                For i As Integer = iColumnaEmpresa To uxgrdEmpresas.ColumnCount - 1
                    If (CStr(uxgrdEmpresas.Columns(i).Tag) <> "0") And _
                        (Not uxgrdEmpresas.Columns(i).Equals(uxColumnVerDocumentacionEmpresa)) Then
                        Call PintarCeldaDocumentacion(myDataGridViewRow.Cells(i))
                    End If
                Next

            Next
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    '*============================================================================================================================================
    'Funcion: PintaGridCursos
    'Fecha Creacion: 11 de junio de 2010
    'Fecha Modificacion:15 de noviembre de 2011
    'DESCRIPCION: Se pinta el color de la letra del estado segun una serie de restricciones y el fondo de los campos de documentacion
    '*============================================================================================================================================
    Private Sub PintaGridCursos()
        ' Sets the state cell's font colour from the S20 exit date, the annex 1 flag, the plan
        ' type and the S20 record count, then paints the documentation cells.
        Try
            If bCargando = True Then Exit Sub

            Dim myDataGridViewRow As System.Windows.Forms.DataGridViewRow
            For Each myDataGridViewRow In Me.uxgrdCurso.Rows

                'CAMBIO EN EL ORDEN DEL FONDO DE LA CELDA Y LA LETRA, COMO LOS SUPERVISORES NO SE FIJABAN Y ADEMAS EL TIPO DE PLAN HA CAMBIADO PARA LOS PLANES OBLIGATORIOS

                If CStr(IsNull(myDataGridViewRow.Cells(uxColumnFechaSalidaS20.Index).Value, String.Empty)) = String.Empty And CInt(myDataGridViewRow.Cells(uxColumnEnvioAnexo1.Index).Value) = 0 And CInt(myDataGridViewRow.Cells(uxColumnnumregistros20.Index).Value) = 0 Then
                    myDataGridViewRow.Cells(uxColumnEstado.Index).Style.ForeColor = Color.Red
                ElseIf CStr(IsNull(myDataGridViewRow.Cells(uxColumnFechaSalidaS20.Index).Value, String.Empty)) <> String.Empty And (CInt(myDataGridViewRow.Cells(uxColumnEnvioAnexo1.Index).Value) = 1 Or (CInt(myDataGridViewRow.Cells(uxColumnEnvioAnexo1.Index).Value) = 0 And CInt(myDataGridViewRow.Cells(uxColumnTipoPlan.Index).Value) = 2)) And CInt(myDataGridViewRow.Cells(uxColumnnumregistros20.Index).Value) = 1 Then
                    myDataGridViewRow.Cells(uxColumnEstado.Index).Style.ForeColor = Color.Tomato
                ElseIf CStr(IsNull(myDataGridViewRow.Cells(uxColumnFechaSalidaS20.Index).Value, String.Empty)) <> String.Empty Or (CInt(myDataGridViewRow.Cells(uxColumnEnvioAnexo1.Index).Value) = 1 Or (CInt(myDataGridViewRow.Cells(uxColumnEnvioAnexo1.Index).Value) = 0 And CInt(myDataGridViewRow.Cells(uxColumnTipoPlan.Index).Value) = 2)) And CInt(myDataGridViewRow.Cells(uxColumnnumregistros20.Index).Value) = 1 Then
                    myDataGridViewRow.Cells(uxColumnEstado.Index).Style.ForeColor = Color.DarkGreen
                End If

                ' Pintamos el color de fondo de los botones que indican el estado de los archivos
                For i As Integer = iColumnaCurso To uxgrdCurso.ColumnCount - 1
                    If (CStr(uxgrdCurso.Columns(i).Tag) <> "0") And _
                        (Not uxgrdCurso.Columns(i).Equals(uxColumnVerDocumentacionCurso)) Then
                        Call PintarCeldaDocumentacion(myDataGridViewRow.Cells(i))
                    End If
                Next

            Next
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Teacher colours are reapplied after a sort or after the grid menu changes the view.
    ''' </summary>
    Private Sub uxgrdDocentes_OrdenacionYFiltrado(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxgrdDocentes.Sorted, uxMenuGridDocentes.VistaModificada
        PintaGridDocentes()
    End Sub

    ''' <summary>
    ''' Company colours are reapplied after a sort or after a view change from the menu.
    ''' </summary>
    Private Sub uxgrdEmpresas_OrdenacionYFiltrado(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxgrdEmpresas.Sorted, uxMenuGridEmpresas.VistaModificada
        PintaGridEmpresas()
    End Sub

    ''' <summary>
    ''' Acts only when the assigned-files panel exists and is visible.
    ''' </summary>
    Private Sub uxgrdAlumnos_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxgrdAlumnos.RowEnter
        Try
            If (myPanelArchivosAsignados IsNot Nothing) AndAlso (myPanelArchivosAsignados.Visible = True) Then
                If uxgrdAlumnos.Rows.Count > 0 Then
                    ' Acts only when the entered row index is below RowCount.
                    If e.RowIndex < uxgrdAlumnos.RowCount Then
                        ' If no module-specific value column is set, the id list is built from
                        ' NombreIdRegistro. Either way, the list is joined with commas over the
                        ' grid's rows through CreaListaEnteros.
                        If CStr(IsNullOrNothing(myInformacionArchivos.NombreValorModuloArchivos, String.Empty)) = String.Empty Then
                            myPanelArchivosAsignados.CadenaIdsPropietarios = CreaListaEnteros(uxgrdAlumnos, NombreIdRegistro, ",", True)
                        Else
                            myPanelArchivosAsignados.CadenaIdsPropietarios = CreaListaEnteros(uxgrdAlumnos, myInformacionArchivos.NombreValorModuloArchivos, ",", True)
                        End If

                        ' The owner-name list falls back to NombreMostrarModoSeleccion in the same
                        ' way when no module display column is set.
                        If CStr(IsNullOrNothing(myInformacionArchivos.NombreMostrarModuloArchivos, String.Empty)) = String.Empty Then
                            myPanelArchivosAsignados.CadenaNombresPropietarios = CreaListaEnteros(uxgrdAlumnos, NombreMostrarModoSeleccion, ",", True)
                        Else
                            myPanelArchivosAsignados.CadenaNombresPropietarios = CreaListaEnteros(uxgrdAlumnos, myInformacionArchivos.NombreMostrarModuloArchivos, ",", True)
                        End If

                        ' The panel also receives the file-form property list held in
                        ' myInformacionArchivos.
                        myPanelArchivosAsignados.ListaPropiedadesArchivosForm = myInformacionArchivos.ListaPropiedadesArchivoForm
                    End If
                End If
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Student colours are reapplied after a sort or after a view change from the menu.
    ''' </summary>
    Private Sub uxgrdAlumnos_OrdenacionYFiltrado(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxMenuGridAlumnos.VistaModificada, uxgrdAlumnos.Sorted
        PintaGridAlumnos()
    End Sub

    ''' <summary>
    ''' Course state colours and documentation cells are reapplied after a sort or after a view
    ''' change from the menu.
    ''' </summary>
    Private Sub uxgrdCurso_OrdenacionYFiltrado(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxgrdCurso.Sorted, uxMenuGridCurso.VistaModificada
        PintaGridCursos()
    End Sub

End Class
