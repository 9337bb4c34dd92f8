Imports Recursos.Comun.ControlUX

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Recursos.Comun

Partial Public Class MenuGrid
    Inherits ContextMenuStrip

#Region "Eventos"

#End Region

#Region "Métodos redefinibles"

#End Region

#Region "Métodos públicos"

#End Region

#Region "Métodos privados"

#Region "Nuevo"

    ''' <summary>
    ''' Builds the base entries of the menu when InsertarElementosBase is on, and takes them out
    ''' when it is turned off. The sorting entries of InsertarElementosOrdenacionChanged go into
    ''' the appearance menu built here, so HandleCreated raises this event first.
    ''' </summary>
    Private Sub MenuGrid_InsertarElementosBaseChanged(sender As Object, e As System.EventArgs) Handles Me.InsertarElementosBaseChanged

        Try
            If bInsertarElementosBase = True Then
                ' The entries are built once; a later request while they are in place does nothing.
                If bInsertadosElementosBase Then Exit Sub

                myFormularioBusqueda = TryCast(myForm, GalvaraFormBusqueda)
                myFormularioBusqueda20 = TryCast(myForm, GalvaraFormBusqueda20)

                ' Cifras de las celdas seleccionadas, calculadas al pulsar sobre el grid
                myMenuCeldasSeleccionadas = New ToolStripMenuItem("Celdas seleccionadas", CType(GLOBAL_ResourceManager.GetObject("Varios16"), Image))
                myMenuNumeroElementos = New ToolStripMenuItem
                myMenuNumeroElementosNumericos = New ToolStripMenuItem
                myMenuSuma = New ToolStripMenuItem
                myMenuMedia = New ToolStripMenuItem
                myMenuMediaPonderada = New ToolStripMenuItem
                myMenuCeldasSeleccionadas.DropDownItems.AddRange(New ToolStripItem() {myMenuNumeroElementos, myMenuNumeroElementosNumericos, myMenuSuma, myMenuMedia, myMenuMediaPonderada})
                Me.Items.Add(myMenuCeldasSeleccionadas)

                ' Sólo visible sobre una celda con un número de teléfono
                myMenuRealizarLlamada = New ToolStripMenuItem("Realizar llamada", CType(GLOBAL_ResourceManager.GetObject("Llamada16"), Image))
                myMenuRealizarLlamada.Visible = False
                Me.Items.Add(myMenuRealizarLlamada)

                ' Copiar
                myMenuCopiar = New ToolStripMenuItem("Copiar", CType(GLOBAL_ResourceManager.GetObject("Portapapeles16"), Image))
                myMenuCopiarCelda = New ToolStripMenuItem("Celda actual", CType(GLOBAL_ResourceManager.GetObject("PuntoAzulClaroReducido16"), Image))
                myMenuCopiarSeleccion = New ToolStripMenuItem("Selección", CType(GLOBAL_ResourceManager.GetObject("PuntoAzulClaroReducido16"), Image))
                myMenuCopiarSeleccionCabeceras = New ToolStripMenuItem("Selección con cabeceras", CType(GLOBAL_ResourceManager.GetObject("PuntoAzulClaroReducido16"), Image))
                myMenuCopiar.DropDownItems.AddRange(New ToolStripItem() {myMenuCopiarCelda, myMenuCopiarSeleccion, myMenuCopiarSeleccionCabeceras})
                Me.Items.Add(myMenuCopiar)

                myMenuSeleccionarTodo = New ToolStripMenuItem("Seleccionar todo", CType(GLOBAL_ResourceManager.GetObject("Grid16"), Image))
                Me.Items.Add(myMenuSeleccionarTodo)

                myMenuSeparador6 = New ToolStripSeparator
                Me.Items.Add(myMenuSeparador6)

                ' Columna actual: decimales y porcentaje, visibles sólo en columnas numéricas
                myMenuDecimales = New ToolStripMenuItem("Número de decimales", CType(GLOBAL_ResourceManager.GetObject("Configurar16"), Image))
                myMenuDecimalesIntroduccion = New ToolStripTextBox
                myMenuDecimales.DropDownItems.Add(myMenuDecimalesIntroduccion)
                ' KeyUp and not TextChanged: the right click writes the column's current count into
                ' the box, and only what the user types changes the format.
                AddHandler myMenuDecimalesIntroduccion.KeyUp, AddressOf CambiarNumeroDecimales
                myMenuDecimales.Visible = False
                Me.Items.Add(myMenuDecimales)

                myMenuAñadirPorcentaje = New ToolStripMenuItem("Añadir porcentaje", CType(GLOBAL_ResourceManager.GetObject("Mas16"), Image))
                myMenuAñadirPorcentaje.Visible = False
                Me.Items.Add(myMenuAñadirPorcentaje)

                ' Filtrar
                myMenuFiltrar = New ToolStripMenuItem("Filtrar", CType(GLOBAL_ResourceManager.GetObject("Buscar16"), Image))
                myMenuFiltrarPorValor = New ToolStripMenuItem("Filtrar por valor", CType(GLOBAL_ResourceManager.GetObject("Lista16"), Image))
                myMenuFiltrarSeleccion = New ToolStripMenuItem("Filtrar por la selección", CType(GLOBAL_ResourceManager.GetObject("Buscar16"), Image))
                myMenuFiltrarPintar = New ToolStripMenuItem("Filtrar/pintar líneas", CType(GLOBAL_ResourceManager.GetObject("Color16"), Image))
                myMenuMostrarTodo = New ToolStripMenuItem("Mostrar todo", CType(GLOBAL_ResourceManager.GetObject("Ver16"), Image))
                myMenuFiltrar.DropDownItems.AddRange(New ToolStripItem() {myMenuFiltrarPorValor, myMenuFiltrarSeleccion, myMenuFiltrarPintar, myMenuMostrarTodo})
                ' Las configuraciones de filtros guardadas son de los formularios de búsqueda
                If myFormularioBusqueda IsNot Nothing Then
                    myMenuFiltros = New ToolStripMenuItem("Configuraciones de filtros", CType(GLOBAL_ResourceManager.GetObject("Configurar16"), Image))
                    myMenuFiltrar.DropDownItems.Add(myMenuFiltros)
                End If
                Me.Items.Add(myMenuFiltrar)

                ' Apariencia (se vuelve a cargar cada vez que se entra en el menú)
                myMenuApariencia = New ToolStripMenuItem("Apariencia", CType(GLOBAL_ResourceManager.GetObject("Grid16"), Image))
                Me.Items.Add(myMenuApariencia)
                CargarMenuApariencia()

                ' Exportar
                myMenuExportar = New ToolStripMenuItem("Exportar", CType(GLOBAL_ResourceManager.GetObject("Excel16"), Image))
                myMenuExportarExcel = New ToolStripMenuItem("Excel", CType(GLOBAL_ResourceManager.GetObject("Excel16"), Image))
                myMenuExportarExcelSinFormato = New ToolStripMenuItem("Excel sin formato", CType(GLOBAL_ResourceManager.GetObject("Excel16"), Image))
                myMenuExportarExcelSinExcel = New ToolStripMenuItem("Excel sin formato (sin Excel)", CType(GLOBAL_ResourceManager.GetObject("Hoja16"), Image))
                myMenuExportarExcelConFormatoSinExcel = New ToolStripMenuItem("Excel con formato (sin Excel)", CType(GLOBAL_ResourceManager.GetObject("Hoja16"), Image))
                myMenuExportarCsv = New ToolStripMenuItem("CSV", CType(GLOBAL_ResourceManager.GetObject("Hoja16"), Image))
                myMenuGeneradorInformesAntiguo = New ToolStripMenuItem("Generador de informes antiguo", CType(GLOBAL_ResourceManager.GetObject("Folio16"), Image))
                myMenuImprimirDatosVisibles = New ToolStripMenuItem("Imprimir datos visibles", CType(GLOBAL_ResourceManager.GetObject("Imprimir16"), Image))
                myMenuExportar.DropDownItems.AddRange(New ToolStripItem() {myMenuExportarExcel, myMenuExportarExcelSinFormato, myMenuExportarExcelSinExcel, myMenuExportarExcelConFormatoSinExcel, myMenuExportarCsv, myMenuGeneradorInformesAntiguo, myMenuImprimirDatosVisibles})
                Me.Items.Add(myMenuExportar)

                ' Agrupados, informes generados y exportaciones de usuario: sus listas se cargan
                ' al pulsar sobre el grid o al entrar en cada menú
                myMenuAgrupar = New ToolStripMenuItem("Agrupar", CType(GLOBAL_ResourceManager.GetObject("Resumir16"), Image))
                myMenuInformeGenerado = New ToolStripMenuItem("Informes generados", CType(GLOBAL_ResourceManager.GetObject("Folio16"), Image))
                myMenuExportacionesUsuario = New ToolStripMenuItem("Exportaciones de usuario", CType(GLOBAL_ResourceManager.GetObject("Resumir16"), Image))
                Me.Items.AddRange(New ToolStripItem() {myMenuAgrupar, myMenuInformeGenerado, myMenuExportacionesUsuario})

                myMenuSeparador7 = New ToolStripSeparator
                Me.Items.Add(myMenuSeparador7)

                ' Otras opciones (el menú de acciones del formulario se inserta al principio)
                myMenuOtrasOpciones = New ToolStripMenuItem("Otras opciones", CType(GLOBAL_ResourceManager.GetObject("Varios16"), Image))
                If myFormularioBusqueda IsNot Nothing Then
                    If myFormularioBusqueda.InformacionObservaciones IsNot Nothing AndAlso myFormularioBusqueda.InformacionObservaciones.ModuloObservacionesActivo Then
                        myMenuObservaciones = New ToolStripMenuItem("Observaciones", CType(GLOBAL_ResourceManager.GetObject("LibroLapiz16"), Image))
                        myMenuOtrasOpciones.DropDownItems.Add(myMenuObservaciones)
                    End If
                    If myFormularioBusqueda.InformacionNotificaciones IsNot Nothing AndAlso myFormularioBusqueda.InformacionNotificaciones.ModuloNotificacionesActivo Then
                        myMenuNotificaciones = New ToolStripMenuItem("Notificaciones", CType(GLOBAL_ResourceManager.GetObject("PuntoAzulAviso16"), Image))
                        myMenuNotificacionesNuevo = New ToolStripMenuItem("Nueva notificación", CType(GLOBAL_ResourceManager.GetObject("Nuevo16"), Image))
                        myMenuOtrasOpciones.DropDownItems.AddRange(New ToolStripItem() {myMenuNotificaciones, myMenuNotificacionesNuevo})
                    End If
                End If
                If myFormularioBusqueda20 IsNot Nothing Then
                    If myFormularioBusqueda20.InformacionCamposEspecificos IsNot Nothing AndAlso myFormularioBusqueda20.InformacionCamposEspecificos.ModuloCamposEscpecificosActivo Then
                        myMenuCamposEspecificos = New ToolStripMenuItem("Campos específicos", CType(GLOBAL_ResourceManager.GetObject("PuntoVerde16"), Image))
                        myMenuOtrasOpciones.DropDownItems.Add(myMenuCamposEspecificos)
                        CargarSubMenusCamposEspecificos()
                    End If
                    If Declaraciones.GLOBAL_GeneradorEnviosActivo Then
                        myMenuGeneradorEnvios = New ToolStripMenuItem("Generador de envíos", CType(GLOBAL_ResourceManager.GetObject("AvisosEnviarMail16"), Image))
                        myMenuOtrasOpciones.DropDownItems.Add(myMenuGeneradorEnvios)
                    End If
                    myMenuGenerarCorreo = New ToolStripMenuItem("Generar correos", CType(GLOBAL_ResourceManager.GetObject("Correo16"), Image))
                    myMenuOtrasOpciones.DropDownItems.Add(myMenuGenerarCorreo)
                End If
                myMenuGenerarCorrespondencia = New ToolStripMenuItem("Generar correspondencia", CType(GLOBAL_ResourceManager.GetObject("Mail16"), Image))
                myMenuAmpliar = New ToolStripMenuItem("Ampliar formulario", CType(GLOBAL_ResourceManager.GetObject("Ampliar16"), Image))
                myMenuOtrasOpciones.DropDownItems.AddRange(New ToolStripItem() {myMenuGenerarCorrespondencia, myMenuAmpliar})
                Me.Items.Add(myMenuOtrasOpciones)

                myMenuSeparador8 = New ToolStripSeparator
                Me.Items.Add(myMenuSeparador8)

                myMenuAyuda = New ToolStripMenuItem("Ayuda", CType(GLOBAL_ResourceManager.GetObject("Atencion16"), Image))
                myMenuAcercaDe = New ToolStripMenuItem("Acerca de...", CType(GLOBAL_ResourceManager.GetObject("AtencionVerde16"), Image))
                Me.Items.AddRange(New ToolStripItem() {myMenuAyuda, myMenuAcercaDe})

                ' The flag is set once all items exist and before the event is raised, so
                ' handlers of ElementosBaseCreados see it as True.
                bInsertadosElementosBase = True

                RaiseEvent ElementosBaseCreados(Me, New System.EventArgs)
            Else
                For Each myItem As ToolStripItem In New ToolStripItem() {myMenuCeldasSeleccionadas, myMenuRealizarLlamada, myMenuCopiar, myMenuSeleccionarTodo, myMenuSeparador6, myMenuDecimales, myMenuAñadirPorcentaje, myMenuFiltrar, myMenuApariencia, myMenuExportar, myMenuAgrupar, myMenuInformeGenerado, myMenuExportacionesUsuario, myMenuSeparador7, myMenuOtrasOpciones, myMenuSeparador8, myMenuAyuda, myMenuAcercaDe}
                    If myItem IsNot Nothing Then Me.Items.Remove(myItem)
                Next

                bInsertadosElementosBase = False

                RaiseEvent ElementosBaseEliminados(Me, New System.EventArgs)
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' CargarMenuApariencia builds the appearance menu anew on each visit. This hangs the width
    ''' and multiline entries under its new Autoajustar item and puts the sorting menu back. The
    ''' entries are the same objects every time, so the column texts written on right click stay.
    ''' </summary>
    Private Sub CompletarMenuApariencia()

        If myMenuAutoajustarCabecera Is Nothing Then
            myMenuAutoajustarCabecera = New ToolStripMenuItem("Cabecera columna", CType(GLOBAL_ResourceManager.GetObject("PuntoAzulClaroReducido16"), Image))
            myMenuAutoajustarValores = New ToolStripMenuItem("Valores columna", CType(GLOBAL_ResourceManager.GetObject("PuntoAzulClaroReducido16"), Image))
            myMenuAutoajustarCabeceraValores = New ToolStripMenuItem("Cabecera y valores columna", CType(GLOBAL_ResourceManager.GetObject("PuntoAzulClaroReducido16"), Image))
            myMenuAutoajustarTodoCabecera = New ToolStripMenuItem("Cabecera todas las columnas", CType(GLOBAL_ResourceManager.GetObject("PuntoAzulClaro16"), Image))
            myMenuAutoajustarTodoValores = New ToolStripMenuItem("Valores todas las columnas", CType(GLOBAL_ResourceManager.GetObject("PuntoAzulClaro16"), Image))
            myMenuAutoajustarTodoCabeceraValores = New ToolStripMenuItem("Cabecera y valores todas las columnas", CType(GLOBAL_ResourceManager.GetObject("PuntoAzulClaro16"), Image))
            myMenuColumnaMultipleSimple = New ToolStripMenuItem("Multilínea columna seleccionada", CType(GLOBAL_ResourceManager.GetObject("PuntoAzulClaroReducido16"), Image))
            myMenuTodasColumnasMultiple = New ToolStripMenuItem("Multilínea todas las columnas", CType(GLOBAL_ResourceManager.GetObject("PuntoAzulClaro16"), Image))
            myMenuTodasColumnasSimple = New ToolStripMenuItem("Línea única todas las columnas", CType(GLOBAL_ResourceManager.GetObject("PuntoAzulClaro16"), Image))
        End If

        myMenuAutoajustar.DropDownItems.AddRange(New ToolStripItem() {myMenuAutoajustarCabecera, myMenuAutoajustarValores, myMenuAutoajustarCabeceraValores, myMenuAutoajustarTodoCabecera, myMenuAutoajustarTodoValores, myMenuAutoajustarTodoCabeceraValores})

        myMenuAjustarColumnaMultiple = New ToolStripMenuItem("Multilínea", CType(GLOBAL_ResourceManager.GetObject("Lista16"), Image))
        myMenuAjustarColumnaMultiple.DropDownItems.AddRange(New ToolStripItem() {myMenuColumnaMultipleSimple, myMenuTodasColumnasMultiple, myMenuTodasColumnasSimple})
        myMenuApariencia.DropDownItems.Add(myMenuAjustarColumnaMultiple)

        If bInsertadosElementosOrdenacion AndAlso myMenuOrdenar IsNot Nothing Then
            myMenuApariencia.DropDownItems.Add(myMenuOrdenar)
        End If

    End Sub

    Private Sub MenuGrid_InsertarElementosOrdenacionChanged(sender As Object, e As System.EventArgs) Handles Me.InsertarElementosOrdenacionChanged


        Try
            If bInsertarElementosOrdenacion = True Then
                ' Ascending and Descending are shown or hidden for each column on right click,
                ' depending on its SortMode.
                myMenuOrdenar = New ToolStripMenuItem
                myMenuOrdenar.Text = "Ordenar"
                myMenuOrdenar.Image = CType(GLOBAL_ResourceManager.GetObject("OrdenarAsc16"), Image)
                Me.myMenuApariencia.DropDownItems.Add(myMenuOrdenar)

                myMenuOrdenarAsc = New ToolStripMenuItem
                myMenuOrdenarAsc.Text = "Ascendente"
                myMenuOrdenarAsc.Image = CType(GLOBAL_ResourceManager.GetObject("OrdenarAsc16"), Image)
                myMenuOrdenar.DropDownItems.Add(myMenuOrdenarAsc)

                myMenuOrdenarDesc = New ToolStripMenuItem
                myMenuOrdenarDesc.Text = "Descendente"
                myMenuOrdenarDesc.Image = CType(GLOBAL_ResourceManager.GetObject("OrdenarDesc16"), Image)
                myMenuOrdenar.DropDownItems.Add(myMenuOrdenarDesc)

                myMenuOrdenarConfig = New ToolStripMenuItem
                myMenuOrdenarConfig.Text = "Configurable"
                myMenuOrdenarConfig.Image = CType(GLOBAL_ResourceManager.GetObject("Configurar16"), Image)
                myMenuOrdenar.DropDownItems.Add(myMenuOrdenarConfig)


                ' The flag is set once all items exist and before the event is raised, so
                ' handlers of ElementosOrdenacionCreados see it as True.
                bInsertadosElementosOrdenacion = True

                RaiseEvent ElementosOrdenacionCreados(Me, New System.EventArgs)
            Else
                If Not myMenuOrdenar Is Nothing Then
                    myMenuOrdenar.DropDownItems.Remove(myMenuOrdenarAsc)
                    myMenuOrdenar.DropDownItems.Remove(myMenuOrdenarDesc)
                    myMenuOrdenar.DropDownItems.Remove(myMenuOrdenarConfig)
                    Me.myMenuApariencia.DropDownItems.Remove(myMenuOrdenar)
                End If

                bInsertadosElementosOrdenacion = False

                RaiseEvent ElementosOrdenacionEliminados(Me, New System.EventArgs)
            End If

        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)
        End Try

    End Sub

    ''' <summary>
    ''' This lets callers resync after changing the source themselves. The handler ignores
    ''' sender and e, so passing Nothing is fine.
    ''' </summary>
    Public Sub DataSourceChanged()

        myDataGridView_DataSourceChanged(Nothing, Nothing)

    End Sub

    Private Sub myDataGridView_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles myDataGridView.DataSourceChanged

        Try

            ' Guard against re-entry: work done below can raise DataSourceChanged again, and
            ' the nested call is ignored while the flag is set.
            If bModificandoDataSource = False Then

                bModificandoDataSource = True

                myDataSource = myDataGridView.DataSource
                myDataTable = TryCast(myDataSource, DataTable)

                If Not myDataTable Is Nothing Then
                    ' Ids are added before the copy, so myDataTableTodo carries them too.
                    ' Swapping these two steps would leave the copy without ids.
                    AñadirIdsEnTabla(myDataTable)

                    ' añadimos ids. sólo a la data Table
                    myDataTableTodo = myDataTable.Copy

                End If

                ' eliminamos el ordenamiento
                Dim col As DataGridViewColumn
                ' A newly bound source is not sorted by header clicks, so every glyph is
                ' cleared. Otherwise the next header click would toggle from a stale
                ' direction.
                For Each col In myDataGridView.Columns

                    col.HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.None
                    ' Mono leaves the ValueType of a designed column bound by DataPropertyName
                    ' empty; the reports and exports of the menu read the field's type there.
                    If col.ValueType Is Nothing AndAlso myDataTable IsNot Nothing AndAlso myDataTable.Columns.Contains(col.DataPropertyName) Then col.ValueType = myDataTable.Columns(col.DataPropertyName).DataType

                Next


                bModificandoDataSource = False

            End If
        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)
            bModificandoDataSource = False

        End Try
    End Sub

    Private Sub myDataGridView_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles myDataGridView.HandleCreated

        Try
            ' The owning form is resolved once the grid has a handle, which is when it belongs
            ' to a window tree and FindForm can find it.
            Me.Form = Me.Grid.FindForm
            ' Under Mono the menu's handle already exists when the menu is constructed, so its
            ' HandleCreated never reaches MenuGrid_HandleCreated and the entries would never be
            ' built. The same setup then runs here, once the grid is on its form.
            If Me.IsHandleCreated Then MenuGrid_HandleCreated(Me, EventArgs.Empty)
        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)
        End Try

    End Sub

    Private Sub myDataGridView_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles myDataGridView.CellMouseDown

        Try
            ' Si la columna no está en la lista de columnas ocultas obligatorias
            ' ni está en la lista de las columnas no deseables ocultas ( las columnas cuyo nombre contega una cadena
            ' que se pasa por parámetro
            ' en el menú, que se pueden mostrar


            If e.Button = System.Windows.Forms.MouseButtons.Right AndAlso Me.bInsertarElementosBase = True AndAlso e.ColumnIndex >= 0 Then

                ' obtenemos la celda y el registro actual y sus contenidos
                ' para caso de haber seleccionado sólo filas
                If e.RowIndex >= 0 Then

                    myCeldaActual = Me.myDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex)
                    myRegistroActual = myDataGridView.Rows(e.RowIndex)
                Else
                    myCeldaActual = Nothing
                    myRegistroActual = Nothing
                End If


                myColumnaActual = Me.myDataGridView.Columns(e.ColumnIndex)

                myMenuAutoajustarCabecera.Text = "Cabecera columna: " & myColumnaActual.HeaderText
                myMenuAutoajustarValores.Text = "Valores columna: " & myColumnaActual.HeaderText
                myMenuAutoajustarCabeceraValores.Text = "Cabecera y valores columna: " & myColumnaActual.HeaderText

                ' Comprobamos si dejamos ordenar esta columna
                If Not myMenuOrdenarAsc Is Nothing AndAlso Not myMenuOrdenarDesc Is Nothing Then

                    If myColumnaActual.SortMode = DataGridViewColumnSortMode.NotSortable Then

                        myMenuOrdenarAsc.Visible = False
                        myMenuOrdenarDesc.Visible = False
                    Else
                        myMenuOrdenarAsc.Visible = True
                        myMenuOrdenarDesc.Visible = True
                    End If
                End If

                ' When filtering is allowed but the source is neither a DataTable nor a
                ' DataView, the filter items keep whatever visibility they had after the
                ' previous click.
                If Me.bMostrarOpcionesFiltrado = False Then


                    myMenuFiltrarPintar.Visible = False
                    myMenuFiltrarPorValor.Visible = False
                    myMenuFiltrarSeleccion.Visible = False
                    myMenuMostrarTodo.Visible = False

                ElseIf TypeOf myDataSource Is DataTable OrElse TypeOf myDataSource Is DataView Then


                    myMenuFiltrarPintar.Visible = True
                    myMenuFiltrarPorValor.Visible = True
                    myMenuFiltrarSeleccion.Visible = True
                    myMenuMostrarTodo.Visible = True

                End If

                ' calculamos algunas cifras sobre las filas seleccionadas, si las hubiera
                RestauraSeleccion()
                If myDataGridView.SelectedCells.Count <> 0 Then

                    ComprobarRealizarLlamada(e)

                    Me.myMenuPintarCeldasSeleccionadas.Visible = True

                    CalculaValoresCeldasSeleccionadas()

                End If

                If myColumnaActual.Frozen = True Then
                    Me.myMenuBloquear.Text = "Desbloquear columna"
                Else
                    Me.myMenuBloquear.Text = "Bloquear columna"
                End If

                ' si no tiene multilínea, ponemos el texto correspondiente
                If myColumnaActual.DefaultCellStyle.WrapMode <> DataGridViewTriState.True Then
                    Me.myMenuColumnaMultipleSimple.Text = "Multilínea columna seleccionada"
                Else
                    Me.myMenuColumnaMultipleSimple.Text = "Línea única columna seleccionada"

                End If

                ' definimos si se crean elementos
                ' galvara form búsqueda
                Dim frmBusqueda As Comun.ControlUX.GalvaraFormBusqueda
                ' Only one of the two casts can succeed for a given form, and on any other
                ' form both give Nothing.
                frmBusqueda = TryCast(myForm, Comun.ControlUX.GalvaraFormBusqueda)
                ' galvara form búsqueda
                Dim frmBusqueda20 As Comun.ControlUX.GalvaraFormBusqueda20
                frmBusqueda20 = TryCast(myForm, Comun.ControlUX.GalvaraFormBusqueda20)

                ' The active punteo and criterio markers can change between two openings, so
                ' their entries are built again each time.
                If Not frmBusqueda Is Nothing AndAlso Not frmBusqueda.InformacionPunteos Is Nothing AndAlso Not frmBusqueda.InformacionCriterios Is Nothing AndAlso Not frmBusqueda.InformacionPunteosAvanzados Is Nothing Then
                    BorrarMenuMarcador()
                    CargarMenuMarcador()
                End If

                ' Por defecto ahora la generación será dinámica y sólo al pulsar
                ' SE CRE 20080335 Se añade comprobacion del formato
                If Not frmBusqueda20 Is Nothing AndAlso GLOBAL_IdAplicacionDistribucion <> 4 AndAlso GLOBAL_IdAplicacionDistribucion <> 5 Then

                    CargarMenuAgrupados(True)
                    CargarMenuInformesGenerados(True)
                    CargarMenuExportacionesUsuario(True)

                Else


                    ' si pertenece al formulario de búsqueda 2.0
                    If Not frmBusqueda20 Is Nothing Then

                        ' para cada uno de los menús que hay que crear dinámicamente, dejamos sólo el evento 
                        ' grid_mouseenter para que se cree el evento allí y accedemos al formulario el menos nº de veces

                        ' conectamos los eventos
                        RemoveHandler myMenuAgrupar.Click, AddressOf myMenuAgrupar_Click
                        ' Removing before adding keeps exactly one handler attached, however
                        ' many right clicks happen. AddHandler alone would stack handlers and
                        ' run the click once per earlier right click.
                        AddHandler myMenuAgrupar.Click, AddressOf myMenuAgrupar_Click

                        RemoveHandler myMenuExportacionesUsuario.Click, AddressOf myMenuExportacionesUsuario_Click
                        AddHandler myMenuExportacionesUsuario.Click, AddressOf myMenuExportacionesUsuario_Click

                    Else

                        CargarMenuAgrupados(True)

                        CargarMenuExportacionesUsuario(True)

                    End If

                    RemoveHandler myMenuInformeGenerado.Click, AddressOf myMenuInformeGenerado_Click
                    AddHandler myMenuInformeGenerado.Click, AddressOf myMenuInformeGenerado_Click

                End If

                ' Si se está ejecutando dentro del generador de envios
                ' cargaremos los nuevos menús
                If Not myFormularioBusqueda20 Is Nothing Then

                    ' Según si el operador tiene acceso al generador de envíos

                    If Declaraciones.GLOBAL_GeneradorEnviosActivo = True Then

                        CargarMenuEnvios()

                    End If


                End If


                ' vaciamos el menú de mostrar columnas ocultas
                myMenuMostrarColumnasOcultas.DropDownItems.Clear()
                Me.CargaMostrarColumnasOcultas()

                Dim bNumerico As Boolean
                Dim sFormatoNumerico As String
                Dim nDecimales As Integer

                ' 20100607. Determinamos si hay que poner el número de decimales
                ' comenzamos a partir de la cadena que define el formato numérico, al ser muy modificable hay que
                ' ir probando
                sFormatoNumerico = Me.myColumnaActual.DefaultCellStyle.Format

                ' The format is parsed by stripping every N and reading what is left as the
                ' decimal count. For example, "N2" leaves "2", so nDecimales is 2. A bare "N"
                ' leaves an empty string, so nDecimales stays 0. Any other leftover text, such
                ' as a suffix, makes CInt throw; the outer Catch logs it and the rest of this
                ' menu setup is skipped.
                If sFormatoNumerico.Contains("N") Then
                    sFormatoNumerico = sFormatoNumerico.Replace("N", String.Empty)

                    If Not String.IsNullOrEmpty(sFormatoNumerico) Then

                        nDecimales = CInt(sFormatoNumerico.Replace("N", String.Empty))

                    End If

                    bNumerico = True

                Else
                    ' si la propiedad formato de la columna actual se ha obviado, al ser una vista
                    ' dinámica, directamente miramos el primer valor de la columna
                    If myDataGridView.RowCount > 0 AndAlso IsNumeric(myDataGridView.Rows(0).Cells(myColumnaActual.Name).Value) Then

                        bNumerico = True

                    End If
                End If

                If bNumerico Then

                    ' 20100305. Si es numérica, ponemos el nº de decimales
                    Me.myMenuDecimales.Visible = True

                    ' The percentage option is not offered on a column whose name already
                    ' contains "-Porcentaje-".
                    If bMostrarOpcionAñadirPorcentaje AndAlso Not myColumnaActual.Name.Contains("-Porcentaje-") Then
                        Me.myMenuAñadirPorcentaje.Visible = True
                    Else
                        Me.myMenuAñadirPorcentaje.Visible = False
                    End If

                    Me.myMenuDecimalesIntroduccion.TextBox.Text = CStr(nDecimales)
                Else
                    Me.myMenuDecimales.Visible = False
                    Me.myMenuAñadirPorcentaje.Visible = False

                End If

                ' Filters are loaded for a 2.0 search form unless its data access is
                ' Personalizado, and for any form held in myFormularioBusqueda.
                If (Not myFormularioBusqueda20 Is Nothing AndAlso myFormularioBusqueda20.TipoAccesoDatos <> TipoAccesoDatosFormulario.Personalizado) OrElse Not myFormularioBusqueda Is Nothing Then
                    ' cargamos administrador de filtros seleccionados

                    ' para filtrado dinámico
                    CargarMenuFiltros()

                End If


            End If


        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)
        End Try

    End Sub

    Private Sub myDataGridView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles myDataGridView.MouseDown

        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then

                ' Under Mono the grid goes on, after this event, to select the clicked cell alone (on
                ' Windows a right click leaves the selection as it is): the cells selected now are
                ' selected again once the click is over, and for the figures of CellMouseDown.
                myCeldasSeleccionadas = myDataGridView.SelectedCells.Cast(Of DataGridViewCell)().ToList()
                myDataGridView.BeginInvoke(New MethodInvoker(AddressOf RestauraSeleccion))

                ' 20090915
                ' creamos el handle de manera executiva para tener disponible la propiedad this.Invokerequired, de este
                ' modo controlamos que el menú de acciones no retrase la apertura de este menú
                If Me.IsHandleCreated = False Then

                    Me.CreateHandle()

                End If

                ' The form's actions menu is merged in at most once, when integration is
                ' requested and has not yet been done.
                If bIntegrarMenuAcciones And Not bIntegradoMenuAcciones Then


                    CreaMenuFormulario()


                End If


                ' The point is in grid coordinates, so the menu opens at the pointer.
                Me.Show(Me.myDataGridView, New Point(e.X, e.Y))

            ElseIf e.Button = Windows.Forms.MouseButtons.Left AndAlso myDataGridView.HitTest(e.X, e.Y).Type = DataGridViewHitTestType.RowHeader Then

                ' Under Mono a click on a row header selects the row (with Shift and Ctrl too) but leaves
                ' the current row where it was; on Windows the row becomes current: once the grid has
                ' selected it, it is made current here.
                Dim fila As Integer = myDataGridView.HitTest(e.X, e.Y).RowIndex
                myDataGridView.BeginInvoke(New MethodInvoker(Sub() HazActualFilaCabecera(fila)))

            End If


        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)

        End Try

    End Sub

    ''' <summary>
    ''' Selects again the cells that were selected when the right button went down.
    ''' </summary>
    Private Sub RestauraSeleccion()
        If myCeldasSeleccionadas Is Nothing Then Exit Sub
        myDataGridView.ClearSelection()
        For Each celda As DataGridViewCell In myCeldasSeleccionadas
            celda.Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Makes current the row whose header was clicked, at its first visible cell, as Windows does if the
    ''' click left it selected (a Ctrl+click that unselects it moves nothing). Setting CurrentCell clears
    ''' Mono's selection: the rows and the cells outside them are selected again.
    ''' </summary>
    Private Sub HazActualFilaCabecera(ByVal fila As Integer)
        Dim columna As DataGridViewColumn = myDataGridView.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).FirstOrDefault()
        If columna Is Nothing OrElse fila >= myDataGridView.RowCount OrElse fila = myDataGridView.CurrentCellAddress.Y OrElse Not myDataGridView.Rows(fila).Selected Then Exit Sub
        Dim filas As List(Of DataGridViewRow) = myDataGridView.SelectedRows.Cast(Of DataGridViewRow)().ToList()
        Dim celdas As List(Of DataGridViewCell) = myDataGridView.SelectedCells.Cast(Of DataGridViewCell)().Where(Function(c) Not c.OwningRow.Selected).ToList()
        myDataGridView.CurrentCell = myDataGridView.Rows(fila).Cells(columna.Index)
        filas.ForEach(Sub(f) f.Selected = True)
        celdas.ForEach(Sub(c) c.Selected = True)
    End Sub

    Private Sub myDataGridView_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles myDataGridView.ColumnHeaderMouseClick

        If bColumnasOrdenables = True Then


            ' seleccionamos la cabecera por saber que ha pulsado la columna
            ' si el índice es positivo es porque ha pulsado sobre una columna
            If e.ColumnIndex > -1 Then

                ' si tiene nombre de columna, es una real ( sólo puede ser por ser virtual
                ' al llevar el origen de datos una cadena)
                If myDataGridView.Columns(e.ColumnIndex).DataPropertyName <> String.Empty AndAlso myDataGridView.Columns(e.ColumnIndex).SortMode = DataGridViewColumnSortMode.Programmatic Then

                    ' tenemos que comprobar el estado del sortedglyphdirection, reaccionar según veamos que es ascendente o descendente
                    ' dependiendo del valor que tenga en el momento del click
                    Select Case myDataGridView.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection

                        ' si está vacío o está descendente
                        Case System.Windows.Forms.SortOrder.None, System.Windows.Forms.SortOrder.Descending

                            ' ASC
                            ManejarVistaDeDatos(String.Empty, "[" & myDataGridView.Columns(e.ColumnIndex).DataPropertyName & "] ASC")
                            myDataGridView.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.Ascending

                            ' si ahora está ascendente
                            ' DESC 
                        Case Else
                            ManejarVistaDeDatos(String.Empty, "[" & myDataGridView.Columns(e.ColumnIndex).DataPropertyName & "] DESC")
                            myDataGridView.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.Descending

                    End Select
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Se crean los menús dinámicamente para optimizar la velocidad de carga
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myMenuAgrupar_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuAgrupar.MouseEnter

        ' The flag makes the loading run only on the first hover. On a 2.0 form with
        ' distribution 4 or 5, only the click handler is wired, so the menu is built when it
        ' is clicked.
        If bCargarAgrupados Then
            ' definimos si se crean elementos
            ' galvara form búsqueda
            Dim frmBusqueda20 As Comun.ControlUX.GalvaraFormBusqueda20
            frmBusqueda20 = TryCast(myForm, Comun.ControlUX.GalvaraFormBusqueda20)

            If Not frmBusqueda20 Is Nothing AndAlso GLOBAL_IdAplicacionDistribucion <> 4 AndAlso GLOBAL_IdAplicacionDistribucion <> 5 Then
                CargarMenuAgrupados(True)

            ElseIf frmBusqueda20 Is Nothing Then


                ' Por defecto ahora la generación será dinámica y sólo al pulsar

                ' SE CRE 20080306
                CargarMenuAgrupados(True)

                ' conectamos los eventos
            Else

                ' para cada uno de los menús que hay que crear dinámicamente, dejamos sólo el evento 
                ' grid_mouseenter para que se cree el evento allí y accedemos al formulario el menos nº de veces


                RemoveHandler myMenuAgrupar.Click, AddressOf myMenuAgrupar_Click
                AddHandler myMenuAgrupar.Click, AddressOf myMenuAgrupar_Click

            End If

            bCargarAgrupados = False
        End If

    End Sub

    Private Sub myMenuInformeGenerado_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuInformeGenerado.MouseEnter

        If bCargarInformes Then

            ' definimos si se crean elementos
            ' galvara form búsqueda
            Dim frmBusqueda20 As Comun.ControlUX.GalvaraFormBusqueda20
            frmBusqueda20 = TryCast(myForm, Comun.ControlUX.GalvaraFormBusqueda20)
            ' si pertenece al formulario de búsqueda 2.0
            If Not frmBusqueda20 Is Nothing AndAlso frmBusqueda20.TipoAccesoDatos <> TipoAccesoDatosFormulario.Personalizado Then
                CargarMenuInformesGenerados(True)


                ' conectamos los eventos
            Else
                ' para cada uno de los menús que hay que crear dinámicamente, dejamos sólo el evento 
                ' grid_mouseenter para que se cree el evento allí y accedemos al formulario el menos nº de veces
                RemoveHandler myMenuInformeGenerado.Click, AddressOf myMenuInformeGenerado_Click
                AddHandler myMenuInformeGenerado.Click, AddressOf myMenuInformeGenerado_Click


            End If


            bCargarInformes = False

        End If


    End Sub

    ''' <summary>
    ''' This runs on hover over the parent Filtrar menu, so the by-value list exists before its
    ''' submenu opens. It is loaded only once.
    ''' </summary>
    Private Sub myMenuFiltrarPorValor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuFiltrar.MouseEnter

        If bCargarFiltrarPorValor Then

            CargaFiltrarPorValor()

            bCargarFiltrarPorValor = False

        End If

    End Sub

    Private Sub myMenuExportacionesUsuario_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuExportacionesUsuario.MouseEnter


        If bCargarExportacionesUsuario Then
            ' definimos si se crean elementos
            ' galvara form búsqueda
            Dim frmBusqueda20 As Comun.ControlUX.GalvaraFormBusqueda20
            frmBusqueda20 = TryCast(myForm, Comun.ControlUX.GalvaraFormBusqueda20)

            If Not frmBusqueda20 Is Nothing AndAlso GLOBAL_IdAplicacionDistribucion <> 4 AndAlso GLOBAL_IdAplicacionDistribucion <> 5 Then
                CargarMenuExportacionesUsuario(True)

            ElseIf frmBusqueda20 Is Nothing Then


                ' Por defecto ahora la generación será dinámica y sólo al pulsar

                ' SE CRE 20080306
                CargarMenuExportacionesUsuario(True)

                ' conectamos los eventos
            Else

                ' para cada uno de los menús que hay que crear dinámicamente, dejamos sólo el evento 
                ' grid_mouseenter para que se cree el evento allí y accedemos al formulario el menos nº de veces


                RemoveHandler myMenuExportacionesUsuario.Click, AddressOf myMenuExportacionesUsuario_Click
                AddHandler myMenuExportacionesUsuario.Click, AddressOf myMenuExportacionesUsuario_Click

            End If

            bCargarExportacionesUsuario = False
        End If


    End Sub

    ''' <summary>
    ''' Maximiza el formulario
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Overridable Sub myMenuAmpliar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuAmpliar.Click

        Try
            If Not myForm Is Nothing Then

                myForm.WindowState = FormWindowState.Maximized

            End If

        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)
        End Try
    End Sub

    Public Overridable Sub myMenuAutoajustarTodoCabecera_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuAutoajustarTodoCabecera.Click

        Try
            Dim colAjustar As DataGridViewColumn

            ' Layout is suspended so the grid lays itself out once, after all columns have
            ' been processed.
            myDataGridView.SuspendLayout()

            For Each colAjustar In myDataGridView.Columns

                If colAjustar.Visible Then

                    FormatoRapidoGrid(myDataGridView, DataGridViewAutoSizeColumnsMode.ColumnHeader, DataGridViewColumnSortMode.Automatic)


                End If


            Next
            myDataGridView.ResumeLayout()

        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)
        End Try
    End Sub

    Public Overridable Sub myMenuAutoajustarTodoCabeceraValores_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuAutoajustarTodoCabeceraValores.Click
        Try
            Dim colAjustar As DataGridViewColumn

            myDataGridView.SuspendLayout()

            For Each colAjustar In myDataGridView.Columns

                If colAjustar.Visible = True Then

                    FormatoRapidoGrid(myDataGridView, DataGridViewAutoSizeColumnsMode.DisplayedCells, DataGridViewColumnSortMode.Automatic)

                End If


            Next
            myDataGridView.ResumeLayout()


        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)
        End Try
    End Sub

    Public Overridable Sub myMenuAutoajustarTodoValores_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuAutoajustarTodoValores.Click

        Try
            Dim colAjustar As DataGridViewColumn

            myDataGridView.SuspendLayout()

            For Each colAjustar In myDataGridView.Columns

                If colAjustar.Visible Then


                    FormatoRapidoGrid(myDataGridView, DataGridViewAutoSizeColumnsMode.DisplayedCellsExceptHeader, DataGridViewColumnSortMode.Automatic)


                End If


            Next
            myDataGridView.ResumeLayout()

        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)

        End Try

    End Sub

    Public Overridable Sub myMenuAutoajustarCabecera_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuAutoajustarCabecera.Click
        Try
            myDataGridView.SuspendLayout()

            ' Removing Fill sizing comes first, before the column gets its own AutoSizeMode.
            QuitaAutoSizeFill()

            myColumnaActual.Resizable = DataGridViewTriState.True
            myColumnaActual.AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader

            myDataGridView.ResumeLayout()

        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)
        End Try
    End Sub

    Public Overridable Sub myMenuAutoajustarValores_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuAutoajustarValores.Click

        Try
            myDataGridView.SuspendLayout()

            QuitaAutoSizeFill()

            myColumnaActual.Resizable = DataGridViewTriState.True
            myColumnaActual.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader

            myDataGridView.ResumeLayout()

        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)

        End Try

    End Sub

    Public Overridable Sub myMenuAutoajustarCabeceraValores_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuAutoajustarCabeceraValores.Click

        Try
            myDataGridView.SuspendLayout()

            QuitaAutoSizeFill()

            myColumnaActual.Resizable = DataGridViewTriState.True
            myColumnaActual.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells


            myDataGridView.ResumeLayout()

        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)

        End Try

    End Sub

    Public Overridable Sub myMenuAyuda_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuAyuda.Click

        Try
            GLOBAL_ContenedorHerramientas.EtiquetaActiva = GLOBAL_EtiquetaAyuda
            GLOBAL_ContenedorHerramientas.Desplegado = True

            ' If FormularioAsignado is not a NavegadorForm, the cast throws and is logged, and
            ' the help page is not opened.
            CType(GLOBAL_EtiquetaAyuda.FormularioAsignado, NavegadorForm).Navegar(GLOBAL_Ruta & "\Ayuda\MenuGrid.html")


        Catch ex As Exception

            ControlErrores.Log(ex, myForm, False)

        End Try

    End Sub

    Public Overridable Sub myMenuCopiarCelda_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuCopiarCelda.Click

        Try
            ' On the header row myCeldaActual is Nothing, and a DBNull value makes CStr throw.
            ' Either way the Catch logs it and nothing is copied.
            My.Computer.Clipboard.SetText(CStr(myCeldaActual.Value))

        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)

        End Try

    End Sub

    Public Overridable Sub myMenuCopiarSeleccion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuCopiarSeleccion.Click

        Try
            ' The count check keeps GetClipboardContent from running with nothing selected.
            If myDataGridView.GetCellCount(DataGridViewElementStates.Selected) > 0 Then

                ' Copia el contenido del DataGridView al Portapapeles
                Dim myClipBkp As DataGridViewClipboardCopyMode
                ' The grid's copy mode is saved and restored, so its own Ctrl+C behaviour is
                ' unchanged after this copy.
                myClipBkp = myDataGridView.ClipboardCopyMode

                myDataGridView.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                Clipboard.SetDataObject(myDataGridView.GetClipboardContent())
                myDataGridView.ClipboardCopyMode = myClipBkp

            End If

        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)
        End Try
    End Sub

    Public Overridable Sub myMenuCopiarSeleccionCabeceras_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuCopiarSeleccionCabeceras.Click

        Try
            If myDataGridView.GetCellCount(DataGridViewElementStates.Selected) > 0 Then

                ' Copia el contenido del DataGridView al Portapapeles
                Dim myClipBkp As DataGridViewClipboardCopyMode
                myClipBkp = myDataGridView.ClipboardCopyMode

                myDataGridView.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
                Clipboard.SetDataObject(myDataGridView.GetClipboardContent())
                myDataGridView.ClipboardCopyMode = myClipBkp

            End If

        Catch ex As Exception
            ControlErrores.Log(ex, myForm, False)

        End Try

    End Sub

    Public Overridable Sub myMenuExportarExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuExportarExcel.Click

        ' The export runs through ThreadBasico bound to the form, so the menu returns at once.
        ' The tooltip covers the wait for DuracionToolTipExportarAExcel.
        Me.myThreadExportarAExcel = New Comun.Threads.ThreadBasico(Me.myForm, New Comun.Threads.TareaBasica(AddressOf Me.ExportarAExcel))
        Me.myThreadExportarAExcel.Inicia()

        If Not myToolTipExportarAExcel Is Nothing Then
            myToolTipExportarAExcel.Dispose()
        End If
        myToolTipExportarAExcel = New System.Windows.Forms.ToolTip

        myToolTipExportarAExcel.ToolTipIcon = ToolTipIcon.Info
        myToolTipExportarAExcel.Active = True
        myToolTipExportarAExcel.ShowAlways = True
        myToolTipExportarAExcel.UseAnimation = True
        myToolTipExportarAExcel.UseFading = True
        myToolTipExportarAExcel.ToolTipTitle = "Se está generando el archivo"

        myToolTipExportarAExcel.Show("Por favor espere mientras se genera el archivo ...", Me.myForm, New Point(Me.myDataGridView.Location.X + 20, Me.myDataGridView.Location.Y + 100), Me.DuracionToolTipExportarAExcel)

    End Sub

    Public Overridable Sub myMenuExportarExcelSinFormato_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuExportarExcelSinFormato.Click

        Dim sCarpeta As String

        ' obtenemos el archivo CSV

        sCarpeta = ExportarACsv(False, False)

        ' si se ha generado el archivo CSV, lo convertimos a Excel

        If Len(sCarpeta) > 0 Then

            ConvertirCsvEnExcel(sCarpeta)

        End If

    End Sub


    Public Overridable Sub myMenuExportarCsv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuExportarCsv.Click
        ExportarACsv(True, True)

    End Sub

    ''' <summary>
    ''' This is wired to myMenuGeneradorInformesAntiguo.Click.
    ''' </summary>
    Public Overridable Sub myMenuExportarCrystalReports_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles myMenuGeneradorInformesAntiguo.Click
        GenerarInforme()

    End Sub

#End Region

#End Region
End Class
