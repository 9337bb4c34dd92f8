' Search form for course required-documentation records. On load it wires a ThreadConsulta worker
' to the grid, search button, progress bar and status label, and binds the toolbar buttons to
' their handlers. Busqueda turns the checked filters into a GestorParametros and runs the worker.
' FinBusqueda takes the worker's table into myDataTable and shades the rows. Edit and view forms
' opened from the grid are tracked in ColeccionIds, and ActualizaGrid refreshes or adds a single
' row by id. Rows whose AsignadaAPlanOAccion is 1 are shaded and cannot be modified or deleted.
Imports Recursos.Declaraciones
Imports Recursos.Comun
Imports Recursos.Comun.Constantes
Imports Recursos.Comun.Datos
Imports Recursos.Comun.ControlUX
Imports Recursos.Comun.ControlErrores
Imports Recursos.Comun.Threads
Imports BrataFen.ComunFG
Imports BrataFen.Declaraciones
Imports Recursos

Public Class DocumentacionNecesariaCursoForm
    Inherits Recursos.Comun.ControlUX.GalvaraFormBusqueda
#Region "Atributos"
    ''' <summary>
    ''' Current result set behind the grid. FinBusqueda replaces it wholesale, and ActualizaGrid
    ''' replaces it when empty or adds to it. Eliminar removes rows from it, and ActualizaContador
    ''' reports its row count.
    ''' </summary>
    Private myDataTable As New DataTable
    ''' <summary>
    ''' Declared WithEvents so that ThreadConsulta_FinBusqueda can bind to its FinBusqueda event
    ''' with a Handles clause.
    ''' </summary>
    Private WithEvents myThreadConsulta As ThreadConsulta
    Private WithEvents myModiForm As DocumentacionUbicacionModiForm
#End Region

#Region "Controles de Intefaz de Usuario"
#End Region

#Region "Métodos"

    ''' <summary>
    ''' Constructor
    ''' 
    ''' </summary>
    ''' <remarks>
    ''' 
    ''' </remarks>
    Public Sub New()
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

#End Region

