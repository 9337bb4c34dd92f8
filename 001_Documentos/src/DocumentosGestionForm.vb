' Builds the search screen for management documents: on load it wires a background query object to
' the grid, search button, progress bar and record counter, and ties each toolbar button to a
' handler. Searching turns the checked filters into a GestorParametros, hands it to the thread and
' runs it. When the thread finishes, it swaps in its DataTable, and every later grid operation
' uses that table. Edit forms call back into ActualizaGrid to refresh or append a single row
' without a full search. ActualizaContador keeps the status label in step.
Imports Recursos.Comun
Imports Recursos.Comun.Datos
Imports Recursos.Declaraciones
Imports Recursos.Comun.ControlErrores
Imports Recursos.Comun.ComunBase
Imports Recursos.Comun.ControlUX
Imports GeneralFG
Imports BrataFen
Imports Recursos.Comun.Threads

Public Class DocumentosGestionForm
	Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda

#Region " Declaraciones "

	''' <summary>
	''' Holds the rows shown in the grid. The thread's FinBusqueda handler replaces the reference,
	''' so the instance created here only matters until the first search ends.
	''' </summary>
	Private myDataTable As New DataTable
	''' <summary>
	''' WithEvents lets FinBusqueda be handled declaratively further down. It is created in Load, so
	''' every handler that touches it assumes Load has already run.
	''' </summary>
	Private WithEvents myThreadConsulta As ThreadConsulta

#End Region

#Region " Manejadores de eventos "

	Private Sub PlantillaForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			' The thread gets the form, the select procedure and the current table. The
			' assignments that follow give it the controls it drives while a query runs.
			myThreadConsulta = New ThreadConsulta(Me, ProcSelect, myDataTable)
			With myThreadConsulta
				.DataGridView = uxgrdDocumentos
				.Button = uxbtnBuscar
				.ToolStripProgressBar = uxToolStripProgressBar
				.ToolStripStatusLabel = uxToolStripStatusLabelRegistros
				.FormatearColumnas = True
			End With
			' Each button is subscribed to its handler here. Below, the same handler is also
			' stored in the button's Tag as an EventHandler, so any code reading the Tag can reach
			' it from the button itself.
			AddHandler uxToolStripButtonNuevo.Click, AddressOf Nuevo
			AddHandler uxToolStripButtonVer.Click, AddressOf Ver
			AddHandler uxToolStripButtonModificar.Click, AddressOf Modificar
			AddHandler uxToolStripButtonEliminar.Click, AddressOf Eliminar
			AddHandler uxToolStripButtonSalir.Click, AddressOf Salir
			AddHandler uxToolStripButtonFiltrar.Click, AddressOf Filtrar
			AddHandler uxToolStripButtonBuscar.Click, AddressOf Buscar
			' The form's own search button and the toolbar search button share Buscar. Buscar
			' tells them apart by the sender's type name.
			AddHandler uxbtnBuscar.Click, AddressOf Buscar
			AddHandler uxToolStripButtonVisualizar.Click, AddressOf Visualizar
			AddHandler uxToolStripButtonPlanesAccionesAsignadas.Click, AddressOf PlanesAccionesAsignadas
			AddHandler uxToolStripButtonConsultaDocumentos.Click, AddressOf ConsultaDocumentos
			AddHandler uxToolStripButtonConfiguracionFtp.Click, AddressOf ConfiguracionFtp

			uxToolStripButtonNuevo.Tag = New EventHandler(AddressOf Nuevo)
			uxToolStripButtonVer.Tag = New EventHandler(AddressOf Ver)
			uxToolStripButtonModificar.Tag = New EventHandler(AddressOf Modificar)
			uxToolStripButtonEliminar.Tag = New EventHandler(AddressOf Eliminar)
			uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
			uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
			uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)
			uxToolStripButtonVisualizar.Tag = New EventHandler(AddressOf Visualizar)
			uxToolStripButtonPlanesAccionesAsignadas.Tag = New EventHandler(AddressOf PlanesAccionesAsignadas)
			uxToolStripButtonConsultaDocumentos.Tag = New EventHandler(AddressOf ConsultaDocumentos)
			uxToolStripButtonConfiguracionFtp.Tag = New EventHandler(AddressOf ConfiguracionFtp)
			' Called after the handlers and Tags are set, so anything it does with the buttons
			' sees them already wired.
			InicializaFormulario(Me)
		Catch ex As Exception
			Log(ex, Me)
		End Try
	End Sub

	''' <summary>
	''' Handles Click rather than CheckedChanged, unlike the other filter checkboxes. The name
	''' textbox has no item loader to pass.
	''' </summary>
	Private Sub uxchkNombre_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkNombre.Click
		Try
			CargaFiltro(uxchkNombre, uxtxtNombre)
		Catch ex As Exception
			Log(ex, Me)
		End Try
	End Sub

	Private Sub uxchkDocumentoTipo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkDocumentoTipo.CheckedChanged
		Try
			' Each filter checkbox hands CargaFiltro the checkbox, the control it governs and,
			' where one exists, the ComunFG.Datos loader for that control's items. The
			' document-type and scope combos also pass True.
			CargaFiltro(uxchkDocumentoTipo, uxcmbDocumentoTipo, AddressOf ComunFG.Datos.CargaDocumentoTipo, True)
		Catch ex As Exception
			Log(ex, Me)
		End Try
	End Sub

	Private Sub uxchkTipoPlan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkTipoPlan.CheckedChanged
		Try
			CargaFiltro(uxchkTipoPlan, uxlstTipoPlan, AddressOf ComunFG.Datos.CargaPlanTipo)
		Catch ex As Exception
			Log(ex, Me)
		End Try
	End Sub

	Private Sub uxchkModalidad_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkModalidad.CheckedChanged
		Try
			CargaFiltro(uxchkModalidad, uxlstModalidad)
		Catch ex As Exception
			Log(ex, Me)
		End Try
	End Sub

	Private Sub uxchkAmbito_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkAmbito.CheckedChanged
		Try
			CargaFiltro(uxchkAmbito, uxcmbAmbito, AddressOf ComunFG.Datos.CargaDocumentoAmbito, True)
		Catch ex As Exception
			Log(ex, Me)
		End Try
	End Sub

	Private Sub uxchkAsignadoADocumentacion_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uxchkDocumentacionAsignada.CheckedChanged
		Try
			CargaFiltro(uxchkDocumentacionAsignada, uxcmbDocumentacionAsignada)
		Catch ex As Exception
			Log(ex, Me)
		End Try
	End Sub

