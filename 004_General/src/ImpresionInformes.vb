' Lets a caller pick report rows and source-element rows and run one output action on them, such
' as preview, print, PDF, saving, email or attaching to the file module. Each public wrapper
' checks its input and forwards a fixed set of eight flags to Procesar. Inicializar must run
' first: it loads myDataTableInformes, adds the Imprimir Sí/No column, marks the source elements
' and sets the flag that several later methods check. Helpers download stored attachments,
' register sent emails in the file module and feed a GestorWord from a query. Most custom-report
' methods call the remote InformesSrv service before writing the local database.
#Region "Imports"
Imports Recursos
Imports Recursos.Comun
Imports Recursos.Comun.Datos
Imports Recursos.Comun.Office
Imports Recursos.Declaraciones
Imports System.Runtime.InteropServices
Imports System.Collections
#End Region

Partial Public Class ImpresionInformes
#Region "Constantes"
    ''' <summary>
    ''' Marker written to the Imprimir column for selected rows, while CargarInformes writes No for
    ''' the others. The selection checks and the row filter in AdjuntarInformesAArchivosAsincrono
    ''' compare against this exact text, so changing it changes what counts as selected throughout
    ''' this class.
    ''' </summary>
    Private Const sTextoSeleccionados As String = "Sí"
    ''' <summary>
    ''' Text handed to WindowsAPI.BuscarNombreImpresora by GenerarPDF; when that lookup returns null
    ''' or empty, no PDF processing starts.
    ''' </summary>
    Private Const sTextoImpresoraPDF As String = "PDF"
#End Region

#Region "Variables"

#End Region