#Region "Métodos evento"

    ''' <summary>
    ''' Cargar el formulario
    ''' </summary>
    ''' <remarks>
    ''' 1.- Inicializa formulario y variables
    ''' 2.- Establece Asignación Eventos Formulario
    ''' 3.- Asigna tag's para las opciones con Procedimiento, con código de la misma
    ''' como funciona el fomulario de seguridad generico, por nombres de opciones
    ''' la única forma de diferenciar opciones iguales de proceos diferentes
    ''' </remarks>
    Private Sub PlantillaForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            'Establece las tareas asíncronas que contendrá el formulario
            myThreadConsulta = New ThreadConsulta(Me, ProcSelect, myDataTable)
            ' The worker is built with ProcSelect and myDataTable, then given the controls it
            ' drives while a search runs. FormatearColumnas is switched on so that it formats the
            ' grid columns.
            With myThreadConsulta
                .DataGridView = uxgrdDocumentacion
                .Button = uxBtnBuscar
                .ToolStripProgressBar = uxToolStripProgressBar
                .ToolStripStatusLabel = uxToolStripStatusLabelRegistros
                .FormatearColumnas = True
            End With

            'Asigna procediminetos evento a los botones de la botonería
            AddHandler uxToolStripButtonNuevo.Click, AddressOf Nuevo
            AddHandler uxToolStripButtonVer.Click, AddressOf Ver
            AddHandler uxToolStripButtonModificar.Click, AddressOf Modificar
            AddHandler uxToolStripButtonEliminar.Click, AddressOf Eliminar
            AddHandler uxToolStripButtonSalir.Click, AddressOf Salir
            AddHandler uxToolStripButtonFiltrar.Click, AddressOf Filtrar
            AddHandler uxToolStripButtonBuscar.Click, AddressOf Buscar
            ' Both the toolbar search button and uxBtnBuscar go to Buscar, which tells them apart
            ' by the sender's type name.
            AddHandler uxBtnBuscar.Click, AddressOf Buscar

            AddHandler uxToolStripButtonPlanesAccionesAsignadas.Click, AddressOf PlanesAccionesAsignadas
            AddHandler uxToolStripButtonConsultaDocumentacion.Click, AddressOf ConsultaDocumentacion
            AddHandler uxToolStripButtonDocumentacionMarcacionAutomatica.Click, AddressOf DocumentacionMarcacionAutomatica

            ' Fija los números de opción para los botones con Procedimiento
            uxToolStripButtonNuevo.Tag = New EventHandler(AddressOf Nuevo)
            ' Each Tag holds a delegate to the same handler attached to Click above, so code that
            ' reads a button's Tag can invoke that button's action directly.
            uxToolStripButtonVer.Tag = New EventHandler(AddressOf Ver)
            uxToolStripButtonModificar.Tag = New EventHandler(AddressOf Modificar)
            uxToolStripButtonEliminar.Tag = New EventHandler(AddressOf Eliminar)
            uxToolStripButtonSalir.Tag = New EventHandler(AddressOf Salir)
            uxToolStripButtonFiltrar.Tag = New EventHandler(AddressOf Filtrar)
            uxToolStripButtonBuscar.Tag = New EventHandler(AddressOf Buscar)

            ' The three buttons specific to this form get their delegates the same way as the
            ' generic ones.
            uxToolStripButtonPlanesAccionesAsignadas.Tag = New EventHandler(AddressOf PlanesAccionesAsignadas)
            uxToolStripButtonConsultaDocumentacion.Tag = New EventHandler(AddressOf ConsultaDocumentacion)
            uxToolStripButtonDocumentacionMarcacionAutomatica.Tag = New EventHandler(AddressOf DocumentacionMarcacionAutomatica)

            ' Llama al método genérico para inicializar el formulario principal
            InicializaFormulario(Me, VersionFormulario.Version10)

        Catch ex As Exception
            ' Errors are logged and not rethrown, so an exception partway through leaves the later
            ' handlers and the form initialisation undone.
            Log(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Carga los filtros
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub uxchkNombre_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkNombre.CheckedChanged
        Try
            ' CargaFiltro is called in three shapes across these handlers: with only the checkbox
            ' and control, with a loader delegate that fills the control, or with a False flag.
            CargaFiltro(uxchkNombre, uxtxtNombre)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub uxchkTipo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxchkTipo.CheckedChanged
        Try
            ' CargaDocumentacionNecesariaCusosTipos is passed as the loader that fills the type
            ' combo.
            CargaFiltro(uxchkTipo, uxcmbTipo, AddressOf CargaDocumentacionNecesariaCusosTipos)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
    Private Sub uxchkSolicitudVarios_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkSolicitudVarios.CheckedChanged
        Try
            CargaFiltro(uxchkSolicitudVarios, uxcmbSolicitadVarios, False)
        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub
    Private Sub uxchkTipoPlan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkTipoPlan.CheckedChanged
        Try
            ' CargaPlanTipo is passed as the loader that fills the plan-type list.
            CargaFiltro(uxchkTipoPlan, uxlstTipoPlan, AddressOf CargaPlanTipo)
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
    Private Sub uxchkAsignadaADocumento_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxchkAsignadaADocumento.CheckedChanged
        Try
            CargaFiltro(uxchkAsignadaADocumento, uxcmbAsignadaADocumento)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub Busqueda()
        Dim Parametros As New Recursos.Comun.Datos.GestorParametros
        Try
            ' Parameters are rebuilt only while the worker is stopped. Ejecuta below is called
            ' whatever the state, so a call made during a running search leaves the earlier
            ' parameters in place.
            If myThreadConsulta.Estado = ThreadConsulta.EstadoThread.Parado Then

                ' A new collection is created for each search, so filters unchecked since the last
                ' search are not sent again.
                Parametros = New GestorParametros ' Almacenará la serie de parámetros y sus valores correspondientes
                uxToolStripProgressBar.Value = 10
                With uxToolStripStatusLabelFiltro
                    ' The filter description in the status label is built step by step. It is
                    ' initialised here, extended for each active filter, and closed by
                    ' FinalizaCadenaFiltro once all filters have been read.
                    InicializaCadenaFiltro(.Text)
                    If uxchkNombre.Checked Then
                        Parametros.Add("@Nombre", uxtxtNombre.Text)
                        CreaCadenaFiltro(.Text, uxchkNombre, uxtxtNombre)
                    End If

                 

                    If uxchkTipo.Checked Then
                        Parametros.Add("@IdDocumentacionNecesariaCursoTipo", uxcmbTipo.SelectedValue)
                        CreaCadenaFiltro(.Text, uxchkTipo, uxcmbTipo)
                    End If

                    ' Ya no tiene sentido tener todos ya que el caso SinModalidad está relleno a null en server, si no especifica alguna modalidad
                    If uxchkModalidad.Checked Then
                        ' Positions 0 to 5 of the modality list each map to one flag parameter set
                        ' to 1, and unchecked positions add nothing. For example, checking
                        ' positions 1 and 5 sends @Presencial=1 and @Teleformacion=1 and no other
                        ' modality flag.
                        If CompruebaElementoMarcado(uxlstModalidad, 0) Then
                            Parametros.Add("@SinModalidad", 1)
                        End If
                        If CompruebaElementoMarcado(uxlstModalidad, 1) Then
                            Parametros.Add("@Presencial", 1)
                        End If
                        If CompruebaElementoMarcado(uxlstModalidad, 2) Then
                            Parametros.Add("@Distancia", 1)
                        End If
                        If CompruebaElementoMarcado(uxlstModalidad, 3) Then
                            Parametros.Add("@MixtaDistancia", 1)
                        End If
                        If CompruebaElementoMarcado(uxlstModalidad, 4) Then
                            Parametros.Add("@MixtaTeleformacion", 1)
                        End If
                        If CompruebaElementoMarcado(uxlstModalidad, 5) Then
                            Parametros.Add("@Teleformacion", 1)
                        End If
                        CreaCadenaFiltro(.Text, "Con modalidad")
                    End If

                    If uxchkTipoPlan.Checked Then
                        ' CreaListaEnteros turns the checked entries of the plan-type list into
                        ' the value sent as @IdsTipoPlan.
                        Parametros.Add("@IdsTipoPlan", CreaListaEnteros(uxlstTipoPlan))
                        CreaCadenaFiltro(.Text, "Con tipo de plan")
                    End If

                    If uxchkSolicitudVarios.Checked Then
                        ' The selected index is sent, not a value. Choosing the second entry sends
                        ' 1, and choosing the first sends 0.
                        Parametros.Add("@SolicitudVarios", uxcmbSolicitadVarios.SelectedIndex)
                        CreaCadenaFiltro(.Text, "Con solicitud varios")
                    End If

                    If uxchkAsignadaADocumento.Checked Then
                        Parametros.Add("@AsignadaADocumento", uxcmbAsignadaADocumento.SelectedValue)

                        CreaCadenaFiltro(.Text, uxchkAsignadaADocumento, uxcmbAsignadaADocumento)
                    End If

                    ' Each uxFiltroPlanesAcciones filter is sent only when its checkbox is ticked
                    ' and its id string is not empty. A ticked box with nothing selected therefore
                    ' adds no parameter and no label text.
                    If uxFiltroPlanesAcciones.CheckBoxAnos.Checked And Not uxFiltroPlanesAcciones.IdsAnosSeleccionados = String.Empty Then
                        Parametros.Add("@CadenaIdsAños", uxFiltroPlanesAcciones.IdsAnosSeleccionados)
                        CreaCadenaFiltro(.Text, "Con años")
                    End If

                    If uxFiltroPlanesAcciones.CheckBoxPlanes.Checked And Not uxFiltroPlanesAcciones.IdsPlanesSeleccionados = String.Empty Then
                        Parametros.Add("@CadenaIdsPlanes", uxFiltroPlanesAcciones.IdsPlanesSeleccionados)
                        CreaCadenaFiltro(.Text, "Con planes")
                    End If

                    ' This can be sent together with @IdsTipoPlan from the list above, and both
                    ' write the same "Con tipo de plan" text to the label. Likewise "Con
                    ' modalidad" can appear twice.
                    If uxFiltroPlanesAcciones.CheckBoxTiposPlan.Checked And Not uxFiltroPlanesAcciones.IdsTiposPlanSeleccionados = String.Empty Then
                        Parametros.Add("@CadenaIdsTipoPlanes", uxFiltroPlanesAcciones.IdsTiposPlanSeleccionados)
                        CreaCadenaFiltro(.Text, "Con tipo de plan")
                    End If

                    If uxFiltroPlanesAcciones.CheckBoxModalidades.Checked And Not uxFiltroPlanesAcciones.IdsModalidadesSeleccionadas = String.Empty Then
                        Parametros.Add("@CadenaIdsModalidades", uxFiltroPlanesAcciones.IdsModalidadesSeleccionadas)
                        CreaCadenaFiltro(.Text, "Con modalidad")
                    End If

                    If uxFiltroPlanesAcciones.CheckBoxAcciones.Checked And Not uxFiltroPlanesAcciones.IdsAccionesSeleccionadas = String.Empty Then
                        Parametros.Add("@CadenaIdsAcciones", uxFiltroPlanesAcciones.IdsAccionesSeleccionadas)
                        CreaCadenaFiltro(.Text, "Con acciones")
                    End If


                    ' The worker gets the finished parameter set before Ejecuta runs it.
                    myThreadConsulta.GestorParametros = Parametros
                    FinalizaCadenaFiltro(.Text)
                End With
            End If
            myThreadConsulta.Ejecuta()
        Catch ex As Exception
            Log(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Crea nueva documentacion
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub Nuevo(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' An Id of 0 opens the edit form for a new record. It gets the _Nuevo save handler and
            ' is not added to ColeccionIds, because there is no existing row for it yet.
            Dim documentacionNeesariaCursoModiForm As New DocumentacionNecesariaCursoModiForm
            AddHandler documentacionNeesariaCursoModiForm.FinGuardado, AddressOf ModiForm_FinGuardado_Nuevo
            AddHandler documentacionNeesariaCursoModiForm.FormClosed, AddressOf ModiForm_FormClosed
            documentacionNeesariaCursoModiForm.Id = 0
            documentacionNeesariaCursoModiForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
            documentacionNeesariaCursoModiForm.Show()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Muestra la ventana con los datos de la documentacion en modo lectura
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub Ver(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' CogeRegistroActual gives Nothing when no grid row is current, which is the case
            ' handled by the message.
            Dim row As DataRow = CogeRegistroActual(uxgrdDocumentacion)
            If row Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Modificación")
            Else
                Dim formulario As New DocumentacionNecesariaCursoModiForm
                AddHandler formulario.FormClosed, AddressOf ModiForm_FormClosed
                ' The read-only form gets no FinGuardado handler because it does not save. Its id
                ' is still recorded in ColeccionIds, the same as an edit form's.
                formulario.Id = row(NombreIdRegistro)
                formulario.MdiParent = GLOBAL_FormularioPrincipalInstancia
                formulario.ModoVer = True
                ColeccionIds.Add(formulario.Id)
                formulario.Show()
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Muestra la ventana con los datos de la documentacion en modo modificación
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub Modificar(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim row As DataRow = CogeRegistroActual(uxgrdDocumentacion)
            If row Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Modificación")
            Else
                ' The password dialog is modal, so ContrasenaCorrecta is read only after it
                ' closes. The password is compared against the value kept in My.Settings, and it
                ' is asked before the assignment check, so assigned rows also prompt for it first.
                Dim contrasenaForm As New ContrasenaForm
                contrasenaForm.Contrasena = My.Settings.ContrasenaModificacionDocumentacionNecesaria
                contrasenaForm.ShowDialog()

                If contrasenaForm.ContrasenaCorrecta Then
                    ' The flag comes from the row as it was loaded by the last search or refresh,
                    ' so an assignment made since then is not seen here.
                    If row("AsignadaAPlanOAccion") = 1 Then
                        MsgBox("Esta documentación está asignada a algún plan o acción. No puede ser modificada.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Atención")
                    Else
                        Dim formulario As New DocumentacionNecesariaCursoModiForm
                        AddHandler formulario.FinGuardado, AddressOf ModiForm_FinGuardado_Modi
                        AddHandler formulario.FormClosed, AddressOf ModiForm_FormClosed
                        formulario.Id = row(NombreIdRegistro)
                        formulario.MdiParent = GLOBAL_FormularioPrincipalInstancia
                        ' The id is recorded before the form is shown, alongside the ids of other
                        ' open forms.
                        ColeccionIds.Add(formulario.Id)
                        formulario.Show()
                    End If
                Else
                    MsgBox("Contraseña incorrecta.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Atención")
                End If



            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Elimina la documentacion, lo marca como borrado. No se elimina de la base de datos
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub Eliminar(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim row As DataRow = CogeRegistroActual(uxgrdDocumentacion)
            If row Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Modificación")
            ElseIf row("AsignadaAPlanOAccion") = 1 Then
                MsgBox("Esta documentación está asignada a algún plan o acción. No puede ser eliminada.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Atención")
            Else
                ' AvisoEnUso receives the row and the message. When it returns True, the deletion
                ' stops before the confirmation is asked.
                If AvisoEnUso("No se puede eliminar el registro seleccionado porque se está visualizando.", row) Then
                    Exit Sub
                End If

                ' DefaultButton2 makes "No" the default answer, so pressing Enter does not delete.
                If MsgBox("¿Confirma la eliminación del registro?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, "Confirmación") = MsgBoxResult.Yes Then
                    Cursor = Cursors.WaitCursor
                    'Realiza el borrado
                    Execute(ProcDelete, NombreId, row(NombreIdRegistro))
                    row.Delete()
                    myDataTable.AcceptChanges()
                    ActualizaContador()
                    Cursor = Cursors.Default
                End If
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Cierra la ventana
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub Salir(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Muestra u oculta el groupBox de los filtros
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub Filtrar(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' AlternarFiltros is given both the filter group box and the grid, and switches the
            ' filter panel between shown and hidden.
            AlternarFiltros(uxGroupBoxFiltros, uxgrdDocumentacion)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Crea el objeto pasandole la conexion. Limpia las tablas para que no cargue dos veces los mismos datos.
    ''' Asigna el vaor del Binding del grid al Row.
    ''' Carga los filtros. Compureba si esta marcado el check para filtrar por algun campo. Si esta marcado añade un
    ''' elemento al objeto CustomParam, despues crea los Filtros y muestra el icono asociado a los filtros.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub Buscar(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Busqueda()

            ' After a search started from a toolbar button with the filter panel open, the panel
            ' is toggled closed through Filtrar. A click from a control of another type leaves the
            ' panel as it is.
            If uxGroupBoxFiltros.Visible And TypeName(sender) = "ToolStripButton" Then
                Filtrar(Me, New System.EventArgs)
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Private Sub PlanesAccionesAsignadas(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The form is created before the row check, but it is only given an id and shown when a
        ' row is selected.
        Dim documentosDocumentacionAsignacionForm As New DocumentosDocumentacionAsignacionForm
        Try
            Dim row As DataRow = CogeRegistroActual(uxgrdDocumentacion)
            If row Is Nothing Then
                MsgBox("Seleccione un registro.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Planes / acciones asignadas")
            Else
                documentosDocumentacionAsignacionForm.IdDocumentacion = row(NombreIdRegistro)
                documentosDocumentacionAsignacionForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
                documentosDocumentacionAsignacionForm.Show()
            End If
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
    Private Sub ConsultaDocumentacion(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim parametros As New Recursos.Comun.Datos.GestorParametros
        Try
            ' These parameters are built separately from Busqueda's and use different names. If
            ' building them fails, Nothing is returned and passed on to
            ' GenerarExcelDocumentacionPlanes.
            parametros = CogeInformacionFiltrosConsultaDocumentacion(parametros)
            GenerarExcelDocumentacionPlanes(parametros)
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
    Private Sub DocumentacionMarcacionAutomatica(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This form needs no selected row and gets no handlers; it is only shown as an MDI child.
        Dim formulario As New DocumentacionMarcacionAutomaticaModiForm
        Try
            formulario.MdiParent = GLOBAL_FormularioPrincipalInstancia
            formulario.Show()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

#End Region

#Region "Métodos del Padre"


    ''' <summary>
    ''' Llamada a la modificicacio/inserción
    ''' </summary>
    ''' <param name="id">Identificador del usuario </param>
    ''' <remarks>
    ''' 
    ''' </remarks>
    Public Overrides Sub ActualizaGrid(ByRef id As Integer)
        Try
            ' Busca en el datatable
            Dim row As DataRow = CompruebaValorRegistro(myDataTable, NombreIdRegistro, id)

            ' Si no lo encuentra, es un alta, luego hay que hacer select con el datatable y importar el row
            If row Is Nothing Then
                Cursor = Cursors.WaitCursor
                ' The single-record select assumes at least one row comes back for the id, because
                ' Rows(0) is read unconditionally below.
                Dim table As DataTable = Recursos.Comun.Datos.Select(ProcSelect, NombreId, id)
                FormateaDataTable(table, uxgrdDocumentacion)
                ' Si la primera vez no habia ningun datos
                If myDataTable.Rows.Count = 0 Then
                    ' Directamente a la tabla
                    myDataTable = table
                Else
                    ' Hacemos un ImportRow porque ya está marcado como dataset con PrimaryKey
                    ' y lanza una excepción al hacer un Add de la tabla
                    myDataTable.ImportRow(table.Rows(0))
                End If
                ' The counter is refreshed only here, because a modification leaves the row count
                ' unchanged.
                ActualizaContador()
                Cursor = Cursors.Default

                ' No pasa nada, es una modificación
            Else
                ' Modificación
                Cursor = Cursors.WaitCursor
                ' The row's own id value is used for the query, and it is the same id that was
                ' searched for.
                Dim table As DataTable = Recursos.Comun.Datos.Select(ProcSelect, NombreId, row(NombreIdRegistro))
                FormateaDataTable(table, uxgrdDocumentacion)
                ' Copying the ItemArray overwrites the values in place, so the row keeps its
                ' position and identity in myDataTable and in the grid.
                row.ItemArray = table.Rows(0).ItemArray
                Cursor = Cursors.Default
            End If

            ' Shading is reapplied because the added or changed row may have a different
            ' AsignadaAPlanOAccion value.
            PintaGrid()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub


    ''' <summary>
    ''' Actualiza el contador de registros, tanto los filtrados como los no filtrados.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Overrides Sub ActualizaContador()
        Try
            ' The text counts every row in myDataTable. For example, 25 loaded rows show
            ' "Mostrando 25 registro(s)".
            uxToolStripStatusLabelRegistros.Text = "Mostrando " & myDataTable.Rows.Count & " registro(s)"
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

    Public Overrides Sub ThreadConsulta_FinBusqueda(ByVal sender As Object, ByVal e As System.EventArgs) Handles myThreadConsulta.FinBusqueda
        Try
            ' The form's table reference is replaced by the worker's result, so later inserts,
            ' deletes and counts act on that new table.
            myDataTable = myThreadConsulta.DataTable

            'Actualiza el control
            PintaGrid()
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Pinta el grid seguin estados
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub PintaGrid()
        Try
            ' Only rows whose uxColumnAsignadaAPlanOAccion value is 1 are given the WhiteSmoke
            ' back colour. Other rows are not touched and keep whatever colour they had.
            For Each row As DataGridViewRow In uxgrdDocumentacion.Rows

                If CInt(row.Cells("uxColumnAsignadaAPlanOAccion").Value) = 1 Then
                    row.DefaultCellStyle.BackColor = Color.WhiteSmoke
                End If

            Next
        Catch ex As Exception
            Log(ex, Me)
        End Try
    End Sub
    Private Function CogeInformacionFiltrosConsultaDocumentacion(ByVal parametros As Recursos.Comun.Datos.GestorParametros) As Recursos.Comun.Datos.GestorParametros
        Try
            ' The current user id and user type are always sent, whatever filters are set.
            parametros.Add("@IdUsuario", GLOBAL_IdUsuario)
            parametros.Add("@IdTipoUsuario", GLOBAL_IdTipoUsuario)
            ' A non-empty plan selection takes precedence over the rest. When it is set, only
            ' @CadenaIdsPlanes is added, and the plan-type, year, code and name filters are
            ' skipped. For example, plans "3,7" plus a ticked year sends only the plans.
            If uxFiltroPlanesAcciones.CheckBoxPlanes.Checked And Not uxFiltroPlanesAcciones.IdsPlanesSeleccionados = String.Empty Then
                parametros.Add("@CadenaIdsPlanes", uxFiltroPlanesAcciones.IdsPlanesSeleccionados)
            Else
                If uxFiltroPlanesAcciones.CheckBoxTiposPlan.Checked And Not uxFiltroPlanesAcciones.IdsTiposPlanSeleccionados = String.Empty Then
                    ' The same id string that Busqueda sends as @CadenaIdsTipoPlanes is sent here
                    ' under the name @IdTipoPlan.
                    parametros.Add("@IdTipoPlan", uxFiltroPlanesAcciones.IdsTiposPlanSeleccionados)
                End If

                If uxFiltroPlanesAcciones.CheckBoxAnos.Checked And Not uxFiltroPlanesAcciones.IdsAnosSeleccionados = String.Empty Then
                    parametros.Add("@IdAno", uxFiltroPlanesAcciones.IdsAnosSeleccionados)
                End If

                ' The code and name filters read the filter control's text boxes directly, and
                ' each is skipped when its box is unticked or its text is empty.
                If uxFiltroPlanesAcciones.CheckBoxCodigoPlan.Checked And Not uxFiltroPlanesAcciones.TextBoxCodigoPlan.Text = String.Empty Then
                    parametros.Add("@CodigoPlan", uxFiltroPlanesAcciones.TextBoxCodigoPlan.Text)
                End If

                If uxFiltroPlanesAcciones.CheckBoxDenominacionPlan.Checked And Not uxFiltroPlanesAcciones.TextBoxDenominacionPlan.Text = String.Empty Then
                    parametros.Add("@DenominacionPlan", uxFiltroPlanesAcciones.TextBoxDenominacionPlan.Text)
                End If
            End If

            Return parametros
        Catch ex As Exception
            Log(ex, Me)
            ' On error the caller receives Nothing instead of a partly filled collection.
            Return Nothing
        End Try
    End Function

End Class
