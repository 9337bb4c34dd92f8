' Generates reports for the records selected in a search form. It works out which stored reports
' apply to each record and hands each report to the handler that supports its file extension. The
' result is then printed, previewed, saved or emailed. Callers set the public properties (origin
' table, print origin id, optional fixed report ids), call Inicializar, adjust the Configuracion*
' objects, and then call Procesar or ProcesarAsincrono. DataTableInformes and
' DataTableElementosOrigen each carry an "Imprimir" column holding "Sí" or "No", which is the
' selection state shared between the form and the processing loop. Most of the remaining members
' keep custom reports in step by calling a service class loaded by reflection from General.dll and
' then mirroring the change in the local database through stored procedures.
Imports Recursos.Comun
Imports System.Data.SqlClient

Namespace ImpresionInformes2
    ''' <summary>
    ''' One instance serves one print origin. Each handler in the list receives this instance when
    ''' it is constructed, and emailing ends by recording a contact for each sent record.
    ''' </summary>
    Public Class ImpresionInformes2

#Region "Variables"
        ''' <summary>
        ''' The option groups are created once and never replaced. The properties return these same
        ''' instances, so whatever callers change through them is what Procesar and Enviar read
        ''' here.
        ''' </summary>
        Private myPropiedadesVisualizar As New ConfiguracionVisualizar
        Private myPropiedadesImprimir As New ConfiguracionImprimir
        Private myPropiedadesGuardar As New ConfiguracionGuardar
        Private myPropiedadesEnviar As New ConfiguracionEnviar
        Private myPropiedadesModuloArchivos As New ConfiguracionModuloArchivos
        ''' <summary>
        ''' Handlers are kept in lookup order. CogerManejadorInforme returns the first one whose
        ''' SoportaExtension accepts the report, so when two handlers accept the same extension, the
        ''' one added earlier in the constructor wins.
        ''' </summary>
        Private myListEscritorInforme As New List(Of ManejadorInforme)
#End Region

#Region "Propiedades"
        ''' <summary>
        ''' Read-only access means callers change members of the option objects but cannot swap the
        ''' objects themselves.
        ''' </summary>
        Public ReadOnly Property ConfiguracionVisualizar() As ConfiguracionVisualizar
            Get
                Return myPropiedadesVisualizar
            End Get
        End Property

        Public ReadOnly Property ConfiguracionImprimir() As ConfiguracionImprimir
            Get
                Return myPropiedadesImprimir
            End Get
        End Property

        Public ReadOnly Property ConfiguracionGuardar() As ConfiguracionGuardar
            Get
                Return myPropiedadesGuardar
            End Get
        End Property

        Public ReadOnly Property ConfiguracionEnviar() As ConfiguracionEnviar
            Get
                Return myPropiedadesEnviar
            End Get
        End Property

        Public ReadOnly Property ConfiguracionModuloArchivos() As ConfiguracionModuloArchivos
            Get
                Return myPropiedadesModuloArchivos
            End Get
        End Property
#End Region

#Region "Constructores"
        ''' <summary>
        ''' Registers one handler per output type. The order of the Add calls is the priority order
        ''' used by CogerManejadorInforme.
        ''' </summary>
        Public Sub New()
            myListEscritorInforme.Add(New ManejadorInformeCrystalReports(Me))
            myListEscritorInforme.Add(New ManejadorInformeActiveReports(Me))
            myListEscritorInforme.Add(New ManejadorInformeWord(Me))
            myListEscritorInforme.Add(New ManejadorInformeExcel(Me))
            myListEscritorInforme.Add(New ManejadorInformePDF(Me))
            myListEscritorInforme.Add(New ManejadorInformeXML(Me))
        End Sub
#End Region

#Region "Eventos"

        ''' <summary>
        ''' Procesar raises Iniciado, then one Procesando per selected record with the current index
        ''' and the total, then Finalizado. Progress from the email sender is relayed through this
        ''' same event. Handlers run on whichever thread called Procesar.
        ''' </summary>
        Public Event ProgresoReportado(ByVal sender As Object, ByVal estado As Eventos.EstadoProgresoEventArgs)

        ''' <summary>
        ''' Each Enviar call creates a new sender. The variable is declared WithEvents so that
        ''' myRemitenteEmails_ProgresoReportado can forward the sender's progress.
        ''' </summary>
        Private WithEvents myRemitenteEmails As EnviosEmail.RemitenteEmails 'Clase que se carga para enviar los emails

#End Region

#Region "Declaraciones"
        ''' <summary>
        ''' Set to True only by Inicializar, and only when neither the origin table nor the print
        ''' origin was missing and the configuration row was read. Procesar,
        ''' ComprobarActualizaciones, AñadirTipoDato and both add methods refuse to run while it is
        ''' False.
        ''' </summary>
        Public Property EstaInicializado() As Boolean = False
        ''' <summary>
        ''' Inicializar fills this from the IdClienteAplicacionDistribucion configuration value,
        ''' overwriting anything set beforehand.
        ''' </summary>
        Public Property IdClienteAplicacion() As Integer = 0
        ''' <summary>
        ''' The print origin whose reports, filters and contact settings are queried. Inicializar
        ''' reports an error when it is 0.
        ''' </summary>
        Public Property IdOrigenImpresion() As Integer = 0
        ''' <summary>
        ''' In the code shown, used only as the last argument of the update check in General.dll.
        ''' </summary>
        Public Property IdSociedad() As Integer = 0
        ''' <summary>
        ''' Passed to the email sender in Enviar.
        ''' </summary>
        Public Property IdTipoPropietario As Integer = 0
        ''' <summary>
        ''' Comma-separated report ids, e.g. "3,5". When not empty, it replaces both the
        ''' default-report lookup and the filter lookup in CogerInformes.
        ''' </summary>
        Public Property IdsInformes As String = String.Empty
        ''' <summary>
        ''' Column of the origin rows that holds the record id. It is used for IdRegistro in
        ''' attachment-less email entries, passed to the email sender, and used as the fallback
        ''' owner id for contacts.
        ''' </summary>
        Public Property CampoId As String = String.Empty
        Public Property ConcatenarCampoId As Boolean = False
        ''' <summary>
        ''' The preferred column for the owner id when Enviar generates contacts. CampoId is used
        ''' only when this is empty or its value is 0.
        ''' </summary>
        Public Property CampoCodigo As String = String.Empty
        Public Property UsarInformeBeta As Boolean = False
        Public Property OmitirDescarga As Boolean = False

        'Datatable que contiene los informes posibles para el fomulario que se está abriendo
        Public Property DataTableInformes As DataTable = Nothing

        'Datatable que contiene los elementos que se han seleccionado en el formulario que se llama al proceso de impresión. En caso de impresión específica, no se tratará sobre
        'todos los elementos del datagridview que tiene el formulario con el que se llama, sino los que están seleccionados. Por otra parte, es posible que como cada
        'proceso de impresión específico puede manejar su configuración particular se pueda modificar desde el código el datatable con el que trabaja el proceso de impresión
        'con el fin de actualizar esos datos'.
        Public Property DataTableElementosOrigen As DataTable = Nothing

        'Dataset que contendrá los distintos datatables con las tablas a utilizar para cada informe
        Public Property DataSet As DataSet = Nothing

        'Variable tipo formulario (si se carga la clase desde un formulario y no se indica el  DataTableInformes y la DataTableElementosOrigen
        'se empleará el resultado de la llamada a UltimoElementoActivo()
        Public Property FormularioBusqueda As ControlUX.GalvaraFormBusqueda

        'DataGridView que pertenece al formulario de búsqueda del que llama al proceso de impresión
        Public Property DataGridView As DataGridView = Nothing
        ''' <summary>
        ''' GuardarNuevoContacto uses this as the IdConfiguracionEnvios whose GenerarContacto flag
        ''' decides whether a contact is created.
        ''' </summary>
        Public Property IdPlantilla As Integer