#Region "Propiedades"

    Private sNombre As String
    Private sRuta As String

    Private bIncluirAdjuntosModuloArchivos As Boolean
    Public Property IncluirAdjuntosModuloArchivos() As Boolean
        Get
            Return bIncluirAdjuntosModuloArchivos
        End Get
        Set(ByVal Value As Boolean)
            bIncluirAdjuntosModuloArchivos = Value
        End Set
    End Property

    ''' <summary>
    ''' Gate for myGenerarCorreosForm_CorreoEnviado: while False, sent emails are not registered in
    ''' the file module.
    ''' </summary>
    Private bMeterEmailModuloArchivos As Boolean
    Public Property MeterEmailModuloArchivos() As Boolean
        Get
            Return bMeterEmailModuloArchivos
        End Get
        Set(ByVal Value As Boolean)
            bMeterEmailModuloArchivos = Value
        End Set
    End Property

    Private bEnviarSinVisualizar As Boolean
    Public Property EnviarSinVisualizar() As Boolean
        Get
            Return bEnviarSinVisualizar
        End Get
        Set(ByVal Value As Boolean)
            bEnviarSinVisualizar = Value
        End Set
    End Property

    Private bAgruparInformes As Boolean
    Public Property AgruparInformes() As Boolean
        Get
            Return bAgruparInformes
        End Get
        Set(ByVal Value As Boolean)
            bAgruparInformes = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts as True, unlike the other Boolean options here, which start False.
    ''' </summary>
    Private bAgruparEmail As Boolean = True
    Public Property AgruparEmail() As Boolean
        Get
            Return bAgruparEmail
        End Get
        Set(ByVal Value As Boolean)
            bAgruparEmail = Value
        End Set
    End Property

    Private bAgruparEmailsEnBlanco As Boolean
    Public Property AgruparEmailsEnBlanco() As Boolean
        Get
            Return bAgruparEmailsEnBlanco
        End Get
        Set(ByVal Value As Boolean)
            bAgruparEmailsEnBlanco = Value
        End Set
    End Property

    Private bUsarInformeBeta As Boolean
    Public Property UsarInformeBeta() As Boolean
        Get
            Return bUsarInformeBeta
        End Get
        Set(ByVal Value As Boolean)
            bUsarInformeBeta = Value
        End Set
    End Property

    Private bOmitirDescarga As Boolean
    Public Property OmitirDescarga() As Boolean
        Get
            Return bOmitirDescarga
        End Get
        Set(ByVal Value As Boolean)
            bOmitirDescarga = Value
        End Set
    End Property

    Private sCampoIdentificador As String = String.Empty
    Public Property CampoIdentificador() As String
        Get
            Return sCampoIdentificador
        End Get
        Set(ByVal Value As String)
            sCampoIdentificador = Value
        End Set
    End Property

    Private bConcatenarCampoValorId As Boolean
    Public Property ConcatenarCampoValorId() As Boolean
        Get
            Return bConcatenarCampoValorId
        End Get
        Set(ByVal Value As Boolean)
            bConcatenarCampoValorId = Value
        End Set
    End Property

    ''' <summary>
    ''' Name of the column in the grid's bound record that myGenerarCorreosForm_CorreoEnviado reads
    ''' and converts with CInt into the owner id, so it must name a column holding a numeric value.
    ''' </summary>
    Private sCampoValorId As String
    Public Property CampoValorId() As String
        Get
            Return sCampoValorId
        End Get
        Set(ByVal Value As String)
            sCampoValorId = Value
        End Set
    End Property

    Private sCampoValorEmail As String
    Public Property CampoValorEmail() As String
        Get
            Return sCampoValorEmail
        End Get
        Set(ByVal Value As String)
            sCampoValorEmail = Value
        End Set
    End Property

    ''' <summary>
    ''' Owner type written onto file records created by the CorreoEnviado handler and by
    ''' AsignarEnModuloArchivos; AsignarEnModuloArchivos also uses it to look up the storage
    ''' settings for that owner type.
    ''' </summary>
    Private iIdTipoPropietario As Integer
    Public Property IdTipoPropietario() As Integer
        Get
            Return iIdTipoPropietario
        End Get
        Set(ByVal Value As Integer)
            iIdTipoPropietario = Value
        End Set
    End Property

    ''' <summary>
    ''' File type copied onto created file records; AsignarEnModuloArchivos applies it only when it
    ''' is nonzero.
    ''' </summary>
    Private iIdArchivoTipo As Integer
    Public Property IdArchivoTipo() As Integer
        Get
            Return iIdArchivoTipo
        End Get
        Set(ByVal Value As Integer)
            iIdArchivoTipo = Value
        End Set
    End Property

    Private iIdOrigenImpresion As Integer
    Public Property IdOrigenImpresion() As Integer
        Get
            Return iIdOrigenImpresion
        End Get
        Set(ByVal Value As Integer)
            iIdOrigenImpresion = Value
        End Set
    End Property

    ''' <summary>
    ''' Replaced by CargarInformes during Inicializar, so a table assigned before that call is
    ''' discarded. Afterwards it carries the Imprimir selection column and, when
    ''' CombinarConInformesPropios is set, possibly extra group header rows.
    ''' </summary>
    Private myDataTableInformes As DataTable
    Public Property DataTableInformes() As DataTable
        Get
            Return myDataTableInformes
        End Get
        Set(ByVal Value As DataTable)
            myDataTableInformes = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be assigned before Inicializar. A Nothing value makes Inicializar show an error and
    ''' leaves the instance uninitialized; otherwise Inicializar adds an Imprimir column and marks
    ''' its rows.
    ''' </summary>
    Private myDataTableElementosOrigen As DataTable
    Public Property DataTableElementosOrigen() As DataTable
        Get
            Return myDataTableElementosOrigen
        End Get
        Set(ByVal Value As DataTable)
            myDataTableElementosOrigen = Value
        End Set
    End Property

    Private myDataSet As DataSet
    Public Property DataSet() As DataSet
        Get
            Return myDataSet
        End Get
        Set(ByVal Value As DataSet)
            myDataSet = Value
        End Set
    End Property

    ''' <summary>
    ''' ModificarWord adds text substitutions, tables and images to this object but never creates
    ''' it, so it has to be assigned before ModificarWord runs. Otherwise any use of it fails inside
    ''' ModificarWord's Try and is only logged.
    ''' </summary>
    Private myGestorWord As GestorWord

    Private myListInformesSeleccionados As List(Of DataRow)

    Private myListElementosOrigenSeleccionados As List(Of DataRow)

    Private sIdsInformes As String
    Public Property IdsInformes() As String
        Get
            Return sIdsInformes
        End Get
        Set(ByVal Value As String)
            sIdsInformes = Value
        End Set
    End Property

    Private iIdSociedad As Integer
    Public Property IdSociedad() As Integer
        Get
            Return iIdSociedad
        End Get
        Set(ByVal Value As Integer)
            iIdSociedad = Value
        End Set
    End Property

    ''' <summary>
    ''' Set to True by Inicializar only when both required inputs were present.
    ''' AñadirInformePersonalizado, AñadirInformePersonalizadoSimple, AñadirTipoDato and
    ''' ComprobarActualizaciones refuse to run while it is False; the public setter can also change
    ''' it directly.
    ''' </summary>
    Private bInicializado As Boolean
    Public Property EstaInicializado() As Boolean
        Get
            Return bInicializado
        End Get
        Set(ByVal Value As Boolean)
            bInicializado = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled by Inicializar from the Valor of the IdClienteAplicacionDistribucion configuration
    ''' entry; stays 0 when that lookup returns no rows.
    ''' </summary>
    Private iIdClienteAplicacion As Integer
    Public ReadOnly Property IdClienteAplicacion() As Integer
        Get
            Return iIdClienteAplicacion
        End Get
    End Property

    ''' <summary>
    ''' Inicializar overwrites it from the InformesFuncionalidadPrueba configuration entry, provided
    ''' that entry exists and Inicializar gets that far.
    ''' </summary>
    Private bFuncionalidadPrueba As Boolean
    Public Property FuncionalidadPrueba() As Boolean
        Get
            Return bFuncionalidadPrueba
        End Get
        Set(ByVal Value As Boolean)
            bFuncionalidadPrueba = Value
        End Set
    End Property

    Private iIdConfiguracionEnvios As Integer
    Public Property IdConfiguracionEnvios() As Integer
        Get
            Return iIdConfiguracionEnvios
        End Get
        Set(ByVal Value As Integer)
            iIdConfiguracionEnvios = Value
        End Set
    End Property

    ''' <summary>
    ''' Declared WithEvents so its CorreoEnviado event reaches myGenerarCorreosForm_CorreoEnviado.
    ''' The handler is attached only while a form instance is assigned to this field.
    ''' </summary>
    Private WithEvents myGenerarCorreosForm As GenerarCorreosForm

    ''' <summary>
    ''' The CorreoEnviado handler reads the row at the event's index from this grid, so the grid
    ''' must still hold the rows the email form was built from.
    ''' </summary>
    Private myDataGridView As DataGridView
    Public Property DataGridView() As DataGridView
        Get
            Return myDataGridView
        End Get
        Set(ByVal Value As DataGridView)
            myDataGridView = Value
        End Set
    End Property

    Private myFormularioBusqueda As Comun.ControlUX.GalvaraFormBusqueda
    Public Property FormularioBusqueda() As Comun.ControlUX.GalvaraFormBusqueda
        Get
            Return myFormularioBusqueda
        End Get
        Set(ByVal Value As Comun.ControlUX.GalvaraFormBusqueda)
            myFormularioBusqueda = Value
        End Set
    End Property

    Private iIdTipoPropietarioRegistroAvisos As Integer
    Public Property IdTipoPropietarioRegistroAvisos() As Integer
        Get
            Return iIdTipoPropietarioRegistroAvisos
        End Get
        Set(ByVal Value As Integer)
            iIdTipoPropietarioRegistroAvisos = Value
        End Set
    End Property

    Private iIdPropietario As Integer
    Public Property IdPropietario() As Integer
        Get
            Return iIdPropietario
        End Get
        Set(ByVal Value As Integer)
            iIdPropietario = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the worker started by AdjuntarInformesAArchivosAsincrono; each call replaces the
    ''' reference with a new thread.
    ''' </summary>
    Private myThreadAdjuntarInformes As Threading.Thread

    Private _BarraProgresoForm As BarraProgresoForm
    Public Property BarraProgresoForm() As BarraProgresoForm
        Get
            Return _BarraProgresoForm
        End Get
        Set(ByVal value As BarraProgresoForm)
            _BarraProgresoForm = value
        End Set
    End Property

    ''' <summary>
    ''' When set before Inicializar, reports are loaded with the procedure that includes own
    ''' reports, and header rows can be inserted between report types.
    ''' </summary>
    Private _CombinarConInformesPropios As Boolean
    Public Property CombinarConInformesPropios() As Boolean
        Get
            Return _CombinarConInformesPropios
        End Get
        Set(ByVal value As Boolean)
            _CombinarConInformesPropios = value
        End Set
    End Property

#End Region

#Region "Declaraciones"

    ''' <summary>
    ''' Win32 SetDefaultPrinterA from winspool.drv, declared Ansi so the printer name is marshalled
    ''' as an ANSI string; it returns False when the printer cannot be made the default.
    ''' </summary>
    Public Declare Ansi Function SetDefaultPrinter Lib "winspool.drv" Alias "SetDefaultPrinterA" (ByVal pszPrinter As String) As Boolean

    ''' <summary>
    ''' Delegate signature for a progress-bar setup call taking a title and a total count.
    ''' </summary>
    Private Delegate Sub Inicializacion_BarraProgreso_Delegate(ByVal sTitulo As String, ByVal iNumeroTotal As Integer)

    ''' <summary>
    ''' Parameterless delegate signature for advancing a progress bar by one step.
    ''' </summary>
    Private Delegate Sub IncrementarBarraProgreso_Delegate()

#End Region

#Region "Métodos Públicos"
    ''' <summary>
    ''' Like the other plain output wrappers, acts whenever the report table has rows and does not
    ''' itself check which rows are marked Sí. Only the fifth of the eight flags is True here. A
    ''' Nothing table raises an exception that is caught and logged.
    ''' </summary>
    Public Sub GuardarEnDisco()
        Try
            If myDataTableInformes.Rows.Count > 0 Then
                Procesar(False, False, False, False, True, False, False, False)
            End If
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Only the sixth flag is True, the same flag set that AdjuntarInformesAArchivos passes.
    ''' </summary>
    Public Sub GuardarEnBBDD()
        Try
            If myDataTableInformes.Rows.Count > 0 Then
                Procesar(False, False, False, False, False, True, False, False)
            End If
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' All eight flags are False; VisualizarEnBlanco differs only in the first flag.
    ''' </summary>
    Public Sub Visualizar()
        Try
            If myDataTableInformes.Rows.Count > 0 Then
                Procesar(False, False, False, False, False, False, False, False)
            End If
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    Public Sub VisualizarEnBlanco()
        Try
            If myDataTableInformes.Rows.Count > 0 Then
                Procesar(True, False, False, False, False, False, False, False)
            End If
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Only the second flag is True.
    ''' </summary>
    Public Sub Imprimir()
        Try
            If myDataTableInformes.Rows.Count > 0 Then
                Procesar(False, True, False, False, False, False, False, False)
            End If
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The printer check runs before the row check, so a machine without a matching printer gets
    ''' the message even when there are no reports.
    ''' </summary>
    Public Sub GenerarPDF()
        Try
            Dim sNombreImpresora As String = WindowsAPI.BuscarNombreImpresora(sTextoImpresoraPDF)
            If String.IsNullOrEmpty(sNombreImpresora) Then
                MsgBox("No tiene una impresora de PDF instalada.", MsgBoxStyle.Exclamation, "Generar PDF")
                Exit Sub
            End If
            If myDataTableInformes.Rows.Count > 0 Then
                ' Only the third flag is True.
                Procesar(False, False, True, False, False, False, False, False)
            End If
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Requires at least one report and one source element marked Sí. With no marked report it
    ''' returns silently; with no marked source element it shows a message instead. Only the seventh
    ''' flag is True.
    ''' </summary>
    Public Sub EnviarEmailAvisos()
        Try
            Dim ListaRegistrosInformes = Datos.CompruebaValorRegistros(myDataTableInformes, "Imprimir", sTextoSeleccionados)
            If ListaRegistrosInformes Is Nothing OrElse ListaRegistrosInformes.Count = 0 Then Exit Sub
            Dim ListaRegistrosElementosOrigen = Datos.CompruebaValorRegistros(myDataTableElementosOrigen, "Imprimir", sTextoSeleccionados)
            If ListaRegistrosElementosOrigen Is Nothing OrElse ListaRegistrosElementosOrigen.Count = 0 Then
                MsgBox("Seleccione un origen de impresión para enviar por email.", MsgBoxStyle.Information, "Email")
                Exit Sub
            End If
            Procesar(False, False, False, False, False, False, True, False)
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Same checks as EnviarEmailAvisos. Passes the fourth flag True and the eighth False, which is
    ''' the only difference from EnviarEmailDevExpress.
    ''' </summary>
    Public Sub EnviarEmailOutlook()
        Try
            Dim ListaRegistrosInformes = Datos.CompruebaValorRegistros(myDataTableInformes, "Imprimir", sTextoSeleccionados)
            If ListaRegistrosInformes Is Nothing OrElse ListaRegistrosInformes.Count = 0 Then Exit Sub
            Dim ListaRegistrosElementosOrigen = Datos.CompruebaValorRegistros(myDataTableElementosOrigen, "Imprimir", sTextoSeleccionados)
            If ListaRegistrosElementosOrigen Is Nothing OrElse ListaRegistrosElementosOrigen.Count = 0 Then
                MsgBox("Seleccione un origen de impresión para enviar por email.", MsgBoxStyle.Information, "Email")
                Exit Sub
            End If
            Procesar(False, False, False, True, False, False, False, False)
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same checks as the other email wrappers; passes the fourth and eighth flags as True.
    ''' </summary>
    Public Sub EnviarEmailDevExpress()
        Try
            Dim ListaRegistrosInformes = Datos.CompruebaValorRegistros(myDataTableInformes, "Imprimir", sTextoSeleccionados)
            If ListaRegistrosInformes Is Nothing OrElse ListaRegistrosInformes.Count = 0 Then Exit Sub
            Dim ListaRegistrosElementosOrigen = Datos.CompruebaValorRegistros(myDataTableElementosOrigen, "Imprimir", sTextoSeleccionados)
            If ListaRegistrosElementosOrigen Is Nothing OrElse ListaRegistrosElementosOrigen.Count = 0 Then
                MsgBox("Seleccione un origen de impresión para enviar por email.", MsgBoxStyle.Information, "Email")
                Exit Sub
            End If
            Procesar(False, False, False, True, False, False, False, True)
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Requires at least one report marked Sí, but for source elements only checks that the table
    ''' has rows, not that any is marked. Then passes the same flags as GuardarEnBBDD.
    ''' </summary>
    Public Sub AdjuntarInformesAArchivos()
        Try
            Dim ListaRegistrosInformes = Datos.CompruebaValorRegistros(myDataTableInformes, "Imprimir", sTextoSeleccionados)
            If ListaRegistrosInformes Is Nothing OrElse ListaRegistrosInformes.Count = 0 Then Exit Sub
            If myDataTableElementosOrigen.Rows.Count > 0 Then
                Procesar(False, False, False, False, False, True, False, False)
            End If
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Runs AdjuntarInformesAArchivos on a background thread named Adjuntar. The call returns at
    ''' once, and the thread does not keep the process alive on exit; exceptions inside the worker
    ''' are caught and logged by AdjuntarInformesAArchivos itself.
    ''' </summary>
    Public Sub AdjuntarInformesAArchivosAsincrono()
        Try

            myThreadAdjuntarInformes = New Threading.Thread(AddressOf AdjuntarInformesAArchivos)
            ' The filter is applied on the calling thread before Start, so it is already in place
            ' when the worker begins, and it is left on the view afterwards. For example, with the
            ' current marker the filter text reads Imprimir = 'Sí'.
            myDataTableInformes.DefaultView.RowFilter = " Imprimir = '" & sTextoSeleccionados & "'"
            myThreadAdjuntarInformes.Name = "Adjuntar"
            myThreadAdjuntarInformes.IsBackground = True
            myThreadAdjuntarInformes.Start()

        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Comprueba que los datos necesarios para la impresión estén cargados y carga 
    ''' los informes de la aplicación.
    ''' </summary>
    Public Sub Inicializar()
        ' Reports each missing input but keeps going, so every missing item gets its own message
        ' and the report list is still loaded. bHayError only decides whether the instance is
        ' marked initialized at the end. IdOrigenImpresion, IdSociedad, IdsInformes and
        ' CombinarConInformesPropios must be set before this call because CargarInformes reads
        ' them.
        Dim bHayError As Boolean

        'Ha de cargarse el datatable de los elementos de origen
        If myDataTableElementosOrigen Is Nothing Then
            bHayError = True
            MsgBox("No se ha especificado la tabla de datos de los elementos de origen.", MsgBoxStyle.Exclamation, "Error")
        End If
        If iIdOrigenImpresion = 0 Then
            bHayError = True
            MsgBox("No se ha especificado el origen de impresión.", MsgBoxStyle.Exclamation, "Error")
        End If


        'IdClienteAplicacion
        Dim myDataTableClientes = Datos.Select("up_Configuracion_Select", "@Nombre", "IdClienteAplicacionDistribucion")
        ' Without the client id the method stops here, before loading reports, and the instance
        ' stays uninitialized.
        If myDataTableClientes Is Nothing OrElse myDataTableClientes.Rows.Count = 0 Then
            MsgBox("No se han cargado correctamente los datos del formulario.", MsgBoxStyle.Exclamation, "Error")
            Exit Sub
        End If
        ' Converted with CInt, so the configuration value must be numeric.
        iIdClienteAplicacion = CInt(myDataTableClientes.Rows(0)("Valor"))


        ' CargarInformes and InicializarElementosOrigen each catch and log their own exceptions,
        ' so a failure in one does not stop the other.
        CargarInformes()


        InicializarElementosOrigen()


        'La funcionalidad de prueba, aún no publicada
        ComprobarFuncionalidadPrueba()
        ' Set only when both earlier checks passed. A failure inside CargarInformes or
        ' InicializarElementosOrigen is only logged and does not prevent this.
        If bHayError = False Then bInicializado = True
    End Sub