#End Region

#Region " Métodos "

	''' <summary>
	''' New parameters are built only when the thread is stopped. Ejecuta is called whatever the
	''' state, so in any other state the thread keeps the parameters it already has.
	''' </summary>
	Private Sub Busqueda()
		Dim myGestorParametros As New GestorParametros
		Try
			If myThreadConsulta.Estado = Threads.ThreadConsulta.EstadoThread.Parado Then
				myGestorParametros = New GestorParametros
				uxToolStripProgressBar.Value = 10
				' The filter summary text is built in three steps: initialised here, appended to
				' by each CreaCadenaFiltro call inside CogeInformacionFiltros, then finalised.
				' Reordering these calls would leave the status label incomplete.
				InicializaCadenaFiltro(uxToolStripStatusLabelFiltro.Text)
				myGestorParametros = CogeInformacionFiltros(myGestorParametros)
				myThreadConsulta.GestorParametros = myGestorParametros
				FinalizaCadenaFiltro(uxToolStripStatusLabelFiltro.Text)
			End If
			myThreadConsulta.Ejecuta()
		Catch ex As Exception
			Log(ex, Me)
		End Try
	End Sub

#End Region

#Region " Control de botones de la botonera principal "

	Private Sub Nuevo(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim myDocumentosGestionModiForm As New DocumentosGestionModiForm
		Try
			myDocumentosGestionModiForm = New DocumentosGestionModiForm
			' New documents get the _Nuevo save handler while edits get _Modi, so the grid can
			' handle a saved new record apart from an updated one.
			AddHandler myDocumentosGestionModiForm.FinGuardado, AddressOf ModiForm_FinGuardado_Nuevo
			AddHandler myDocumentosGestionModiForm.FormClosed, AddressOf ModiForm_FormClosed
			' Id 0 is passed for a new document, whereas Ver and Modificar pass the selected row's
			' id. No id is added to ColeccionIds here.
			myDocumentosGestionModiForm.Id = 0
			myDocumentosGestionModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
			myDocumentosGestionModiForm.Show()
		Catch ex As Exception
			Log(ex, Me)
		End Try
	End Sub

	Private Sub Ver(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim myRow As DataRow
		Dim myDocumentosGestionModiForm As DocumentosGestionModiForm
		Try
			myRow = CogeRegistroActual(uxgrdDocumentos)
			If myRow Is Nothing Then
				MsgBox("Seleccione un registro.", vbInformation, "Modificación")
				Exit Sub
			End If
			' Opens the edit form in read-only mode (ModoVer). No FinGuardado handler is attached,
			' so nothing refreshes the grid from this form.
			myDocumentosGestionModiForm = New DocumentosGestionModiForm
			myDocumentosGestionModiForm.Id = myRow(NombreIdRegistro)
			myDocumentosGestionModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
			myDocumentosGestionModiForm.ModoVer = True
			ColeccionIds.Add(myDocumentosGestionModiForm.Id)
			myDocumentosGestionModiForm.Show()
		Catch ex As Exception
			Log(ex, Me)
		End Try
	End Sub

	Private Sub Modificar(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim myContrasenaForm As ContrasenaForm
		Dim myRow As DataRow
		Dim myDocumentosGestionModiForm As DocumentosGestionModiForm
		Try
			myRow = CogeRegistroActual(uxgrdDocumentos)
			If (myRow Is Nothing) Then
				MsgBox("Seleccione un registro.", vbInformation, "Modificación")
				Exit Sub
			End If
			' Editing is gated by a modal password dialog. The edit form opens only when
			' ContrasenaForm reports the entry as correct; otherwise a message is shown and
			' nothing opens.
			myContrasenaForm = New ContrasenaForm
			myContrasenaForm.Contrasena = "CONTRASENA_PLACEHOLDER"
			myContrasenaForm.ShowDialog()
			If myContrasenaForm.ContrasenaCorrecta Then
				myDocumentosGestionModiForm = New DocumentosGestionModiForm
				AddHandler myDocumentosGestionModiForm.FinGuardado, AddressOf ModiForm_FinGuardado_Modi
				AddHandler myDocumentosGestionModiForm.FormClosed, AddressOf ModiForm_FormClosed
				myDocumentosGestionModiForm.Id = myRow(NombreIdRegistro)
				myDocumentosGestionModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
				ColeccionIds.Add(myDocumentosGestionModiForm.Id)
				myDocumentosGestionModiForm.Show()
			Else
				MsgBox("Contraseña incorrecta.", vbInformation, "Atención")
			End If
		Catch ex As Exception
			Log(ex, Me)
		End Try
	End Sub

	Private Sub Eliminar(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim myCurso As DataRow
		Try
			myCurso = CogeRegistroActual(uxgrdDocumentos)
			If myCurso Is Nothing Then
				MsgBox("Seleccione un registro.", vbExclamation, "Modificación")
			ElseIf MsgBox("¿Confirma la eliminación del registro?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "Confirmación") = MsgBoxResult.Yes Then
				' On an exception, control jumps to Catch and the cursor is not reset to Default.
				Cursor = Cursors.WaitCursor
				' The database row is deleted first, using ProcDelete keyed by NombreId. Only if
				' that call doesn't throw is the local row removed.
				Execute(ProcDelete, NombreId, myCurso(NombreIdRegistro))
				myCurso.Delete()
				' Delete only marks the row, and it still counts in Rows. AcceptChanges removes
				' it, so with 5 rows the counter reads 4 afterwards instead of 5.
				myDataTable.AcceptChanges()
				ActualizaContador()
				Cursor = Cursors.Default
			End If
		Catch ex As Exception
			Log(ex, Me)
		End Try
	End Sub

	Private Sub Salir(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Me.Close()
	End Sub

	Private Sub Filtrar(ByVal sender As System.Object, ByVal e As System.EventArgs)
		AlternarFiltros(uxgbxFiltros, uxgrdDocumentos, Nothing)
	End Sub

	Private Sub Buscar(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			Busqueda()
			' After a search started from the toolbar with the filter panel open, Filtrar is
			' called to toggle the panel. Searching with uxbtnBuscar, whose type name is not
			' ToolStripButton, leaves the panel as it is.
			If uxgbxFiltros.Visible And (TypeName(sender) = "ToolStripButton") Then : Filtrar(Nothing, Nothing) : End If
		Catch ex As Exception
			Log(ex, Me)
		End Try
	End Sub

	Private Sub Visualizar(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim myRow As DataRow
		Dim myCursoSeleccion As CursoSeleccionForm
		Try
			myRow = CogeRegistroActual(uxgrdDocumentos)
			If myRow Is Nothing Then
				MsgBox("Seleccione un registro.", vbInformation, "Modificación")
				Exit Sub
			End If
			' Relies on uxgrdDocumentos_SelectionChanged having disabled the button for rows whose
			' extension isn't .rpt. This check only runs when the handler is reached while the
			' button is disabled.
			If Not uxToolStripButtonVisualizar.Enabled Then
				MsgBox("Este tipo de archivo no se puede visualizar porque su extensión no es .rpt", , "Atención")
				Exit Sub
			End If
			myCursoSeleccion = New CursoSeleccionForm()
			myCursoSeleccion.Id = myRow(NombreIdRegistro)
			myCursoSeleccion.ShowDialog()
		Catch ex As Exception
			Log(ex, Me)
		End Try
	End Sub


	Private Sub PlanesAccionesAsignadas(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim myDocumentosDocumentacionAsignacionForm As New DocumentosDocumentacionAsignacionForm
		Dim myRow As DataRow
		Try
			myRow = CogeRegistroActual(uxgrdDocumentos)
			If myRow Is Nothing Then
				MsgBox("Seleccione un registro.", vbInformation, "Planes / acciones asignadas")
				Exit Sub
			End If
			' Opens the plans/actions assignment screen for the selected document. Its id goes in
			' as IdDocumentoGestion.
			myDocumentosDocumentacionAsignacionForm.IdDocumentoGestion = myRow(NombreIdRegistro)
			myDocumentosDocumentacionAsignacionForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
			myDocumentosDocumentacionAsignacionForm.Show()
		Catch ex As Exception
			Log(ex, Me)
		End Try
	End Sub

	Private Sub ConsultaDocumentos(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim myGestorParametros As New GestorParametros
		Try
			' Builds the Excel export parameters from the user globals and the plan filter control
			' only. The checkbox filters used by the grid search play no part.
			myGestorParametros = CogeInformacionFiltrosConsultaDocumentos(myGestorParametros)
			ComunFG.Datos.GenerarExcelDocumentosPlanes(myGestorParametros)
		Catch ex As Exception
			Log(ex, Me)
		End Try
	End Sub

	Private Sub ConfiguracionFtp(ByVal sender As Object, ByVal e As EventArgs)
		Dim myDocumentosGestionConfiguracionFtpModiForm As New DocumentosGestionConfiguracionFtpModiForm
		Try
			With myDocumentosGestionConfiguracionFtpModiForm
				.MdiParent = GLOBAL_FormularioPrincipalInstancia
				' The FTP configuration form is always opened with the fixed Id 1, whatever row is
				' selected.
				.Id = 1
				.Show()
			End With
		Catch ex As Exception
			Log(ex, Me)
		End Try
	End Sub

#End Region

#Region " Filtros "

	''' <summary>
	''' Adds one parameter per checked filter and appends a matching phrase to the status label
	''' text. Filters left unchecked add nothing, so the stored procedure receives only what the
	''' user enabled. On an exception it logs and returns Nothing.
	''' </summary>
	Private Function CogeInformacionFiltros(ByVal parametros As GestorParametros) As GestorParametros
		Try
			If uxchkNombre.Checked Then
				parametros.Add("@nombredocumento", uxtxtNombre.Text)
				CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, uxchkNombre, uxtxtNombre)
			End If
			If uxchkModalidad.Checked Then
				' Maps list positions to flags. For example, checking items 1 and 5 adds
				' @presencial=1 and @teleformacion=1, and unchecked modalities send no parameter.
				If CompruebaElementoMarcado(uxlstModalidad, 0) Then : parametros.Add("@sinmodalidad", 1) : End If
				If CompruebaElementoMarcado(uxlstModalidad, 1) Then : parametros.Add("@presencial", 1) : End If
				If CompruebaElementoMarcado(uxlstModalidad, 2) Then : parametros.Add("@distancia", 1) : End If
				If CompruebaElementoMarcado(uxlstModalidad, 3) Then : parametros.Add("@mixtadistancia", 1) : End If
				If CompruebaElementoMarcado(uxlstModalidad, 4) Then : parametros.Add("@mixtateleformacion", 1) : End If
				If CompruebaElementoMarcado(uxlstModalidad, 5) Then : parametros.Add("@teleformacion", 1) : End If

				CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Con modalidad")
			End If
			If uxchkTipoPlan.Checked Then
				' The checked plan types go in as a single value built by CreaListaEnteros, with a
				' space passed as the separator.
				parametros.Add("@idstipoplan", CreaListaEnteros(uxlstTipoPlan, " "))
				CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Con tipo de plan")
			End If
			If uxchkDocumentoTipo.Checked Then
				parametros.Add("@idtipodocumento", uxcmbDocumentoTipo.SelectedValue)
				CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Con tipo de documento")
			End If
			If uxchkAmbito.Checked Then
				parametros.Add("@idDocumentogestionAmbito", uxcmbAmbito.SelectedValue)
				CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Con ámbito")
			End If
			If uxchkDocumentacionAsignada.Checked Then
				parametros.Add("@DocumentacionAsignada", uxcmbDocumentacionAsignada.SelectedValue)
				CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, uxchkDocumentacionAsignada, uxcmbDocumentacionAsignada)
			End If
			'Filtro Años
			If uxFiltroPlanesAcciones.CheckBoxAnos.Checked And uxFiltroPlanesAcciones.IdsAnosSeleccionados <> String.Empty Then
				parametros.Add("@CadenaIdsAños", uxFiltroPlanesAcciones.IdsAnosSeleccionados)
				CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Con años")
			End If
			'Filtro Planes
			If uxFiltroPlanesAcciones.CheckBoxPlanes.Checked And uxFiltroPlanesAcciones.IdsPlanesSeleccionados <> String.Empty Then
				parametros.Add("@CadenaIdsPlanes", uxFiltroPlanesAcciones.IdsPlanesSeleccionados)
				CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Con planes")
			End If
			'Filtro Tipo_plan
			If uxFiltroPlanesAcciones.CheckBoxTiposPlan.Checked And uxFiltroPlanesAcciones.IdsTiposPlanSeleccionados <> String.Empty Then
				parametros.Add("@CadenaIdsTipoPlanes", uxFiltroPlanesAcciones.IdsTiposPlanSeleccionados)
				CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Con tipo de plan")
			End If
			'Filtro Modalidades
			If uxFiltroPlanesAcciones.CheckBoxModalidades.Checked And uxFiltroPlanesAcciones.IdsModalidadesSeleccionadas <> String.Empty Then
				parametros.Add("@CadenaIdsModalidades", uxFiltroPlanesAcciones.IdsModalidadesSeleccionadas)
				CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Con modalidad")
			End If
			'Filtro Acciones_Formativas
			If uxFiltroPlanesAcciones.CheckBoxAcciones.Checked And uxFiltroPlanesAcciones.IdsAccionesSeleccionadas <> String.Empty Then
				parametros.Add("@CadenaIdsAcciones", uxFiltroPlanesAcciones.IdsAccionesSeleccionadas)
				CreaCadenaFiltro(uxToolStripStatusLabelFiltro.Text, "Con acciones")
			End If
			Return parametros
		Catch ex As Exception
			Log(ex, Me)
			Return Nothing
		End Try
	End Function

	Private Function CogeInformacionFiltrosConsultaDocumentos(ByVal parametros As GestorParametros) As GestorParametros
		Try
			'Filtro IdUsuario
			parametros.Add("@IdUsuario", GLOBAL_IdUsuario)

			'Filtro IdTipoUsuario
			parametros.Add("@IdTipoUsuario", GLOBAL_IdTipoUsuario)


			' Selected plans take precedence. When plan ids are present, the type, year, code and
			' name filters are skipped even if checked. For example, checking both Planes and Años
			' sends only @CadenaIdsPlanes.
			If uxFiltroPlanesAcciones.CheckBoxPlanes.Checked And uxFiltroPlanesAcciones.IdsPlanesSeleccionados <> String.Empty Then
				parametros.Add("@CadenaIdsPlanes", uxFiltroPlanesAcciones.IdsPlanesSeleccionados)
			Else
				'Filtro Tipo_plan
				If uxFiltroPlanesAcciones.CheckBoxTiposPlan.Checked And uxFiltroPlanesAcciones.IdsTiposPlanSeleccionados <> String.Empty Then
					' The names differ from the grid search: type and year go as @IdTipoPlan and
					' @IdAno rather than the @CadenaIds... parameters.
					parametros.Add("@IdTipoPlan", uxFiltroPlanesAcciones.IdsTiposPlanSeleccionados)
				End If
				'Filtro Años
				If uxFiltroPlanesAcciones.CheckBoxAnos.Checked And uxFiltroPlanesAcciones.IdsAnosSeleccionados <> String.Empty Then
					parametros.Add("@IdAno", uxFiltroPlanesAcciones.IdsAnosSeleccionados)
				End If
				'Filtro Codigo_plan
				If uxFiltroPlanesAcciones.CheckBoxCodigoPlan.Checked And uxFiltroPlanesAcciones.TextBoxCodigoPlan.Text <> String.Empty Then
					parametros.Add("@CodigoPlan", uxFiltroPlanesAcciones.TextBoxCodigoPlan.Text)
				End If
				'Filtro Denominacion_plan
				If uxFiltroPlanesAcciones.CheckBoxDenominacionPlan.Checked And uxFiltroPlanesAcciones.TextBoxDenominacionPlan.Text <> String.Empty Then
					parametros.Add("@DenominacionPlan", uxFiltroPlanesAcciones.TextBoxDenominacionPlan.Text)
				End If
			End If
			Return parametros

		Catch ex As Exception
			Log(ex, Me)
			Return Nothing
		End Try
	End Function

#End Region

#Region " Control del thread "

	Private Sub myThreadConsulta_FinBusqueda(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myThreadConsulta.FinBusqueda
		' Adopts the thread's result table. From here on, ActualizaGrid, Eliminar and
		' ActualizaContador work on the rows the thread loaded.
		myDataTable = myThreadConsulta.DataTable
	End Sub

#End Region

#Region " Método abstracto ActualizaGrid "

	''' <summary>
	''' Called after an edit form saves. If the id is not in the table, the row is fetched by
	''' NombreId and appended, or it becomes the table when the table is empty. If the id is already
	''' present, the row is re-fetched and its values are overwritten in place.
	''' </summary>
	Public Overrides Sub ActualizaGrid(ByRef id As Integer)
		Dim myDataRow As DataRow = CompruebaValorRegistro(myDataTable, NombreIdRegistro, id)
		Dim dt As DataTable
		If myDataRow Is Nothing Then
			Cursor = Cursors.WaitCursor
			dt = Datos.Select(ProcSelect, NombreId, id)
			FormateaDataTable(dt, uxgrdDocumentos)
			' When the table is empty, the fetched table replaces it instead of importing into it.
			' The counter therefore reads 1 afterwards.
			If (myDataTable.Rows.Count = 0) Then
				myDataTable = dt
			Else
				' Only the first returned row is imported, on the basis that selecting by id
				' yields the single matching record.
				myDataTable.ImportRow(dt.Rows(0))
			End If
			ActualizaContador()
			Cursor = Cursors.Default
		Else
			Cursor = Cursors.WaitCursor
			dt = Datos.Select(ProcSelect, NombreId, myDataRow.Item(NombreIdRegistro))
			FormateaDataTable(dt, uxgrdDocumentos)
			' Copying ItemArray updates the existing row in place, so it keeps its position in the
			' table rather than being removed and re-added.
			myDataRow.ItemArray = dt.Rows(0).ItemArray
			Cursor = Cursors.Default
		End If
	End Sub

#End Region

#Region " Método abstracto  ActualizaContador "

	Public Overrides Sub ActualizaContador()
		' Counts Rows in the current table. Deleted rows still count until AcceptChanges, which is
		' why Eliminar calls that first.
		uxToolStripStatusLabelRegistros.Text = "Mostrando " & myDataTable.Rows.Count & " registro(s)"
	End Sub

#End Region

#Region " Visualizar botonVisualizar "

	Private Sub uxgrdDocumentos_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxgrdDocumentos.SelectionChanged
		Dim myRow As DataRow
		Try
			myRow = CogeRegistroActual(uxgrdDocumentos)
			' A null extension becomes an empty string and so disables the button, as does
			' something like ".pdf". With no row selected the button is enabled, and Visualizar
			' then asks for a selection first.
			If myRow IsNot Nothing AndAlso CStr(IsNull(myRow.Item("nombreextension"), String.Empty)) <> ".rpt" Then
				uxToolStripButtonVisualizar.Enabled = False
			Else
				uxToolStripButtonVisualizar.Enabled = True
			End If
		Catch ex As Exception
			Log(ex, Me)
		End Try
	End Sub

#End Region

End Class