#End Region

        ''' <summary>
        ''' Validates the inputs, reads the application client id and prepares both selection
        ''' tables. A missing origin table or origin id only shows a message and blocks
        ''' EstaInicializado at the end; the later steps still run. A failed configuration read
        ''' exits before the tables are prepared, so EstaInicializado stays False.
        ''' </summary>
        Public Sub Inicializar()
            Dim hayErrores As Boolean

            If DataTableElementosOrigen Is Nothing Then
                hayErrores = True
                MsgBox("No se ha especificado la tabla de datos de los elementos de origen.", MsgBoxStyle.Exclamation, "Error")
            End If

            If IdOrigenImpresion = 0 Then
                hayErrores = True
                MsgBox("No se ha especificado el origen de impresión.", MsgBoxStyle.Exclamation, "Error")
            End If

            ' The first row's Valor becomes IdClienteAplicacion. That value is later passed to
            ' General.dll and to the report inserts.
            Dim iDataTable As DataTable = Datos.Select("up_Configuracion_Select",
                                                       "@Nombre", "IdClienteAplicacionDistribucion")
            If iDataTable Is Nothing OrElse iDataTable.Rows.Count = 0 Then
                MsgBox("No se han cargado correctamente los datos del formulario.", MsgBoxStyle.Exclamation, "Error")
                Exit Sub
            Else
                IdClienteAplicacion = iDataTable.Rows(0).Item("Valor")
            End If

            'Se crean los valores por defecto para el datatable de elementos de origen (elementos seleccionados)
            InicializarElementosOrigen()
            ' Runs after InicializarElementosOrigen because the filter lookup in CogerInformes
            ' selects against DataTableElementosOrigen.
            CargarInformes()

            If Not hayErrores Then
                EstaInicializado = True
            End If
        End Sub


        ''' <summary>
        ''' Adds the Imprimir column when it is absent. It then marks rows through
        ''' Datos.ActualizaValorRegistro with "Sí", the value that every later Select("Imprimir =
        ''' 'Sí'") looks for. When DataTableElementosOrigen is Nothing, the resulting exception is
        ''' only logged.
        ''' </summary>
        Private Sub InicializarElementosOrigen()
            Try
                If Not DataTableElementosOrigen.Columns.Contains("Imprimir") Then
                    DataTableElementosOrigen.Columns.Add("Imprimir")
                End If
                Datos.ActualizaValorRegistro(DataTableElementosOrigen, "Imprimir", "Sí")
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
            End Try
        End Sub


        ''' <summary>
        ''' Replaces DataTableInformes with the reports that apply to the whole selection. Each
        ''' report's Imprimir flag is seeded from ImprimirPorDefecto: 1 gives "Sí" and any other
        ''' value gives "No". Without that column, Imprimir stays DBNull, so Procesar treats no
        ''' report as selected until the form sets it. A DBNull ImprimirPorDefecto makes CInt throw,
        ''' and nothing here catches it.
        ''' </summary>
        Private Sub CargarInformes()
            DataTableInformes = CogerInformes()

            If Not DataTableInformes.Columns.Contains("Imprimir") Then
                DataTableInformes.Columns.Add("Imprimir")
            End If

            If DataTableInformes.Columns.Contains("ImprimirPorDefecto") Then
                For Each dataRowInforme As DataRow In DataTableInformes.Rows
                    If CInt(dataRowInforme("ImprimirPorDefecto")) = 1 Then
                        dataRowInforme("Imprimir") = "Sí"
                    Else
                        dataRowInforme("Imprimir") = "No"
                    End If
                Next
            End If
        End Sub


        ''' <summary>
        ''' Builds the id list from IdsInformes when it is given. Otherwise the list holds the
        ''' origin's default reports plus every report whose filter matches at least one row of
        ''' DataTableElementosOrigen. Those reports are then reloaded from the database. An empty
        ''' list is sent as "-1" rather than as an empty string.
        ''' </summary>
        Public Function CogerInformes() As DataTable
            Dim listIdInformes As New List(Of Integer)

            'Obtengo la configuración de informes

            'Primero los predefinidos que siempre se mostrarán
            'Me asomaré por el PredeterminadoOrigen y por el Predeterminado
            If Not IdsInformes.Equals(String.Empty) Then
                ' Each piece is converted to Integer by Contains and Add, so "3,5,3" yields [3,
                ' 5]. A piece that is not numeric, including the empty piece in "3,,5", throws.
                For Each idInforme As String In IdsInformes.Split(",")
                    If Not listIdInformes.Contains(idInforme) Then
                        listIdInformes.Add(idInforme)
                    End If
                Next
            Else
                'Mira si hay informes definidos como predeterminados que coicidan con el registro seleccionado
                For Each dataRow As DataRow In Datos.Select("up_in_Informes_Select_SinBinarios",
                                                                          "@IdOrigenImpresion", IdOrigenImpresion,
                                                                          "@Predeterminado", 1).Rows
                    If Not listIdInformes.Contains(dataRow.Item("IdInforme")) Then
                        listIdInformes.Add(dataRow.Item("IdInforme"))
                    End If
                Next

                'Mira si hay informes definidos como predeterminados que coicidan con el resto de registros seleccionados distintos de éste
                For Each dataRow As DataRow In Datos.Select("up_in_Informes_OrigenesImpresion_Filtros_Select",
                                                            "@IdOrigenImpresion", IdOrigenImpresion).Rows
                    ' The DataTable.Select expression is built from the filter's column name and
                    ' value. For example, RegistroIdOrigenImpresion "Estado" and ValorId 4 give
                    ' "Estado=4". The report is added when any origin row matches. The value is
                    ' inserted unquoted, exactly as stored in the filter row.
                    If DataTableElementosOrigen.Select(dataRow.Item("RegistroIdOrigenImpresion").ToString & "=" & dataRow.Item("ValorId").ToString).Length > 0 Then
                        If Not listIdInformes.Contains(dataRow.Item("IdInforme")) Then
                            listIdInformes.Add(dataRow.Item("IdInforme"))
                        End If
                    End If
                Next

            End If

            If listIdInformes.Count > 0 Then
                ' The ids are joined back into a comma list, so [3, 5] becomes "3,5".
                ' IdOrigenImpresion goes along as @IdOrigenImpresionNoFiltro.
                Return Datos.Select("up_in_Informes_Select_SinBinarios", "@IdsInformes", String.Join(",", listIdInformes.ConvertAll(Of String)(Function(str As Integer) str.ToString).ToArray) _
                                                                       , "@IdOrigenImpresionNoFiltro", IdOrigenImpresion)
            Else
                Return Datos.Select("up_in_Informes_Select_SinBinarios", "@IdsInformes", "-1")
            End If
        End Function


        ''' <summary>
        ''' Per-record variant used by Procesar. Instead of querying the database for defaults, it
        ''' takes the rows of the already loaded DataTableInformes that have Predeterminado = 1. It
        ''' matches the filters only against the given records and returns a copy of
        ''' DataTableInformes restricted to the chosen ids, so a report missing from
        ''' DataTableInformes is never returned. When IdsInformes is set, the records are ignored.
        ''' Any exception is logged and Nothing is returned, which makes Procesar skip the record.
        ''' </summary>
        Public Function CogerInformes(ByRef registros As List(Of DataRow)) As DataTable
            Try
                Dim listIdInformes As New List(Of Integer)

                'Obtengo la configuración de informes

                'Primero los predefinidos que siempre se mostrarán
                'Me asomaré por el PredeterminadoOrigen y por el Predeterminado
                If Not IdsInformes.Equals(String.Empty) Then
                    For Each idInforme As String In IdsInformes.Split(",")
                        If Not listIdInformes.Contains(idInforme) Then
                            listIdInformes.Add(idInforme)
                        End If
                    Next
                Else
                    ' Clone copies only the schema, so the filter Select below sees just the
                    ' records passed in, not the whole selection.
                    Dim dataTableOrigen As DataTable = DataTableElementosOrigen.Clone
                    dataTableOrigen.Clear()
                    For Each dataRow As DataRow In registros
                        dataTableOrigen.ImportRow(dataRow)
                    Next

                    'Mira si hay informes definidos como predeterminados que coicidan con el registro seleccionado
                    For Each dataRowInforme As DataRow In DataTableInformes.Select("Predeterminado = 1")
                        If Not listIdInformes.Contains(dataRowInforme.Item("IdInforme")) Then
                            listIdInformes.Add(dataRowInforme.Item("IdInforme"))
                        End If
                    Next

                    'Mira si hay informes definidos como predeterminados que coicidan con el resto de registros seleccionados distintos de éste
                    For Each dataRow As DataRow In Datos.Select("up_in_Informes_OrigenesImpresion_Filtros_Select",
                                                                "@IdOrigenImpresion", IdOrigenImpresion).Rows
                        If dataTableOrigen.Select(dataRow.Item("RegistroIdOrigenImpresion").ToString & "=" & dataRow.Item("ValorId").ToString).Length > 0 Then
                            If Not listIdInformes.Contains(dataRow.Item("IdInforme")) Then
                                listIdInformes.Add(dataRow.Item("IdInforme"))
                            End If
                        End If
                    Next
                End If

                ' The result keeps DataTableInformes' columns, including Imprimir. Ids [3, 5]
                ' select rows with "IdInforme IN (3,5)". With no ids, the table is returned empty.
                Dim dataTableRetorno As DataTable = DataTableInformes.Clone
                If listIdInformes.Count > 0 Then
                    For Each dataRow As DataRow In DataTableInformes.Select("IdInforme IN (" + String.Join(",", listIdInformes.ConvertAll(Of String)(Function(str As Integer) str.ToString).ToArray) + ")")
                        dataTableRetorno.ImportRow(dataRow)
                    Next
                End If

                Return dataTableRetorno
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                Return Nothing
            End Try
        End Function


        ''' <summary>
        ''' Runs the action over every origin row marked "Sí". For each record, CogerInformes
        ''' supplies the applicable reports. Those also marked "Sí" in DataTableInformes are written
        ''' through their handler and then printed, previewed, saved or prepared for mail. Saving
        ''' and sending collect results across all records and act once at the end, either merging
        ''' PDFs when UnirPDFs is set or handing every entry to Enviar.
        ''' </summary>
        Public Sub Procesar(accion As Accion)
            If Not EstaInicializado Then
                MsgBox("Debe llamar a Inicializar() antes que esta función.", MsgBoxStyle.Exclamation, "Error")
                Exit Sub
            End If

            'Esto es para las dos opciones (Impresión o Visualización) y con los datos que vienen por parámetro. No requiere abrir formularios
            RaiseEvent ProgresoReportado(Me, New Eventos.EstadoProgresoEventArgs(Eventos.EstadoProgresoEventArgs.Estado.Iniciado, 0, 0, "Iniciada la generación de informes"))

            Dim listDataRowActual As List(Of DataRow) = Nothing
            Dim listRutasArchivosGuardados As List(Of String) = Nothing
            Dim listInformacionEnvio As List(Of InformacionEnvio) = Nothing '-> Si let contemplado no hacer por separado el proceso de Enviar

            ' Only the list for the current action is created; the others stay Nothing. The
            ' per-record step relies on this to tell whether it is sending.
            If accion = accion.Guardar Then
                listRutasArchivosGuardados = New List(Of String)
            End If

            If accion = accion.Enviar Then
                listInformacionEnvio = New List(Of InformacionEnvio)
            End If


            ' When sending with no report selected, the user may still continue, and each record
            ' then becomes an email without an attachment. Answering No raises Cancelado and stops
            ' before any record is processed.
            If accion = accion.Enviar Then
                'Aviso si se quiere enviar sin ningún adjunto (imprimir más de 0 informes)
                Dim dataRowsInformes() As DataRow = DataTableInformes.Select("Imprimir = 'Sí'")

                If dataRowsInformes.Length = 0 Then
                    If MsgBox("No hay informes seleccionados. ¿Desea enviar igualmente sin adjuntos?",
                              MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Atención") = vbNo Then
                        RaiseEvent ProgresoReportado(Me, New Eventos.EstadoProgresoEventArgs(Eventos.EstadoProgresoEventArgs.Estado.Cancelado, 0, 0, String.Empty))
                        Exit Sub
                    End If
                End If
            End If

            ' The selected records are read once. Each Procesando event uses this array's length
            ' as its total, so 3 selected rows report 1/3, 2/3 and 3/3.
            Dim dataRowsOrigen() As DataRow = DataTableElementosOrigen.Select("Imprimir = 'Sí'")
            Dim nRegistroEnProceso As Integer = 0

            'Recorro cada registro.
            For Each dataRowOrigen As DataRow In dataRowsOrigen
                nRegistroEnProceso += 1
                RaiseEvent ProgresoReportado(Me, New Eventos.EstadoProgresoEventArgs(Eventos.EstadoProgresoEventArgs.Estado.Procesando, nRegistroEnProceso, dataRowsOrigen.Length, "Generando informes"))

                'Si está seleccionado para imprimir
                If Datos.CogeTextoSinNulos(dataRowOrigen("Imprimir")) = "Sí" Then
                    ' Each record gets its own one-row list, so both the report choice and the
                    ' generated report refer to that record only.
                    listDataRowActual = New List(Of DataRow)
                    listDataRowActual.Add(dataRowOrigen)

                    'Cojo los informes que se configuraron. Si hay alguno puesto como predeterminado para ciertos uno de los registros seleccionados, prevalecerá sobre el Predeterminado.
                    Dim dataTableInformesRegistro As DataTable = CogerInformes(listDataRowActual)
                    Dim dataRowInformes() As DataRow = Nothing
                    Dim hayInformeGenerado As Boolean = False
                    If dataTableInformesRegistro Is Nothing Then Continue For

                    For Each dataRowInforme As DataRow In dataTableInformesRegistro.Rows
                        ' Intersects the record's applicable reports with the user's choice. A
                        ' report is generated only if DataTableInformes holds it with Imprimir =
                        ' 'Sí'.
                        dataRowInformes = DataTableInformes.Select("IdInforme = " & CStr(dataRowInforme.Item("IdInforme")) & " AND Imprimir = 'Sí'")

                        If dataRowInformes.GetLength(0) > 0 Then

                            'Se genera el informe
                            Dim informe As New Informe(Me, dataRowInforme, listDataRowActual)
                            ' An unsupported extension yields Nothing after a message. Only that
                            ' report is skipped, and it does not set hayInformeGenerado.
                            Dim manejador As ManejadorInforme = Me.CogerManejadorInforme(informe)
                            If manejador Is Nothing Then Continue For
                            hayInformeGenerado = True

                            ' Escribir is called before every action, so each action works on a
                            ' report already written by the same handler.
                            manejador.Escribir(informe)

                            Select Case accion
                                Case accion.Imprimir
                                    manejador.Imprimir(informe)
                                Case accion.Visualizar
                                    manejador.Visualizar(informe)
                                Case accion.Guardar
                                    manejador.Guardar(informe)
                                    ' The path is read from FileInfoGuardado after Guardar. The
                                    ' list therefore follows record order, then report order,
                                    ' which is the order used for the later PDF merge.
                                    listRutasArchivosGuardados.Add(informe.FileInfoGuardado.FullName)
                                Case accion.Enviar
                                    ' When sending, a copy is saved and the handler's email
                                    ' entries are collected. They go out only after every record
                                    ' has been processed.
                                    manejador.GuardarCopia(informe)
                                    listInformacionEnvio.AddRange(manejador.GenerarDatosEnvio(informe))
                            End Select
                        End If
                    Next

                    'Si ha llegado aquí en el caso de que se quiera crear algún email, es que no se ha definido ningún informe. Creo los envíos sin ninguno adjunto
                    If listInformacionEnvio IsNot Nothing Then
                        ' hayInformeGenerado is True when any report was generated for this
                        ' record. Otherwise the record is still sent without attachments.
                        If Not hayInformeGenerado Then
                            ' These entries have no report row, so Enviar skips the
                            ' post-generation SQL for them.
                            listInformacionEnvio.AddRange(GenerarDatosEnvioSinInformes(listDataRowActual))
                        End If
                    End If
                End If
            Next


            'Se une un PDF. En caso de que haya varios PDF generados por registro si se ha indicado en el formulario que los queremos unir
            RaiseEvent ProgresoReportado(Me, New Eventos.EstadoProgresoEventArgs(Eventos.EstadoProgresoEventArgs.Estado.Finalizado, 0, 0, "Finalizada la generación de informes"))

            ' Finalizado is raised before the merge or the send, so listeners see generation
            ' complete while those steps are still running.
            If accion = accion.Guardar Then
                If myPropiedadesGuardar.UnirPDFs Then
                    UnirPDFs(listRutasArchivosGuardados)
                End If
            End If

            If accion = accion.Enviar Then
                Enviar(listInformacionEnvio)
            End If


        End Sub

        ''' <summary>
        ''' Runs Procesar on a new background thread and returns immediately. Message boxes,
        ''' ProgresoReportado events and the email steps then happen on that thread, so event
        ''' handlers that touch form controls must marshal back to the UI thread. Being a background
        ''' thread, it does not keep the process alive when the application exits.
        ''' </summary>
        Public Sub ProcesarAsincrono(accion As Accion)
            Dim t As New System.Threading.Thread(Sub() Procesar(accion))
            t.Name = "Procesar"
            t.IsBackground = True
            t.Start()
        End Sub


        ''' <summary>
        ''' Builds one attachment-less email entry per row, with no report row and an empty path and
        ''' name. The record id and the address are added when CampoId and
        ''' ConfiguracionEnviar.CampoEmail are configured.
        ''' </summary>
        Private Function GenerarDatosEnvioSinInformes(ByRef listDataRow As List(Of DataRow)) As List(Of InformacionEnvio)
            'Si ha llegado hasta aquí y quiere enviar un correo, lo creo sin adjunto
            Dim listInformacionEnvio As New List(Of InformacionEnvio)
            Dim informacionEnvio As InformacionEnvio

            For Each dataRow As DataRow In listDataRow

                'Vacío el objeto informe
                informacionEnvio = Nothing
                informacionEnvio.DataRowInforme = Nothing

                'Introduzco el objeto fila
                informacionEnvio.DataRowRegistro = dataRow

                'Mapeo el campoID si ha sido configurado
                If CampoId <> String.Empty Then
                    ' CampoId must name a column of the origin table; an unknown column name
                    ' throws here.
                    informacionEnvio.IdRegistro = dataRow(CampoId)
                End If

                'Mapeo el campo Email si ha sido configurado
                If ConfiguracionEnviar.CampoEmail <> String.Empty Then
                    informacionEnvio.Email = Datos.CogeTextoSinNulos(dataRow(ConfiguracionEnviar.CampoEmail))
                End If

                informacionEnvio.Ruta = String.Empty
                informacionEnvio.Nombre = String.Empty

                listInformacionEnvio.Add(informacionEnvio)
            Next

            Return listInformacionEnvio
        End Function


        ''' <summary>
        ''' Scans the handlers in constructor order using the report file's extension. The message
        ''' is shown for each unsupported report in each record, so one bad extension across many
        ''' records repeats it.
        ''' </summary>
        Private Function CogerManejadorInforme(ByRef informe As Informe) As ManejadorInforme
            Dim manejador As ManejadorInforme = Nothing

            For Each escritor As ManejadorInforme In myListEscritorInforme
                If escritor.SoportaExtension(informe.FileInfo.Extension) Then
                    manejador = escritor
                    Exit For
                End If
            Next

            If manejador Is Nothing Then
                MsgBox("La extensión del informe que se quiere cubrir no está soportada.", MsgBoxStyle.Information, "Información")
                Return Nothing
            Else
                Return manejador
            End If
        End Function

        ''' <summary>
        ''' Makes sure an Informes subfolder exists under the folder returned by
        ''' WindowsAPI.CogerCarpetaTemporalGalvara. CreateDirectory does nothing when the folder
        ''' already exists.
        ''' </summary>
        Public Sub ComprobarExistenciaCarpetaInformes()
            Dim rutaTmp As String = WindowsAPI.CogerCarpetaTemporalGalvara()

            If Not My.Computer.FileSystem.FileExists(rutaTmp & "\Informes") Then
                My.Computer.FileSystem.CreateDirectory(rutaTmp & "\Informes")
            End If
        End Sub

        ''' <summary>
        ''' Passes the saved paths, in the order Procesar collected them, to
        ''' Impresiones.CombinarArchivosPdf with unir set to True and an empty output path. The
        ''' values it may return through the last two arguments are not used afterwards.
        ''' </summary>
        Private Sub UnirPDFs(listRutasArchivosGuardados As List(Of String))
            Dim unir As Boolean = True
            Dim rutaArchivoSalida As String = ""
            Dim objListRutasChivoDestinoFinales As List(Of String) = Nothing
            Impresiones.CombinarArchivosPdf(listRutasArchivosGuardados, unir, rutaArchivoSalida, objListRutasChivoDestinoFinales)
        End Sub

        ''' <summary>
        ''' Works in three stages. First it runs each report's post-generation SQL for entries that
        ''' have both a record id and a report row. Then it builds and configures the sender for the
        ''' chosen TipoEnvio. Finally it processes the emails and records a contact per selected
        ''' record. Because the SQL runs before any email is processed, it has already executed even
        ''' if the user declines the large-send prompt.
        ''' </summary>
        Private Sub Enviar(ByRef listInformacionEnvio As List(Of InformacionEnvio))

            'Registro que se envía el aviso
            For Each informacionEnvio As InformacionEnvio In listInformacionEnvio

                If informacionEnvio.IdRegistro <> 0 AndAlso informacionEnvio.DataRowInforme IsNot Nothing Then

                    'Envío aviso
                    If Not informacionEnvio.DataRowInforme.IsNull("EjecucionPosteriorGeneracion") AndAlso CStr(informacionEnvio.DataRowInforme("EjecucionPosteriorGeneracion")) <> String.Empty Then
                        ' Only reports with a non-empty EjecucionPosteriorGeneracion take part.
                        ' The SQL text is sent together with the record id once per entry, so a
                        ' report attached to 3 records runs it 3 times.
                        Dim gestor As New Datos.GestorParametros
                        gestor.Add("@IdTipoAccion", 7) 'TipoAccion -> Informe
                        gestor.Add("@IdRegistroAfectado", informacionEnvio.IdRegistro)
                        gestor.Add("@SQL", CStr(informacionEnvio.DataRowInforme("EjecucionPosteriorGeneracion")))
                        Datos.Execute("up_in_Informes_EjecucionPosteriorGeneracion", gestor)
                    End If
                End If

            Next


            myRemitenteEmails = Nothing

            ' Only Outlook and Avisos create a sender. The avisos sender also receives the origin
            ' grid, its owner type and CampoEmail as the recipients column.
            If myPropiedadesEnviar.TipoEnvio = TipoEnvio.Outlook Then
                myRemitenteEmails = New EnviosEmail.RemitenteEmailsOutlook
            ElseIf myPropiedadesEnviar.TipoEnvio = TipoEnvio.Avisos Then
                Dim envioAviso As New EnviosEmail.RemitenteEmailsAvisos
                envioAviso.IdTipoPropietarioRegistrosAviso = myPropiedadesEnviar.IdTipoPropietarioRegistroAviso
                envioAviso.DataGridViewElementosOrigen = DataGridView
                envioAviso.CampoDestinatariosAvisos = myPropiedadesEnviar.CampoEmail

                myRemitenteEmails = envioAviso
            End If

            ' These settings apply to both kinds of sender and are set before the entries are
            ' added.
            myRemitenteEmails.ModoEnvio = EnviosEmail.ModoEnvio.PorArchivoGenerado
            myRemitenteEmails.IdTipoPropietario = Me.IdTipoPropietario
            myRemitenteEmails.CampoId = Me.CampoId

            For Each infoItem As InformacionEnvio In listInformacionEnvio
                ' Each entry becomes one generated file in the sender's collection.
                ' Attachment-less entries go in with a Nothing report row and an empty path and
                ' name.
                myRemitenteEmails.ArchivoGeneradoColeccion.Add(infoItem.DataRowInforme, infoItem.DataRowRegistro, infoItem.Ruta, infoItem.Nombre)
            Next

            ' With no stored configuration id, the grouping and display flags are copied from
            ' ConfiguracionEnviar before Inicializar. With an id, Inicializar loads the stored
            ' configuration, and the HTML decision reads EnviarSinVisualizar from what was loaded.
            ' In both branches, ConvertirMensajeAHtml is set to False only for Avisos when
            ' EnviarSinVisualizar is False.
            If myPropiedadesEnviar.IdConfiguracionEnvios = 0 Then
                myRemitenteEmails.ConfiguracionEnvios.AgruparEmail = Me.myPropiedadesEnviar.AgruparEmail
                myRemitenteEmails.ConfiguracionEnvios.AgruparEnBlanco = Me.myPropiedadesEnviar.AgruparEnBlanco
                myRemitenteEmails.ConfiguracionEnvios.AgruparInformes = Me.myPropiedadesEnviar.AgruparInformes
                myRemitenteEmails.ConfiguracionEnvios.EnviarSinVisualizar = Me.myPropiedadesEnviar.EnviarSinVisualizar

                'Si es un envío de avisos sin visualizar los mensajes, los enviamos en texto plano.
                If myPropiedadesEnviar.TipoEnvio = TipoEnvio.Avisos And myPropiedadesEnviar.EnviarSinVisualizar = False Then
                    Me.myRemitenteEmails.ConvertirMensajeAHtml = False
                End If

                myRemitenteEmails.Inicializar(Me.DataTableElementosOrigen)
            Else
                myRemitenteEmails.Inicializar(Me.DataTableElementosOrigen, Me.myPropiedadesEnviar.IdConfiguracionEnvios)

                'Si es un envío de avisos sin visualizar los mensajes, los enviamos en texto plano.
                If myPropiedadesEnviar.TipoEnvio = TipoEnvio.Avisos And myRemitenteEmails.ConfiguracionEnvios.EnviarSinVisualizar = False Then
                    Me.myRemitenteEmails.ConvertirMensajeAHtml = False
                End If
            End If


            myRemitenteEmails.Procesar(True)

            ' EnviosGenerados is read after the first Procesar(True) call. When more than 20 sends
            ' would be shown on screen, the second Procesar call needs the user's confirmation;
            ' answering No skips it, and no contacts are created.
            If myRemitenteEmails.EnviosGenerados > 20 AndAlso Not myRemitenteEmails.ConfiguracionEnvios.EnviarSinVisualizar Then
                If MsgBox("Se van a mostrar en pantalla más de 20 envíos. ¿Desea continuar?",
                          MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Atención") = vbYes Then
                    myRemitenteEmails.Procesar()
                Else
                    Exit Sub
                End If
            Else
                myRemitenteEmails.Procesar()
            End If

            '********* GENERAMOS NUEVO CONTACTO **************
            Dim dataRow As DataRow
            ' A contact is created for each origin row still marked "Sí". CampoCodigo's value wins
            ' when it is non-zero; otherwise CampoId's value is used. For example, Codigo 0 and Id
            ' 12 call GuardarNuevoContacto(12), while a row where both are 0 or unset gets no
            ' contact.
            For Each dataRow In Me.DataTableElementosOrigen.Select(" Imprimir = 'Sí' ")
                If Not dataRow Is Nothing AndAlso Me.CampoCodigo <> String.Empty AndAlso CInt(Datos.IsNullOrNothing(dataRow.Item(Me.CampoCodigo), 0)) <> 0 Then
                    Me.GuardarNuevoContacto(dataRow.Item(Me.CampoCodigo))
                ElseIf Not dataRow Is Nothing AndAlso Me.CampoId <> String.Empty AndAlso CInt(Datos.IsNullOrNothing(dataRow.Item(Me.CampoId), 0)) <> 0 Then
                    Me.GuardarNuevoContacto(dataRow.Item(Me.CampoId))
                End If
            Next


        End Sub

#Region "General.dll"
        ''' <summary>
        ''' Sends the reports returned for Personalizado = 0, together with their versions, to
        ''' General.dll to check for updates. It returns the Boolean that the remote method gives.
        ''' Before Inicializar, or when anything throws (the exception is logged), it returns the
        ''' default False.
        ''' </summary>
        Public Function ComprobarActualizaciones() As Boolean
            'cargamos configuración de informes
            Try
                Dim ret As Boolean
                Dim obj As Object = Nothing
                Dim tp As Type = Nothing
                Dim mi As Reflection.MethodInfo

                If Not EstaInicializado Then
                    MsgBox("Debe llamar a Inicializar() antes que esta función.", MsgBoxStyle.Exclamation, "Error")
                    Exit Function
                End If

                Dim listInformes As String = String.Empty

                ' Each row appends "IdInforme-Version,". Rows (3, 2) and (5, 1) give "3-2,5-1,",
                ' and the trailing comma is removed below.
                Dim dataRows As List(Of DataRow) = Datos.CompruebaValorRegistros(DataTableInformes, "Personalizado", 0)
                For Each dataRow As DataRow In dataRows
                    listInformes &= CStr(dataRow.Item("IdInforme")) & "-"
                    listInformes &= CStr(dataRow.Item("Version")) & ","
                Next
                If listInformes.Length > 0 Then listInformes = listInformes.Substring(0, listInformes.Length - 1)

                Dim args(4) As Object

                'Nos traemos la nueva versión de la función que nos trae el informe por definición.
                Call ControlUX.InstanciarObjetoSinReferencia(obj, tp, GLOBAL_Ruta & "\General.dll", "GalvaraInformesSrv")
                ' A user named "control", in any letter case, calls
                ' ComprobarActualizacionesInformes; every other user calls
                ' ComprobarActualizacionesInformesPublicados. Both receive the same five arguments
                ' in this order.
                If GLOBAL_UsuarioNombre.ToLower = "control" Then
                    mi = tp.GetMethod("ComprobarActualizacionesInformes")
                Else
                    mi = tp.GetMethod("ComprobarActualizacionesInformesPublicados")
                End If
                args(0) = IdOrigenImpresion
                args(1) = IdClienteAplicacion
                args(2) = listInformes
                args(3) = dataRows.Count
                args(4) = IdSociedad
                ' Invoke returns Object, which is converted to Boolean on assignment.
                ret = mi.Invoke(obj, args)

                Return ret
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me, False)
            End Try
        End Function

        ''' <summary>
        ''' Notifica al sistema de la existencia de un informe personalizado
        ''' </summary>
        ''' <param name="archivo">Ruta y nombre del archivo</param>
        ''' <param name="descripcion">Descripcion del informe</param>
        ''' <returns>Devuelve el IdInforme que se le ha asignado</returns>
        ''' <remarks></remarks>
        Public Function AñadirInformePersonalizado(archivo As String, descripcion As String, idTipoDato As Integer, permitePaginado As Boolean) As String
            'cargamos configuración de informes
            Dim ret As String
            ' The remote insert returns
            ' "IdInforme,IdInformeOrigenImpresion,IdInformeOrigenImpresionTipoDato" as text, and
            ' the local rows are inserted with those same ids, so both sides share keys. "0,0,0"
            ' is treated as failure and gives an empty string. The reflection call sits outside
            ' the Try, so an exception from loading General.dll or from the remote method reaches
            ' the caller instead of being logged.
            Dim obj As Object = Nothing
            Dim tp As Type = Nothing
            Dim mi As Reflection.MethodInfo
            Dim args(5) As Object

            If Not EstaInicializado Then
                MsgBox("Debe llamar a Inicializar() antes que esta función.", MsgBoxStyle.Exclamation, "Error")
                Return String.Empty
            End If

            Dim archivoInfo As New IO.FileInfo(archivo)

            ''We have to check the existense of the called function in its class and file
            Call ControlUX.InstanciarObjetoSinReferencia(obj, tp, GLOBAL_Ruta & "\General.dll", "GalvaraInformesSrv")
            mi = tp.GetMethod("InsertarInformePersonalizado")

            args(0) = archivoInfo.Name
            args(1) = descripcion
            args(2) = GLOBAL_IdAplicacionDistribucion
            args(3) = IdClienteAplicacion
            args(4) = IdOrigenImpresion
            args(5) = idTipoDato

            ret = mi.Invoke(obj, args)
            Try
                ' For example, "41,87,12" gives report 41, origin link 87 and data-type link 12.
                ' On success the string is returned unchanged.
                If ret <> "0,0,0" Then
                    Dim sParam() As String = ret.Split(",")
                    Dim idInforme As Integer = CInt(sParam(0))
                    Dim idInformeOrigenImpresion As Integer = CInt(sParam(1))
                    Dim idInformeOrigenImpresionTipoDato As Integer = CInt(sParam(2))
                    Dim gestor As Datos.GestorParametros

                    gestor = New Datos.GestorParametros
                    Dim macBin As Byte()
                    macBin = Datos.ConvertirArchivoEnBinario(archivo)
                    gestor.Add("@IdInforme", idInforme)
                    gestor.Add("@Informe", macBin)
                    gestor.Add("@Nombre", archivoInfo.Name)
                    gestor.Add("@Descripcion", descripcion)
                    gestor.Add("@IdAplicacion", GLOBAL_IdAplicacionDistribucion)
                    gestor.Add("@IdClienteAplicacion", IdClienteAplicacion)
                    gestor.Add("@FechaActualizacion", Date.Today)
                    gestor.Add("@Version", 1)
                    gestor.Add("@Publicado", 1)
                    gestor.Add("@Personalizado", 1)
                    ' .rpx files get the designer form string as FormularioConfiguracion; every
                    ' other extension gets an empty value.
                    If archivoInfo.Extension = ".rpx" Then
                        gestor.Add("@FormularioConfiguracion", "RecursosGalvara.dll/DiseñadorActiveReportForm;")
                    Else
                        gestor.Add("@FormularioConfiguracion", String.Empty)
                    End If
                    gestor.Add("@PermitePaginacion", IIf(permitePaginado, 1, 0))
                    Datos.Execute("up_in_Informes_Insert", gestor)

                    gestor = New Datos.GestorParametros
                    gestor.Add("@IdInformeOrigenImpresion", idInformeOrigenImpresion)
                    gestor.Add("@IdInforme", idInforme)
                    gestor.Add("@IdOrigenImpresion", IdOrigenImpresion)
                    Datos.Execute("up_in_Informes_OrigenesImpresion_Insert", gestor)

                    ' The data-type link is inserted only for a non-zero idTipoDato; with 0, the
                    ' third id in ret is not used.
                    If idTipoDato <> 0 Then
                        gestor = New Datos.GestorParametros
                        gestor.Add("@IdInformeOrigenImpresionTipoDato", idInformeOrigenImpresionTipoDato)
                        gestor.Add("@IdInformeOrigenImpresion", idInformeOrigenImpresion)
                        gestor.Add("@IdTipoDato", idTipoDato)
                        Datos.Execute("up_in_Informes_OrigenesImpresion_TiposDato_Insert", gestor)
                    End If

                    AñadirInformePersonalizado = ret
                Else
                    AñadirInformePersonalizado = String.Empty
                End If
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                AñadirInformePersonalizado = String.Empty
            End Try
        End Function

        ''' <summary>
        ''' Follows the same flow as AñadirInformePersonalizado but without a data type. The remote
        ''' call gets five arguments and returns "IdInforme,IdInformeOrigenImpresion", and "0,0"
        ''' counts as failure. AñadirTipoDato can link data types afterwards.
        ''' </summary>
        Public Function AñadirInformePersonalizadoSimple(archivo As String, descripcion As String, permitePaginado As Boolean) As String
            'cargamos configuración de informes
            Dim ret As String
            Dim obj As Object = Nothing
            Dim tp As Type = Nothing
            Dim mi As Reflection.MethodInfo
            Dim args(4) As Object

            If Not EstaInicializado Then
                MsgBox("Debe llamar a Inicializar() antes que esta función.", MsgBoxStyle.Exclamation, "Error")
                Return String.Empty
            End If

            Dim archivoInfo As New IO.FileInfo(archivo)

            ''We have to check the existense of the called function in its class and file
            Call ControlUX.InstanciarObjetoSinReferencia(obj, tp, GLOBAL_Ruta & "\General.dll", "GalvaraInformesSrv")
            mi = tp.GetMethod("InsertarInformePersonalizadoSimple")

            args(0) = archivoInfo.Name
            args(1) = descripcion
            args(2) = GLOBAL_IdAplicacionDistribucion
            args(3) = IdClienteAplicacion
            args(4) = IdOrigenImpresion

            ret = mi.Invoke(obj, args)

            Try
                If ret <> "0,0" Then
                    Dim sParam() As String = ret.Split(",")
                    Dim idInforme As Integer = CInt(sParam(0))
                    Dim idInformeOrigenImpresion As Integer = CInt(sParam(1))
                    Dim gestor As Datos.GestorParametros

                    gestor = New Datos.GestorParametros
                    Dim macBin As Byte()
                    macBin = Datos.ConvertirArchivoEnBinario(archivo)
                    gestor.Add("@IdInforme", idInforme)
                    gestor.Add("@Informe", macBin)
                    gestor.Add("@Nombre", archivoInfo.Name)
                    gestor.Add("@Descripcion", descripcion)
                    gestor.Add("@IdAplicacion", GLOBAL_IdAplicacionDistribucion)
                    gestor.Add("@IdClienteAplicacion", IdClienteAplicacion)
                    gestor.Add("@FechaActualizacion", Date.Today)
                    gestor.Add("@Version", 1)
                    gestor.Add("@Publicado", 1)
                    gestor.Add("@Personalizado", 1)
                    If archivoInfo.Extension = ".rpx" Then
                        gestor.Add("@FormularioConfiguracion", "RecursosGalvara.dll/DiseñadorActiveReportForm;")
                    Else
                        gestor.Add("@FormularioConfiguracion", String.Empty)
                    End If
                    gestor.Add("@PermitePaginacion", IIf(permitePaginado, 1, 0))
                    Datos.Execute("up_in_Informes_Insert", gestor)

                    gestor = New Datos.GestorParametros
                    gestor.Add("@IdInformeOrigenImpresion", idInformeOrigenImpresion)
                    gestor.Add("@IdInforme", idInforme)
                    gestor.Add("@IdOrigenImpresion", IdOrigenImpresion)
                    Datos.Execute("up_in_Informes_OrigenesImpresion_Insert", gestor)

                    AñadirInformePersonalizadoSimple = ret
                Else
                    AñadirInformePersonalizadoSimple = String.Empty
                End If
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                AñadirInformePersonalizadoSimple = String.Empty
            End Try
        End Function


        ''' <summary>
        ''' Registers a data type remotely first to obtain the link id, then inserts the same link
        ''' locally under that id. Both steps are inside the Try, so any failure is logged and
        ''' reported as False. If the local insert fails, only the remote call has been made.
        ''' </summary>
        Public Function AñadirTipoDato(idInformeOrigenImpresion As Integer, idTipoDato As Integer) As Boolean
            'cargamos configuración de informes
            Try
                Dim obj As Object = Nothing
                Dim tp As Type = Nothing
                Dim mi As Reflection.MethodInfo
                Dim args(1) As Object

                If Not EstaInicializado Then
                    MsgBox("Debe llamar a Inicializar() antes que esta función.", MsgBoxStyle.Exclamation, "Error")
                    Return False
                End If

                ''We have to check the existense of the called function in its class and file
                Call ControlUX.InstanciarObjetoSinReferencia(obj, tp, GLOBAL_Ruta & "\General.dll", "GalvaraInformesSrv")
                mi = tp.GetMethod("InsertarTipoDato")

                args(0) = idInformeOrigenImpresion
                args(1) = idTipoDato

                Dim idInformeOrigenImpresionTipoDato As Integer = mi.Invoke(obj, args)

                Dim gestor As Datos.GestorParametros

                gestor = New Datos.GestorParametros
                gestor.Add("@IdInformeOrigenImpresionTipoDato", idInformeOrigenImpresionTipoDato)
                gestor.Add("@IdInformeOrigenImpresion", idInformeOrigenImpresion)
                gestor.Add("@IdTipoDato", idTipoDato)
                Datos.Execute("up_in_Informes_OrigenesImpresion_TiposDato_Insert", gestor)

                Return True
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Replaces a report's stored file locally only, with no General.dll call and no
        ''' EstaInicializado check. Every column is re-sent from the current row except the binary,
        ''' the name (taken from the new file), the update date and PermitePaginacion, so Version
        ''' and the script columns go back unchanged.
        ''' </summary>
        Public Function ModificarInformePersonalizado(idInforme As Integer, archivo As String, permitePaginado As Boolean) As Boolean

            'cargamos configuración de informes
            Try
                Dim archivoInfo As New IO.FileInfo(archivo)
                Dim drInforme As DataRow

                Dim macBin As Byte()
                macBin = Datos.ConvertirArchivoEnBinario(archivo)

                ' If Datos.SelectRegistro yields Nothing, reading its columns throws, and the
                ' method logs the exception and returns False.
                drInforme = Datos.SelectRegistro("up_in_Informes_Select", "@IdInforme", idInforme)

                Dim gestor As New Datos.GestorParametros
                gestor.Add("@IdAplicacion", drInforme.Item("IdAplicacion"))
                gestor.Add("@IdInforme", idInforme)
                gestor.Add("@Informe", macBin)
                gestor.Add("@Nombre", archivoInfo.Name)
                gestor.Add("@Descripcion", drInforme.Item("Descripcion"))
                gestor.Add("@FechaActualizacion", Date.Today)
                gestor.Add("@Version", drInforme.Item("Version"))
                gestor.Add("@IdClienteAplicacion", drInforme.Item("IdClienteAplicacion"))
                gestor.Add("@Publicado", drInforme.Item("Publicado"))
                gestor.Add("@PermitePaginacion", IIf(permitePaginado, 1, 0))
                gestor.Add("@Comprimido", drInforme.Item("Comprimido"))
                gestor.Add("@FuncionExterna", drInforme.Item("FuncionExterna"))
                gestor.Add("@Ensamblado", drInforme.Item("Ensamblado"))
                gestor.Add("@Clase", drInforme.Item("Clase"))
                gestor.Add("@Funcion", drInforme.Item("Funcion"))
                gestor.Add("@EjecucionPosteriorGeneracion", drInforme.Item("EjecucionPosteriorGeneracion"))
                gestor.Add("@GeneracionDatosEnvioCorreo", drInforme.Item("GeneracionDatosEnvioCorreo"))
                gestor.Add("@Personalizado", drInforme.Item("Personalizado"))
                gestor.Add("@ReferenciasFuncionExterna", drInforme.Item("ReferenciasFuncionExterna"))
                gestor.Add("@CodigoFuncionExterna", drInforme.Item("CodigoFuncionExterna"))
                gestor.Add("@FormularioConfiguracion", drInforme.Item("FormularioConfiguracion"))
                Datos.Execute("up_in_Informes_Update", gestor)

                Return True
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Changes the name and description remotely first. Only when that call returns True does
        ''' it write the new file, name and description locally, copying the other columns from the
        ''' current row. The file is read before the remote call, so if reading it throws, nothing
        ''' has been changed on either side.
        ''' </summary>
        Public Function ModificarInformePersonalizado(idInforme As Integer, archivo As String, descripcion As String, permitePaginado As Boolean) As Boolean
            Try

                Dim archivoInfo As New IO.FileInfo(archivo)

                Dim macBin As Byte()
                macBin = Datos.ConvertirArchivoEnBinario(archivo)

                Dim obj As Object = Nothing
                Dim tp As Type = Nothing
                Dim mi As Reflection.MethodInfo
                Dim args(2) As Object

                Call ControlUX.InstanciarObjetoSinReferencia(obj, tp, GLOBAL_Ruta & "\General.dll", "GalvaraInformesSrv")
                mi = tp.GetMethod("ModificarInformePersonalizado")

                args(0) = idInforme
                args(1) = archivoInfo.Name
                args(2) = descripcion
                If mi.Invoke(obj, args) Then
                    Dim drInforme As DataRow = Datos.SelectRegistro("up_in_Informes_Select", "@IdInforme", idInforme)
                    Dim gestor As New Datos.GestorParametros
                    gestor.Add("@IdAplicacion", drInforme.Item("IdAplicacion"))
                    gestor.Add("@IdInforme", idInforme)
                    gestor.Add("@Informe", macBin)
                    gestor.Add("@Nombre", archivoInfo.Name)
                    gestor.Add("@Descripcion", descripcion)
                    gestor.Add("@FechaActualizacion", Date.Today)
                    gestor.Add("@Version", drInforme.Item("Version"))
                    gestor.Add("@IdClienteAplicacion", drInforme.Item("IdClienteAplicacion"))
                    gestor.Add("@Publicado", drInforme.Item("Publicado"))
                    gestor.Add("@PermitePaginacion", IIf(permitePaginado, 1, 0))
                    gestor.Add("@Comprimido", drInforme.Item("Comprimido"))
                    gestor.Add("@FuncionExterna", drInforme.Item("FuncionExterna"))
                    gestor.Add("@Ensamblado", drInforme.Item("Ensamblado"))
                    gestor.Add("@Clase", drInforme.Item("Clase"))
                    gestor.Add("@Funcion", drInforme.Item("Funcion"))
                    gestor.Add("@EjecucionPosteriorGeneracion", drInforme.Item("EjecucionPosteriorGeneracion"))
                    gestor.Add("@GeneracionDatosEnvioCorreo", drInforme.Item("GeneracionDatosEnvioCorreo"))
                    gestor.Add("@Personalizado", drInforme.Item("Personalizado"))
                    gestor.Add("@ReferenciasFuncionExterna", drInforme.Item("ReferenciasFuncionExterna"))
                    gestor.Add("@CodigoFuncionExterna", drInforme.Item("CodigoFuncionExterna"))
                    gestor.Add("@FormularioConfiguracion", drInforme.Item("FormularioConfiguracion"))
                    Datos.Execute("up_in_Informes_Update", gestor)
                Else
                    Return False
                End If
                Return True
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Changes only the description and paginación. The remote call receives the stored Nombre
        ''' unchanged, and the local update re-sends the stored binary and name.
        ''' </summary>
        Public Function ModificarInformePersonalizadoDescripcion(idInforme As Integer, descripcion As String, permitePaginado As Boolean) As Boolean

            Try
                Dim drInforme As DataRow
                Dim obj As Object = Nothing
                Dim tp As Type = Nothing
                Dim mi As Reflection.MethodInfo
                Dim args(2) As Object

                drInforme = Datos.SelectRegistro("up_in_Informes_Select", "@IdInforme", idInforme)

                Call ControlUX.InstanciarObjetoSinReferencia(obj, tp, GLOBAL_Ruta & "\General.dll", "GalvaraInformesSrv")
                mi = tp.GetMethod("ModificarInformePersonalizado")

                args(0) = idInforme
                args(1) = Datos.CogeTextoSinNulos(drInforme.Item("Nombre"))
                args(2) = descripcion
                If mi.Invoke(obj, args) Then
                    Dim gestor As New Datos.GestorParametros
                    gestor.Add("@IdAplicacion", drInforme.Item("IdAplicacion"))
                    gestor.Add("@IdInforme", idInforme)
                    gestor.Add("@Informe", drInforme.Item("Informe"))
                    gestor.Add("@Nombre", drInforme.Item("Nombre"))
                    gestor.Add("@Descripcion", descripcion)
                    gestor.Add("@FechaActualizacion", Date.Today)
                    gestor.Add("@Version", drInforme.Item("Version"))
                    gestor.Add("@IdClienteAplicacion", drInforme.Item("IdClienteAplicacion"))
                    gestor.Add("@Publicado", drInforme.Item("Publicado"))
                    gestor.Add("@PermitePaginacion", IIf(permitePaginado, 1, 0))
                    gestor.Add("@Comprimido", drInforme.Item("Comprimido"))
                    gestor.Add("@FuncionExterna", drInforme.Item("FuncionExterna"))
                    gestor.Add("@Ensamblado", drInforme.Item("Ensamblado"))
                    gestor.Add("@Clase", drInforme.Item("Clase"))
                    gestor.Add("@Funcion", drInforme.Item("Funcion"))
                    gestor.Add("@EjecucionPosteriorGeneracion", drInforme.Item("EjecucionPosteriorGeneracion"))
                    gestor.Add("@GeneracionDatosEnvioCorreo", drInforme.Item("GeneracionDatosEnvioCorreo"))
                    gestor.Add("@Personalizado", drInforme.Item("Personalizado"))
                    gestor.Add("@ReferenciasFuncionExterna", drInforme.Item("ReferenciasFuncionExterna"))
                    gestor.Add("@CodigoFuncionExterna", drInforme.Item("CodigoFuncionExterna"))
                    gestor.Add("@FormularioConfiguracion", drInforme.Item("FormularioConfiguracion"))

                    Datos.Execute("up_in_Informes_Update", gestor)
                Else
                    Return False
                End If

                Return True
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Copies the script-related columns of one report onto another through
        ''' up_in_Informes_Update_Scripts. There is no Try, so an empty source result makes Rows(0)
        ''' throw to the caller. True is returned whenever the update call completes.
        ''' </summary>
        Public Function CopiarScriptsInformes(idInformeOrigen As Integer, idInformeDestino As Integer) As Boolean
            Dim dt As DataTable = Datos.Select("up_in_Informes_Select_SinBinarios", "@IdInforme", idInformeOrigen)
            Dim gestor As New Datos.GestorParametros

            Dim dr As DataRow = dt.Rows(0)

            gestor.Add("@IdInforme", idInformeDestino)
            gestor.Add("@FuncionExterna", dr.Item("FuncionExterna"))
            gestor.Add("@Ensamblado", dr.Item("Ensamblado"))
            gestor.Add("@Clase", dr.Item("Clase"))
            gestor.Add("@Funcion", dr.Item("Funcion"))
            gestor.Add("@EjecucionPosteriorGeneracion", dr.Item("EjecucionPosteriorGeneracion"))
            gestor.Add("@GeneracionDatosEnvioCorreo", dr.Item("GeneracionDatosEnvioCorreo"))
            gestor.Add("@ReferenciasFuncionExterna", dr.Item("ReferenciasFuncionExterna"))
            gestor.Add("@CodigoFuncionExterna", dr.Item("CodigoFuncionExterna"))
            dr = Nothing
            Datos.Execute("up_in_Informes_Update_Scripts", gestor)
            Return True
        End Function


        ''' <summary>
        ''' Deletes remotely first. The local row is removed only when the remote method returns
        ''' True, so a False result leaves the local report in place.
        ''' </summary>
        Public Function EliminarInformePersonalizado(idInforme As Integer) As Boolean
            'cargamos configuración de informes
            Try
                Dim obj As Object = Nothing
                Dim tp As Type = Nothing
                Dim mi As Reflection.MethodInfo
                Dim args(0) As Object

                ''We have to check the existense of the called function in its class and file
                Call ControlUX.InstanciarObjetoSinReferencia(obj, tp, GLOBAL_Ruta & "\General.dll", "GalvaraInformesSrv")
                mi = tp.GetMethod("EliminarInforme")

                args(0) = idInforme

                If mi.Invoke(obj, args) Then
                    'realizamos el borrado del informe de la base de datos
                    Call Datos.Execute("up_in_Informes_Delete", "IdInforme", idInforme)

                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Relays the sender's progress unchanged. Listeners receive the email sender, not this
        ''' instance, as the sender argument.
        ''' </summary>
        Private Sub myRemitenteEmails_ProgresoReportado(sender As Object, estado As Eventos.EstadoProgresoEventArgs) Handles myRemitenteEmails.ProgresoReportado
            RaiseEvent ProgresoReportado(sender, estado)
        End Sub

#End Region

#Region "Contactos"

        ''' <summary>
        ''' Records one automatic contact for a record after emailing, linked both to the current
        ''' user and to the record's owner. Two settings are required. The print origin must define
        ''' IdTipoPropietarioContacto; otherwise a message is shown, once per record since Enviar
        ''' calls this for each row. The send configuration IdPlantilla must have GenerarContacto =
        ''' 1; otherwise nothing happens and no message is shown. Exceptions are logged.
        ''' </summary>
        Sub GuardarNuevoContacto(iIdPropietario As Integer)
            Dim iIdContacto As Integer = 0
            Const iIdTipoContacto As Integer = 53 ' "Generación de contactos automáticos" de la tabla de "TiposContacto"

            Try

                Dim row As DataRow 'As Datarow
                Dim strInformes As String = String.Empty
                ' Lists the names of the selected reports. Each name is prefixed with ", " and
                ' Right drops only the first character, so ", A, B" becomes " A, B", keeping its
                ' leading space.
                For Each row In Me.DataTableInformes.Select(" Imprimir = 'Sí' ")
                    strInformes &= ", " & CStr(Datos.IsNullOrNothing(row("Nombre"), String.Empty))
                Next row
                If strInformes <> String.Empty Then strInformes = Right(strInformes, Len(strInformes) - 1)

                Dim dt As DataTable = Datos.Select("up_in_OrigenesImpresion_Select", "@IdOrigenImpresion", Me.IdOrigenImpresion)

                If dt Is Nothing OrElse dt.Rows.Count = 0 OrElse CInt(Datos.IsNullOrNothing(dt.Rows(0).Item("IdTipoPropietarioContacto"), 0)) = 0 Then
                    MsgBox("No está configurado para generar el contacto automáticamente", MsgBoxStyle.Information, "Generar contacto")
                    Exit Sub
                End If

                Dim dt2 As DataTable = Datos.Select("up_in_ConfiguracionEnvios_Select", "@IdConfiguracionEnvios", Me.IdPlantilla)

                If Not dt2 Is Nothing AndAlso dt2.Rows.Count > 0 AndAlso CInt(Datos.IsNullOrNothing(dt2.Rows(0).Item("GenerarContacto"), 0)) = 1 Then

                    Dim gestor As New Datos.GestorParametros()
                    With gestor
                        ' @IdContacto is an output parameter. After the insert, its value, read
                        ' through Datos.IsNullOrNothing with 0 as the fallback, becomes the
                        ' contact id used by both owner links below.
                        .Add("@IdContacto", 0, ParameterDirection.Output)
                        .Add("@IdContactoClasificacion", dt2.Rows(0).Item("IdContactoClasificacion"))
                        .Add("@IdTipoContacto", iIdTipoContacto)
                        .Add("@Fecha", Now)
                        .Add("@FechaFin", Now)
                        .Add("@Rellamada", 0)
                        ' Observaciones joins the origin name and template name from the send
                        ' configuration row with the report list built above, separated by " // ".
                        .Add("@Observaciones", "Origen impresión: " & CStr(Datos.IsNullOrNothing(dt2.Rows(0).Item("OrigenImpresion"), "")) & " // Plantilla: " & CStr(Datos.IsNullOrNothing(dt2.Rows(0).Item("Nombre"), "")) & " // Informes enviados por email: " & strInformes)
                        .Add("@PlanificadoRealizado", 1)
                        .Add("@IdIdentidad", Declaraciones.GLOBAL_IdIdentidad)
                        .Add("@IdTipoEstado", 80) 'Llamada realizada
                        .Add("@IdContactoTipificacionLlamada", dt2.Rows(0).Item("IdContactoTipificacionLlamada"))
                    End With

                    Datos.Execute("up_Contactos_Insert", gestor)
                    iIdContacto = Datos.IsNullOrNothing(gestor("@IdContacto").Value, 0)


                    '// Guardamos la relación del contacto con el perfil de Identidad
                    Dim gestor2 As New Datos.GestorParametros()
                    ' The first link ties the contact to the current user with owner type 1. The
                    ' second ties it to the record passed in, using the owner type configured for
                    ' the print origin.
                    With gestor2
                        .Add("@IdContactoPropietario", 0, ParameterDirection.Output)
                        .Add("@IdContacto", iIdContacto)
                        .Add("@IdPropietario", Declaraciones.GLOBAL_IdUsuario)
                        .Add("@IdTipoPropietario", 1)
                    End With
                    Datos.Execute("up_Contactos_Propietarios_Insert", gestor2.Clonar)

                    '// Guardamos la relación del contacto con el perfil de Propietario
                    Dim gestor3 As New Datos.GestorParametros()
                    With gestor3
                        .Add("@IdContactoPropietario", 0, ParameterDirection.Output)
                        .Add("@IdContacto", iIdContacto)
                        .Add("@IdPropietario", iIdPropietario)
                        .Add("@IdTipoPropietario", dt.Rows(0).Item("IdTipoPropietarioContacto"))
                    End With
                    Datos.Execute("up_Contactos_Propietarios_Insert", gestor3.Clonar)
                End If

            Catch ex As Exception
                ControlErrores.LogModulo(ex, Me)
            End Try

        End Sub

#End Region


    End Class
End Namespace