#End Region

#Region "Métodos Privados"


    Private Sub CargarInformes()
        Try
            Dim gestor As New GestorParametros
            gestor.Add("@IdOrigenImpresion", iIdOrigenImpresion)
            If iIdSociedad > 0 Then gestor.Add("@IdSociedad", iIdSociedad)
            If Not sIdsInformes = String.Empty Then gestor.Add("@IdsInformes", sIdsInformes)
            If GLOBAL_UsuarioNombre.ToLower <> "control" Then gestor.Add("@Publicado", 1)
            ' With CombinarConInformesPropios the procedure that also returns own reports is used;
            ' otherwise the procedure without binaries is used.
            If CombinarConInformesPropios Then
                myDataTableInformes = Datos.Select("up_in_Informes_Select_ConInformesPropios", gestor)
            Else
                myDataTableInformes = Datos.Select("up_in_Informes_Select_SinBinarios", gestor)
            End If
            ' The selection column is added only once. If the table already has it, existing
            ' values are left untouched and no header rows are inserted.
            If Not myDataTableInformes.Columns.Contains("Imprimir") Then
                myDataTableInformes.Columns.Add("Imprimir")
                ' A single report is always preselected, whatever its Predeterminado value.
                If myDataTableInformes.Rows.Count = 1 Then
                    ActualizaValorRegistro(myDataTableInformes, "Imprimir", sTextoSeleccionados)
                Else
                    ' With several reports, rows whose Predeterminado is 1 start as Sí and all
                    ' others as No.
                    For Each drRegistro As DataRow In myDataTableInformes.Rows
                        If CInt(drRegistro("Predeterminado")) = 1 Then
                            drRegistro("Imprimir") = sTextoSeleccionados
                        Else
                            drRegistro("Imprimir") = "No"
                        End If
                    Next
                    ' Inserts a header row for each run of consecutive rows sharing a Tipo,
                    ' walking upward from the last row while remembering the Tipo of the run
                    ' below. Example with Tipo A, A, B: the walk starts with B, finds A at index
                    ' 1, inserts header B at index 2 and switches to A. After the loop, header A
                    ' goes to index 0, giving HA, A, A, HB, B.
                    If CombinarConInformesPropios AndAlso myDataTableInformes.Rows.Count > 0 Then
                        Dim sTipoInforme As String = myDataTableInformes.Rows(myDataTableInformes.Rows.Count - 1)("Tipo").ToString
                        ' The loop bound is fixed when the loop starts, and each insert lands at
                        ' index + 1, below the current position. Rows not yet visited therefore
                        ' keep their indexes.
                        For index = myDataTableInformes.Rows.Count - 1 To 0 Step -1
                            ' A null Tipo is read as empty text, so untyped rows form their own
                            ' run.
                            If sTipoInforme <> IsNullOrNothing(myDataTableInformes.Rows(index)("Tipo"), "").ToString Then
                                Dim newRelation As DataRow
                                ' Header rows carry the type in Descripcion, an empty Nombre and 0
                                ' for Predeterminado and Personalizado. Their Imprimir stays
                                ' empty, so they never match the Sí marker.
                                newRelation = myDataTableInformes.NewRow()
                                newRelation("Descripcion") = sTipoInforme
                                newRelation("Nombre") = String.Empty
                                newRelation("Predeterminado") = 0
                                newRelation("Personalizado") = 0
                                sTipoInforme = IsNullOrNothing(myDataTableInformes.Rows(index)("Tipo"), "").ToString
                                myDataTableInformes.Rows.InsertAt(newRelation, index + 1)
                            End If
                        Next
                        ' Adds the header for the topmost run, which the loop never closes; a
                        ' topmost run with an empty Tipo gets no header.
                        If sTipoInforme <> String.Empty Then
                            Dim newRelation As DataRow
                            newRelation = myDataTableInformes.NewRow()
                            newRelation("Descripcion") = sTipoInforme
                            newRelation("Nombre") = String.Empty
                            newRelation("Predeterminado") = 0
                            newRelation("Personalizado") = 0
                            myDataTableInformes.Rows.InsertAt(newRelation, 0)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Adds the Imprimir column when missing, then passes the whole table with the Sí marker to
    ''' ActualizaValorRegistro instead of choosing per row as CargarInformes does. A Nothing table
    ''' raises an exception that is caught and logged here.
    ''' </summary>
    Private Sub InicializarElementosOrigen()
        Try
            If Not myDataTableElementosOrigen.Columns.Contains("Imprimir") Then
                myDataTableElementosOrigen.Columns.Add("Imprimir")
            End If
            ActualizaValorRegistro(myDataTableElementosOrigen, "Imprimir", sTextoSeleccionados)
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Valor 1 sets the flag, any other number clears it, and a missing entry leaves the current
    ''' value. There is no Try here, so a non-numeric Valor throws out of Inicializar.
    ''' </summary>
    Private Sub ComprobarFuncionalidadPrueba()
        Dim myDataTable = Datos.Select("up_Configuracion_Select", "@Nombre", "InformesFuncionalidadPrueba")
        If myDataTable Is Nothing OrElse myDataTable.Rows.Count = 0 Then Exit Sub
        If CInt(myDataTable.Rows(0)("Valor")) = 1 Then
            bFuncionalidadPrueba = True
        Else
            bFuncionalidadPrueba = False
        End If
    End Sub
    ''' <summary>
    ''' Runs when the email form reports a sent message. Only with MeterEmailModuloArchivos set and
    ''' a non-empty path does it create a file-module record for the saved email, owned by the
    ''' record behind grid row fila.
    ''' </summary>
    Private Sub myGenerarCorreosForm_CorreoEnviado(ByVal fila As Integer, ByVal ruta As String, ByVal listaArchivos As ArrayList) Handles myGenerarCorreosForm.CorreoEnviado

        If bMeterEmailModuloArchivos Then

            Try
                If ruta <> String.Empty Then

                    Dim ArchivoBBDD As New ModuloArchivos.GestorArchivos2
                    Dim ArchivoModulo As New ModuloArchivos.Archivo
                    ' The owner id is the CampoValorId column of the grid row at the event's
                    ' index, converted with CInt.
                    Dim myId As Integer = CInt(Comun.ControlUX.CogeRegistro(myDataGridView.Rows(fila))(sCampoValorId))

                    Dim del_file As New System.IO.FileInfo(ruta)

                    ' IdArchivo 0 marks a new record, the version starts at 1.0, and both the name
                    ' and the document take the file name without its folder.
                    ArchivoModulo.IdArchivo = 0
                    ArchivoModulo.IdArchivoTipo = iIdArchivoTipo
                    ArchivoModulo.ModoGuardado = 2
                    ArchivoModulo.RutaOrigenAlSubir = ruta
                    ArchivoModulo.Nombre = del_file.Name
                    ArchivoModulo.Documento = del_file.Name
                    ArchivoModulo.IdPropietario = myId
                    ArchivoModulo.IdTipoPropietario = iIdTipoPropietario
                    ' Length is a Long narrowed to Integer, so a file of 2 GB or more overflows.
                    ' That and any other failure in this block only show the information message;
                    ' nothing is logged.
                    ArchivoModulo.Tamano = CInt(del_file.Length)
                    ArchivoModulo.VersionPrincipal = 1
                    ArchivoModulo.VersionSecundaria = 0
                    ArchivoModulo.FechaCreacionArchivo = del_file.CreationTime
                    ArchivoModulo.FechaModificacionArchivo = del_file.LastWriteTime

                    ' Called with False as the third argument, whereas AsignarEnModuloArchivos
                    ' passes True.
                    ArchivoBBDD.CrearArchivo(ArchivoModulo, Nothing, False)
                End If
            Catch
                MsgBox("No se pudo asignar al módulo de archivos el email enviado.", MsgBoxStyle.Information, "Atención")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Creates a file-module record for a generated file owned by idPropietarioArchivo together
    ''' with the list idsPropietarios. Unlike the email handler it has no Try, so errors reach the
    ''' caller.
    ''' </summary>
    Private Sub AsignarEnModuloArchivos(ByVal idPropietarioArchivo As Integer, ByVal idsPropietarios As String, ByVal ruta As String)
        Dim del_file As New System.IO.FileInfo(ruta)

        Dim datosArchivo As New ModuloArchivos.PropiedadesDatosModi
        datosArchivo.NombreArchivo = System.IO.Path.GetFileNameWithoutExtension(del_file.Name)
        datosArchivo.IdTipoPropietario = iIdTipoPropietario
        datosArchivo.IdPropietario = idPropietarioArchivo
        datosArchivo.CadenaIdsPropietario = idsPropietarios

        Dim ArchivoBBDD As New ModuloArchivos.GestorArchivos2

        Dim ArchivoModulo As New ModuloArchivos.Archivo
        ArchivoModulo.RutaOrigenAlSubir = ruta
        ArchivoModulo.NombreTabla = "Archivos"
        ArchivoModulo.CampoNombreArchivo = "Documento"
        ArchivoModulo.CampoId = "IdArchivo"
        ArchivoModulo.VersionPrincipal = 1
        ArchivoModulo.VersionSecundaria = 0
        ArchivoModulo.ModoTrabajo = 1
        ArchivoModulo.IdPropietario = idPropietarioArchivo
        ArchivoModulo.IdTipoPropietario = IdTipoPropietario
        ArchivoModulo.CadenaIdsPropietarios = idsPropietarios

        ' Comparing an Integer with Nothing compares it with 0, so a file type is set only when
        ' IdArchivoTipo is nonzero.
        If Not iIdArchivoTipo = Nothing Then ArchivoModulo.IdArchivoTipo = iIdArchivoTipo

        ' Storage settings come from the configuration row for the owner type when one exists;
        ' otherwise the application-wide GLOBAL_ settings are used. Null text values in that row
        ' become empty strings.
        Dim myDataTable = Datos.Select("up_ArchivosTiposPropietariosConfiguracion_Select", "@IdTipoPropietario", Me.IdTipoPropietario)

        If myDataTable.Rows.Count > 0 Then
            With myDataTable.Rows(0)
                ' TipoAlmacenamientoActual has no null guard, so the configuration row must fill
                ' it.
                ArchivoModulo.ModoGuardado = CInt(.Item("TipoAlmacenamientoActual"))
                ArchivoModulo.RutaDestino = CStr(IsNullOrNothing(.Item("RutaDestino"), ""))
                ArchivoModulo.ServidorFtp = CStr(IsNullOrNothing(.Item("ServidorFtp"), ""))
                ArchivoModulo.UsuarioFtp = CStr(IsNullOrNothing(.Item("UsuarioFtp"), ""))
                ArchivoModulo.ContrasenaFtp = CStr(IsNullOrNothing(.Item("ContrasenaFtp"), ""))
                ArchivoModulo.DireccionWeb = CStr(IsNullOrNothing(.Item("DireccionWeb"), ""))
            End With
        Else
            ArchivoModulo.ModoGuardado = GLOBAL_ArchivosTipoAlmacenamientoActual
            ArchivoModulo.RutaDestino = GLOBAL_ArchivosDireccionDestino
            ArchivoModulo.ServidorFtp = GLOBAL_ArchivosServidorFtp
            ArchivoModulo.UsuarioFtp = GLOBAL_ArchivosUsuarioFtp
            ArchivoModulo.ContrasenaFtp = GLOBAL_ArchivosContrasenaFtp
            ArchivoModulo.DireccionWeb = GLOBAL_ArchivosDireccionWeb
        End If

        ArchivoBBDD.CrearArchivo(ArchivoModulo, Nothing, True)
    End Sub
    ''' <summary>
    ''' Runs the stored query for idConsulta and turns its result sets into work for myGestorWord:
    ''' text substitutions from the first record, table fills and image placements. The procedure
    ''' must return at least four result sets, which are renamed by position before use.
    ''' </summary>
    Private Sub ModificarWord(ByVal idConsulta As Integer, ByVal cadenaFiltro As String, ByVal ruta As String, ByVal valores As List(Of String))
        Dim gestor As New GestorParametros
        Dim myDataSet As New DataSet
        Try
            gestor.Add("@IdConsulta", idConsulta)
            ' The filter and the JSON list of valores are both sent only when cadenaFiltro is not
            ' empty, so with an empty filter the values are ignored.
            If Not String.IsNullOrEmpty(cadenaFiltro) Then gestor.Add("@CadenaWhere", cadenaFiltro)
            If Not String.IsNullOrEmpty(cadenaFiltro) Then gestor.Add("@Valores", CogeValoresJson(valores))
            myDataSet = SelectDataSet("up_in_Consultas_EjecucionConsulta", gestor)

            myDataSet.Tables(0).TableName = "Consulta"
            myDataSet.Tables(1).TableName = "Sustituciones"
            myDataSet.Tables(2).TableName = "TablasWord"
            myDataSet.Tables(3).TableName = "Imagenes"

            With myDataSet


                ' For each query column named by a substitution's CampoValor, the first query
                ' row's value for that column (empty if null) is paired with that substitution's
                ' TextoBuscado. The inner loop stops at the first match, so only one substitution
                ' per column is used.
                For Each myDataColumn As DataColumn In .Tables("Consulta").Columns
                    For Each myDataRowSustituciones As DataRow In .Tables("Sustituciones").Rows
                        If myDataColumn.ColumnName = CStr(myDataRowSustituciones("CampoValor")) Then
                            myGestorWord.TextosSustituir.Add(CStr(IsNullOrNothing(.Tables("Consulta").Rows(0)(CStr(myDataRowSustituciones("CampoValor"))), String.Empty)), CStr(myDataRowSustituciones("TextoBuscado")))
                            Exit For
                        End If
                    Next
                Next


                Dim myDataTableTablas As DataTable
                For Each myDataRowTablas As DataRow In .Tables("TablasWord").Rows

                    ' Personalizado 0: the Word table at Indice is filled from the whole query,
                    ' starting at RegistroInicio, in fill mode 0. Otherwise that table's
                    ' column-to-field map is loaded and applied column by column.
                    If CInt(myDataRowTablas("Personalizado")) = 0 Then
                        myGestorWord.Tablas.Add(CStr(myDataRowTablas("IdTablaWord")), CInt(myDataRowTablas("Indice")), .Tables("Consulta"), CInt(myDataRowTablas("RegistroInicio")), False)
                        myGestorWord.Tablas(CStr(myDataRowTablas("IdTablaWord"))).ModoLlenado = 0
                    Else
                        myDataTableTablas = Datos.Select("up_in_TablasWordPersonalizado_Select", "@IdTablaWord", myDataRowTablas("IdTablaWord"))

                        myGestorWord.Tablas.Add(CStr(myDataRowTablas("IdTablaWord")), CInt(myDataRowTablas("Indice")), 1, .Tables("Consulta"))
                        myGestorWord.Tablas(CStr(myDataRowTablas("IdTablaWord"))).RegistroInicio = CInt(myDataRowTablas("RegistroInicio"))

                        ' Only the value 1 turns on appending rows at the end; any other value
                        ' leaves it off.
                        If CInt(myDataRowTablas("AñadirFilasAlFinal")) = 1 Then
                            myGestorWord.Tablas(CStr(myDataRowTablas("IdTablaWord"))).AñadirFilasAlFinal = True
                        Else
                            myGestorWord.Tablas(CStr(myDataRowTablas("IdTablaWord"))).AñadirFilasAlFinal = False
                        End If

                        For Each myDataTableRow As DataRow In myDataTableTablas.Rows
                            myGestorWord.Tablas(CStr(myDataRowTablas("IdTablaWord"))).RelacionIndiceColumna.Add(CInt(myDataTableRow("IndiceColumna")), CStr(myDataTableRow("CampoValor")))
                        Next
                    End If
                Next

                Dim iColumnaTabla As Integer
                Dim iFilaTabla As Integer

                For Each myDataRowImagenes As DataRow In .Tables("Imagenes").Rows

                    ' Images start at column 1, row 1 when the configuration leaves these values
                    ' null.
                    iColumnaTabla = CType(IsNullOrNothing(myDataRowImagenes("ColumnaTabla"), 1), Integer)
                    iFilaTabla = CType(IsNullOrNothing(myDataRowImagenes("FilaTabla"), 1), Integer)

                    ' Each query row adds images at the current cell and then moves one cell: down
                    ' when AgregarVerticalmente is 1, otherwise right. Example: starting at column
                    ' 2, row 1 with three query rows placed vertically, images go to rows 1, 2 and
                    ' 3 of column 2.
                    For Each myDataRowConsulta As DataRow In .Tables("Consulta").Rows

                        ' OrigenBaseDatos 1 takes image bytes from every byte-array column of the
                        ' current row. All such columns in one row share the same cell, because
                        ' the cell moves only once per query row; a null value passes Nothing as
                        ' the bytes.
                        If CInt(myDataRowImagenes("OrigenBaseDatos")) = 1 Then
                            For Each myDataColumn As DataColumn In .Tables("Consulta").Columns
                                If myDataColumn.DataType Is GetType(Byte()) Then
                                    ' IdTipoUbicacion 1, 2 and 3 map to header, footer and body.
                                    ' Any other value adds no image, but the cell still advances.
                                    Select Case CInt(myDataRowImagenes("IdTipoUbicacion"))
                                        Case 1
                                            myGestorWord.Imagenes.Add(CInt(myDataRowImagenes("IndiceTabla")), iColumnaTabla, iFilaTabla, String.Empty, CStr(myDataRowImagenes("Nombre")), CType(IsNullOrNothing(myDataRowConsulta(myDataColumn.ColumnName), Nothing), Byte()), ImagenWord.UbicacionImagen.Encabezado, ImagenWord.ModoRedimensionarImagen.Porcentaje, ImagenWord.ModoOrigenImagen.Archivo, CDbl(myDataRowImagenes("Ancho")), CDbl(myDataRowImagenes("Alto")), CDbl(myDataRowImagenes("PorcentajeAlto")), CDbl(myDataRowImagenes("PorcentajeAncho")))
                                        Case 2
                                            myGestorWord.Imagenes.Add(CInt(myDataRowImagenes("IndiceTabla")), iColumnaTabla, iFilaTabla, String.Empty, CStr(myDataRowImagenes("Nombre")), CType(IsNullOrNothing(myDataRowConsulta(myDataColumn.ColumnName), Nothing), Byte()), ImagenWord.UbicacionImagen.Pie, ImagenWord.ModoRedimensionarImagen.Porcentaje, ImagenWord.ModoOrigenImagen.Archivo, CDbl(myDataRowImagenes("Ancho")), CDbl(myDataRowImagenes("Alto")), CDbl(myDataRowImagenes("PorcentajeAlto")), CDbl(myDataRowImagenes("PorcentajeAncho")))
                                        Case 3
                                            myGestorWord.Imagenes.Add(CInt(myDataRowImagenes("IndiceTabla")), iColumnaTabla, iFilaTabla, String.Empty, CStr(myDataRowImagenes("Nombre")), CType(IsNullOrNothing(myDataRowConsulta(myDataColumn.ColumnName), Nothing), Byte()), ImagenWord.UbicacionImagen.Cuerpo, ImagenWord.ModoRedimensionarImagen.Porcentaje, ImagenWord.ModoOrigenImagen.Archivo, CDbl(myDataRowImagenes("Ancho")), CDbl(myDataRowImagenes("Alto")), CDbl(myDataRowImagenes("PorcentajeAlto")), CDbl(myDataRowImagenes("PorcentajeAncho")))
                                    End Select
                                End If
                            Next
                        Else
                            ' Otherwise the image path is the value of the query column named in
                            ' CampoValor, converted with CStr. A null there throws and ends the
                            ' whole method through its Catch.
                            Select Case CInt(myDataRowImagenes("IdTipoUbicacion"))
                                Case 1
                                    myGestorWord.Imagenes.Add(CInt(myDataRowImagenes("IndiceTabla")), iColumnaTabla, iFilaTabla, CStr(myDataRowConsulta(CStr(myDataRowImagenes("CampoValor")))), CStr(myDataRowImagenes("Nombre")), Nothing, ImagenWord.UbicacionImagen.Encabezado, ImagenWord.ModoRedimensionarImagen.Porcentaje, ImagenWord.ModoOrigenImagen.Archivo, CDbl(myDataRowImagenes("Ancho")), CDbl(myDataRowImagenes("Alto")), CDbl(myDataRowImagenes("PorcentajeAlto")), CDbl(myDataRowImagenes("PorcentajeAncho")))
                                Case 2
                                    myGestorWord.Imagenes.Add(CInt(myDataRowImagenes("IndiceTabla")), iColumnaTabla, iFilaTabla, CStr(myDataRowConsulta(CStr(myDataRowImagenes("CampoValor")))), CStr(myDataRowImagenes("Nombre")), Nothing, ImagenWord.UbicacionImagen.Pie, ImagenWord.ModoRedimensionarImagen.Porcentaje, ImagenWord.ModoOrigenImagen.Archivo, CDbl(myDataRowImagenes("Ancho")), CDbl(myDataRowImagenes("Alto")), CDbl(myDataRowImagenes("PorcentajeAlto")), CDbl(myDataRowImagenes("PorcentajeAncho")))
                                Case 3
                                    myGestorWord.Imagenes.Add(CInt(myDataRowImagenes("IndiceTabla")), iColumnaTabla, iFilaTabla, CStr(myDataRowConsulta(CStr(myDataRowImagenes("CampoValor")))), CStr(myDataRowImagenes("Nombre")), Nothing, ImagenWord.UbicacionImagen.Cuerpo, ImagenWord.ModoRedimensionarImagen.Porcentaje, ImagenWord.ModoOrigenImagen.Archivo, CDbl(myDataRowImagenes("Ancho")), CDbl(myDataRowImagenes("Alto")), CDbl(myDataRowImagenes("PorcentajeAlto")), CDbl(myDataRowImagenes("PorcentajeAncho")))
                            End Select
                        End If

                        If CInt(myDataRowImagenes("AgregarVerticalmente")) = 1 Then iFilaTabla += 1 Else iColumnaTabla += 1
                    Next

                Next

            End With


        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Short form: no report parameters or dataset, the file is deleted when the viewer closes, and
    ''' no printer is forced on the viewer.
    ''' </summary>
    Private Sub MostrarEnVisualizador(ByVal ruta As String, ByVal filtro As String)
        MostrarEnVisualizador(ruta, filtro, Nothing, Nothing, True, "")
    End Sub
    ''' <summary>
    ''' Opens a non-modal viewer as a child of the main MDI form, so the method returns as soon as
    ''' the form is shown. Exceptions while setting up or showing the form are logged.
    ''' </summary>
    Private Sub MostrarEnVisualizador(ByVal ruta As String, ByVal filtro As String, ByVal parametrosReport As Dictionary(Of String, String), ByVal dataSetInforme As DataSet, ByVal eliminarArchivo As Boolean, Optional ByVal Impresora As String = "")
        Dim myVisualizadorForm As New VisualizadorForm
        Try
            myVisualizadorForm.Ruta = ruta
            myVisualizadorForm.Filtro = filtro
            myVisualizadorForm.ParametrosReport = parametrosReport
            myVisualizadorForm.DataSet = dataSetInforme
            ' An empty printer name leaves the viewer's own printer setting unchanged.
            If Not Impresora = "" Then myVisualizadorForm.Impresora = Impresora
            myVisualizadorForm.MdiParent = GLOBAL_FormularioPrincipalInstancia
            myVisualizadorForm.EliminarArchivoAlCerrar = eliminarArchivo
            myVisualizadorForm.Show()

        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same query procedure as ModificarWord but writes only the Xml column of the first
    ''' result row to ruta.
    ''' </summary>
    Private Sub ModificarXml(ByVal idConsulta As Integer, ByVal cadenaFiltro As String, ByVal ruta As String, ByVal valores As List(Of String))
        Dim gestor As New GestorParametros
        Dim myDataSet As New DataSet
        Try
            gestor.Add("@IdConsulta", idConsulta)
            If Not String.IsNullOrEmpty(cadenaFiltro) Then gestor.Add("@CadenaWhere", cadenaFiltro)
            If Not String.IsNullOrEmpty(cadenaFiltro) Then gestor.Add("@Valores", CogeValoresJson(valores))
            myDataSet = SelectDataSet("up_in_Consultas_EjecucionConsulta", gestor)

            myDataSet.Tables(0).TableName = "Consulta"

            ' The True argument appends to an existing file instead of replacing it, so two calls
            ' with the same path leave both texts in the file.
            My.Computer.FileSystem.WriteAllText(ruta, CStr(myDataSet.Tables("Consulta").Rows(0)("Xml")), True)
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try

    End Sub
    ''' <summary>
    ''' After this call the Informes subfolder of the temporary folder from WindowsAPI exists;
    ''' CreateDirectory does nothing when the folder is already there.
    ''' </summary>
    Private Sub ComprobarExistenciaCarpetaInformes()
        If Not My.Computer.FileSystem.FileExists(WindowsAPI.CogerCarpetaTemporalGalvara & "\Informes") Then
            My.Computer.FileSystem.CreateDirectory(WindowsAPI.CogerCarpetaTemporalGalvara & "\Informes")
        End If
    End Sub

    ''' <summary>
    ''' Comprueba que los informes instalados en el PC de la aplicación estén relacionados con los instalados en el
    ''' servidor de actualizaciones.
    ''' </summary>
    Public Overloads Function ComprobarActualizaciones() As Boolean
        ' Sends the remote service the standard reports in the local table and returns its answer.
        ' It returns False without asking when Inicializar has not completed, and also when any
        ' step throws.
        Dim oInformesSrv As New com.zalmevia.tecnoinformes.InformesSrv
        Dim bBanderaActualizaciones As Boolean
        Dim sListaVersion As String

        Try
            'Comprobamos que el usuario haya llamado al método Inicializar()
            If Not bInicializado Then
                MsgBox("Debe llamar a Inicializar() antes que esta función.", MsgBoxStyle.Exclamation, "Error")
                Exit Function
            End If

            ' Starts from rows with Personalizado 0. When the table has an InformePropio column,
            ' rows whose InformePropio is nonzero or null are dropped. The walk goes backward so
            ' that RemoveAt does not shift rows still to be checked.
            Dim myListRegistros = Comun.Datos.CompruebaValorRegistros(myDataTableInformes, "Personalizado", 0)
            If myListRegistros.Count > 0 Then
                If myListRegistros(0).Table.Columns.Contains("InformePropio") Then
                    For index = myListRegistros.Count - 1 To 0 Step -1
                        If CInt(IsNullOrNothing(myListRegistros(index)("InformePropio"), 1)) <> 0 Then
                            myListRegistros.RemoveAt(index)
                        End If
                    Next
                End If
            End If

            'Creamos la lista de identificadores y versiones
            sListaVersion = String.Empty
            ' Builds IdInforme-Version pairs separated by commas, skipping rows without an
            ' IdInforme, then trims the trailing comma. Example: report 12 at version 3 and report
            ' 15 at version 1 give 12-3,15-1. The count sent alongside is the list size, which
            ' still includes skipped rows.
            For Each myDataRow As DataRow In myListRegistros
                If Not Comun.Datos.IsNullOrNothing(myDataRow("IdInforme")) Then
                    sListaVersion &= CStr(myDataRow("IdInforme")) & "-"
                    sListaVersion &= CStr(myDataRow("Version")) & ","

                End If
            Next
            If sListaVersion.Length > 0 Then
                sListaVersion = sListaVersion.Substring(0, sListaVersion.Length - 1)
            End If

            ' The user named control is checked against all reports and everyone else only against
            ' published ones, matching the @Publicado filter in CargarInformes.
            If Declaraciones.GLOBAL_UsuarioNombre.ToLower = "control" Then
                bBanderaActualizaciones = oInformesSrv.ComprobarActualizacionesInformes(Me.iIdOrigenImpresion, Me.iIdClienteAplicacion, sListaVersion, myListRegistros.Count, Me.iIdSociedad)
            Else
                bBanderaActualizaciones = oInformesSrv.ComprobarActualizacionesInformesPublicados(Me.iIdOrigenImpresion, Me.iIdClienteAplicacion, sListaVersion, myListRegistros.Count, Me.iIdSociedad)
            End If

            ComprobarActualizaciones = bBanderaActualizaciones
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me, False)
        End Try
    End Function

    ''' <summary>
    ''' Copies a stored attachment into an Adjuntos subfolder of the temporary folder, named by its
    ''' Documento value, and returns whether it arrived. Rows in working-folder mode or without a
    ''' document name are skipped and return False.
    ''' </summary>
    Private Function DescargarArchivoAdjunto(ByVal dataRowArchivo As DataRow) As Boolean
        Dim sDireccionDestino As String
        Dim sDireccionOrigen As String

        Try
            ' Rows with ModoTrabajo CarpetaTrabajo or an empty Documento are never downloaded, and
            ' the function returns False for them.
            If CInt(dataRowArchivo("ModoTrabajo")) = ModuloArchivos.TipoModoTrabajo.CarpetaTrabajo OrElse CStr(IsNullOrNothing(dataRowArchivo("Documento"), String.Empty)) = String.Empty Then
                Return False
            End If
            sDireccionDestino = Comun.WindowsAPI.CogerCarpetaTemporalGalvara & "\Adjuntos\" & CStr(dataRowArchivo("Documento"))
            If Not System.IO.Directory.Exists(Comun.WindowsAPI.CogerCarpetaTemporalGalvara & "\Adjuntos\") Then System.IO.Directory.CreateDirectory(Comun.WindowsAPI.CogerCarpetaTemporalGalvara & "\Adjuntos\")
            sDireccionOrigen = String.Empty
            ' The origin path depends on the storage mode: folder plus document, web address plus
            ' document, or the document name alone for database storage. Any other mode leaves it
            ' empty.
            Select Case DirectCast(dataRowArchivo("ModoGuardado"), ModuloArchivos.TipoModoGuardado)
                Case ModuloArchivos.TipoModoGuardado.RutaDestino   'Ruta
                    sDireccionOrigen = CStr(dataRowArchivo("RutaDestino")) & CStr(dataRowArchivo("Documento"))
                Case ModuloArchivos.TipoModoGuardado.ServidorWeb   'Web
                    sDireccionOrigen = CStr(dataRowArchivo("DireccionWeb")) & CStr(dataRowArchivo("Documento"))
                Case ModuloArchivos.TipoModoGuardado.BaseDatos   'Base de Datos
                    sDireccionOrigen = CStr(dataRowArchivo("Documento"))
            End Select
            Return BajarArchivoAdjunto(CInt(dataRowArchivo("IdArchivo")), sDireccionDestino, sDireccionOrigen, DirectCast(dataRowArchivo("ModoGuardado"), ModuloArchivos.TipoModoGuardado), CStr(IsNullOrNothing(dataRowArchivo("Documento"), String.Empty)), CStr(IsNullOrNothing(dataRowArchivo("ServidorFtp"), String.Empty)), CStr(IsNullOrNothing(dataRowArchivo("UsuarioFtp"), String.Empty)), CStr(IsNullOrNothing(dataRowArchivo("ContrasenaFtp"), String.Empty)))
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fetches the file record with its binary content by idArchivo. Stored bytes are written
    ''' straight to direccionDestino; without bytes, the file at RutaDestino plus Documento is
    ''' copied there, overwriting. Returns True on success and False when the destination is open or
    ''' the source is missing. When no record exists, or when an exception is logged, the function
    ''' falls through to its default value, False.
    ''' </summary>
    Private Function BajarArchivoAdjunto(ByVal idArchivo As Integer, ByVal direccionDestino As String, ByVal direccionOrigen As String, ByVal modoGuardado As ModuloArchivos.TipoModoGuardado, ByVal nombreArchivo As String, ByVal servidorFtp As String, ByVal usuarioFtp As String, ByVal contrasenaFtp As String) As Boolean

        Try

            Dim dtArchivo As DataTable = Comun.Datos.Select("up_Archivos_Select_ConVarbinary", "@IdArchivo", idArchivo)

            If dtArchivo.Rows.Count > 0 Then
                If Not dtArchivo.Rows(0)("Archivo") Is System.DBNull.Value Then
                    Comun.Datos.ConvertirBinarioEnArchivo(direccionDestino, CType(dtArchivo.Rows(0)("Archivo"), Byte()))
                Else
                    'Hacer copia del archivo indícado en dtArchivo.
                    If My.Computer.FileSystem.FileExists(direccionDestino) Then

                        ' Only an existing destination that is in use blocks the copy; an existing
                        ' file that is not in use is overwritten.
                        If Comun.WindowsAPI.ArchivoEnUso(direccionDestino) Then
                            MsgBox("El archivo está abierto.", MsgBoxStyle.Information, "Abrir")
                            Return False
                        End If
                    End If

                    If My.Computer.FileSystem.FileExists(CStr(dtArchivo.Rows(0)("RutaDestino")) & CStr(dtArchivo.Rows(0)("Documento"))) Then
                        System.IO.File.Copy(CStr(dtArchivo.Rows(0)("RutaDestino")) & CStr(dtArchivo.Rows(0)("Documento")), direccionDestino, True)
                    Else
                        MsgBox("No se encontró el archivo en la ruta: " & vbCrLf & CStr(dtArchivo.Rows(0)("RutaDestino")) & CStr(dtArchivo.Rows(0)("Documento")), MsgBoxStyle.Information, "Abrir")
                        Return False
                    End If
                End If
                Return True
            End If

        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
        End Try
    End Function

#End Region

#Region "Métodos Públicos para Informes Propios"

    ''' <summary>
    ''' Añade un informe personalizado para la aplicación instalada.
    ''' </summary>
    ''' <returns>
    ''' Los identificadores del nuevo informe personalizado.
    ''' En caso de error, se devolverá una cadena vacía.
    ''' </returns>
    Public Function AñadirInformePersonalizado(ByVal archivo As String, ByVal descripcion As String, ByVal idTipoDato As Integer, ByVal permitePaginado As Boolean) As String
        ' Registers the file on the remote service first and, if the service accepts, writes a
        ' matching local copy under the ids it returned. The remote call sits outside the Try, so
        ' its exceptions reach the caller instead of being logged.
        Dim oInformesSrv As New com.zalmevia.tecnoinformes.InformesSrv
        Dim sIdsInforme As String
        Dim baInforme() As Byte
        Dim iInformeId As Integer
        Dim iInformeOrigenImpresionId As Integer
        Dim iInformeOrigenImpresionTipoDatoId As Integer
        Dim sArray As String()
        Dim fInfo As System.IO.FileInfo
        Dim myGestor As GestorParametros

        'Comprobamos que el usuario haya llamado al método Inicializar()
        If Not bInicializado Then
            MsgBox("Debe llamar a Inicializar() antes que esta función.", MsgBoxStyle.Exclamation, "Error")
            Return String.Empty
        End If

        'Obtenemos la información del archivo.
        fInfo = New System.IO.FileInfo(archivo)

        sIdsInforme = oInformesSrv.InsertarInformePersonalizado(fInfo.Name, descripcion, GLOBAL_IdAplicacionDistribucion, Me.iIdClienteAplicacion, Me.iIdOrigenImpresion, idTipoDato)

        Try
            ' The service answers with three comma-separated ids: the report, its origin link and
            ' its type-data link. The answer 0,0,0 means refusal and yields an empty result.
            ' Example: 57,130,402 gives report 57, origin link 130 and type-data link 402.
            If Not sIdsInforme = "0,0,0" Then
                sArray = sIdsInforme.Split(","c)
                iInformeId = CInt(sArray(0))
                iInformeOrigenImpresionId = CInt(sArray(1))
                iInformeOrigenImpresionTipoDatoId = CInt(sArray(2))

                myGestor = New GestorParametros

                ' The local row starts at version 1, published and personalized, dated today, with
                ' the file name as Nombre and the file's bytes as Informe.
                baInforme = Comun.Datos.ConvertirArchivoEnBinario(archivo)

                myGestor.Add("@IdInforme", iInformeId)
                myGestor.Add("@Informe", baInforme)
                myGestor.Add("@Nombre", fInfo.Name)
                myGestor.Add("@Descripcion", descripcion)
                myGestor.Add("@IdAplicacion", Declaraciones.GLOBAL_IdAplicacionDistribucion)
                myGestor.Add("@IdClienteAplicacion", Me.iIdClienteAplicacion)
                myGestor.Add("@FechaActualizacion", Date.Today)
                myGestor.Add("@Version", 1)
                myGestor.Add("@Publicado", 1)
                myGestor.Add("@Personalizado", 1)
                ' Only a file whose extension equals .rpx gets the designer configuration entry;
                ' every other file gets an empty one.
                If fInfo.Extension = ".rpx" Then
                    myGestor.Add("@FormularioConfiguracion", "RecursosGalvara.dll/DiseñadorActiveReportForm;")
                Else
                    myGestor.Add("@FormularioConfiguracion", String.Empty)
                End If
                ' The paging choice is stored as 1 or 0.
                myGestor.Add("@PermitePaginacion", IIf(permitePaginado, 1, 0))
                Datos.Execute("up_in_Informes_Insert", myGestor)

                myGestor = New GestorParametros
                myGestor.Add("@IdInformeOrigenImpresion", iInformeOrigenImpresionId)
                myGestor.Add("@IdInforme", iInformeId)
                myGestor.Add("@IdOrigenImpresion", Me.IdOrigenImpresion)
                Datos.Execute("up_in_Informes_OrigenesImpresion_Insert", myGestor)

                ' The type-data link is written only when a data type was requested.
                If idTipoDato <> 0 Then
                    myGestor = New GestorParametros
                    myGestor.Add("@IdInformeOrigenImpresionTipoDato", iInformeOrigenImpresionTipoDatoId)
                    myGestor.Add("@IdInformeOrigenImpresion", iInformeOrigenImpresionId)
                    myGestor.Add("@IdTipoDato", idTipoDato)
                    Datos.Execute("up_in_Informes_OrigenesImpresion_TiposDato_Insert", myGestor)

                End If
                ' On success the service's id string is returned unchanged.
                AñadirInformePersonalizado = sIdsInforme

            Else
                AñadirInformePersonalizado = String.Empty
            End If

        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
            AñadirInformePersonalizado = String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Añade un informe personalizado para la aplicación instalada.
    ''' </summary>
    ''' <returns>
    ''' Los identificadores del nuevo informe personalizado.
    ''' En caso de error, se devolverá una cadena vacía.
    ''' </returns>
    Public Function AñadirInformePersonalizadoSimple(ByVal archivo As String, ByVal descripcion As String, ByVal permitePaginado As Boolean) As String
        ' Same flow as AñadirInformePersonalizado without a data type: only the first two of the
        ' three returned ids are used, and no type-data link is inserted.
        Dim oInformesSrv As New com.zalmevia.tecnoinformes.InformesSrv
        Dim sIdsInforme As String
        Dim baInforme() As Byte
        Dim iInformeId As Integer
        Dim iInformeOrigenImpresionId As Integer
        Dim sArray As String()
        Dim fInfo As System.IO.FileInfo
        Dim myGestor As GestorParametros

        'Comprobamos que el usuario haya llamado al método Inicializar()
        If Not bInicializado Then
            MsgBox("Debe llamar a Inicializar() antes que esta función.", MsgBoxStyle.Exclamation, "Error")
            Return String.Empty
        End If

        'Obtenemos la información del archivo.
        fInfo = New System.IO.FileInfo(archivo)

        sIdsInforme = oInformesSrv.InsertarInformePersonalizadoSimple(fInfo.Name, descripcion, GLOBAL_IdAplicacionDistribucion, Me.iIdClienteAplicacion, Me.iIdOrigenImpresion)

        Try
            ' The refusal answer is still the three-part 0,0,0 string.
            If Not sIdsInforme = "0,0,0" Then
                sArray = sIdsInforme.Split(","c)
                iInformeId = CInt(sArray(0))
                iInformeOrigenImpresionId = CInt(sArray(1))

                myGestor = New GestorParametros

                baInforme = Comun.Datos.ConvertirArchivoEnBinario(archivo)

                myGestor.Add("@IdInforme", iInformeId)
                myGestor.Add("@Informe", baInforme)
                myGestor.Add("@Nombre", fInfo.Name)
                myGestor.Add("@Descripcion", descripcion)
                myGestor.Add("@IdAplicacion", Declaraciones.GLOBAL_IdAplicacionDistribucion)
                myGestor.Add("@IdClienteAplicacion", Me.iIdClienteAplicacion)
                myGestor.Add("@FechaActualizacion", Date.Today)
                myGestor.Add("@Version", 1)
                myGestor.Add("@Publicado", 1)
                myGestor.Add("@Personalizado", 1)
                If fInfo.Extension = ".rpx" Then
                    myGestor.Add("@FormularioConfiguracion", "RecursosGalvara.dll/DiseñadorActiveReportForm;")
                Else
                    myGestor.Add("@FormularioConfiguracion", String.Empty)
                End If
                myGestor.Add("@PermitePaginacion", IIf(permitePaginado, 1, 0))

                Datos.Execute("up_in_Informes_Insert", myGestor)


                myGestor = New GestorParametros
                myGestor.Add("@IdInformeOrigenImpresion", iInformeOrigenImpresionId)
                myGestor.Add("@IdInforme", iInformeId)
                myGestor.Add("@IdOrigenImpresion", Me.IdOrigenImpresion)
                Datos.Execute("up_in_Informes_OrigenesImpresion_Insert", myGestor)

                AñadirInformePersonalizadoSimple = sIdsInforme

            Else
                AñadirInformePersonalizadoSimple = String.Empty
            End If

        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
            AñadirInformePersonalizadoSimple = String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Añade un tipo de dato al informe indicado.
    ''' </summary>
    ''' <returns>
    ''' Devuelve False si ocurre algún error al insertar el tipo de dato.
    ''' </returns>
    Public Function AñadirTipoDato(ByVal idInformeOrigenImpresion As Integer, ByVal idTipoDato As Integer) As Boolean
        ' Asks the remote service to link a report-origin pair to a data type, then inserts the
        ' same link locally under the id the service returned. If the local insert throws after
        ' the remote insert succeeded, the method logs the error and returns False.
        Dim oInformesSrv As New com.zalmevia.tecnoinformes.InformesSrv
        Dim iInformeOrigenImpresionTipoDatoId As Integer
        Dim myGestor As GestorParametros
        Try
            'Comprobamos que el usuario haya llamado al método Inicializar()
            If Not bInicializado Then
                MsgBox("Debe llamar a Inicializar() antes que esta función.", MsgBoxStyle.Exclamation, "Error")
                Return False
            End If

            iInformeOrigenImpresionTipoDatoId = oInformesSrv.InsertarTipoDato(idInformeOrigenImpresion, idTipoDato)

            myGestor = New GestorParametros
            myGestor.Add("@IdInformeOrigenImpresionTipoDato", iInformeOrigenImpresionTipoDatoId)
            myGestor.Add("@IdInformeOrigenImpresion", idInformeOrigenImpresion)
            myGestor.Add("@IdTipoDato", idTipoDato)
            Datos.Execute("up_in_Informes_OrigenesImpresion_TiposDato_Insert", myGestor)

            Return True
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Modifica los archivos de un informe personalizado para la aplicación instalada.
    ''' </summary>
    ''' <returns>
    ''' True, si lo ha actualizado correctamente.
    ''' </returns>
    Public Function ModificarInformePersonalizado(ByVal idInforme As Integer, ByVal archivo As String, ByVal permitePaginado As Boolean) As Boolean
        ' Replaces only the file of a report. The current local row is read back and every other
        ' column is rewritten with its own value, while Informe, Nombre, FechaActualizacion and
        ' PermitePaginacion take new values. Unlike the four-argument overload, this one does not
        ' contact the remote service and does not check the initialization flag.
        Dim baInforme() As Byte
        Try
            Dim fInfo As New System.IO.FileInfo(archivo)
            ' The file is read before the record is fetched, so an unreadable file fails the call
            ' before anything is written.
            baInforme = Comun.Datos.ConvertirArchivoEnBinario(archivo)

            Dim drRegistro = Datos.SelectRegistro("up_in_Informes_Select", "@IdInforme", idInforme)
            Dim myGestor As New GestorParametros
            myGestor.Add("@IdAplicacion", drRegistro("IdAplicacion"))
            myGestor.Add("@IdInforme", idInforme)
            myGestor.Add("@Informe", baInforme)
            myGestor.Add("@Nombre", fInfo.Name)
            myGestor.Add("@Descripcion", drRegistro("Descripcion"))
            myGestor.Add("@FechaActualizacion", Date.Today)
            myGestor.Add("@Version", drRegistro("Version"))
            myGestor.Add("@IdClienteAplicacion", drRegistro("IdClienteAplicacion"))
            myGestor.Add("@Publicado", drRegistro("Publicado"))
            myGestor.Add("@PermitePaginacion", IIf(permitePaginado, 1, 0))
            myGestor.Add("@Comprimido", drRegistro("Comprimido"))
            myGestor.Add("@FuncionExterna", drRegistro("FuncionExterna"))
            myGestor.Add("@Ensamblado", drRegistro("Ensamblado"))
            myGestor.Add("@Clase", drRegistro("Clase"))
            myGestor.Add("@Funcion", drRegistro("Funcion"))
            myGestor.Add("@EjecucionPosteriorGeneracion", drRegistro("EjecucionPosteriorGeneracion"))
            myGestor.Add("@GeneracionDatosEnvioCorreo", drRegistro("GeneracionDatosEnvioCorreo"))
            myGestor.Add("@Personalizado", drRegistro("Personalizado"))
            myGestor.Add("@ReferenciasFuncionExterna", drRegistro("ReferenciasFuncionExterna"))
            myGestor.Add("@CodigoFuncionExterna", drRegistro("CodigoFuncionExterna"))
            myGestor.Add("@FormularioConfiguracion", drRegistro("FormularioConfiguracion"))

            Datos.Execute("up_in_Informes_Update", myGestor)

            Return True
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Modifica un informe personalizado para la aplicación instalada.
    ''' </summary>
    ''' <returns>
    ''' True, si lo ha actualizado correctamente.
    ''' </returns>
    Public Function ModificarInformePersonalizado(ByVal idInforme As Integer, ByVal archivo As String, ByVal descripcion As String, ByVal permitePaginado As Boolean) As Boolean
        ' Updates the remote service first; when the service refuses, returns False with the local
        ' row unchanged. Otherwise rewrites the local row as the three-argument overload does,
        ' also replacing Descripcion.
        Dim oInformesSrv As New com.zalmevia.tecnoinformes.InformesSrv
        Dim baInforme() As Byte
        Dim myGestor As GestorParametros
        Try
            Dim fInfo As New System.IO.FileInfo(archivo)
            baInforme = Comun.Datos.ConvertirArchivoEnBinario(archivo)

            If oInformesSrv.ModificarInformePersonalizado(idInforme, fInfo.Name, descripcion) Then

                Dim drRegistro = Datos.SelectRegistro("up_in_Informes_Select", "@IdInforme", idInforme)

                myGestor = New GestorParametros
                myGestor.Add("@IdAplicacion", drRegistro("IdAplicacion"))
                myGestor.Add("@IdInforme", idInforme)
                myGestor.Add("@Informe", baInforme)
                myGestor.Add("@Nombre", fInfo.Name)
                myGestor.Add("@Descripcion", descripcion)
                myGestor.Add("@FechaActualizacion", Date.Today)
                myGestor.Add("@Version", drRegistro("Version"))
                myGestor.Add("@IdClienteAplicacion", drRegistro("IdClienteAplicacion"))
                myGestor.Add("@Publicado", drRegistro("Publicado"))
                myGestor.Add("@PermitePaginacion", IIf(permitePaginado, 1, 0))
                myGestor.Add("@Comprimido", drRegistro("Comprimido"))
                myGestor.Add("@FuncionExterna", drRegistro("FuncionExterna"))
                myGestor.Add("@Ensamblado", drRegistro("Ensamblado"))
                myGestor.Add("@Clase", drRegistro("Clase"))
                myGestor.Add("@Funcion", drRegistro("Funcion"))
                myGestor.Add("@EjecucionPosteriorGeneracion", drRegistro("EjecucionPosteriorGeneracion"))
                myGestor.Add("@GeneracionDatosEnvioCorreo", drRegistro("GeneracionDatosEnvioCorreo"))
                myGestor.Add("@Personalizado", drRegistro("Personalizado"))
                myGestor.Add("@ReferenciasFuncionExterna", drRegistro("ReferenciasFuncionExterna"))
                myGestor.Add("@CodigoFuncionExterna", drRegistro("CodigoFuncionExterna"))
                myGestor.Add("@FormularioConfiguracion", drRegistro("FormularioConfiguracion"))

                Datos.Execute("up_in_Informes_Update", myGestor)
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
    ''' Modifica la descripción de un informe personalizado para la aplicación instalada.
    ''' </summary>
    ''' <returns>
    ''' True, si lo ha actualizado correctamente.
    ''' </returns>
    Public Function ModificarInformePersonalizadoDescripcion(ByVal idInforme As Integer, ByVal descripcion As String, ByVal permitePaginado As Boolean) As Boolean
        ' Keeps the stored file and name: the remote update receives the current Nombre (empty if
        ' null), and the local update sends the existing Informe bytes back together with the new
        ' description and paging flag.
        Dim oInformesSrv As New com.zalmevia.tecnoinformes.InformesSrv
        Try
            Dim drRegistro = Datos.SelectRegistro("up_in_Informes_Select", "@IdInforme", idInforme)
            If oInformesSrv.ModificarInformePersonalizado(idInforme, Comun.Datos.CogeTextoSinNulos(drRegistro("Nombre")), descripcion) Then
                Dim myGestor = New GestorParametros
                myGestor.Add("@IdAplicacion", drRegistro("IdAplicacion"))
                myGestor.Add("@IdInforme", idInforme)
                myGestor.Add("@Informe", drRegistro("Informe"))
                myGestor.Add("@Nombre", drRegistro("Nombre"))
                myGestor.Add("@Descripcion", descripcion)
                myGestor.Add("@FechaActualizacion", Date.Today)
                myGestor.Add("@Version", drRegistro("Version"))
                myGestor.Add("@IdClienteAplicacion", drRegistro("IdClienteAplicacion"))
                myGestor.Add("@Publicado", drRegistro("Publicado"))
                myGestor.Add("@PermitePaginacion", IIf(permitePaginado, 1, 0))
                myGestor.Add("@Comprimido", drRegistro("Comprimido"))
                myGestor.Add("@FuncionExterna", drRegistro("FuncionExterna"))
                myGestor.Add("@Ensamblado", drRegistro("Ensamblado"))
                myGestor.Add("@Clase", drRegistro("Clase"))
                myGestor.Add("@Funcion", drRegistro("Funcion"))
                myGestor.Add("@EjecucionPosteriorGeneracion", drRegistro("EjecucionPosteriorGeneracion"))
                myGestor.Add("@GeneracionDatosEnvioCorreo", drRegistro("GeneracionDatosEnvioCorreo"))
                myGestor.Add("@Personalizado", drRegistro("Personalizado"))
                myGestor.Add("@ReferenciasFuncionExterna", drRegistro("ReferenciasFuncionExterna"))
                myGestor.Add("@CodigoFuncionExterna", drRegistro("CodigoFuncionExterna"))
                myGestor.Add("@FormularioConfiguracion", drRegistro("FormularioConfiguracion"))

                Datos.Execute("up_in_Informes_Update", myGestor)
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
    ''' Copiar a otro informe las funciones y el script de un informe ya existente.
    ''' </summary>
    Public Function CopiarScriptsInformes(ByVal idInformeOrigen As Integer, ByVal idInformeDestino As Integer) As Boolean
        ' Copies the external-function and script columns from one report to another. It has no
        ' Try and reads Rows(0) directly, so an unknown source report throws to the caller; on
        ' success it returns True.
        Dim dtInforme As DataTable = Datos.Select("up_in_Informes_Select_SinBinarios", "@IdInforme", idInformeOrigen)
        Dim myGestor As New GestorParametros
        Dim drInforme As DataRow

        drInforme = dtInforme.Rows(0)
        myGestor.Add("@IdInforme", idInformeDestino)
        myGestor.Add("@FuncionExterna", drInforme.Item("FuncionExterna"))
        myGestor.Add("@Ensamblado", drInforme.Item("Ensamblado"))
        myGestor.Add("@Clase", drInforme.Item("Clase"))
        myGestor.Add("@Funcion", drInforme.Item("Funcion"))
        myGestor.Add("@EjecucionPosteriorGeneracion", drInforme.Item("EjecucionPosteriorGeneracion"))
        myGestor.Add("@GeneracionDatosEnvioCorreo", drInforme.Item("GeneracionDatosEnvioCorreo"))
        myGestor.Add("@ReferenciasFuncionExterna", drInforme.Item("ReferenciasFuncionExterna"))
        myGestor.Add("@CodigoFuncionExterna", drInforme.Item("CodigoFuncionExterna"))
        ' Only the local reference is cleared; the table still holds the row.
        drInforme = Nothing

        Datos.Execute("up_in_Informes_Update_Scripts", myGestor)
        Return True
    End Function

    ''' <summary>
    ''' Elimina el informe indicado si se tienen permisos y no estar instalado en ninguna aplicación.
    ''' </summary>
    ''' <returns>
    ''' True, si lo ha eliminado correctamente.
    ''' En caso de haber instalaciones o sin permisos, devuelve False.
    ''' </returns>
    Public Function EliminarInformePersonalizado(ByVal idInforme As Integer) As Boolean
        ' The service decides whether deletion is allowed, and the local row is deleted only after
        ' it agrees. A refusal leaves both sides unchanged.
        Dim oInformesSrv As New com.zalmevia.tecnoinformes.InformesSrv
        Try
            If oInformesSrv.EliminarInforme(idInforme) Then
                Datos.Execute("up_in_Informes_Delete", "IdInforme", idInforme)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ControlErrores.LogModulo(ex, Me)
            Return False
        End Try
    End Function

#End Region

#Region "Clases Privadas"

    ''' <summary>
    ''' Holder that pairs a report row, an optional source-element row, a record id, an email
    ''' address, a file path and a name.
    ''' </summary>
    Public Class ArchivoGeneradoParaOutlook
        Private myDataRowInforme As DataRow
        Public Property DataRowInforme() As DataRow
            Get
                Return myDataRowInforme
            End Get
            Set(ByVal Value As DataRow)
                myDataRowInforme = Value
            End Set
        End Property

        Private myDataRowElementoOrigen As DataRow
        Public Property DataRowElementoOrigen() As DataRow
            Get
                Return myDataRowElementoOrigen
            End Get
            Set(ByVal Value As DataRow)
                myDataRowElementoOrigen = Value
            End Set
        End Property

        Private iIdRegistro As Integer
        Public Property IdRegistro() As Integer
            Get
                Return iIdRegistro
            End Get
            Set(ByVal Value As Integer)
                iIdRegistro = Value
            End Set
        End Property

        Private sEmail As String
        Public Property Email() As String
            Get
                Return sEmail
            End Get
            Set(ByVal Value As String)
                sEmail = Value
            End Set
        End Property

        Private sRuta As String
        Public Property Ruta() As String
            Get
                Return sRuta
            End Get
            Set(ByVal Value As String)
                sRuta = Value
            End Set
        End Property

        Private sNombre As String
        Public Property Nombre() As String
            Get
                Return sNombre
            End Get
            Set(ByVal Value As String)
                sNombre = Value
            End Set
        End Property

        ''' <summary>
        ''' Leaves DataRowElementoOrigen as Nothing; the six-argument constructor sets it as well.
        ''' </summary>
        Public Sub New(ByVal dataRowInforme As DataRow, ByVal idRegistro As Integer, ByVal email As String, ByVal ruta As String, ByVal nombre As String)
            myDataRowInforme = dataRowInforme
            iIdRegistro = idRegistro
            sEmail = email
            sRuta = ruta
            sNombre = nombre
        End Sub

        ''' <summary>
        ''' Sets every property, including the source-element row.
        ''' </summary>
        Public Sub New(ByVal dataRowInforme As DataRow, ByVal dataRowElementoOrigen As DataRow, ByVal idRegistro As Integer, ByVal email As String, ByVal ruta As String, ByVal nombre As String)
            myDataRowInforme = dataRowInforme
            myDataRowElementoOrigen = dataRowElementoOrigen
            iIdRegistro = idRegistro
            sEmail = email
            sRuta = ruta
            sNombre = nombre
        End Sub
    End Class

#End Region

End Class
