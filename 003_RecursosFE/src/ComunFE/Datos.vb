Imports Recursos
Imports System.Data.SqlClient
Imports System.Web.Services.Protocols
Imports System.Xml

Namespace ComunFE
Public Class Datos
    Public Const IdPaisEspana As Integer = 60
    Public Const RutaRelativaDocumentos As String = "\Documentos\"
    Public Const IdClienteLATAM As Integer = 474297
    Public Const IdClienteCLUB As Integer = 494449

#Region "ENUMERADOS"
    ''' <summary>
    ''' Enumerado de propietarios de archivos.
    ''' </summary>
    Enum TiposPropietariosArchivos
        Consultores = 1
        Clientes = 2
        ClientesAgrupaciones = 3
        ComprasPorInternet = 4
        Agrupaciones = 5
        SolicitudesConsultaCredito = 6
        SolicitudesModificacionClientesAgrupaciones = 7
        Cursos = 8
        CursosAlumnos = 9
        DocumentacionGeneralRedAgencias = 10
        ConsultoresCatalogoRedAgencias = 25
        Contactos = 79
    End Enum

    ''' <summary>
    ''' Enumerado de propietarios de contactos.
    ''' </summary>
    Enum TiposPropietariosContactos
        Personal = 1
        OficinaEmpleo = 2
        ComunicacionesSepe = 3
        EmpresasPnl = 4
        CentrosTrabajo = 5
        LugarRealizacionPnl = 6
        AlumnosCursoPnl = 7
        AlumnosCurso = 8
        PersonasContacto = 9
        Censos = 10
        Clientes = 11
        PropuestasComerciales = 12
        ContratosDocentesPNL = 13
        AcreditacionCensos = 14
        ClientesProductos = 15
        EmpresasAgenciasColocacion = 16
        OfertasAgenciasColocacion = 17
        UsuariosAgenciasColocacion = 18
        UsuariosOfertasAgenciasColocacion = 19
        Campañas = 20
        CampañasIntegrantes = 21
        VinculosConcretos = 22
        ContratosAlquilerAulas = 23
    End Enum

    ''' <summary>
    ''' Enumerado de propietarios de personas de contacto.
    ''' </summary>
    Enum TiposPropietariosPersonasContacto
        EmpresaPnl = 1
        CentrosTrabajo = 2
        LugarRealizacionPnl = 3
        Censos = 4
        Clientes = 5
        Colaborador = 6
        ClientesProductos = 7
        SophiaConsultores = 8
        EmpresasAgenciasColocacion = 9
        Campañas = 10
        CampañasIntegrantes = 11
        VinculosConcretos = 12
        ContratosAlquilerAulas = 13
    End Enum

    ''' <summary>
    ''' Enumerado de campos específicos de los tipos de propietarios.
    ''' </summary>
    Enum CamposEspecificosTiposPropietarios
        Contactos = 1
        TipoArchivo = 2
        TipoContacto = 3
        TipoCliente = 4
    End Enum

    ''' <summary>
    ''' Enumerado de tipo definición.
    ''' </summary>
    Enum TipoDefinicion
        TiposAccionesFormativas = 1
        EstadosAccionesFormativas = 2
        NivelesAccionesFormativas = 3
        ModalidadesAccionesFormativas = 4
        TiposEntidadesImpartidoras = 5
        TiposPropietario = 7
        ZonasConvenios = 8
        TiposDatosContacto = 17
        Meses = 24
        Trimestres = 25
        TiposProducto = 26
        TiposEstadoCurso = 27
        TiposBonificacionCurso = 28
        TiposContrato = 29
        TiposContratoLaboral = 30
        TiposPresupuesto = 32
        EstadosPresupuesto = 33
        TiposPartidas = 34
        TiposTarifas = 35
        TiposEstudios = 36
        TiposCategoriasProfesionales = 37
        TiposAreasFuncionales = 38
        TiposGruposCotizacion = 39
        TiposDocumentacion = 41
        TiposDocumentos = 42
        TiposAmbito = 43
        TiposExtension = 44
        TiposDatosDocumentos = 45
        TiposDirectorios = 46
        TiposDocumentosDocumentacionEstandar = 47
        TiposPorcentajeMaximoPresupuesto = 48
        TiposLugarImparticionCursos = 49
        TiposClientes = 50
        EstadosInspeccionesCursos = 51
        TiposAlertas = 52
        TipoMedio = 53
        TiposPorcentajeMargenes = 55
        EstadosLlamadas = 56
        TiposLlamadas = 57
        TiposEstadoAlumno = 60
        TiposEstadoPlataforma = 61
        TiposRelacion = 62
        TiposIncidencias = 63
        EstadosAlertas = 64
    End Enum

    ''' <summary>
    ''' Enumerado de tipo definición Telrivel.
    ''' </summary>
    Enum TipoDefinicionTelrivel
        DocumentoIdentificacion = 4
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de estado de accion.
    ''' </summary>
    Enum EstadoAccionFormativa
        EnProceso = 43
        Cerrada = 41
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de tarifas.
    ''' </summary>
    Enum TipoTarifa
        Unitario = 77
        Alumno = 78
        Jornada = 79
        Horas = 142
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de presupuesto.
    ''' </summary>
    Enum TipoPresupuesto
        AccionCatalogo = 71
        AccionMedida = 72
        GestionBonificacion = 73
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de estado de presupuesto.
    ''' </summary>
    Enum EstadoPresupuesto
        Pendiente = 74
        Rechazada = 75
        Aceptada = 76
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de accion formativa.
    ''' </summary>
    Enum TipoAccionFormativa
        Medida = 39
        Catalogo = 40
        GestionBonificacion = 82
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de producto de curso.
    ''' </summary>
    Enum TipoProductoCurso
        FormacionPrivada = 50
        Bonificada = 51
        GestionBonificacion = 52
        LATAM = 233
        FormacionCLUB = 236
        BonificadaFfP = 237
        Activa = 239
        BonificadaCliente = 240
        MatriculacionDinamizacion = 241
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de condiciones económicas.
    ''' </summary>
    Enum TiposCondicionesEconomicas
        Matriculacion = 242
        Dinamizacion = 243
        MatriculacionDinamizacion = 247
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de propietario.
    ''' </summary>
    Enum TipoPropietario
        EntidadesImpartidoras = 44
        LugaresImparticion = 45
        Prescriptores = 49
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de bonificación de curso.
    ''' </summary>
    Enum TipoBonificacionCurso
        NoCorresponde = 59
        PendienteBonificar = 60
        Bonificado = 61
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de contrato.
    ''' </summary>
    Enum TipoContrato
        Laboral = 62
        Mercantil = 63
        NoContratar = 64
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de lugar de impartición de cursos.
    ''' </summary>
    Enum TipoLugarImparticionCursos
        EntidadImpartidora = 123
        Empresa = 124
        Otros = 125
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de modalidad de acción formativa.
    ''' </summary>
    Enum TipoModalidadAccionFormativa
        Presencial = 8
        Distancia = 9
        Mixta = 10
        Teleformación = 11
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de nivel de acción formativa.
    ''' </summary>
    Enum TipoNivel
        Básico = 6
        MedioSuperior = 7
        SinAsignar = 135
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de estado de cursos.
    ''' </summary>
    Enum TiposEstadoCurso
        Reservado = 53
        Planificado = 54
        Ejecución = 56
        Finalizado = 57
        Facturado = 58
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de documento.
    ''' </summary>
    Enum TipoExtension
        doc = 95
        jpg = 96
        pdf = 102
        rpt = 103
        xls = 104
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de documento de identificación Telrivel.
    ''' </summary>
    Enum TipoDocumentoIdentificacionTelrivel
        DNI = 9
        CIF = 10
        Pasaporte = 11
        NIE = 12
        Otros = 24
    End Enum

    ''' <summary>
    ''' Enumerado de documentos estándar.
    ''' </summary>
    Enum DocumentosEstandar
        DocumentosEstandarAccionesFormativas = 111
        DocumentosEstandarAgrupaciones = 118
        DiplomasEstandarAgrupaciones = 137
        MaterialesEstandarAgrupaciones = 138
    End Enum

    ''' <summary>
    ''' Enumerado de documentación estándar.
    ''' </summary>
    Enum DocumentacionEstandar
        DocumentacionEstandarAccionesFormativas = 112
        DocumentacionEstandarAgrupaciones = 119
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de datos.
    ''' </summary>
    Enum TipoDatosDocumentos
        Acciones = 97
        Alumnos = 98
        AlumnosYDocentes = 105
        Cursos = 106
        Docentes = 107
        Clientes = 139
        ClientesAgrupacion = 140
        ClientesAño = 141
    End Enum

    ''' <summary>
    ''' Enumerado de estados de cliente.
    ''' </summary>
    Enum EstadoCliente
        Cliente = 0
        PreCliente = 1
    End Enum

    ''' <summary>
    ''' Enumerado de estados de alumno.
    ''' </summary>
    Enum TiposEstadoAlumno
        ''' <summary>
        ''' Written to IdTipoEstadoAlumno. Platform removal sets NoFinalizado and BajaAlumno sets
        ''' NoPresentado.
        ''' </summary>
        NoPresentado = 204
        Finalizado = 205
        NoFinalizado = 206
    End Enum

    ''' <summary>
    ''' Enumerado de estados de la plataforma
    ''' </summary>
    Enum TiposEstadoPlataforma
        ''' <summary>
        ''' These values are written to and compared with IdTipoEstadoPlataforma. Enrolment sets
        ''' Matriculado, and removal and BajaAlumno set Baja.
        ''' </summary>
        PendienteMatricular = 207
        Matriculado = 208
        Baja = 209
    End Enum

    ''' <summary>
    ''' Enumerado de tablas del histórico de modificaciones.
    ''' </summary>
    Enum HistoricoModificacionTablas
        Presupuestos = 1
        PresupuestosPartidas = 2
    End Enum

    ''' <summary>
    ''' Enumerado de estados de llamadas.
    ''' </summary>
    Enum EstadosLlamadas
        Emitida = 161
        Recibida = 162
    End Enum

    ''' <summary>
    ''' Enumerado de estados de alertas.
    ''' </summary>
    Enum EstadoAlerta
        Pendiente = 216
        Resuelta = 217
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de enlace
    ''' </summary>
    Enum TiposRelacion
        Curso = 210
        AlumnoCurso = 211
        DocenteCurso = 212
    End Enum

    ''' <summary>
    ''' Enumerado de tipos de propietario para las encuestas.
    ''' </summary>
    Enum TiposEncuestaAsociadoA
        Alumno_Alumno = 1
        Docente_Alumno = 2
        Docente_Docente = 3
        Academia_Academia = 4
        Solicitante_Solicitante = 5
        Otros_Otros = 6
        AlumnosECDL_AlumnosECDL = 7
        Dinamizador_Dinamizador = 8
        Personal_Alumno = 9
        Personal_Docente = 10
        AlumnoSophia_AlumnoSophia = 11
        DocenteSophia_AlumnoSophia = 12
        DocenteSophia_DocenteSophia = 13
        Alumno_Docente = 14
        AlumnoSophia_DocenteSophia = 15
    End Enum

    ''' <summary>
    ''' Enumerado de tipos medio.
    ''' </summary>
    Enum TiposMedio
        LlamadaTelefonica = 145
        Mail = 146
        Fax = 147
        SMS = 148
    End Enum

    Enum TipoSecuenciaCursosGruposPlataforma
        ''' <summary>
        ''' Used only in memory by GenerarSecuenciaCursosGruposPlataforma: Ninguna means the course
        ''' has no rows, Completa means every row has a platform group id, and Incompleta means at
        ''' least one does not.
        ''' </summary>
        Ninguna = 0
        Completa = 1
        Incompleta = 2
    End Enum
#End Region

#Region "CARGA DE COMBOS Y LISTBOXES"
    ''' <summary>
    ''' Carga el combo/listbox con los datos pasados por parámetro de la tabla de definición.
    ''' </summary>
    ''' <param name="comboBox">Control combobox que se va a cargar.</param>
    ''' <param name="listBox">Control listbox que se va a cargar.</param>
    ''' <param name="tipo">Dato de la lista TipoDefinicion del que se quieren cargar sus datos. Se pasa como entero.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Private Overloads Shared Function CargaTipos(ByRef comboBox As ComboBox, ByRef listBox As ListBox, ByVal tipo As TipoDefinicion) As DataTable
        Dim dtTipos As DataTable

        ' The enum value is sent as an integer, so each TipoDefinicion member must equal the id
        ' stored for that definition type.
        dtTipos = Recursos.Comun.Datos.Select("up_fe_Tipos_Select", "@IdTipoDefinicion", CInt(tipo))

        ' When both controls are given, only the combo is filled. With neither, the table is only
        ' returned.
        If Not comboBox Is Nothing Then
            ' DisplayMember and ValueMember are set before DataSource, so the control binds once
            ' with the right columns.
            comboBox.DisplayMember = "Nombre"
            comboBox.ValueMember = "IdTipo"
            comboBox.DataSource = dtTipos
            ' SelectedIndex is set only when there are rows, because setting index 0 on an empty
            ' list throws ArgumentOutOfRangeException.
            If dtTipos.Rows.Count <> 0 Then
                comboBox.SelectedIndex = 0
            End If
        ElseIf Not listBox Is Nothing Then
            ' BeginUpdate and EndUpdate suspend repainting while the list is rebound.
            listBox.BeginUpdate()
            listBox.DisplayMember = "Nombre"
            listBox.ValueMember = "IdTipo"
            listBox.DataSource = dtTipos
            listBox.EndUpdate()
            If dtTipos.Rows.Count <> 0 Then
                listBox.SelectedIndex = 0
            End If
        End If

        Return dtTipos
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con los datos pasados por parámetro de la tabla de definición.
    ''' </summary>
    ''' <param name="comboBox">Control combobox que se va a cargar.</param>
    ''' <param name="tipo">Dato de la lista TipoDefinicion del que se quieren cargar sus datos. Se pasa como entero.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaTipos(ByRef comboBox As ComboBox, _
                                                ByVal tipo As TipoDefinicion) As DataTable
        Return CargaTipos(comboBox, Nothing, tipo)
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con los datos pasados por parámetro de la tabla de definición.
    ''' </summary>
    ''' <param name="listBox">Control listbox que se va a cargar.</param>
    ''' <param name="tipo">Dato de la lista TipoDefinicion del que se quieren cargar sus datos. Se pasa como entero.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaTipos(ByRef listBox As ListBox, _
                                                ByVal tipo As TipoDefinicion) As DataTable
        Return CargaTipos(Nothing, listBox, tipo)
    End Function

    ''' <summary>
    ''' Carga un datatable con los datos pasados por parámetro de la tabla de definición.
    ''' </summary>
    ''' <param name="tipo">Dato de la lista TipoDefinicion del que se quieren cargar sus datos. Se pasa como entero.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaTipos(ByVal tipo As TipoDefinicion) As DataTable
        Return CargaTipos(Nothing, Nothing, tipo)
    End Function

    ''' <summary>
    ''' Carga el combo con los módulos disponibles en el sistema.
    ''' </summary>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaModulos() As DataTable
        Dim dtModulos As New DataTable
        Dim daModulos As New SqlDataAdapter
        Dim cmdModulos As New SqlCommand

        cmdModulos.CommandType = CommandType.StoredProcedure
        cmdModulos.CommandText = "TelrivelGestion_Modulo_Select"
        ' The adapter opens the shared connection if it is closed and closes it again after Fill.
        ' An already open connection is left open.
        cmdModulos.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daModulos.SelectCommand = cmdModulos
        daModulos.Fill(dtModulos)

        Return dtModulos
    End Function

    ''' <summary>
    ''' Carga el combo con los módulos disponibles en el sistema en la tabla configuración.
    ''' </summary>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaConfiguracion() As DataTable
        Dim dtConfiguracion As New DataTable
        Dim daConfiguracion As New SqlDataAdapter
        Dim cmdConfiguracion As New SqlCommand

        cmdConfiguracion.CommandType = CommandType.StoredProcedure
        cmdConfiguracion.CommandText = "TelrivelGestion_Configuracion_Select"
        cmdConfiguracion.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daConfiguracion.SelectCommand = cmdConfiguracion
        daConfiguracion.Fill(dtConfiguracion)

        Return dtConfiguracion
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con las provincias del sistema.
    ''' </summary>
    ''' <param name="myComboBox">Control combo box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaProvincias(ByRef myComboBox As ComboBox) As DataTable
        Dim dtProvincias As New DataTable
        Dim daProvincias As New SqlDataAdapter
        Dim cmdProvincias As New SqlCommand

        cmdProvincias.CommandType = CommandType.StoredProcedure
        cmdProvincias.CommandText = "NordeLorEditorial_Provincia_Select"
        cmdProvincias.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daProvincias.SelectCommand = cmdProvincias
        daProvincias.Fill(dtProvincias)
        myComboBox.DisplayMember = "Nombre"
        myComboBox.ValueMember = "IdProvincia"
        myComboBox.DataSource = dtProvincias
        ' SelectedIndex is set only when rows exist, because index 0 on an empty list throws.
        If dtProvincias.Rows.Count <> 0 Then
            myComboBox.SelectedIndex = 0
        End If

        Return dtProvincias
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con las provincias del sistema.
    ''' </summary>
    ''' <param name="myListBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaProvincias(ByRef myListBox As ListBox) As DataTable
        Dim dtProvincias As New DataTable
        Dim daProvincias As New SqlDataAdapter
        Dim cmdProvincias As New SqlCommand

        cmdProvincias.CommandType = CommandType.StoredProcedure
        cmdProvincias.CommandText = "NordeLorEditorial_Provincia_Select"
        cmdProvincias.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daProvincias.SelectCommand = cmdProvincias
        daProvincias.Fill(dtProvincias)
        myListBox.BeginUpdate()
        myListBox.DisplayMember = "Nombre"
        myListBox.ValueMember = "IdProvincia"
        myListBox.DataSource = dtProvincias
        myListBox.EndUpdate()
        If dtProvincias.Rows.Count <> 0 Then
            myListBox.SelectedIndex = 0
        End If

        Return dtProvincias
    End Function

    ''' <summary>
    ''' Carga un datatable con las provincias del sistema.
    ''' </summary>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaProvincias() As DataTable
        Dim dtProvincias As New DataTable
        Dim daProvincias As New SqlDataAdapter
        Dim cmdProvincias As New SqlCommand

        cmdProvincias.CommandType = CommandType.StoredProcedure
        cmdProvincias.CommandText = "NordeLorEditorial_Provincia_Select"
        cmdProvincias.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daProvincias.SelectCommand = cmdProvincias
        daProvincias.Fill(dtProvincias)

        Return dtProvincias
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con los países del sistema.
    ''' </summary>
    ''' <param name="myComboBox">Control combo box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaPaises(ByRef myComboBox As ComboBox) As DataTable
        Dim dtPaises As New DataTable
        Dim daPaises As New SqlDataAdapter
        Dim cmdPaises As New SqlCommand

        cmdPaises.CommandType = CommandType.StoredProcedure
        cmdPaises.CommandText = "up_fx_Paises_Select"
        cmdPaises.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daPaises.SelectCommand = cmdPaises
        daPaises.Fill(dtPaises)
        myComboBox.DisplayMember = "Nombre"
        myComboBox.ValueMember = "IdPais"
        myComboBox.DataSource = dtPaises
        If dtPaises.Rows.Count <> 0 Then
            myComboBox.SelectedIndex = 0
        End If

        Return dtPaises
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con los países del sistema.
    ''' </summary>
    ''' <param name="myListBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaPaises(ByRef myListBox As ListBox) As DataTable
        Dim dtPaises As New DataTable
        Dim daPaises As New SqlDataAdapter
        Dim cmdPaises As New SqlCommand

        cmdPaises.CommandType = CommandType.StoredProcedure
        cmdPaises.CommandText = "up_fx_Paises_Select"
        cmdPaises.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daPaises.SelectCommand = cmdPaises
        daPaises.Fill(dtPaises)
        myListBox.BeginUpdate()
        myListBox.DisplayMember = "Nombre"
        myListBox.ValueMember = "IdPais"
        myListBox.DataSource = dtPaises
        myListBox.EndUpdate()
        If dtPaises.Rows.Count <> 0 Then
            myListBox.SelectedIndex = 0
        End If

        Return dtPaises
    End Function

    ''' <summary>
    ''' Carga un datatable con los países del sistema.
    ''' </summary>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaPaises() As DataTable
        Dim dtPaises As New DataTable
        Dim daPaises As New SqlDataAdapter
        Dim cmdPaises As New SqlCommand

        cmdPaises.CommandType = CommandType.StoredProcedure
        cmdPaises.CommandText = "up_fx_Paises_Select"
        cmdPaises.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daPaises.SelectCommand = cmdPaises
        daPaises.Fill(dtPaises)

        Return dtPaises
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con los departamentos del personal del sistema.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaDepartamentoPersonal(ByRef comboBox As ComboBox) As DataTable
        Dim dtDepartamentoPersonal As New DataTable
        Dim daDepartamentoPersonal As New SqlDataAdapter
        Dim cmdDepartamentoPersonal As New SqlCommand

        cmdDepartamentoPersonal.CommandType = CommandType.StoredProcedure
        cmdDepartamentoPersonal.CommandText = "up_fx_DepartamentosPersonal_Select_Corto"
        cmdDepartamentoPersonal.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daDepartamentoPersonal.SelectCommand = cmdDepartamentoPersonal
        daDepartamentoPersonal.Fill(dtDepartamentoPersonal)
        comboBox.DisplayMember = "nombredep"
        comboBox.ValueMember = "iddepartamentopersonal"
        comboBox.DataSource = dtDepartamentoPersonal
        If dtDepartamentoPersonal.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If

        Return dtDepartamentoPersonal
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con los departamentos del personal del sistema.
    ''' </summary>
    ''' <param name="listBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaDepartamentoPersonal(ByRef listBox As ListBox) As DataTable
        Dim dtDepartamentoPersonal As New DataTable
        Dim daDepartamentoPersonal As New SqlDataAdapter
        Dim cmdDepartamentoPersonal As New SqlCommand

        cmdDepartamentoPersonal.CommandType = CommandType.StoredProcedure
        cmdDepartamentoPersonal.CommandText = "up_fx_DepartamentosPersonal_Select_Corto"
        cmdDepartamentoPersonal.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daDepartamentoPersonal.SelectCommand = cmdDepartamentoPersonal
        daDepartamentoPersonal.Fill(dtDepartamentoPersonal)
        listBox.BeginUpdate()
        listBox.DisplayMember = "nombredep"
        listBox.ValueMember = "iddepartamentopersonal"
        listBox.DataSource = dtDepartamentoPersonal
        listBox.EndUpdate()
        If dtDepartamentoPersonal.Rows.Count <> 0 Then
            listBox.SelectedIndex = 0
        End If

        Return dtDepartamentoPersonal
    End Function

    ''' <summary>
    ''' Carga un datatable con los departamentos del personal del sistema.
    ''' </summary>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaDepartamentoPersonal() As DataTable
        Dim dtDepartamentoPersonal As New DataTable
        Dim daDepartamentoPersonal As New SqlDataAdapter
        Dim cmdDepartamentoPersonal As New SqlCommand

        cmdDepartamentoPersonal.CommandType = CommandType.StoredProcedure
        cmdDepartamentoPersonal.CommandText = "up_fx_DepartamentosPersonal_Select_Corto"
        cmdDepartamentoPersonal.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daDepartamentoPersonal.SelectCommand = cmdDepartamentoPersonal
        daDepartamentoPersonal.Fill(dtDepartamentoPersonal)

        Return dtDepartamentoPersonal
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con las academias del sistema.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaAcademias(ByRef comboBox As ComboBox) As DataTable
        Dim dtAcademias As New DataTable
        Dim daAcademias As New SqlDataAdapter
        Dim cmdAcademias As New SqlCommand

        cmdAcademias.CommandType = CommandType.StoredProcedure
        cmdAcademias.CommandText = "up_fx_Academias_Select_Corto"
        ' @AcademiaFete = 1 is added only when GLOBAL_IdTipoUsuario is 4. For every other user
        ' type the parameter is left out.
        If Recursos.Declaraciones.GLOBAL_IdTipoUsuario = 4 Then
            cmdAcademias.Parameters.Add(New SqlParameter("@AcademiaFete", 1))
        End If
        cmdAcademias.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daAcademias.SelectCommand = cmdAcademias
        daAcademias.Fill(dtAcademias)
        comboBox.DisplayMember = "nombre"
        comboBox.ValueMember = "idcomercial"
        comboBox.DataSource = dtAcademias
        If dtAcademias.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If

        Return dtAcademias
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con las academias del sistema.
    ''' </summary>
    ''' <param name="listBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaAcademias(ByRef listBox As ListBox) As DataTable
        Dim dtAcademias As New DataTable
        Dim daAcademias As New SqlDataAdapter
        Dim cmdAcademias As New SqlCommand

        cmdAcademias.CommandType = CommandType.StoredProcedure
        cmdAcademias.CommandText = "up_fx_Academias_Select_Corto"
        ' Same filter as the combo version: only user type 4 sends @AcademiaFete.
        If Recursos.Declaraciones.GLOBAL_IdTipoUsuario = 4 Then
            cmdAcademias.Parameters.Add(New SqlParameter("@AcademiaFete", 1))
        End If
        cmdAcademias.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daAcademias.SelectCommand = cmdAcademias
        daAcademias.Fill(dtAcademias)
        listBox.BeginUpdate()
        listBox.DisplayMember = "nombre"
        listBox.ValueMember = "idcomercial"
        listBox.DataSource = dtAcademias
        listBox.EndUpdate()
        If dtAcademias.Rows.Count <> 0 Then
            listBox.SelectedIndex = 0
        End If

        Return dtAcademias
    End Function

    ''' <summary>
    ''' Carga un datatable con las academias del sistema.
    ''' </summary>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaAcademias() As DataTable
        Dim dtAcademias As New DataTable
        Dim daAcademias As New SqlDataAdapter
        Dim cmdAcademias As New SqlCommand

        cmdAcademias.CommandType = CommandType.StoredProcedure
        cmdAcademias.CommandText = "up_fx_Academias_Select_Corto"
        ' Same filter as the other CargaAcademias overloads.
        If Recursos.Declaraciones.GLOBAL_IdTipoUsuario = 4 Then
            cmdAcademias.Parameters.Add(New SqlParameter("@AcademiaFete", 1))
        End If
        cmdAcademias.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daAcademias.SelectCommand = cmdAcademias
        daAcademias.Fill(dtAcademias)

        Return dtAcademias
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con los lugares del sistema en base a la academia seleccionada.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <param name="idComercial">Código de la academia.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaLugares(ByRef comboBox As ComboBox, ByRef idComercial As Long) As DataTable
        Dim dtLugares As New DataTable
        Dim daLugares As New SqlDataAdapter
        Dim cmdLugares As New SqlCommand

        cmdLugares.CommandType = CommandType.StoredProcedure
        cmdLugares.CommandText = "up_fx_Lugares_Select_Corto"
        cmdLugares.Parameters.Add(New SqlParameter("@IdComercial", idComercial))
        cmdLugares.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daLugares.SelectCommand = cmdLugares
        daLugares.Fill(dtLugares)
        comboBox.DisplayMember = "nombre"
        comboBox.ValueMember = "idlugar"
        comboBox.DataSource = dtLugares
        If dtLugares.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If

        Return dtLugares
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con los lugares del sistema en base a la academia seleccionada.
    ''' </summary>
    ''' <param name="listBox">Control list box.</param>
    ''' <param name="idComercial">Código de la academia.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaLugares(ByRef listBox As ListBox, ByRef idComercial As Long) As DataTable
        Dim dtLugares As New DataTable
        Dim daLugares As New SqlDataAdapter
        Dim cmdLugares As New SqlCommand

        cmdLugares.CommandType = CommandType.StoredProcedure
        cmdLugares.CommandText = "up_fx_Lugares_Select_Corto"
        cmdLugares.Parameters.Add(New SqlParameter("@IdComercial", idComercial))
        cmdLugares.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daLugares.SelectCommand = cmdLugares
        daLugares.Fill(dtLugares)
        listBox.BeginUpdate()
        listBox.DisplayMember = "nombre"
        listBox.ValueMember = "idlugar"
        listBox.DataSource = dtLugares
        listBox.EndUpdate()
        If dtLugares.Rows.Count <> 0 Then
            listBox.SelectedIndex = 0
        End If

        Return dtLugares
    End Function

    ''' <summary>
    ''' Carga un datatable con los lugares del sistema en base a la academia seleccionada.
    ''' </summary>
    ''' <param name="idComercial">Código de la academia.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaLugares(ByRef idComercial As Long) As DataTable
        Dim dtLugares As New DataTable
        Dim gpParametros As Recursos.Comun.Datos.GestorParametros
        Dim cmdBuscar As SqlCommand
        Dim daBuscar As New SqlDataAdapter

        cmdBuscar = New SqlCommand()
        gpParametros = New Recursos.Comun.Datos.GestorParametros()

        gpParametros.Add("@idcomercial", idComercial)
        cmdBuscar.CommandType = CommandType.StoredProcedure
        cmdBuscar.CommandText = "up_fx_Lugares_Select_Corto"
        cmdBuscar.Parameters.Add(New SqlParameter("@IdComercial", idComercial))
        cmdBuscar.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daBuscar.SelectCommand = cmdBuscar
        daBuscar.Fill(dtLugares)

        Return dtLugares
    End Function

    ''' <summary>
    ''' Carga las documentacones de los cursos pasados por parámetro.
    ''' </summary>
    ''' <param name="idCurso">Código del curso.</param>
    ''' <param name="idTipo">Código del tipo.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaDocumentacion(ByRef idCurso As Long, ByRef idTipo As Long) As DataTable
        Dim dtDocumentacion As New DataTable
        Dim gpParametros As Recursos.Comun.Datos.GestorParametros
        Dim cmdBuscar As SqlCommand
        Dim daBuscar As New SqlDataAdapter

        cmdBuscar = New SqlCommand()
        gpParametros = New Recursos.Comun.Datos.GestorParametros()

        gpParametros.Add("@@IdCurso", idCurso)
        gpParametros.Add("@@IdTipo", idTipo)
        cmdBuscar.CommandType = CommandType.StoredProcedure
        cmdBuscar.CommandText = "up_fx_documentacionnecesaria"
        cmdBuscar.Parameters.Add(New SqlParameter("@@IdCurso", idCurso))
        cmdBuscar.Parameters.Add(New SqlParameter("@@IdTipo", idTipo))
        cmdBuscar.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daBuscar.SelectCommand = cmdBuscar
        daBuscar.Fill(dtDocumentacion)

        Return dtDocumentacion
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con los tipos de documentos.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaDocumentoTipo(ByRef comboBox As ComboBox) As DataTable
        Dim dtTiposDocumentos As New DataTable
        Dim daTiposDocumentos As New SqlDataAdapter
        Dim cmdTiposDocumentos As New SqlCommand

        cmdTiposDocumentos.CommandType = CommandType.StoredProcedure
        cmdTiposDocumentos.CommandText = "up_TiposDocumentos_Select_Corto"
        cmdTiposDocumentos.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daTiposDocumentos.SelectCommand = cmdTiposDocumentos
        daTiposDocumentos.Fill(dtTiposDocumentos)
        comboBox.DisplayMember = "Tipodocumento"
        comboBox.ValueMember = "idtipodocumento"
        comboBox.DataSource = dtTiposDocumentos
        If dtTiposDocumentos.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If

        Return dtTiposDocumentos
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con los tipos de documentos.
    ''' </summary>
    ''' <param name="listBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaDocumentoTipo(ByRef listBox As ListBox) As DataTable
        Dim dtTiposDocumentos As New DataTable
        Dim daTiposDocumentos As New SqlDataAdapter
        Dim cmdTiposDocumentos As New SqlCommand

        cmdTiposDocumentos.CommandType = CommandType.StoredProcedure
        cmdTiposDocumentos.CommandText = "up_TiposDocumentos_Select_Corto"
        cmdTiposDocumentos.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daTiposDocumentos.SelectCommand = cmdTiposDocumentos
        daTiposDocumentos.Fill(dtTiposDocumentos)
        listBox.BeginUpdate()
        listBox.DisplayMember = "TipoDocumento"
        listBox.ValueMember = "idtipodocumento"
        listBox.DataSource = dtTiposDocumentos
        listBox.EndUpdate()
        If dtTiposDocumentos.Rows.Count <> 0 Then
            listBox.SelectedIndex = 0
        End If

        Return dtTiposDocumentos
    End Function

    ''' <summary>
    ''' Carga un datatable con los tipos de documentos.
    ''' </summary>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaDocumentoTipo() As DataTable
        Dim dtTiposDocumentos As New DataTable
        Dim daTiposDocumentos As New SqlDataAdapter
        Dim cmdTiposDocumentos As New SqlCommand

        cmdTiposDocumentos.CommandType = CommandType.StoredProcedure
        cmdTiposDocumentos.CommandText = "up_TiposDocumentos_Select_Corto"
        cmdTiposDocumentos.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daTiposDocumentos.SelectCommand = cmdTiposDocumentos
        daTiposDocumentos.Fill(dtTiposDocumentos)

        Return dtTiposDocumentos
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con las documentaciones necesarias en el sistema por tipo de curso.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaDocumentacionNecesariaCusosTipos(ByRef comboBox As ComboBox) As DataTable
        Dim dtDocumentacionNec As New DataTable
        Dim daDocumentacionNec As New SqlDataAdapter
        Dim cmdDocumentacionNec As New SqlCommand

        cmdDocumentacionNec.CommandType = CommandType.StoredProcedure
        cmdDocumentacionNec.CommandText = "up_fx_DocumentacionNecesariaCursoTipos_Select"
        cmdDocumentacionNec.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daDocumentacionNec.SelectCommand = cmdDocumentacionNec
        daDocumentacionNec.Fill(dtDocumentacionNec)
        comboBox.DisplayMember = "nombretipo"
        comboBox.ValueMember = "iddocumentacionnecesariacursotipo"
        comboBox.DataSource = dtDocumentacionNec
        If dtDocumentacionNec.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If

        Return dtDocumentacionNec
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con las extensiones en el sistema.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaExtensiones(ByRef comboBox As ComboBox) As DataTable
        Dim dtExtensiones As New DataTable
        Dim daExtensiones As New SqlDataAdapter
        Dim cmdExtensiones As New SqlCommand

        cmdExtensiones.CommandType = CommandType.StoredProcedure
        cmdExtensiones.CommandText = "up_fx_Extensiones_Select_Corto"
        cmdExtensiones.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daExtensiones.SelectCommand = cmdExtensiones
        daExtensiones.Fill(dtExtensiones)
        comboBox.DisplayMember = "Extension"
        comboBox.ValueMember = "idextension"
        comboBox.DataSource = dtExtensiones
        If dtExtensiones.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If

        Return dtExtensiones
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con las extensiones en el sistema.
    ''' </summary>
    ''' <param name="listBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaExtensiones(ByRef listBox As ListBox) As DataTable
        Dim dtExtensiones As New DataTable
        Dim daExtensiones As New SqlDataAdapter
        Dim cmdExtensiones As New SqlCommand

        cmdExtensiones.CommandType = CommandType.StoredProcedure
        cmdExtensiones.CommandText = "up_fx_Extensiones_Select_Corto"
        cmdExtensiones.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daExtensiones.SelectCommand = cmdExtensiones
        daExtensiones.Fill(dtExtensiones)
        listBox.BeginUpdate()
        listBox.DisplayMember = "Extension"
        listBox.ValueMember = "idextension"
        listBox.DataSource = dtExtensiones
        listBox.EndUpdate()
        If dtExtensiones.Rows.Count <> 0 Then
            listBox.SelectedIndex = 0
        End If

        Return dtExtensiones
    End Function

    ''' <summary>
    ''' Carga un datatable con las extensiones en el sistema.
    ''' </summary>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaExtensiones() As DataTable
        Dim dtExtensiones As New DataTable
        Dim daExtensiones As New SqlDataAdapter
        Dim cmdExtensiones As New SqlCommand

        cmdExtensiones.CommandType = CommandType.StoredProcedure
        cmdExtensiones.CommandText = "up_fx_Extensiones_Select_Corto"
        cmdExtensiones.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daExtensiones.SelectCommand = cmdExtensiones
        daExtensiones.Fill(dtExtensiones)

        Return dtExtensiones
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con los tipos de datos para la muestra.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaTiposDatosMuestra(ByRef comboBox As ComboBox) As DataTable
        Dim dtTiposDatosMuestra As New DataTable
        Dim daTiposDatosMuestra As New SqlDataAdapter
        Dim cmdTiposDatosMuestra As New SqlCommand

        cmdTiposDatosMuestra.CommandType = CommandType.StoredProcedure
        cmdTiposDatosMuestra.CommandText = "up_fx_TipoDatoMuestra_Select_Corto"
        cmdTiposDatosMuestra.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daTiposDatosMuestra.SelectCommand = cmdTiposDatosMuestra
        daTiposDatosMuestra.Fill(dtTiposDatosMuestra)
        comboBox.DisplayMember = "tipodato"
        comboBox.ValueMember = "idtiposdatosmuestra"
        comboBox.DataSource = dtTiposDatosMuestra
        If dtTiposDatosMuestra.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If

        Return dtTiposDatosMuestra
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con los tipos de datos para la muestra.
    ''' </summary>
    ''' <param name="listBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaTiposDatosMuestra(ByRef listBox As ListBox) As DataTable
        Dim dtTiposDatosMuestra As New DataTable
        Dim daTiposDatosMuestra As New SqlDataAdapter
        Dim cmdTiposDatosMuestra As New SqlCommand

        cmdTiposDatosMuestra.CommandType = CommandType.StoredProcedure
        cmdTiposDatosMuestra.CommandText = "up_fx_TipoDatoMuestra_Select_Corto"
        cmdTiposDatosMuestra.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daTiposDatosMuestra.SelectCommand = cmdTiposDatosMuestra
        daTiposDatosMuestra.Fill(dtTiposDatosMuestra)
        listBox.BeginUpdate()
        listBox.DisplayMember = "tipodato"
        listBox.ValueMember = "idtiposdatosmuestra"
        listBox.DataSource = dtTiposDatosMuestra
        listBox.EndUpdate()
        If dtTiposDatosMuestra.Rows.Count <> 0 Then
            listBox.SelectedIndex = 0
        End If

        Return dtTiposDatosMuestra
    End Function

    ''' <summary>
    ''' Carga un datatable con los tipos de datos para la muestra.
    ''' </summary>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaTiposDatosMuestra() As DataTable
        Dim dtTiposDatosMuestra As New DataTable
        Dim daTiposDatosMuestra As New SqlDataAdapter
        Dim cmdTiposDatosMuestra As New SqlCommand

        cmdTiposDatosMuestra.CommandType = CommandType.StoredProcedure
        cmdTiposDatosMuestra.CommandText = "up_fx_TipoDatoMuestra_Select_Corto"
        cmdTiposDatosMuestra.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daTiposDatosMuestra.SelectCommand = cmdTiposDatosMuestra
        daTiposDatosMuestra.Fill(dtTiposDatosMuestra)

        Return dtTiposDatosMuestra
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con los documentos ámbito del sistema.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaDocumentoAmbito(ByRef comboBox As ComboBox) As DataTable
        Dim dtDocumentosAmbito As New DataTable
        Dim daDocumentosAmbito As New SqlDataAdapter
        Dim cmdDocumentosAmbito As New SqlCommand

        cmdDocumentosAmbito.CommandType = CommandType.StoredProcedure
        cmdDocumentosAmbito.CommandText = "up_fx_DocumentosAmbito_Select_Corto"
        cmdDocumentosAmbito.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daDocumentosAmbito.SelectCommand = cmdDocumentosAmbito
        daDocumentosAmbito.Fill(dtDocumentosAmbito)
        comboBox.DisplayMember = "NombreAmbito"
        comboBox.ValueMember = "iddocumentogestionambito"
        comboBox.DataSource = dtDocumentosAmbito
        If dtDocumentosAmbito.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If

        Return dtDocumentosAmbito
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con los documentos ámbito del sistema.
    ''' </summary>
    ''' <param name="listBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaDocumentoAmbito(ByRef listBox As ListBox) As DataTable
        Dim dtDocumentosAmbito As New DataTable
        Dim daDocumentosAmbito As New SqlDataAdapter
        Dim cmdDocumentosAmbito As New SqlCommand

        cmdDocumentosAmbito.CommandType = CommandType.StoredProcedure
        cmdDocumentosAmbito.CommandText = "up_fx_DocumentosAmbito_Select_Corto"
        cmdDocumentosAmbito.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daDocumentosAmbito.SelectCommand = cmdDocumentosAmbito
        daDocumentosAmbito.Fill(dtDocumentosAmbito)
        listBox.BeginUpdate()
        listBox.DisplayMember = "NombreAmbito"
        listBox.ValueMember = "iddocumentogestionambito"
        listBox.DataSource = dtDocumentosAmbito
        listBox.EndUpdate()
        If dtDocumentosAmbito.Rows.Count <> 0 Then
            listBox.SelectedIndex = 0
        End If

        Return dtDocumentosAmbito
    End Function

    ''' <summary>
    ''' Carga un datable con los documentos ámbito del sistema.
    ''' </summary>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaDocumentoAmbito() As DataTable
        Dim dtDocumentosAmbito As New DataTable
        Dim daDocumentosAmbito As New SqlDataAdapter
        Dim cmdDocumentosAmbito As New SqlCommand

        cmdDocumentosAmbito.CommandType = CommandType.StoredProcedure
        cmdDocumentosAmbito.CommandText = "up_fx_DocumentosAmbito_Select_Corto"
        cmdDocumentosAmbito.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daDocumentosAmbito.SelectCommand = cmdDocumentosAmbito
        daDocumentosAmbito.Fill(dtDocumentosAmbito)

        Return dtDocumentosAmbito
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con los tipos de retrasos.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaTiposRetraso(ByRef comboBox As ComboBox) As DataTable
        Dim dtTiposRetraso As New DataTable
        Dim daTiposRetraso As New SqlDataAdapter
        Dim cmdTiposRetraso As New SqlCommand

        cmdTiposRetraso.CommandType = CommandType.StoredProcedure
        cmdTiposRetraso.CommandText = "up_fx_Tipos_Retraso_Select_Corto"
        cmdTiposRetraso.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daTiposRetraso.SelectCommand = cmdTiposRetraso
        daTiposRetraso.Fill(dtTiposRetraso)

        If Not comboBox Is Nothing Then
            comboBox.DisplayMember = "nombrecausa"
            comboBox.ValueMember = "idcausaretraso"
            comboBox.DataSource = dtTiposRetraso
            If dtTiposRetraso.Rows.Count <> 0 Then
                comboBox.SelectedIndex = 0
            End If
        End If

        Return dtTiposRetraso
    End Function

    ''' <summary>
    ''' Carga el combo / listbox pasado por parámetro con los años de formación hasta el último año + 2.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <param name="listBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Private Overloads Shared Function CargaAnos(ByRef comboBox As ComboBox, ByRef listBox As ListBox, _
                                        ByVal cargaCatalogo As Short) As DataTable
        Dim dtAnos As New DataTable
        Dim daAnos As New SqlDataAdapter
        Dim cmdAnos As New SqlCommand

        cmdAnos.CommandType = CommandType.StoredProcedure
        cmdAnos.CommandText = "up_fx_Años_Select_Corto"
        cmdAnos.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        ' cargaCatalogo is always sent, so every overload must supply it.
        cmdAnos.Parameters.Add(New SqlParameter("@CargaCatalogo", cargaCatalogo))
        daAnos.SelectCommand = cmdAnos
        daAnos.Fill(dtAnos)
        If Not comboBox Is Nothing Then
            comboBox.DisplayMember = "NombreAño"
            comboBox.ValueMember = "IdAño"
            comboBox.DataSource = dtAnos
            If dtAnos.Rows.Count <> 0 Then
                ' The selection goes to the current year from the configuration, which costs one
                ' more query. If that year is not in the list, no year gets selected.
                comboBox.SelectedValue = CargaAnoActual()
            End If
        ElseIf Not listBox Is Nothing Then
            listBox.BeginUpdate()
            listBox.DisplayMember = "NombreAño"
            listBox.ValueMember = "IdAño"
            listBox.DataSource = dtAnos
            listBox.EndUpdate()
            If dtAnos.Rows.Count <> 0 Then
                listBox.SelectedValue = CargaAnoActual()
            End If
        End If

        Return dtAnos
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con los años de formación hasta el último año + 2.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaAnos(ByRef comboBox As ComboBox, ByVal cargaCatalogo As Short) As DataTable
        Return CargaAnos(comboBox, Nothing, cargaCatalogo)
    End Function

    ''' <summary>
    ''' Carga el listBox pasado por parámetro con los años de formación hasta el último año + 2.
    ''' </summary>
    ''' <param name="listBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaAnos(ByRef listBox As ListBox, ByVal cargaCatalogo As Short) As DataTable
        Return CargaAnos(Nothing, listBox, cargaCatalogo)
    End Function

    ''' <summary>
    ''' Carga el datatable con los años de formación hasta el último año + 2.
    ''' </summary>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaAnos(ByVal cargaCatalogo As Short) As DataTable
        Return CargaAnos(Nothing, Nothing, cargaCatalogo)
    End Function

    ''' <summary>
    ''' Carga el año de formación actual.
    ''' </summary>
    ''' <returns>Devuelve el año actual.</returns>
    Public Overloads Shared Function CargaAnoActual() As Integer
        Dim dtAnoActual As New DataTable
        Dim daAnoActual As New SqlDataAdapter
        Dim cmdAnoActual As New SqlCommand

        cmdAnoActual.CommandType = CommandType.StoredProcedure
        cmdAnoActual.CommandText = "up_fx_Config_Select_AnoActual"
        cmdAnoActual.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daAnoActual.SelectCommand = cmdAnoActual
        daAnoActual.Fill(dtAnoActual)

        ' Only the first row is read. An empty result throws IndexOutOfRangeException, and the
        ' Object value is converted to Integer implicitly.
        Return dtAnoActual.Rows(0).Item("AnoActual")
    End Function

    ''' <summary>
    ''' Carga la denominación de un curso.
    ''' </summary>
    ''' <param name="idCurso">Id del curso del que se quiere conocer su denominación.</param>
    ''' <returns>Devuelve la denominación del curso pasado por parámetros.</returns>
    Public Overloads Shared Function CargaDenominacionCurso(ByVal idCurso As Long) As String
        Dim dtDenominacionCurso As New DataTable
        Dim daDenominacionCurso As New SqlDataAdapter
        Dim cmdDenominacionCurso As New SqlCommand

        cmdDenominacionCurso.Parameters.Add(New SqlParameter("@IdCurso", idCurso))
        cmdDenominacionCurso.CommandType = CommandType.StoredProcedure
        cmdDenominacionCurso.CommandText = "up_fx_CursosDeAccion_Select"
        cmdDenominacionCurso.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daDenominacionCurso.SelectCommand = cmdDenominacionCurso
        daDenominacionCurso.Fill(dtDenominacionCurso)

        ' Only the first row's nombrecurso is returned. A course with no row throws instead of
        ' returning an empty string.
        Return dtDenominacionCurso.Rows(0).Item("nombrecurso")
    End Function

    ''' <summary>
    ''' Carga la balda actual.
    ''' </summary>
    ''' <param name="armario">Armario del curso del que se quiere conocer su balda.</param>
    ''' <param name="balda">Balda del curso del que se quiere conocer su balda.</param>
    ''' <returns>Devuelve la balda del curso pasado por parámetros.</returns>
    Public Overloads Shared Function CargaBalda(ByVal armario As String, ByVal balda As String) As Integer
        Dim dtBalda As New DataTable
        Dim daBalda As New SqlDataAdapter
        Dim cmdBalda As New SqlCommand

        cmdBalda.Parameters.Add(New SqlParameter("@Armario", armario))
        cmdBalda.Parameters.Add(New SqlParameter("@Balda", balda))
        cmdBalda.CommandType = CommandType.StoredProcedure
        cmdBalda.CommandText = "up_fx_Armario_Balda"
        cmdBalda.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daBalda.SelectCommand = cmdBalda
        daBalda.Fill(dtBalda)

        ' Only the first row's total is used. An empty result throws.
        Return dtBalda.Rows(0).Item("total")
    End Function

    ''' <summary>
    ''' Carga la fecha de fin de un alumno.
    ''' </summary>
    ''' <param name="idAlumnoCurso">Id del curso alumno del que se quiere conocer su fecha de fin.</param>
    ''' <returns>Devuelve la fecha de fin del alumno pasado por parámetros.</returns>
    Public Overloads Shared Function CargaFechaFin(ByVal idAlumnoCurso As Integer) As Date
        Dim dtFechaFin As New DataTable
        Dim daFechaFin As New SqlDataAdapter
        Dim cmdFechaFin As New SqlCommand

        cmdFechaFin.Parameters.Add(New SqlParameter("@IdAlumnoCurso", idAlumnoCurso))
        cmdFechaFin.CommandType = CommandType.StoredProcedure
        cmdFechaFin.CommandText = "up_fx_FechaFin_Alumnocurso"
        cmdFechaFin.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daFechaFin.SelectCommand = cmdFechaFin
        daFechaFin.Fill(dtFechaFin)

        ' Only the first row's fecha is used. An empty result or a null date throws.
        Return dtFechaFin.Rows(0).Item("fecha")
    End Function

    ''' <summary>
    ''' Carga el combo/listbox pasado por parámetro con los tipos de planes.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <param name="listBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Private Overloads Shared Function CargaPlanTipo(ByRef comboBox As ComboBox, ByRef listBox As ListBox) As DataTable
        Dim dtTiposPlanes As New DataTable
        Dim daTiposPlanes As New SqlDataAdapter
        Dim cmdTiposPlanes As New SqlCommand

        cmdTiposPlanes.CommandType = CommandType.StoredProcedure
        cmdTiposPlanes.CommandText = "up_TiposPlanes_Select_Corto"
        cmdTiposPlanes.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daTiposPlanes.SelectCommand = cmdTiposPlanes
        daTiposPlanes.Fill(dtTiposPlanes)
        If Not comboBox Is Nothing Then
            comboBox.DisplayMember = "Descripcion"
            comboBox.ValueMember = "idtipoplan"
            comboBox.DataSource = dtTiposPlanes
            If dtTiposPlanes.Rows.Count <> 0 Then
                comboBox.SelectedIndex = 0
            End If
        ElseIf Not listBox Is Nothing Then
            listBox.BeginUpdate()
            listBox.DisplayMember = "descripcion"
            listBox.ValueMember = "idtipoplan"
            listBox.DataSource = dtTiposPlanes
            listBox.EndUpdate()
            If dtTiposPlanes.Rows.Count <> 0 Then
                listBox.SelectedIndex = 0
            End If
        End If

        Return dtTiposPlanes
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con los tipos de planes.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaPlanTipo(ByRef comboBox As ComboBox) As DataTable
        Return CargaPlanTipo(comboBox, Nothing)
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con los tipos de planes.
    ''' </summary>
    ''' <param name="listBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaPlanTipo(ByRef listBox As ListBox) As DataTable
        Return CargaPlanTipo(Nothing, listBox)
    End Function

    ''' <summary>
    ''' Carga un datatable con los tipos de planes.
    ''' </summary>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaPlanTipo() As DataTable
        Return CargaPlanTipo(Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Carga el listtbox con los planes mensuales en los que un usuario tiene permiso para ver las inspecciones.
    ''' </summary>
    ''' <param name="listBox">Control listBox.</param>
    Public Overloads Shared Sub CargaUsuarioPlanTipo(ByVal listBox As ListBox)
        Try
            Dim strPlanesMensuales As String = ""
            Dim dtPlanesMensuales As DataTable

            ' Filtered by the logged-in identity GLOBAL_IdIdentidad, so the selection depends on
            ' the current user.
            dtPlanesMensuales = Comun.Datos.Select("Up_fx_TiposPlanesUsuarios_Select", "@IdIdentidad", Recursos.Declaraciones.GLOBAL_IdIdentidad)
            For Each row As DataRow In dtPlanesMensuales.Rows
                With row
                    ' Builds a comma-terminated list. For example, plans 3 and 7 give "3,7,",
                    ' which is then split on ",".
                    strPlanesMensuales += CStr(.Item("IdTipoPlan")) & ","
                End With
            Next
            ' Any failure is caught and not reported to the caller, so the list keeps whatever
            ' selection it had.
            Comun.ControlUX.SeleccionaListBoxPorId(listBox, strPlanesMensuales, ",")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Carga el combo con los planes mensuales en los que un usuario tiene permiso para ver las inspecciones.
    ''' </summary>
    ''' <param name="comboBox">comboBox del formulario al que pertenece el campo que se quiere cargar.</param>
    Public Overloads Shared Sub CargaUsuarioPlanTipo(ByVal comboBox As ComboBox)
        Try
            Dim dtPlanesMensuales As DataTable

            dtPlanesMensuales = Comun.Datos.Select("Up_fx_TiposPlanesUsuarios_Select", "@IdIdentidad", Recursos.Declaraciones.GLOBAL_IdIdentidad)
            For Each row As DataRow In dtPlanesMensuales.Rows
                With row
                    ' Only the first permitted plan is put in the combo; Exit For stops after one
                    ' row. With no rows the combo is left as it was.
                    Comun.ControlUX.PonerValor(.Item("IdTipoPlan"), comboBox)
                    Exit For
                End With
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Carga el combo/listbox pasado por parámetro con las sectores.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <param name="listBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Private Overloads Shared Function CargaSectores(ByRef comboBox As ComboBox, ByRef listBox As ListBox) As DataTable
        Dim dtSectores As New DataTable
        Dim daSectores As New SqlDataAdapter
        Dim cmdSectores As New SqlCommand

        cmdSectores.CommandType = CommandType.StoredProcedure
        cmdSectores.CommandText = "up_fx_Sectores_Select_Corto"
        cmdSectores.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daSectores.SelectCommand = cmdSectores
        daSectores.Fill(dtSectores)
        If Not comboBox Is Nothing Then
            comboBox.DisplayMember = "Sector"
            comboBox.ValueMember = "IdSector"
            comboBox.DataSource = dtSectores
            If dtSectores.Rows.Count <> 0 Then
                comboBox.SelectedIndex = 0
            End If
        ElseIf Not listBox Is Nothing Then
            listBox.BeginUpdate()
            listBox.DisplayMember = "Sector"
            listBox.ValueMember = "IdSector"
            listBox.DataSource = dtSectores
            listBox.EndUpdate()
            If dtSectores.Rows.Count <> 0 Then
                listBox.SelectedIndex = 0
            End If
        End If

        Return dtSectores
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con los sectores.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaSectores(ByRef comboBox As ComboBox) As DataTable
        Return CargaSectores(comboBox, Nothing)
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con los sectores.
    ''' </summary>
    ''' <param name="listBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaSectores(ByRef listBox As ListBox) As DataTable
        Return CargaSectores(Nothing, listBox)
    End Function

    ''' <summary>
    ''' Carga un datatable con los sectores.
    ''' </summary>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaSectores() As DataTable
        Return CargaSectores(Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con el personal activo.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaPersonalActivo(ByRef comboBox As ComboBox) As DataTable
        Dim dtPersonalActivo As New DataTable
        Dim daPersonalActivo As New SqlDataAdapter
        Dim cmdPersonalActivo As New SqlCommand

        cmdPersonalActivo.CommandType = CommandType.StoredProcedure
        cmdPersonalActivo.CommandText = "up_fx_PersonalActivo_Select"
        cmdPersonalActivo.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daPersonalActivo.SelectCommand = cmdPersonalActivo
        daPersonalActivo.Fill(dtPersonalActivo)
        comboBox.DisplayMember = "Nombre"
        comboBox.ValueMember = "IdPersonal"
        comboBox.DataSource = dtPersonalActivo
        If dtPersonalActivo.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If

        Return dtPersonalActivo
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con personal para inspecciones.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaPersonalCorto(ByRef comboBox As ComboBox) As DataTable
        Dim dtPersonal As New DataTable
        Dim daPersonal As New SqlDataAdapter
        Dim cmdPersonal As New SqlCommand

        cmdPersonal.CommandType = CommandType.StoredProcedure
        cmdPersonal.CommandText = "TelrivelGestion_Personal_Select_Corto"
        cmdPersonal.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daPersonal.SelectCommand = cmdPersonal
        daPersonal.Fill(dtPersonal)
        comboBox.DisplayMember = "Nombre"
        comboBox.ValueMember = "IdPersonal"
        comboBox.DataSource = dtPersonal
        If dtPersonal.Rows.Count <> 0 Then
            comboBox.SelectedIndex = 0
        End If

        Return dtPersonal
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con personal para inspecciones.
    ''' </summary>
    ''' <param name="listBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaPersonalCorto(ByRef listBox As ListBox) As DataTable
        Dim dtPersonal As New DataTable
        Dim daPersonal As New SqlDataAdapter
        Dim cmdPersonal As New SqlCommand

        cmdPersonal.CommandType = CommandType.StoredProcedure
        cmdPersonal.CommandText = "TelrivelGestion_Personal_Select_Corto"
        cmdPersonal.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daPersonal.SelectCommand = cmdPersonal
        daPersonal.Fill(dtPersonal)
        listBox.BeginUpdate()
        listBox.DisplayMember = "Nombre"
        listBox.ValueMember = "IdPersonal"
        listBox.DataSource = dtPersonal
        listBox.EndUpdate()
        If dtPersonal.Rows.Count <> 0 Then
            listBox.SelectedIndex = 0
        End If

        Return dtPersonal
    End Function

    ''' <summary>
    ''' Carga un datatable con personal para inspecciones.
    ''' </summary>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaPersonalCorto() As DataTable
        Dim dtPersonal As New DataTable
        Dim daPersonal As New SqlDataAdapter
        Dim cmdPersonal As New SqlCommand

        cmdPersonal.CommandType = CommandType.StoredProcedure
        cmdPersonal.CommandText = "TelrivelGestion_Personal_Select_Corto"
        cmdPersonal.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daPersonal.SelectCommand = cmdPersonal
        daPersonal.Fill(dtPersonal)

        Return dtPersonal
    End Function

    ''' <summary>
    ''' Carga el combo/listbox pasado por parámetro con los clientes por letra.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <param name="listBox">Control list box.</param>
    ''' <param name="letra">Letra por la que se van a cargar los datos.</param>
    ''' <param name="estado">Define si se cargan los clientes o los preclientes.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Private Overloads Shared Function CargaClientePorLetra(ByRef comboBox As ComboBox, ByRef listBox As ListBox, ByVal letra As String, _
                                                            ByVal estado As EstadoCliente, ByVal incluidoEnAlgunaParrilla As Boolean) As DataTable
        Dim dtClientes As New DataTable
        Dim daClientes As New SqlDataAdapter
        Dim cmdClientes As New SqlCommand

        cmdClientes.CommandType = CommandType.StoredProcedure
        cmdClientes.CommandText = "up_fx_Clientes_Select_PorLetra"
        cmdClientes.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        cmdClientes.Parameters.Add(New SqlParameter("@Letra", letra))
        ' @Estado is sent only for non-Cliente states. For Cliente the parameter is left out.
        If Not estado = EstadoCliente.Cliente Then
            cmdClientes.Parameters.Add(New SqlParameter("@Estado", estado))
        End If
        ' The parrilla filter is sent only when True. False is never sent as a value.
        If incluidoEnAlgunaParrilla Then
            cmdClientes.Parameters.Add(New SqlParameter("@IncluidoEnAlgunaParrilla", incluidoEnAlgunaParrilla))
        End If
        daClientes.SelectCommand = cmdClientes
        daClientes.Fill(dtClientes)
        If Not comboBox Is Nothing Then
            comboBox.DisplayMember = "NombreComercial"
            comboBox.ValueMember = "IdCliente"
            comboBox.DataSource = dtClientes
            If dtClientes.Rows.Count <> 0 Then
                comboBox.SelectedIndex = 0
            End If
        ElseIf Not listBox Is Nothing Then
            listBox.BeginUpdate()
            listBox.DisplayMember = "NombreComercial"
            listBox.ValueMember = "IdCliente"
            listBox.DataSource = dtClientes
            listBox.EndUpdate()
            If dtClientes.Rows.Count <> 0 Then
                listBox.SelectedIndex = 0
            End If
        End If

        Return dtClientes
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con los clientes por letra.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <param name="letra">Letra por la que se van a cargar los datos.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaClientePorLetra(ByRef comboBox As ComboBox, _
                                                            ByVal letra As String) As DataTable
        Return CargaClientePorLetra(comboBox, Nothing, letra, EstadoCliente.Cliente, False)
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con los clientes por letra.
    ''' </summary>
    ''' <param name="listBox">Control list box.</param>
    ''' <param name="letra">Letra por la que se van a cargar los datos.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaClientePorLetra(ByRef listBox As ListBox, _
                                                            ByVal letra As String) As DataTable
        Return CargaClientePorLetra(Nothing, listBox, letra, EstadoCliente.Cliente, False)
    End Function

    ''' <summary>
    ''' Carga un datatable con los clientes por letra.
    ''' </summary>
    ''' <param name="letra">Letra por la que se van a cargar los datos.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaClientePorLetra(ByVal letra As String) As DataTable
        Return CargaClientePorLetra(Nothing, Nothing, letra, EstadoCliente.Cliente, False)
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con los clientes por letra.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <param name="letra">Letra por la que se van a cargar los datos.</param>
    ''' <param name="estadoCliente">Define si se cargan los clientes o los preclientes.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaClientePorLetra(ByRef comboBox As ComboBox, ByVal letra As String, ByVal estadoCliente As EstadoCliente) As DataTable
        Return CargaClientePorLetra(comboBox, Nothing, letra, estadoCliente, False)
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con los clientes por letra.
    ''' </summary>
    ''' <param name="listBox">Control list box.</param>
    ''' <param name="letra">Letra por la que se van a cargar los datos.</param>
    ''' <param name="estadoCliente">Define si se cargan los clientes o los preclientes.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaClientePorLetra(ByRef listBox As ListBox, ByVal letra As String, ByVal estadoCliente As EstadoCliente) As DataTable
        Return CargaClientePorLetra(Nothing, listBox, letra, estadoCliente, False)
    End Function

    ''' <summary>
    ''' Carga un datatable con los clientes por letra.
    ''' </summary>
    ''' <param name="letra">Letra por la que se van a cargar los datos.</param>
    ''' <param name="estadoCliente">Define si se cargan los clientes o los preclientes.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaClientePorLetra(ByVal letra As String, ByVal estadoCliente As EstadoCliente) As DataTable
        Return CargaClientePorLetra(Nothing, Nothing, letra, estadoCliente, False)
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con los clientes por letra incluidos en alguna parrilla.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <param name="letra">Letra por la que se van a cargar los datos.</param>
    ''' <param name="incluidoEnAlgunaParrilla">Define si se cargan los clientes incluidos en alguna parrilla.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaClientePorLetra(ByRef comboBox As ComboBox, ByVal letra As String, ByVal incluidoEnAlgunaParrilla As Boolean) As DataTable
        Return CargaClientePorLetra(comboBox, Nothing, letra, EstadoCliente.Cliente, incluidoEnAlgunaParrilla)
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con los clientes por letra incluidos en alguna parrilla.
    ''' </summary>
    ''' <param name="listBox">Control list box.</param>
    ''' <param name="letra">Letra por la que se van a cargar los datos.</param>
    ''' <param name="incluidoEnAlgunaParrilla">Define si se cargan los clientes incluidos en alguna parrilla.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaClientePorLetra(ByRef listBox As ListBox, ByVal letra As String, ByVal incluidoEnAlgunaParrilla As Boolean) As DataTable
        Return CargaClientePorLetra(Nothing, listBox, letra, EstadoCliente.Cliente, incluidoEnAlgunaParrilla)
    End Function

    ''' <summary>
    ''' Carga un datatable con los clientes por letra incluidos en alguna parrilla.
    ''' </summary>
    ''' <param name="letra">Letra por la que se van a cargar los datos.</param>
    ''' <param name="incluidoEnAlgunaParrilla">Define si se cargan los clientes incluidos en alguna parrilla.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaClientePorLetra(ByVal letra As String, ByVal incluidoEnAlgunaParrilla As Boolean) As DataTable
        Return CargaClientePorLetra(Nothing, Nothing, letra, EstadoCliente.Cliente, incluidoEnAlgunaParrilla)
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con los clientes por letra incluidos en alguna parrilla.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <param name="letra">Letra por la que se van a cargar los datos.</param>
    ''' <param name="estadoCliente">Define si se cargan los clientes o los preclientes.</param>
    ''' <param name="incluidoEnAlgunaParrilla">Define si se cargan los clientes incluidos en alguna parrilla.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaClientePorLetra(ByRef comboBox As ComboBox, ByVal letra As String, _
                                                            ByVal estadoCliente As EstadoCliente, ByVal incluidoEnAlgunaParrilla As Boolean) As DataTable
        Return CargaClientePorLetra(comboBox, Nothing, letra, estadoCliente, incluidoEnAlgunaParrilla)
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con los clientes por letra incluidos en alguna parrilla.
    ''' </summary>
    ''' <param name="listBox">Control list box.</param>
    ''' <param name="letra">Letra por la que se van a cargar los datos.</param>
    ''' <param name="estadoCliente">Define si se cargan los clientes o los preclientes.</param>
    ''' <param name="incluidoEnAlgunaParrilla">Define si se cargan los clientes incluidos en alguna parrilla.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaClientePorLetra(ByRef listBox As ListBox, ByVal letra As String, _
                                                            ByVal estadoCliente As EstadoCliente, ByVal incluidoEnAlgunaParrilla As Boolean) As DataTable
        Return CargaClientePorLetra(Nothing, listBox, letra, estadoCliente, incluidoEnAlgunaParrilla)
    End Function

    ''' <summary>
    ''' Carga un datatable con los clientes por letra incluidos en alguna parrilla.
    ''' </summary>
    ''' <param name="letra">Letra por la que se van a cargar los datos.</param>
    ''' <param name="estadoCliente">Define si se cargan los clientes o los preclientes.</param>
    ''' <param name="incluidoEnAlgunaParrilla">Define si se cargan los clientes incluidos en alguna parrilla.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaClientePorLetra(ByVal letra As String, _
                                                            ByVal estadoCliente As EstadoCliente, ByVal incluidoEnAlgunaParrilla As Boolean) As DataTable
        Return CargaClientePorLetra(Nothing, Nothing, letra, estadoCliente, incluidoEnAlgunaParrilla)
    End Function

    ''' <summary>
    ''' Carga el combo/listbox pasado por parámetro con las competencias.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <param name="listBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Private Overloads Shared Function CargaCompetencias(ByRef comboBox As ComboBox, ByRef listBox As ListBox) As DataTable
        Dim dtCompetencias As New DataTable
        Dim daCompetencias As New SqlDataAdapter
        Dim cmdCompetencias As New SqlCommand

        cmdCompetencias.CommandType = CommandType.StoredProcedure
        cmdCompetencias.CommandText = "up_fx_Competencia_Select"
        cmdCompetencias.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daCompetencias.SelectCommand = cmdCompetencias
        daCompetencias.Fill(dtCompetencias)
        If Not comboBox Is Nothing Then
            comboBox.DisplayMember = "Competencia"
            comboBox.ValueMember = "IdCompetencia"
            comboBox.DataSource = dtCompetencias
            If dtCompetencias.Rows.Count <> 0 Then
                comboBox.SelectedIndex = 0
            End If
        ElseIf Not listBox Is Nothing Then
            listBox.BeginUpdate()
            listBox.DisplayMember = "Competencia"
            listBox.ValueMember = "IdCompetencia"
            listBox.DataSource = dtCompetencias
            listBox.EndUpdate()
            If dtCompetencias.Rows.Count <> 0 Then
                listBox.SelectedIndex = 0
            End If
        End If

        Return dtCompetencias
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con las competencias.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaCompetencias(ByRef comboBox As ComboBox) As DataTable
        Return CargaCompetencias(comboBox, Nothing)
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con las competencias.
    ''' </summary>
    ''' <param name="listBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaCompetencias(ByRef listBox As ListBox) As DataTable
        Return CargaCompetencias(Nothing, listBox)
    End Function

    ''' <summary>
    ''' Carga un datatable con las competencias.
    ''' </summary>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaCompetencias() As DataTable
        Return CargaCompetencias(Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Carga el valor de una entrada en el archivo de configuración
    ''' </summary>
    ''' <param name="formulario"> Nombre del formulario al que está asociado la entrada en el archivo de configuración</param>
    ''' <param name="nombre">Nombre de la entrada a buscar</param>
    ''' <returns>Valor de la entrada</returns>
    Public Overloads Shared Function CargaValorConfiguracion(ByVal formulario As String, ByVal nombre As String) As String
        Dim gpParametros As New Recursos.Comun.Datos.GestorParametros()
        Dim rowConfiguracion As DataRow
        Dim configuracion As String

        gpParametros.Add("@Nombre", nombre)
        rowConfiguracion = Recursos.Comun.Datos.SelectRegistro("up_fx_TelrivelGestion_valores_Select", gpParametros)
        configuracion = rowConfiguracion.Item("Valor").ToString

        Return configuracion
    End Function

    ''' <summary>
    ''' Carga el combo/listbox pasado por parámetro con las comunidades.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <param name="listBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Private Overloads Shared Function CargaComunidades(ByRef comboBox As ComboBox, ByRef listBox As ListBox) As DataTable
        Dim dtComunidades As New DataTable
        Dim daComunidades As New SqlDataAdapter
        Dim cmdComunidades As New SqlCommand

        cmdComunidades.CommandType = CommandType.StoredProcedure
        cmdComunidades.CommandText = "up_fx_Comunidades_Select"
        cmdComunidades.Connection = Recursos.Declaraciones.GLOBAL_Conexion.CogeConexion
        daComunidades.SelectCommand = cmdComunidades
        daComunidades.Fill(dtComunidades)
        If Not comboBox Is Nothing Then
            comboBox.DisplayMember = "NombreComunidad"
            comboBox.ValueMember = "IdComunidad"
            comboBox.DataSource = dtComunidades
            If dtComunidades.Rows.Count <> 0 Then
                comboBox.SelectedIndex = 0
            End If
        ElseIf Not listBox Is Nothing Then
            listBox.BeginUpdate()
            listBox.DisplayMember = "NombreComunidad"
            listBox.ValueMember = "IdComunidad"
            listBox.DataSource = dtComunidades
            listBox.EndUpdate()
            If dtComunidades.Rows.Count <> 0 Then
                listBox.SelectedIndex = 0
            End If
        End If

        Return dtComunidades
    End Function

    ''' <summary>
    ''' Carga el combo pasado por parámetro con las comunidades.
    ''' </summary>
    ''' <param name="comboBox">Control combo box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaComunidades(ByRef comboBox As ComboBox) As DataTable
        Return CargaComunidades(comboBox, Nothing)
    End Function

    ''' <summary>
    ''' Carga el listbox pasado por parámetro con las comunidades.
    ''' </summary>
    ''' <param name="listBox">Control list box.</param>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaComunidades(ByRef listBox As ListBox) As DataTable
        Return CargaComunidades(Nothing, listBox)
    End Function

    ''' <summary>
    ''' Carga un datatable con las comunidades.
    ''' </summary>
    ''' <returns>Un datatable con los datos que se han cargado.</returns>
    Public Overloads Shared Function CargaComunidades() As DataTable
        Return CargaComunidades(Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Devuelve un datatable con los directorios.
    ''' </summary>
    ''' <returns>datatble con los datosde los directorios.</returns>
    Public Shared Function CogeDirectorios() As DataTable
        Dim dtDirectorios As DataTable

        dtDirectorios = Comun.Datos.Select("up_fe_Directorios_Select")

        Return dtDirectorios
    End Function

    ''' <summary>
    ''' Carga un datatable con los campus de la plataforma.
    ''' </summary>
    ''' <returns>Datatable con los datos cargados.</returns>
    Public Shared Function CargaCampus() As DataTable
        Dim wsPlataforma As New BrataFen.PlataformaSelf.SelfUsersMgmt()
        Dim dsCampus As New DataSet
        Dim dtCargandoInfo As DataTable
        Dim errValidate As Integer

        ' The cookie container keeps the session from SOAPValidateUser, so SOAPGetAllCampus runs
        ' in that session.
        wsPlataforma.CookieContainer = New System.Net.CookieContainer

        dtCargandoInfo = Comun.Datos.Select("up_fx_Config_Select_ConexionPlataforma")

        ' Validation is attempted only when the configuration procedure returns a row. Only -1
        ' counts as validated; any other value throws before the campus list is requested.
        If dtCargandoInfo.Rows.Count > 0 Then
            errValidate = wsPlataforma.SOAPValidateUser(dtCargandoInfo.Rows(0).Item("UsuarioPlataforma"), dtCargandoInfo.Rows(0).Item("PasswordPlataforma"))
            If errValidate <> -1 Then
                Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
            End If

        End If

        Dim strCampus As String = wsPlataforma.SOAPGetAllCampus()
        Dim sr As IO.StringReader = New IO.StringReader(strCampus)
        Dim xrsCampus As New XmlReaderSettings()
        ' DTDs in the reply are skipped and the resolver is removed, so parsing fetches nothing
        ' external.
        xrsCampus.DtdProcessing = DtdProcessing.Ignore
        xrsCampus.XmlResolver = Nothing
        dsCampus.ReadXml(XmlReader.Create(sr, xrsCampus))

        ' Returns Nothing when the reply contains no "row" element.
        Return dsCampus.Tables("row")
    End Function

#End Region

    ''' <summary>
    ''' Active un alumno o varios en la plataforma a través de su IdCurso y IdAlumno o sus identificadores de "Alumno-curso" insertándoles
    ''' en uno o varios grupos de ésta.
    ''' </summary>
    ''' <param name="idCursoAlumno">Id de "Alumno-curso" que va a ser activado en la plataforma.</param>
    ''' <param name="idsCursoAlumno">Id/s de "Alumno-curso"/s que van a ser activados en la plataforma. Pasar los valores en array y separados por punto y coma.</param>
    ''' <param name="barraProgreso">Ninguno / Barra de progreso en la que se reflejará el avance del proceso.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Private Shared Function MatriculaAlumnosPlataforma(ByVal idCursoAlumno As Integer, _
                                                        ByVal idsCursoAlumno As String, _
                                                        ByVal mostrarMensajeResumen As Boolean, _
                                                        ByRef barraProgreso As ProgressBar) As Boolean
        'El algoritmo se activación basicamente consiste en recoger un conjunto de valores, que son adquiridos en base al identificador de "Alumno-curso", 
        'con el que posteriormente se realizará un bucle en el cual se irá insertando a los alumnos correspodientes en los grupos de la 
        'plataforma que también han quedado recogidos durante la extraccón inicial de los datos y que tienen por tanto una relación con cada uno 
        'de los alumnos. Así pués es de esta manera como se puede presentar el siguiente algoritmo, que responde a lo explicado.
        Dim i As Integer, idVirtualia As Integer, intIdVirtualiaAlu As Integer, intIdCursoAlumno As Integer, intNumBajas As Integer
        ' Enrols students on the platform in one session. For each row it ensures the course
        ' groups exist, registers or joins the student, marks the row Matriculado, adds it to each
        ' group and refreshes the access credentials. Failures are collected per category and
        ' shown together at the end instead of stopping the run.
        Dim dtDatosMatriculacion As DataTable, dtConfig As DataTable
        Dim gpParametros As Recursos.Comun.Datos.GestorParametros
        Dim wsPlataforma As New BrataFen.PlataformaSelf.SelfUsersMgmt()
        Dim strCodigoSinPlataforma As String, strAlumnosSinDateCancel As String, strAlumnosSinStatus As String
        strCodigoSinPlataforma = String.Empty
        strAlumnosSinDateCancel = String.Empty
        strAlumnosSinStatus = String.Empty
        Dim strAlumnosSinPermisoCurso As String, strAlumnosSinPermisoCursoResetear As String, strAlumnosSinMatricularCurso As String, strAlumnosSinPermisoGrupo As String, strAlumnosSinPermisoCambiarModificarCredenciales As String, strCursosErrorGrupos As String
        Dim strUsuario As String, strContrasena As String, strNombre As String, strApellidos As String, strEmail As String, dtFechaFinAcceso As String, strCadenaInicioMatriculacion As String, strCadenaFinMatriculacion As String, strCadenaGrupos As String
        Dim strMensaje As String
        strAlumnosSinPermisoCurso = String.Empty
        strAlumnosSinPermisoCursoResetear = String.Empty
        strAlumnosSinMatricularCurso = String.Empty
        strAlumnosSinPermisoGrupo = String.Empty
        strAlumnosSinPermisoCambiarModificarCredenciales = String.Empty
        strCursosErrorGrupos = String.Empty
        strUsuario = String.Empty
        strContrasena = String.Empty
        strNombre = String.Empty
        strApellidos = String.Empty
        strEmail = String.Empty
        dtFechaFinAcceso = String.Empty
        strCadenaInicioMatriculacion = String.Empty
        strCadenaFinMatriculacion = String.Empty
        strCadenaGrupos = String.Empty
        strMensaje = String.Empty

        Dim intNumAltasGrupo As Integer, intNumRecibidosPlataforma As Integer, intNumExitosos As Integer

        'Se valida que no falte ningún parámetro, es decir que únicamente se le pasa el identificador de Alumno-curso o sólo el valor a los distintos identificadores
        If idCursoAlumno <= 0 And idsCursoAlumno.Trim = String.Empty Then
            ' Exactly one source of ids is accepted: idCursoAlumno greater than 0, or a non-blank
            ' idsCursoAlumno. idsCursoAlumno must not be Nothing, because Trim is called on it.
            ' The public overloads always pass String.Empty or 0 for the unused one. And evaluates
            ' both sides, so this holds for both tests.
            Throw New ArgumentException("Se requiere que uno de los dos parámetros (idCursoAlumno o idsCursoAlumno) tenga un valor.")
        ElseIf idCursoAlumno > 0 And Not idsCursoAlumno.Trim = String.Empty Then
            Throw New ArgumentException("Debe establecerse el valor únicamente para un parámetro: idCursoAlumno o idsCursoAlumno.")
        End If

        'Creando un GestorParámetros para añadir los parámetros correspondientes
        gpParametros = New Recursos.Comun.Datos.GestorParametros()

        If idCursoAlumno > 0 Then
            gpParametros.Add("@IdCursoAlumno", idCursoAlumno)
        Else
            gpParametros.Add("@IdsCursoAlumno", idsCursoAlumno)
        End If

        'Pasando los identificadores correspondientes a la consulta llamada para ver si están o no dados de baja
        dtDatosMatriculacion = Comun.Datos.Select("up_fe_CursosAlumnos_Select_DatosMatriculacionPlataforma", gpParametros)

        'Actualizando los valores de la barra de progreso, si es que existe
        If Not barraProgreso Is Nothing Then barraProgreso.Maximum = dtDatosMatriculacion.Rows.Count

        'Realizando previamente la conexión con la plataforma
        wsPlataforma.CookieContainer = New System.Net.CookieContainer

        'Si hay alumnos entonces se realizará la conexión con la plataforma
        If dtDatosMatriculacion.Rows.Count > 0 Then
            ' Validation happens only when there are rows to process and the configuration
            ' procedure returns a row. Only -1 from SOAPValidateUser counts as validated. Any
            ' other value throws here, before any row is touched. The CookieContainer assigned
            ' just before keeps the session cookie from this validation, so the later calls on the
            ' same proxy run in that session.
            dtConfig = Comun.Datos.Select("up_fx_Config_Select_ConexionPlataforma")

            If dtConfig.Rows.Count > 0 Then
                'Se intenta validad al usuario el cual se tiene en la Base de datos y que debería estar para poder ingresar.
                'En caso de no poder ser, entonces no se podra realizar la conexión con la plataforma.
                If wsPlataforma.SOAPValidateUser(dtConfig.Rows(0).Item("UsuarioPlataforma"), dtConfig.Rows(0).Item("PasswordPlataforma")) <> -1 Then
                    Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                End If
            End If
        End If

        'Con un bucle se irán recorriendo los distintos alumnos pasados por parámetro en el conjunto obtenido de la consulta SQL
        For Each rowMatriculacionAlumno As DataRow In dtDatosMatriculacion.Rows
            'Llamada al método para regenerar los nombres de los grupos asociados a dicho curso en caso de que algo se hubiera eliminado
            'ya que se está produciendo la matriculación/actualización de alumnos en la plataforma.
            If GenerarSecuenciaCursosGruposPlataforma(rowMatriculacionAlumno.Item("IdCurso")) Then
                ' The row is counted only when GenerarSecuenciaCursosGruposPlataforma returned
                ' True. That function's True means "no error", not "groups were created". A row
                ' whose course failed group generation goes to strCursosErrorGrupos and is left
                ' out of both totals, so it does not change the value this method returns. The
                ' call runs once per row, so a course with several students is checked once for
                ' each of them. After the first pass it finds the sequence complete and only
                ' queries.
                intNumRecibidosPlataforma += 1

                'Si intenta ser matriculado un alumno que no tiene identificador de plataforma asociado, entonces se avisará de ésto y esos alumnos 
                'quedará excluidos de la matriculación.
                If CStr(rowMatriculacionAlumno.Item("CadenaInicioMatriculacion")).Trim = String.Empty Then
                    ' The row is counted above before these checks, so a course without a platform
                    ' start string or a student without an end date counts as received but not
                    ' successful, and the method returns False. Names and codes are de-duplicated
                    ' by substring, so an entry already contained in a longer one is not added
                    ' again.
                    If Not strCodigoSinPlataforma.Contains(CStr(rowMatriculacionAlumno.Item("Codigo")).Trim) Then
                        strCodigoSinPlataforma += CStr(rowMatriculacionAlumno.Item("Codigo")).Trim & vbNewLine
                    End If

                    'Si el alumno de la plataforma no tiene una fecha de cancelación, quedará excluido de la plataforma
                ElseIf rowMatriculacionAlumno.Item("FechaFin") Is DBNull.Value Then
                    ' A null FechaFin means no access end date can be sent to the platform, so the
                    ' student is skipped and listed by name.
                    If Not strAlumnosSinDateCancel.Contains(CStr(rowMatriculacionAlumno.Item("NombreApellidosAlumno")).Trim) Then
                        strAlumnosSinDateCancel += CStr(rowMatriculacionAlumno.Item("NombreApellidosAlumno")).Trim & vbNewLine
                    End If

                Else
                    idVirtualia = rowMatriculacionAlumno.Item("IdAlumno")
                    intIdCursoAlumno = rowMatriculacionAlumno.Item("IdCursoAlumno")
                    strUsuario = rowMatriculacionAlumno.Item("UsuarioWeb")
                    strContrasena = rowMatriculacionAlumno.Item("ClaveWeb")
                    strNombre = rowMatriculacionAlumno.Item("NombreAlumno")
                    strApellidos = CStr(rowMatriculacionAlumno.Item("PrimerApellidoAlumno")) & " " & CStr(Recursos.Comun.Datos.IsNullOrNothing(rowMatriculacionAlumno.Item("SegundoApellidoAlumno"), ""))
                    strEmail = Recursos.Comun.Datos.IsNullOrNothing(rowMatriculacionAlumno.Item("EmailAlumno"), "")
                    dtFechaFinAcceso = Format(CStr(rowMatriculacionAlumno.Item("FechaFin")), "Short Date")
                    strCadenaInicioMatriculacion = rowMatriculacionAlumno.Item("CadenaInicioMatriculacion")
                    strCadenaFinMatriculacion = rowMatriculacionAlumno.Item("CadenaFinMatriculacion")

                    'Recogiendo en este momento la cadena de grupos para insertar al alumno. 
                    'La cadena se debe recoger en este punto del bucle, ya que el SP que devuelve la cadena de grupos, tiene
                    'en cuenta también la ausencia, o no, de un id de alumno en la entidad rowMatriculacionAlumno.
                    strCadenaGrupos = Recursos.Comun.Datos.SelectRegistro("up_fe_Cursos_Select_GruposMatriculacionPlataforma", "@IdCurso", CInt(rowMatriculacionAlumno.Item("IdCurso"))).Item("CadenaGrupos")

                    'Comprobando si el alumno existe ya de por sí en la Base de datos o no.
                    If rowMatriculacionAlumno.Item("IdVirtualiaAlumno") Is DBNull.Value OrElse CInt(rowMatriculacionAlumno.Item("IdVirtualiaAlumno")) = 0 Then 'Así, significa que el alumno NO existe.
                        'La acción a realizar es el registro y a su vez, su matriculación en el curso pasado a la plataforma, en  un primer momento...
                        Try
                            ' Reached when IdVirtualiaAlumno is null or 0, which both mean there
                            ' is no platform account yet. SOAPAddStudent3 creates the account and
                            ' joins it to the courses in one call, using the start and end
                            ' enrolment strings. Any other value is taken as an existing account
                            ' id and goes to SOAPJoinUserToCoursesById2 instead.
                            intIdVirtualiaAlu = wsPlataforma.SOAPAddStudent3(strUsuario, strContrasena, strNombre, strApellidos, strEmail, dtFechaFinAcceso, strCadenaInicioMatriculacion, strCadenaFinMatriculacion, String.Empty, String.Empty)
                        Catch ex As Exception
                            'Alumnos con correos electrónicos idénticos: los servicios web buscan por e-mail y no permiten añadir 
                            'un nuevo alumno con un correo electrónico que ya pertenece a otro alumno de la plataforma.
                            If Err.Number = -2147219647 Then
                                ' -2147219647 is the same number that ControlErroresPlataforma
                                ' turns into 1857 by adding 2147219647's offset of 2147221504.
                                ' Here it is compared directly against Err.Number. Any other
                                ' failure goes to the list of students whose registration failed.
                                ' Either way the row leaves through Continue For before the state
                                ' update, so it counts as received but not successful.
                                If Not strAlumnosSinPermisoCurso.Contains(CStr(rowMatriculacionAlumno.Item("NombreApellidosAlumno")).Trim) Then
                                    strAlumnosSinPermisoCurso = strAlumnosSinPermisoCurso & CStr(rowMatriculacionAlumno.Item("NombreApellidosAlumno")).Trim & " --> " & CStr(rowMatriculacionAlumno.Item("EmailAlumno")).Trim & vbNewLine
                                End If
                            Else
                                If InStr(strAlumnosSinPermisoCursoResetear, CStr(rowMatriculacionAlumno.Item("NombreApellidosAlumno")).Trim) = 0 Then
                                    strAlumnosSinPermisoCursoResetear = strAlumnosSinPermisoCursoResetear & CStr(rowMatriculacionAlumno.Item("NombreApellidosAlumno")).Trim & vbNewLine
                                End If
                            End If
                            Continue For
                        End Try

                        'Se actualiza el identificador de la plataforma del alumno recién dado de alta.
                        If intIdVirtualiaAlu Then
                            ' The Integer result is used as a Boolean, so any non-zero id is
                            ' stored on the student. A zero return leaves no stored platform id,
                            ' and the next run takes the registration path again for this student.
                            Comun.Datos.Execute("up_fx_Alumnos_Update_IdVirtualia", "@IdAlumno", idVirtualia, "@IdVirtualiaAlu", intIdVirtualiaAlu)
                        End If
                    Else
                        'Almacenando en este instante del proceso el identificador de Virtualia del usuario recogido
                        intIdVirtualiaAlu = rowMatriculacionAlumno.Item("IdVirtualiaAlumno")

                        'Pero en caso de que así sea, entonces el procedimiento consistirá en buscarlo a éste en la plataforma e insertarlo y actualizarlo donde corrsponde según proceda
                        'en cuanto a los grupos y los cursos, para ir poco a poco insertándolos y matriculándolos en el curso y los grupos según proceda...
                        Try
                            ' Existing accounts are only joined to the courses here. Their user
                            ' name, password, name and e-mail on the platform are changed only
                            ' through CambiarCredencialesAccesoAlumnoPlataforma further down.
                            wsPlataforma.SOAPJoinUserToCoursesById2(intIdVirtualiaAlu, strCadenaInicioMatriculacion, strCadenaFinMatriculacion, String.Empty)
                        Catch ex As Exception
                            'En caso de experimentar un error en la matriculación, éste quedará de manera registrada a la hora de mostrar al usuario los posibles errores que se hayan podido dar.
                            If Err.Number <> 0 Then
                                If Not strAlumnosSinMatricularCurso.Contains(CStr(rowMatriculacionAlumno.Item("NombreApellidosAlumno")).Trim) Then
                                    strAlumnosSinMatricularCurso = strAlumnosSinMatricularCurso & CStr(rowMatriculacionAlumno.Item("NombreApellidosAlumno")).Trim & vbNewLine
                                End If
                            End If
                            Continue For
                        End Try
                    End If

                    'Actualizando al usuario que está matriculado.
                    gpParametros = New Recursos.Comun.Datos.GestorParametros()
                    ' The state is set to Matriculado and the success is counted before the groups
                    ' are added. A later failure adding to a group undoes neither; it is only
                    ' listed in strAlumnosSinPermisoGrupo.
                    gpParametros.Add("@IdCursoAlumno", intIdCursoAlumno)
                    gpParametros.Add("@IdTipoEstadoPlataforma", TiposEstadoPlataforma.Matriculado)
                    Comun.Datos.Execute("up_fe_CursosAlumnos_Update_IdTipoEstadoPlataforma", gpParametros)
                    intNumExitosos += 1

                    'Para el alumno matriculado se resuelve la cadena en donde se contiene toda la línea de grupos que debe de tener el alumno.
                    Dim strCadenaAlumnos() As String
                    ' CadenaGrupos holds integer ids separated by "|". For example, "12|0|34"
                    ' gives three pieces. The 0 is skipped, the student is added to groups 12 and
                    ' 34, and intNumAltasGrupo grows by 2. The string is read after
                    ' GenerarSecuenciaCursosGruposPlataforma for this row, so groups created in
                    ' this same pass already carry their platform id. Every piece must be integer
                    ' text, because CInt runs outside the Try.
                    strCadenaAlumnos = Split(strCadenaGrupos, "|")
                    'Bucle que insertaría poco a poco a los grupos
                    For i = 0 To UBound(strCadenaAlumnos)
                        If CInt(strCadenaAlumnos(i)) > 0 Then 'Siempre y cuando el alumno no esté en el grupo 0
                            'strCadenaAlumnos(i) Representan los diferentes grupos y curso/s a los que el alumno pasa a pertenecer
                            'intIdVirtualiaAlu Justamente, es el identificador de Virtualia de dicho aliumno con el que se realizan las manipulaciones
                            Try
                                wsPlataforma.SOAPAddUsersToGroup(strCadenaAlumnos(i), intIdVirtualiaAlu)
                                ' This counts individual group insertions across all students, not
                                ' students. One student added to three groups adds 3.
                                intNumAltasGrupo += 1
                            Catch ex As Exception
                                'Si experimn algún fallo, entonces no se produce a nivel del grupo 
                                If Not strAlumnosSinPermisoGrupo.Contains(CStr(rowMatriculacionAlumno.Item("NombreApellidosAlumno")).Trim) Then
                                    strAlumnosSinPermisoGrupo = strAlumnosSinPermisoGrupo & CStr(rowMatriculacionAlumno.Item("NombreApellidosAlumno")).Trim & vbNewLine
                                End If
                            End Try
                        End If
                    Next

                    'Llamada al método para cambiar sus accesos a las Webs y la cancelación. El método devolverá si ha habido o no algún error a la hora de cambiar las credenciales.
                    If Not CambiarCredencialesAccesoAlumnoPlataforma(idVirtualia, intIdCursoAlumno) Then
                        ' This runs for every student who reached the enrolled state, new or
                        ' existing. It may replace UsuarioWeb and ClaveWeb both in the database
                        ' and on the platform. A False result only lists the student; it does not
                        ' change intNumExitosos or the returned value.
                        strAlumnosSinPermisoCambiarModificarCredenciales += CStr(rowMatriculacionAlumno.Item("NombreApellidosAlumno")).Trim & vbNewLine
                    End If

                    'Método para que informe a la barra de progreso de que el alumno ha sido procesado.
                    If Not barraProgreso Is Nothing Then barraProgreso.Value += 1
                End If
            Else 'No se ha podido generar la secuencia de cursos-grupos para el haber existido un error y por tanto han de excluirse los alumnos de estos cursos
                ' The course is listed by Codigo without de-duplication, so it appears once for
                ' each of its rows that reached this branch.
                strCursosErrorGrupos += CStr(rowMatriculacionAlumno.Item("Codigo")) & vbNewLine
            End If
        Next

        'Comprobando si se ha querido mostrar al usuario los resultados obtenidos y los posibles errores o alertas producidos en el proceso de matriculación
        If mostrarMensajeResumen Then
            'Informando de los posibles errores o alertas durante el proceso
            If Not String.IsNullOrEmpty(strCodigoSinPlataforma & strCursosErrorGrupos & strAlumnosSinDateCancel & strAlumnosSinStatus & strAlumnosSinPermisoCurso & strAlumnosSinPermisoCursoResetear & strAlumnosSinMatricularCurso & strAlumnosSinPermisoGrupo & strAlumnosSinPermisoCambiarModificarCredenciales) Then
                strMensaje = "Se han producido las siguientes alertas durante el proceso:" & vbNewLine & vbNewLine
                strMensaje = strMensaje & IIf(String.IsNullOrEmpty(strCodigoSinPlataforma), String.Empty, "- Cursos sin código de plataforma asociado:" & vbNewLine & strCodigoSinPlataforma)
                strMensaje = strMensaje & IIf(String.IsNullOrEmpty(strCursosErrorGrupos), String.Empty, "- Cursos que han dado error al crear los grupos en la plataforma:" & vbNewLine & strCursosErrorGrupos)
                strMensaje = strMensaje & IIf(String.IsNullOrEmpty(strAlumnosSinDateCancel), String.Empty, "- Alumnos con fecha de cancelación no válida:" & vbNewLine & strAlumnosSinDateCancel)
                strMensaje = strMensaje & IIf(String.IsNullOrEmpty(strAlumnosSinStatus), String.Empty, "- Alumnos sin el estado ""Ok dinamizador"":" & vbNewLine & strAlumnosSinStatus)
                strMensaje = strMensaje & IIf(String.IsNullOrEmpty(strAlumnosSinPermisoCurso), String.Empty, "- Alumnos cuyo correo electrónico ya existe para otro alumno de la plataforma:" & vbNewLine & strAlumnosSinPermisoCurso)
                strMensaje = strMensaje & IIf(String.IsNullOrEmpty(strAlumnosSinPermisoCursoResetear), String.Empty, "- Alumnos que han provocado un error al darlos de alta en la plataforma:" & vbNewLine & strAlumnosSinPermisoCursoResetear)
                strMensaje = strMensaje & IIf(String.IsNullOrEmpty(strAlumnosSinMatricularCurso), String.Empty, "- Alumnos que han provocado un error al matricularlos en el curso en la plataforma:" & vbNewLine & strAlumnosSinMatricularCurso)
                strMensaje = strMensaje & IIf(String.IsNullOrEmpty(strAlumnosSinPermisoGrupo), String.Empty, "- Alumnos que han provocado un error al introducirlos en el grupo en la plataforma:" & vbNewLine & strAlumnosSinPermisoGrupo)
                strMensaje = strMensaje & IIf(String.IsNullOrEmpty(strAlumnosSinPermisoCambiarModificarCredenciales), String.Empty, "- Alumnos que han dado error al modificar el usuario y la contraseña en la plataforma:" & vbNewLine & strAlumnosSinPermisoCambiarModificarCredenciales)

                MsgBox(strMensaje, MsgBoxStyle.Information, "Informe de alertas")
            End If

            'Mostando los resultados obtenidos a modo de resumen final
            intNumBajas = intNumRecibidosPlataforma - intNumExitosos
            ' intNumBajas is received minus successful. For example, 5 received and 3 successful
            ' gives 2 not done. Rows whose course failed group generation are in neither number.
            strMensaje = "Resumen de las operaciones realizadas:" & vbNewLine & vbNewLine
            ' Zero is written as "Ninguna" or "Ningún", and the singular wording is used for both
            ' 0 and 1.
            strMensaje = strMensaje & IIf(intNumRecibidosPlataforma = 0, "Ninguna", intNumRecibidosPlataforma) & IIf(intNumRecibidosPlataforma <= 1, " matriculación procesada.", " matriculaciones procesadas.") & vbNewLine
            strMensaje = strMensaje & IIf(intNumExitosos = 0, "Ninguna", intNumExitosos) & IIf(intNumExitosos <= 1, " matriculación realizada con éxito.", " matriculaciones realizadas con éxito.") & vbNewLine
            strMensaje = strMensaje & IIf(intNumBajas = 0, "Ninguna", intNumBajas) & IIf(intNumBajas <= 1, " matriculación no realizada.", " matriculaciones no realizadas.") & vbNewLine
            strMensaje = strMensaje & IIf(intNumAltasGrupo = 0, "Ningún", intNumAltasGrupo) & IIf(intNumAltasGrupo <= 1, " alta de alumnos en grupos.", " altas de alumnos en grupos.")

            MsgBox(strMensaje, MsgBoxStyle.Information, "Informe de resultados")
        End If

        'Desconectando el WSPlataforma para cerrar la conexión en la sesión.
        wsPlataforma.SOAPLogOutUser()
        ' Logout and Dispose also run when there were no rows and no validation took place.
        wsPlataforma.Dispose()

        ' True when every counted row succeeded. With no rows at all, 0 = 0 also gives True.
        Return intNumRecibidosPlataforma = intNumExitosos
    End Function

    ''' <summary>
    ''' Active un alumno en la plataforma a través de su IdCurso y IdAlumno insertándolo en uno o varios grupos de ésta.
    ''' </summary>
    ''' <param name="idCursoAlumno">Id de "Alumno-curso" que va a ser activado en la plataforma.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Public Shared Function MatriculaAlumnosPlataforma(ByVal idCursoAlumno As Integer) As Boolean
        ' Passes String.Empty for the list, so the single-id path is taken, and shows the summary
        ' by default.
        Return MatriculaAlumnosPlataforma(idCursoAlumno, String.Empty, True, Nothing)
    End Function

    ''' <summary>
    ''' Active un alumno en la plataforma a través de su IdCurso e IdAlumno insertándolo en uno o varios grupos de ésta.
    ''' Da opción a no mostrar por pantalla los resultados y las alertas.
    ''' </summary>
    ''' <param name="idCursoAlumno">Id de "Alumno-curso" que va a ser activado en la plataforma.</param>
    ''' <param name="mostrarMensajeResumen">Nos da opción a mostrar por pantalla o no los resultados y las posibles alertas producidas durante el proceso.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Public Shared Function MatriculaAlumnosPlataforma(ByVal idCursoAlumno As Integer, _
                                                        ByVal mostrarMensajeResumen As Boolean) As Boolean
        Return MatriculaAlumnosPlataforma(idCursoAlumno, String.Empty, mostrarMensajeResumen, Nothing)
    End Function

    ''' <summary>
    ''' Active un alumno en la plataforma a través de su IdCurso e IdAlumno insertándolo en uno o varios grupos de ésta.
    ''' Da opción a ver o no por pantalla los resultados y las alertas, y a reflejar el avance del proceso en una barra de progreso.
    ''' </summary>
    ''' <param name="idCursoAlumno">Id de "Alumno-curso" que va a ser activado en la plataforma.</param>
    ''' <param name="mostrarMensajeResumen">Nos da opción a mostrar por pantalla o no los resultados y las posibles alertas producidas durante el proceso.</param>
    ''' <param name="barraProgreso">Ninguno / Barra de progreso en la que se reflejará el avance del proceso.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Public Shared Function MatriculaAlumnosPlataforma(ByVal idCursoAlumno As Integer, ByVal mostrarMensajeResumen As Boolean, _
                                                        ByRef barraProgreso As ProgressBar) As Boolean
        Return MatriculaAlumnosPlataforma(idCursoAlumno, String.Empty, mostrarMensajeResumen, barraProgreso)
    End Function

    ''' <summary>
    ''' Da opción a activar varios alumnos en la plataforma por su registro en la tabla "CursosAlumnos" de Virtualia.
    ''' </summary>
    ''' <param name="idsCursoAlumno">Id/s del registro/s de la tabla "CursosAlumnos" a activar en Moodle. Indicar los valores en forma de array separado por punto y coma.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Public Shared Function MatriculaAlumnosPlataforma(ByVal idsCursoAlumno As String) As Boolean
        ' Passes 0 for the single id, so the list path is taken.
        Return MatriculaAlumnosPlataforma(0, idsCursoAlumno, True, Nothing)
    End Function

    ''' <summary>
    ''' Da opción a activar varios alumnos en la plataforma por su registro en la tabla "CursosAlumnos" de Virtualia. Da opción a no mostrar por pantalla los resultados y las alertas.
    ''' </summary>
    ''' <param name="idsCursoAlumno">Id/s del registro/s de la tabla "CursosAlumnos" a activar en Moodle. Indicar los valores en forma de array separado por punto y coma.</param>
    ''' <param name="mostrarMensajeResumen">Nos da opción a mostrar por pantalla o no los resultados y las posibles alertas producidas durante el proceso.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Public Shared Function MatriculaAlumnosPlataforma(ByVal idsCursoAlumno As String, ByVal mostrarMensajeResumen As Boolean) As Boolean
        Return MatriculaAlumnosPlataforma(0, idsCursoAlumno, mostrarMensajeResumen, Nothing)
    End Function

    ''' <summary>
    ''' Da opción a activar varios alumnos en la plataforma por su registro en la tabla "CursosAlumnos" de Virtualia. Da opción a ver o no resultados y alertas por pantalla. Además da opción a mostrar por pantalla el resultado del proceso a modo de barra de progreso.
    ''' </summary>
    ''' <param name="idsCursoAlumno">Id/s del registro/s de la tabla "CursosAlumnos" a activar en Moodle. Indicar los valores en forma de array separado por punto y coma.</param>
    ''' <param name="mostrarMensajeResumen">Nos da opción a mostrar por pantalla o no los resultados y las posibles alertas producidas durante el proceso.</param>
    ''' <param name="barraProgreso">Ninguno / Barra de progreso en la que se reflejará el avance del proceso.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Public Shared Function MatriculaAlumnosPlataforma(ByVal idsCursoAlumno As String, ByVal mostrarMensajeResumen As Boolean, _
                                                        ByRef barraProgreso As ProgressBar) As Boolean
        Return MatriculaAlumnosPlataforma(0, idsCursoAlumno, mostrarMensajeResumen, barraProgreso)
    End Function

    ''' <summary>
    ''' Da opción a generar la cadena de cursos y grupos en caso de que los valores existentes en Moodle resultasen fallar o ser insuficientes
    ''' </summary>
    ''' <param name="idCurso">Id del curso al que pertencen los alumnos a los que se pretende dar de alta en la plataforma.</param>
    ''' <returns>Devuelve un boolean que indica si ha habido o no algún error</returns>
    Public Shared Function GenerarSecuenciaCursosGruposPlataforma(ByVal idCurso As Integer) As Boolean
        Dim blnResultadoGeneracionGrupos As Boolean
        ' The value starts as Completa. It becomes Ninguna only when the course has no rows, and
        ' Incompleta when any row has a null or 0 IdGrupoPlataforma.
        Dim enuTipoSecuenciaCursosGruposPlataforma As TipoSecuenciaCursosGruposPlataforma = TipoSecuenciaCursosGruposPlataforma.Completa

        Try
            'En este momento se ha de comprobar si la cadena de cursos-grupos están completas, incompetas o no han sido creadas previamente al no existir el curso para el cual
            'se pretendía matricular el alumno. Así pues, se comprueban los tres casos posibles y en base al mismo se procede a realizar las comprobaciones y las acciones
            'correspondientes con respecto al resto de grupos.
            'Comprobando si la cadena de cursos-grupos existe, está completa o si está incompleta
            Dim dtDatosMatriculacion As DataTable
            dtDatosMatriculacion = Comun.Datos.Select("up_fe_Cursos_CursosPlataforma_Select", "@IdCurso", idCurso)

            If dtDatosMatriculacion.Rows.Count = 0 Then '0 Filas: No se ha generado la parte de los cursos por lo que este Id no va a tener grupos en la plataforma
                enuTipoSecuenciaCursosGruposPlataforma = TipoSecuenciaCursosGruposPlataforma.Ninguna
            Else    'Comprobando si está completo o por el contrario presenta grupos NULLOS
                For Each rowGrupos As DataRow In dtDatosMatriculacion.Rows
                    ' One row without a platform group id is enough to mark the sequence
                    ' incomplete. The loop does not stop early, but further matches set the same
                    ' value.
                    If CInt(Recursos.Comun.Datos.IsNull(rowGrupos.Item("IdGrupoPlataforma"), 0)) = 0 Then
                        enuTipoSecuenciaCursosGruposPlataforma = TipoSecuenciaCursosGruposPlataforma.Incompleta
                    End If
                Next
            End If

            'Estableciendo el valor de la variable enuTipoSecuenciaCursosGruposPlataforma una vez se ha comprobado si está completa, incompleta o no hay nada
            Select Case enuTipoSecuenciaCursosGruposPlataforma
                Case TipoSecuenciaCursosGruposPlataforma.Ninguna 'No se ha mapeado la relación de grupos/cursos y, por tanto, tampoco existen grupos
                    ' This creates the course-platform mapping rows for a course that had none.
                    ' The code then falls through to the group creation below, so the new rows get
                    ' their groups in the same call.
                    Comun.Datos.Execute("up_fe_Cursos_CursosPlataforma_Insert_PorCurso", "IdCurso", idCurso)

                    'Es el caso en el que no hay nada, se procede así a rellenar los grupos en la cadena de la Base de datos.
                    blnResultadoGeneracionGrupos = True

                Case TipoSecuenciaCursosGruposPlataforma.Completa   'Enteramente rellenado, por tanto ningún grupo debería estar suelto
                    ' False here means there are no groups to create, not a failure. The method
                    ' still reaches Return True.
                    blnResultadoGeneracionGrupos = False

                Case TipoSecuenciaCursosGruposPlataforma.Incompleta
                    'Puede estar incompleto debido a la carencia de Grupos o por el hecho de que no existe ningún curso que se haya podido mapear para el Id de "CursosPlataforma"
                    blnResultadoGeneracionGrupos = True
            End Select

            'Caso de que sea el primero o el tercero, comprobar si existe algún grupo suelto
            If blnResultadoGeneracionGrupos Then
                ' The groups are read again at this point, so rows inserted by the Ninguna case
                ' above are included.
                dtDatosMatriculacion = Comun.Datos.Select("up_fe_GruposPlataforma_Select", "IdCurso", idCurso)

                'Mapeandose con un bucle el grupo si se diera ese caso
                For Each rowGrupos As DataRow In dtDatosMatriculacion.Rows
                    'Actualizando el grupo existente de nuevo debido a que no se ha mapeado o Moodle no ha devuelto resultados con los
                    'cuales encontrar su identificador de plataforma.
                    If CInt(Recursos.Comun.Datos.IsNull(rowGrupos.Item("IdGrupoPlataforma"), 0)) = 0 Then
                        ' The first group that fails to be created ends the method with False.
                        ' Groups after it are not attempted. They still read as 0 and are tried
                        ' again on the next call.
                        If Not AltaGruposPlataforma(rowGrupos.Item("IdCursoCursoPlataforma"), rowGrupos.Item("IdCursoPlataforma"), rowGrupos.Item("Nombre")) Then
                            Return False
                        End If
                    End If
                Next
            End If

            Return True
        Catch ex As Exception
            ' Any exception is logged and turned into False. The callers then list the course as
            ' having failed group creation.
            Recursos.Comun.ControlErrores.LogModulo(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Da de alta en la plataforma un grupo de un curso y guarda su identificador.
    ''' </summary>
    ''' <param name="idCursoCursoPlataforma">ID del curso y plataforma que se va a consultar y a dar dar grupos en ésta.</param>
    ''' <param name="idCursoPlataforma">Id del curso en la plataforma asociado a los grupos</param>
    ''' <param name="nombreGrupo">Nombre del grupo que se requiere proceder a dar de alta.</param>
    ''' <returns>Devuelve un boolean de control para evaluar el éxito del proceso.</returns>
    Public Shared Function AltaGruposPlataforma(ByVal idCursoCursoPlataforma As Integer, ByVal idCursoPlataforma As Integer, ByVal nombreGrupo As String) As Boolean
        Try
            Dim idGrupoPlataforma As Integer
            Dim dtConfig As DataTable
            ' Each call opens its own platform session with a proxy and cookie container of its
            ' own, separate from any session the caller holds.
            Dim wsPlataforma As New BrataFen.PlataformaSelf.SelfUsersMgmt()

            wsPlataforma.CookieContainer = New System.Net.CookieContainer

            dtConfig = Comun.Datos.Select("up_fx_Config_Select_ConexionPlataforma")

            If dtConfig.Rows.Count > 0 Then
                'Se valida con el nombre de usuario y la contraseña almacenada en la Base de datos
                If wsPlataforma.SOAPValidateUser(dtConfig.Rows(0).Item("UsuarioPlataforma"), dtConfig.Rows(0).Item("PasswordPlataforma")) <> -1 Then
                    Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                End If
            End If

            'Se da de alta el grupo en el curso de la plataforma y se guarda su identificador.
            idGrupoPlataforma = wsPlataforma.SOAPAddUserGroup(idCursoPlataforma, nombreGrupo)
            ' The id returned by SOAPAddUserGroup is stored against IdCursoCursoPlataforma. The
            ' next check in GenerarSecuenciaCursosGruposPlataforma then sees that row as complete
            ' and does not create the group twice.
            Comun.Datos.Execute("up_fe_Cursos_CursosPlataforma_Update_Grupo", "@IdGrupoPlataforma", idGrupoPlataforma, "@IdCursoCursoPlataforma", idCursoCursoPlataforma)

            'Desconectando el WSPlataforma para cerrar la conexión en la sesión.
            wsPlataforma.SOAPLogOutUser()
            wsPlataforma.Dispose()

            Return True

        Catch ex As Web.Services.Protocols.SoapException
            ' A SoapException shows a dialog, even when this runs inside a batch enrolment, so
            ' each failing group produces one message box. Other exceptions are only logged. Both
            ' paths return False.
            MsgBox("Se ha producido un error en el servicio web." & vbNewLine & ControlErroresPlataforma(ex), MsgBoxStyle.Exclamation, "Error")
            Return False
        Catch ex As Exception
            Recursos.Comun.ControlErrores.LogModulo(ex)
            Return False
        End Try
    End Function

    ' FINAL PROCESO DE MATRICULACION

    ' INICIO PROCESO DE DESMATRICULACION

    ''' <summary>
    ''' Da de baja un alumno o varios en la plataforma a través de sus identificadores de "Alumno-curso" sacándolos a su vez de todos sus grupos y cursos de la plataforma. 
    ''' </summary>
    ''' <param name="idCursoAlumno">Id de "Alumno-curso" que va a ser dado de baja de la plataforma.</param>
    ''' <param name="idsCursoAlumno">Id/s de "Alumno-curso"/s que van a ser dados de baja de la plataforma. Pasar los valores en array y separados por punto y coma.</param>
    ''' <param name="barraProgreso">Ninguno / Barra de progreso en la que se reflejará el avance del proceso.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Private Shared Function DesmatriculaAlumnosPlataforma(ByVal idCursoAlumno As Integer, _
                                                        ByVal idsCursoAlumno As String, _
                                                        ByVal mostrarMensajeResumen As Boolean, _
                                                        ByRef barraProgreso As ProgressBar) As Boolean
        'El algoritmo de baja básicamente consiste en recoger un conjunto de valores, que son adquiridos en base al identificador de "Alumno-curso", 
        'con el que posteriormente se realizará un bucle en el cual se irán sacando a los alumnos correspodientes de los cursos de la plataforma 
        'que también han quedado recogidos durante la extracción inicial de los datos y que tienen por tanto una relación con cada uno de los
        'alumnos. Así pués es de esta manera como se puede presentar el siguiente algoritmo, que responde a lo explicado.
        Dim intIdVirtualia As Integer, intIdVirtualiaAlu As Integer, intIdCursoAlumno As Integer, intIdTipoEstadoPlataforma As Integer, intNumDesmatriculados As Integer, intNumRecibidosPlataforma As Integer, intNumBajas As Integer
        ' Removes students from all their platform courses in one session and records Baja and
        ' NoFinalizado for each one removed. Rows not in the Matriculado state are reported rather
        ' than sent to the platform.
        Dim dtDatosDesmatricular As DataTable, dtConfig As DataTable
        Dim gpParametros As Recursos.Comun.Datos.GestorParametros
        Dim wsPlataforma As New BrataFen.PlataformaSelf.SelfUsersMgmt()
        Dim strUsuario As String, strContrasena As String, strNombre As String, strApellidos As String, strEmail As String, strCadenaInicioMatriculacion As String, strCadenaFinMatriculacion As String, strCadenaCursos As String, strCadenaGrupos As String
        Dim strAlumnoNoMatriculado As String
        strAlumnoNoMatriculado = String.Empty
        Dim strMensaje As String
        strMensaje = String.Empty
        strUsuario = String.Empty
        strContrasena = String.Empty
        strNombre = String.Empty
        strApellidos = String.Empty
        strEmail = String.Empty
        strCadenaInicioMatriculacion = String.Empty
        strCadenaFinMatriculacion = String.Empty
        strCadenaCursos = String.Empty
        strCadenaGrupos = String.Empty

        'Se valida que no falte ningún parámetro, es decir que únicamente se le pasa el identificador de Alumno-curso o sólo el valor a los distintos identificadores
        If idCursoAlumno <= 0 And idsCursoAlumno.Trim = String.Empty Then
            ' The same rule as in enrolment applies: exactly one of idCursoAlumno (greater than 0)
            ' or a non-blank idsCursoAlumno, and idsCursoAlumno must not be Nothing.
            Throw New ArgumentException("Se requiere que uno de los dos parámetros (idCursoAlumno o idsCursoAlumno) tenga un valor.")
        ElseIf idCursoAlumno > 0 And Not idsCursoAlumno.Trim = String.Empty Then
            Throw New ArgumentException("Debe establecerse el valor únicamente para un parámetro: idCursoAlumno o idsCursoAlumno.")
        End If

        'Creando un GestorParámetros para añadir los parámetros correspondientes
        gpParametros = New Recursos.Comun.Datos.GestorParametros()

        If idCursoAlumno > 0 Then
            gpParametros.Add("@IdCursoAlumno", idCursoAlumno)
        Else
            gpParametros.Add("@IdsCursoAlumno", idsCursoAlumno)
        End If

        'Pasando los identificadores correspondientes a la consulta llamada para ver si están o no dados de baja
        dtDatosDesmatricular = Comun.Datos.Select("up_fe_CursosAlumnos_Select_DatosMatriculacionPlataforma", gpParametros)

        'Actualizando los valores de la barra de progreso, si es que existe
        If Not barraProgreso Is Nothing Then barraProgreso.Maximum = dtDatosDesmatricular.Rows.Count

        'Realizando previamente la conexión con la plataforma
        wsPlataforma.CookieContainer = New System.Net.CookieContainer

        'Si hay alumnos entonces se realizará la conexión con la plataforma
        If dtDatosDesmatricular.Rows.Count > 0 Then
            ' Validation happens only when rows exist and the configuration row is present. Only
            ' -1 counts as validated; anything else throws before any student is removed.
            dtConfig = Comun.Datos.Select("up_fx_Config_Select_ConexionPlataforma")

            If dtConfig.Rows.Count > 0 Then
                'Se intenta validad al usuario el cual se tiene en la Base de datos y que debería estar para poder ingresar.
                'En caso de no poder ser, entonces no se podra realizar la conexión con la plataforma.
                If wsPlataforma.SOAPValidateUser(dtConfig.Rows(0).Item("UsuarioPlataforma"), dtConfig.Rows(0).Item("PasswordPlataforma")) <> -1 Then
                    Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                End If
            End If
        End If

        'Con un bucle se irán recorriendo los distintos alumnos pasados por parámetro en el conjunto obtenido de la consulta SQL
        For Each rowMatriculacionAlumno As DataRow In dtDatosDesmatricular.Rows
            ' Every row is counted, and no group generation runs in removal, so the counts here
            ' cover every row the procedure returned.
            intNumRecibidosPlataforma += 1

            intIdVirtualia = rowMatriculacionAlumno.Item("IdAlumno")
            intIdCursoAlumno = rowMatriculacionAlumno.Item("IdCursoAlumno")
            strUsuario = rowMatriculacionAlumno.Item("UsuarioWeb")
            strContrasena = rowMatriculacionAlumno.Item("ClaveWeb")
            strNombre = rowMatriculacionAlumno.Item("NombreAlumno")
            strApellidos = CStr(rowMatriculacionAlumno.Item("PrimerApellidoAlumno")) & " " & CStr(rowMatriculacionAlumno.Item("SegundoApellidoAlumno"))
            strEmail = Recursos.Comun.Datos.IsNull(rowMatriculacionAlumno.Item("EmailAlumno"), "")
            strCadenaInicioMatriculacion = rowMatriculacionAlumno.Item("CadenaInicioMatriculacion")
            strCadenaFinMatriculacion = rowMatriculacionAlumno.Item("CadenaFinMatriculacion")
            ' CadenaCursos and CadenaGrupos come from the same procedure used for enrolment, keyed
            ' by the same id parameters.
            strCadenaCursos = rowMatriculacionAlumno.Item("CadenaCursos")
            strCadenaGrupos = rowMatriculacionAlumno.Item("CadenaGrupos")
            ' A null platform state becomes 0, which never equals Matriculado, so such a row is
            ' skipped below.
            intIdTipoEstadoPlataforma = Recursos.Comun.Datos.IsNull(rowMatriculacionAlumno.Item("IdTipoEstadoPlataforma"), 0)
            intIdVirtualiaAlu = rowMatriculacionAlumno.Item("IdVirtualiaAlumno")

            'Sacando al alumno de todos los cursos en los que se encuentra matriculado en Moodle a través del identificador en los cursos de la plataforma
            'ya que la función de desmatriculación automáticamente los da de baja en los grupos
            Try
                ' Only rows with a non-blank CadenaCursos and the state Matriculado are removed
                ' from the platform. A null state was read as 0 and fails this test. Skipped rows
                ' are listed as errors, counted as not done and do not advance the progress bar.
                ' Unlike the Catch below, this listing does not check for duplicates.
                If strCadenaCursos.Trim = String.Empty OrElse intIdTipoEstadoPlataforma <> TiposEstadoPlataforma.Matriculado Then
                    strAlumnoNoMatriculado += CStr(rowMatriculacionAlumno.Item("NombreApellidosAlumno")).Trim & vbNewLine
                    Continue For
                End If

                ' The platform removal happens before the database updates. If it throws, the
                ' state stays Matriculado and the row can be processed again later.
                wsPlataforma.SOAPUnJoinUserFromCoursesById(intIdVirtualiaAlu, strCadenaCursos)

                'Actualizando el estado de la plataforma y el tipo de estado del alumno a "Baja" y "No finalizado" respectivamente
                Comun.Datos.Execute("up_fe_CursosAlumnos_Update_IdTipoEstadoPlataforma", "@IdCursoAlumno", intIdCursoAlumno, "@IdTipoEstadoPlataforma", TiposEstadoPlataforma.Baja)
                Comun.Datos.Execute("up_fe_CursosAlumnos_Update_IdTipoEstadoAlumno", "@IdCursoAlumno", intIdCursoAlumno, "@IdTipoEstadoAlumno", TiposEstadoAlumno.NoFinalizado)

                'En caso de ser exitoso el proceso de desmatriculación del alumno entonces...
                intNumDesmatriculados += 1

            Catch ex As Exception
                '...caso de generar un error, se registra al alumno y el bucle pasa directo a la siguiente iteración.
                If Err.Number <> 0 Then
                    If Not strAlumnoNoMatriculado.Contains(CStr(rowMatriculacionAlumno.Item("NombreApellidosAlumno")).Trim) Then
                        strAlumnoNoMatriculado += CStr(rowMatriculacionAlumno.Item("NombreApellidosAlumno")).Trim & vbNewLine
                    End If
                End If
                Continue For
            End Try

            'Método para que informe a la barra de progreso de que el alumno ha sido procesado.
            If Not barraProgreso Is Nothing Then barraProgreso.Value += 1
        Next

        'Comprobando si se ha querido mostrar al usuario los resultados obtenidos y los posibles errores o alertas producidos en el proceso de desmatriculación
        If mostrarMensajeResumen Then
            'Informando de los posibles errores o alertas durante el proceso
            If Not String.IsNullOrEmpty(strAlumnoNoMatriculado) Then
                strMensaje = "Se han producido las siguientes alertas durante el proceso:" & vbNewLine & vbNewLine & IIf(String.IsNullOrEmpty(strAlumnoNoMatriculado), String.Empty, "- Alumnos que han provocado un error al desmatricularlos en el curso en la plataforma:" & vbNewLine & strAlumnoNoMatriculado)
                MsgBox(strMensaje, MsgBoxStyle.Information, "Informe de alertas")
            End If

            'Mostando los resultados obtenidos a modo de resumen final
            intNumBajas = intNumRecibidosPlataforma - intNumDesmatriculados
            ' intNumBajas is received minus removed. For example, 4 received and 4 removed gives
            ' "Ninguna" not done.
            strMensaje = "Resumen de las operaciones realizadas:" & vbNewLine & vbNewLine
            strMensaje = strMensaje & IIf(intNumRecibidosPlataforma = 0, "Ninguna", intNumRecibidosPlataforma) & IIf(intNumRecibidosPlataforma <= 1, " desmatriculación procesada.", " desmatriculaciones procesadas.") & vbNewLine
            strMensaje = strMensaje & IIf(intNumDesmatriculados = 0, "Ninguna", intNumDesmatriculados) & IIf(intNumDesmatriculados <= 1, " desmatriculación realizada con éxito.", " desmatriculaciones realizadas con éxito.") & vbNewLine
            strMensaje = strMensaje & IIf(intNumBajas = 0, "Ninguna", intNumBajas) & IIf(intNumBajas <= 1, " desmatriculación no realizada.", " desmatriculaciones no realizadas.")
            MsgBox(strMensaje, MsgBoxStyle.Information, "Informe de resultados")
        End If

        'Desconectando el WSPlataforma para cerrar la conexión en la sesión.
        wsPlataforma.SOAPLogOutUser()
        wsPlataforma.Dispose()

        ' True only when every row was removed. An empty selection gives 0 = 0 and also returns
        ' True.
        Return intNumRecibidosPlataforma = intNumDesmatriculados
    End Function

    ''' <summary>
    ''' Da de baja un alumno en la plataforma a través de su identificador de "Alumno-curso" sacándolo a su vez de todos sus grupos y cursos en Moodle. 
    ''' </summary>
    ''' <param name="idCursoAlumno">Id de "Alumno-curso" que va a ser dado de baja de la plataforma.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Public Shared Function DesmatriculaAlumnosPlataforma(ByVal idCursoAlumno As Integer) As Boolean
        ' Single-id removal with the summary shown.
        Return DesmatriculaAlumnosPlataforma(idCursoAlumno, String.Empty, True, Nothing)
    End Function

    ''' <summary>
    ''' Provoca la baja de un alumno en la plataforma, indicándole por su código de registro en la tabla de cruce "CursosAlumnos".
    ''' </summary>
    ''' <param name="idCursoAlumno">Id del registro de asociación de un curso con un alumno en Virtualia.</param>
    ''' <param name="mostrarMensajeResumen">Indica si se va a mostrar por pantalla el resultado y los posibles errores o alertas de la desmatriculación de los alumnos.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Public Shared Function DesmatriculaAlumnosPlataforma(ByVal idCursoAlumno As Integer, _
                                                            ByVal mostrarMensajeResumen As Boolean) As Boolean
        Return DesmatriculaAlumnosPlataforma(idCursoAlumno, String.Empty, mostrarMensajeResumen, Nothing)
    End Function

    ''' <summary>
    ''' Da opción a mostrar por pantalla el resultado, a modo de barra de progreso y, por tanto, lleva asociado un campo de progreso en el formulario.
    ''' </summary>
    ''' <param name="idCursoAlumno">Id del registro de asociación de un curso con un alumno en Virtualia.</param>
    ''' <param name="mostrarMensajeResumen">Indica si se va a mostrar por pantalla el resultado y los posibles errores o alertas de la desmatriculación de los alumnos.</param>
    ''' <param name="barraProgreso">Barra de progreso (ProgressBar) que indica como se está produciendo avance en la desmatriculación.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Public Shared Function DesmatriculaAlumnosPlataforma(ByVal idCursoAlumno As Integer, _
                                                            ByVal mostrarMensajeResumen As Boolean, _
                                                            ByRef barraProgreso As ProgressBar) As Boolean
        Return DesmatriculaAlumnosPlataforma(idCursoAlumno, String.Empty, mostrarMensajeResumen, barraProgreso)
    End Function

    ''' <summary>
    ''' Provoca la baja de varios alumnos en la plataforma, indicándole por su códigos de registro en la tabla de cruce "CursosAlumnos". Previamente se debe de agrupar todos aquellos identificadores de aquellos registros que se encuentren en la tabla cursosalumnos en un formato en forma de array y separados por punto y coma.
    ''' </summary>
    ''' <param name="idsCursoAlumno">Id de los registros de asociación de cursos con alumnos en Virtualia.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Public Shared Function DesmatriculaAlumnosPlataforma(ByVal idsCursoAlumno As String) As Boolean
        ' List removal with 0 for the single id.
        Return DesmatriculaAlumnosPlataforma(0, idsCursoAlumno, True, Nothing)
    End Function

    ''' <summary>
    ''' Provoca la baja de varios alumnos en la plataforma, indicándole por su códigos de registro en la tabla de cruce "CursosAlumnos". Previamente se debe de agrupar todos aquellos identificadores de aquellos registros que se encuentren en la tabla cursosalumnos en un formato en forma de array y separados por punto y coma.
    ''' </summary>
    ''' <param name="idsCursoAlumno">Id de los registros de asociación de cursos con alumnos en Virtualia.</param>
    ''' <param name="mostrarMensajeResumen">Indica si se va a mostrar por pantalla el resultado y los posibles errores o alertas de la desmatriculación de los alumnos.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Public Shared Function DesmatriculaAlumnosPlataforma(ByVal idsCursoAlumno As String, _
                                                            ByVal mostrarMensajeResumen As Boolean) As Boolean
        Return DesmatriculaAlumnosPlataforma(0, idsCursoAlumno, mostrarMensajeResumen, Nothing)
    End Function

    ''' <summary>
    ''' Da opción a mostrar por pantalla el resultado, a modo de barra de progreso y, por tanto, lleva asociado un campo de progreso en el formulario.
    ''' </summary>
    ''' <param name="idsCursoAlumno">Id de los registros de asociación de cursos con alumnos en Virtualia.</param>
    ''' <param name="mostrarMensajeResumen">Indica si se va a mostrar por pantalla el resultado y los posibles errores o alertas de la desmatriculación de los alumnos.</param>
    ''' <param name="barraProgreso">Barra de progreso (ProgressBar) que indica como se está produciendo avance en la desmatriculación.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Public Shared Function DesmatriculaAlumnosPlataforma(ByVal idsCursoAlumno As String, _
                                                            ByVal mostrarMensajeResumen As Boolean, _
                                                            ByRef barraProgreso As ProgressBar) As Boolean
        Return DesmatriculaAlumnosPlataforma(0, idsCursoAlumno, mostrarMensajeResumen, barraProgreso)
    End Function

    ''' <summary>
    ''' Se provoca el cambio de contraseña a una cuenta de un alumno en la plataforma.
    ''' </summary>
    ''' <param name="idVirtualiaAlumno">Identificador del alumno en la plataforma al cual se pretende cambiar la contraseña de acceso.</param>
    ''' <param name="contrasena">Contraseña por la cual se va a sustituir la contraseña anterior.</param>
    ''' <returns>Devuelve un indicador de operación realizada de manera satisfactoria con la plataforma</returns>
    Public Shared Function CambiarContrasenaAlumnoPlataforma(ByVal idVirtualiaAlumno As Integer, ByVal contrasena As String) As Boolean
        Dim wsPlataforma As New BrataFen.PlataformaSelf.SelfUsersMgmt
        Dim dtConfig As DataTable

        ' Opens its own session. SOAP faults are shown to the user with the translated message;
        ' other errors are only logged. Both return False.
        Try
            wsPlataforma.CookieContainer = New System.Net.CookieContainer

            dtConfig = Comun.Datos.Select("up_fx_Config_Select_ConexionPlataforma")

            If dtConfig.Rows.Count > 0 Then
                If wsPlataforma.SOAPValidateUser(dtConfig.Rows(0).Item("UsuarioPlataforma"), dtConfig.Rows(0).Item("PasswordPlataforma")) <> -1 Then
                    Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                End If
            End If

            ' Only the platform password changes here. ClaveWeb in the database is not updated by
            ' this method.
            wsPlataforma.SOAPChangeUserPWDById(idVirtualiaAlumno, contrasena)

            'Desconectando el WSPlataforma para cerrar la conexión en la sesión.
            wsPlataforma.SOAPLogOutUser()
            wsPlataforma.Dispose()

            Return True
        Catch ex As Web.Services.Protocols.SoapException
            MsgBox("Se ha producido un error en el servicio web." & vbNewLine & ControlErroresPlataforma(ex), MsgBoxStyle.Exclamation, "Error")
            Return False
        Catch ex As Exception
            Recursos.Comun.ControlErrores.LogModulo(ex)
            Return False
        End Try
    End Function

    ' FINAL PROCESO DE DESMATRICULACION

    ' INICIO PROCESO DE MATRICULACION DE DOCENTES

    ''' <summary>
    ''' Activa un docente en la plataforma a través de su IdCurso y IdDocente insertándolo en uno o varios grupos de ésta.
    ''' </summary>
    ''' <param name="idCursoDocente">Id de "Docente-curso" que va a ser activado en la plataforma.</param>
    ''' <param name="idsCursoDocente">Id/s de "Docente-curso"/s que van a ser activados en la plataforma. Pasar los valores en array y separados por punto y coma.</param>
    ''' <param name="barraProgreso">Ninguno / Barra de progreso en la que se reflejará el avance del proceso.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Private Shared Function AltaDocentePlataforma(ByVal idCursoDocente As Integer, _
                                                        ByVal idsCursoDocente As String, _
                                                        ByVal mostrarMensajeResumen As Boolean, _
                                                        ByRef barraProgreso As ProgressBar) As Boolean
        'El algoritmo se activación basicamente consiste en recoger un conjunto de valores, que son adquiridos en base al identificador de "Docente-curso", 
        'con el que posteriormente se realizará un bucle en el cual se irá insertando a los docentes correspodientes en los grupos de la 
        'plataforma que también han quedado recogidos durante la extraccón inicial de los datos y que tienen por tanto una relación con cada uno 
        'de los docentes. Así pués es de esta manera como se puede presentar el siguiente algoritmo, que responde a lo explicado.
        Dim i As Integer, idVirtualia As Integer, intIdVirtualiaAlu As Integer, intIdCursoDocente As Integer, intNumBajas As Integer
        ' Registers or joins teachers on the platform and adds them to the course groups in one
        ' session. Unlike the student version, it does not change access credentials afterwards.
        Dim dtDatosMatriculacion As DataTable, dtConfig As DataTable
        Dim gpParametros As Recursos.Comun.Datos.GestorParametros
        Dim wsPlataforma As New BrataFen.PlataformaSelf.SelfUsersMgmt()
        Dim strCodigoSinPlataforma As String, strDocentesSinDateCancel As String, strDocentesSinStatus As String
        strCodigoSinPlataforma = String.Empty
        strDocentesSinDateCancel = String.Empty
        strDocentesSinStatus = String.Empty
        Dim strDocentesSinPermisoCurso As String, strDocentesSinPermisoCursoResetear As String, strDocentesSinMatricularCurso As String, strDocentesSinPermisoGrupo As String, strCursosErrorGrupos As String
        Dim strUsuario As String, strContrasena As String, strNombre As String, strApellidos As String, strEmail As String, dtFechaFinAcceso As String, strCadenaInicioAlta As String, strCadenaFinAlta As String, strCadenaGrupos As String
        Dim strMensaje As String
        strDocentesSinPermisoCurso = String.Empty
        strDocentesSinPermisoCursoResetear = String.Empty
        strDocentesSinMatricularCurso = String.Empty
        strDocentesSinPermisoGrupo = String.Empty
        strCursosErrorGrupos = String.Empty
        strUsuario = String.Empty
        strContrasena = String.Empty
        strNombre = String.Empty
        strApellidos = String.Empty
        strEmail = String.Empty
        dtFechaFinAcceso = String.Empty
        strCadenaInicioAlta = String.Empty
        strCadenaFinAlta = String.Empty
        strCadenaGrupos = String.Empty
        strMensaje = String.Empty

        Dim intNumAltasGrupo As Integer, intNumRecibidosPlataforma As Integer, intNumExitosos As Integer

        'Se valida que no falte ningún parámetro, es decir que únicamente se le pasa el identificador de "Docente-curso" o sólo el valor a los distintos identificadores
        If idCursoDocente <= 0 And idsCursoDocente.Trim = String.Empty Then
            ' Exactly one of idCursoDocente (greater than 0) or a non-blank idsCursoDocente must
            ' be given, and idsCursoDocente must not be Nothing.
            Throw New ArgumentException("Se requiere que uno de los dos parámetros (idCursoDocente o idsCursoDocente) tenga un valor.")
        ElseIf idCursoDocente > 0 And Not idsCursoDocente.Trim = String.Empty Then
            Throw New ArgumentException("Debe establecerse el valor únicamente para un parámetro: idCursoDocente o idsCursoDocente.")
        End If

        'Creando un GestorParámetros para añadir los parámetros correspondientes
        gpParametros = New Recursos.Comun.Datos.GestorParametros()

        If idCursoDocente > 0 Then
            gpParametros.Add("@IdCursoDocente", idCursoDocente)
        Else
            gpParametros.Add("@IdsCursoDocente", idsCursoDocente)
        End If

        'Pasando los identificadores correspondientes a la consulta llamada para recoger los datos de alta
        dtDatosMatriculacion = Comun.Datos.Select("up_fe_CursosDocentes_Select_DatosAltaPlataforma", gpParametros)

        'Actualizando los valores de la barra de progreso, si es que existe
        If Not barraProgreso Is Nothing Then barraProgreso.Maximum = dtDatosMatriculacion.Rows.Count

        'Realizando previamente la conexión con la plataforma
        wsPlataforma.CookieContainer = New System.Net.CookieContainer

        'Si hay docentes entonces se realizará la conexión con la plataforma
        If dtDatosMatriculacion.Rows.Count > 0 Then
            ' Validation happens only when there are rows and a configuration row. Only -1 counts
            ' as validated.
            dtConfig = Comun.Datos.Select("up_fx_Config_Select_ConexionPlataforma")

            If dtConfig.Rows.Count > 0 Then
                'Se intenta validad al usuario el cual se tiene en la Base de datos y que debería estar para poder ingresar.
                'En caso de no poder ser, entonces no se podra realizar la conexión con la plataforma.
                If wsPlataforma.SOAPValidateUser(dtConfig.Rows(0).Item("UsuarioPlataforma"), dtConfig.Rows(0).Item("PasswordPlataforma")) <> -1 Then
                    Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                End If
            End If
        End If

        'Con un bucle se irán recorriendo los distintos docentes pasados por parámetro en el conjunto obtenido de la consulta SQL
        For Each rowMatriculacionDocente As DataRow In dtDatosMatriculacion.Rows
            'Llamada al método para regenerar los nombres de los grupos asociados a dicho curso en caso de que algo se hubiera eliminado
            'ya que se está produciendo el alta/actualización de docentes en la plataforma.
            If GenerarSecuenciaCursosGruposPlataforma(rowMatriculacionDocente.Item("IdCurso")) Then
                ' As for students, a teacher row is counted only when its course groups could be
                ' generated. Rows whose course failed are listed by course code and left out of
                ' both totals.
                intNumRecibidosPlataforma += 1

                'Si intenta ser matriculado un docente que no tiene identificador de plataforma asociado, entonces se avisará de ésto y esos docentes 
                'quedará excluidos de la matriculación.
                If CStr(rowMatriculacionDocente.Item("CadenaInicioAlta")).Trim = String.Empty Then
                    ' An empty CadenaInicioAlta means the course has no platform code. The row
                    ' counts as received but not successful, so the method returns False.
                    If Not strCodigoSinPlataforma.Contains(CStr(rowMatriculacionDocente.Item("Codigo")).Trim) Then
                        strCodigoSinPlataforma += CStr(rowMatriculacionDocente.Item("Codigo")).Trim & vbNewLine
                    End If

                Else
                    idVirtualia = rowMatriculacionDocente.Item("IdDocente")
                    intIdCursoDocente = rowMatriculacionDocente.Item("IdCursoDocente")
                    strUsuario = rowMatriculacionDocente.Item("UsuarioWeb")
                    strContrasena = rowMatriculacionDocente.Item("ClaveWeb")
                    strNombre = rowMatriculacionDocente.Item("NombreDocente")
                    strApellidos = CStr(rowMatriculacionDocente.Item("PrimerApellidoDocente")) & " " & CStr(rowMatriculacionDocente.Item("SegundoApellidoDocente"))
                    strEmail = rowMatriculacionDocente.Item("EmailDocente")
                    dtFechaFinAcceso = Format(CStr(rowMatriculacionDocente.Item("FechaFin")), "Short Date")
                    strCadenaInicioAlta = rowMatriculacionDocente.Item("CadenaInicioAlta")
                    strCadenaFinAlta = rowMatriculacionDocente.Item("CadenaFinAlta")

                    'Recogiendo en este momento la cadena de grupos para insertar al docente. 
                    strCadenaGrupos = Recursos.Comun.Datos.SelectRegistro("up_fe_Cursos_Select_GruposMatriculacionPlataforma", "@IdCurso", CInt(rowMatriculacionDocente.Item("IdCurso"))).Item("CadenaGrupos")

                    'Comprobando si el docente existe ya de por sí en la Base de datos o no.
                    If rowMatriculacionDocente.Item("IdVirtualiaDocente") Is DBNull.Value OrElse CInt(rowMatriculacionDocente.Item("IdVirtualiaDocente")) = 0 Then 'Así, significa que el docente NO existe.
                        'La acción a realizar es el registro del docente en la plataforma
                        Try
                            ' Reached when IdVirtualiaDocente is null or 0. Teachers are
                            ' registered with SOAPAddMgmtTeach, not the student call. A failure
                            ' skips the row before the state update.
                            intIdVirtualiaAlu = wsPlataforma.SOAPAddMgmtTeach(strUsuario, strContrasena, 0, strNombre, strApellidos, strEmail, String.Empty, strCadenaFinAlta)

                        Catch ex As Exception
                            If Err.Number = -2147219647 Then
                                ' This is the same error number that the student registration
                                ' checks. Any other failure is listed as a registration error.
                                If Not strDocentesSinPermisoCurso.Contains(CStr(rowMatriculacionDocente.Item("NombreApellidosDocente")).Trim) Then
                                    strDocentesSinPermisoCurso = strDocentesSinPermisoCurso & CStr(rowMatriculacionDocente.Item("NombreApellidosDocente")).Trim & " --> " & CStr(rowMatriculacionDocente.Item("EmailDocente")).Trim & vbNewLine
                                End If
                            Else
                                If InStr(strDocentesSinPermisoCursoResetear, CStr(rowMatriculacionDocente.Item("NombreApellidosDocente")).Trim) = 0 Then
                                    strDocentesSinPermisoCursoResetear = strDocentesSinPermisoCursoResetear & CStr(rowMatriculacionDocente.Item("NombreApellidosDocente")).Trim & vbNewLine
                                End If
                            End If
                            Continue For
                        End Try

                        'Se actualiza el identificador de la plataforma del docente recién dado de alta.
                        If intIdVirtualiaAlu Then
                            ' Only a non-zero id is stored, here through
                            ' up_fx_Docentes_Update_IdVirtualia. A zero return leaves the teacher
                            ' to be registered again on the next run.
                            Comun.Datos.Execute("up_fx_Docentes_Update_IdVirtualia", "@IdDocente", idVirtualia, "@IdVirtualiaDoc", intIdVirtualiaAlu)
                        End If
                    Else
                        'Almacenando en este instante del proceso el identificador de Virtualia del usuario recogido
                        intIdVirtualiaAlu = rowMatriculacionDocente.Item("IdVirtualiaDocente")

                        'Se matricula al docente en los cursos de la plataforma que le corresponden.
                        Try
                            ' An existing teacher account is joined to the courses with the same
                            ' call used for existing students.
                            wsPlataforma.SOAPJoinUserToCoursesById2(intIdVirtualiaAlu, strCadenaInicioAlta, strCadenaFinAlta, String.Empty)
                        Catch ex As Exception
                            If Err.Number <> 0 Then
                                If Not strDocentesSinMatricularCurso.Contains(CStr(rowMatriculacionDocente.Item("NombreApellidosDocente")).Trim) Then
                                    strDocentesSinMatricularCurso = strDocentesSinMatricularCurso & CStr(rowMatriculacionDocente.Item("NombreApellidosDocente")).Trim & vbNewLine
                                End If
                            End If
                            Continue For
                        End Try
                    End If

                    'Actualizando al usuario que está matriculado.
                    gpParametros = New Recursos.Comun.Datos.GestorParametros()
                    ' The teacher is marked Matriculado in CursosDocentes and counted as a success
                    ' before the groups are added. Group failures are only listed.
                    gpParametros.Add("@IdCursoDocente", intIdCursoDocente)
                    gpParametros.Add("@IdTipoEstadoPlataforma", TiposEstadoPlataforma.Matriculado)
                    Comun.Datos.Execute("up_fe_CursosDocentes_Update_IdTipoEstadoPlataforma", gpParametros)
                    intNumExitosos += 1

                    'Para el docente matriculado se resuelve la cadena en donde se contiene toda la línea de grupos que debe de tener el docente.
                    Dim strCadenaDocentes() As String
                    ' The same "|"-separated group string as for students. Each piece must be
                    ' integer text, and 0 is skipped.
                    strCadenaDocentes = Split(strCadenaGrupos, "|")
                    'Bucle que insertaría poco a poco a los grupos
                    For i = 0 To UBound(strCadenaDocentes)
                        If CInt(strCadenaDocentes(i)) > 0 Then 'Siempre y cuando el docente no esté en el grupo 0
                            'strCadenaDocentes(i) Representan los diferentes grupos y curso/s a los que el docente pasa a pertenecer
                            'intIdVirtualiaAlu Justamente, es el identificador de Virtualia de dicho docente con el que se realizan las manipulaciones
                            Try
                                wsPlataforma.SOAPAddUsersToGroup(strCadenaDocentes(i), intIdVirtualiaAlu)
                                ' This counts group insertions, not teachers.
                                intNumAltasGrupo += 1
                            Catch ex As Exception
                                'Si experimn algún fallo, entonces no se produce a nivel del grupo 
                                If Not strDocentesSinPermisoGrupo.Contains(CStr(rowMatriculacionDocente.Item("NombreApellidosDocente")).Trim) Then
                                    strDocentesSinPermisoGrupo = strDocentesSinPermisoGrupo & CStr(rowMatriculacionDocente.Item("NombreApellidosDocente")).Trim & vbNewLine
                                End If
                            End Try
                        End If
                    Next

                    'Método para que informe a la barra de progreso de que el docente ha sido procesado.
                    If Not barraProgreso Is Nothing Then barraProgreso.Value += 1
                End If
            Else 'No se ha podido generar la secuencia de cursos-grupos para el haber existido un error y por tanto han de excluirse los docentes de estos cursos
                ' Listed by Codigo once for each affected row, without de-duplication.
                strCursosErrorGrupos += CStr(rowMatriculacionDocente.Item("Codigo")) & vbNewLine
            End If
        Next

        'Comprobando si se ha querido mostrar al usuario los resultados obtenidos y los posibles errores o alertas producidos en el proceso
        If mostrarMensajeResumen Then
            'Informando de los posibles errores o alertas durante el proceso
            If Not String.IsNullOrEmpty(strCodigoSinPlataforma & strCursosErrorGrupos & strDocentesSinDateCancel & strDocentesSinStatus & strDocentesSinPermisoCurso & strDocentesSinPermisoCursoResetear & strDocentesSinMatricularCurso & strDocentesSinPermisoGrupo) Then
                strMensaje = "Se han producido las siguientes alertas durante el proceso:" & vbNewLine & vbNewLine
                strMensaje = strMensaje & IIf(String.IsNullOrEmpty(strCodigoSinPlataforma), String.Empty, "- Cursos sin código de plataforma asociado:" & vbNewLine & strCodigoSinPlataforma)
                strMensaje = strMensaje & IIf(String.IsNullOrEmpty(strCursosErrorGrupos), String.Empty, "- Cursos que han dado error al crear los grupos en la plataforma:" & vbNewLine & strCursosErrorGrupos)
                strMensaje = strMensaje & IIf(String.IsNullOrEmpty(strDocentesSinDateCancel), String.Empty, "- Docentes con fecha de cancelación no válida:" & vbNewLine & strDocentesSinDateCancel)
                strMensaje = strMensaje & IIf(String.IsNullOrEmpty(strDocentesSinStatus), String.Empty, "- Docentes sin el estado ""Ok dinamizador"":" & vbNewLine & strDocentesSinStatus)
                strMensaje = strMensaje & IIf(String.IsNullOrEmpty(strDocentesSinPermisoCurso), String.Empty, "- Docentes cuyo correo electrónico ya existe para otro alumno de la plataforma:" & vbNewLine & strDocentesSinPermisoCurso)
                strMensaje = strMensaje & IIf(String.IsNullOrEmpty(strDocentesSinPermisoCursoResetear), String.Empty, "- Docentes que han provocado un error al darlos de alta en la plataforma:" & vbNewLine & strDocentesSinPermisoCursoResetear)
                strMensaje = strMensaje & IIf(String.IsNullOrEmpty(strDocentesSinMatricularCurso), String.Empty, "- Docentes que han provocado un error al matricularlos en el curso en la plataforma:" & vbNewLine & strDocentesSinMatricularCurso)
                strMensaje = strMensaje & IIf(String.IsNullOrEmpty(strDocentesSinPermisoGrupo), String.Empty, "- Docentes que han provocado un error al introducirlos en el grupo en la plataforma:" & vbNewLine & strDocentesSinPermisoGrupo)

                MsgBox(strMensaje, MsgBoxStyle.Information, "Informe de alertas")
            End If

            'Mostando los resultados obtenidos a modo de resumen final
            intNumBajas = intNumRecibidosPlataforma - intNumExitosos
            ' intNumBajas is received minus successful. For example, 2 received and 1 successful
            ' gives 1 not done.
            strMensaje = "Resumen de las operaciones realizadas:" & vbNewLine & vbNewLine
            strMensaje = strMensaje & IIf(intNumRecibidosPlataforma = 0, "Ninguna", intNumRecibidosPlataforma) & IIf(intNumRecibidosPlataforma <= 1, " matriculación procesada.", " matriculaciones procesadas.") & vbNewLine
            strMensaje = strMensaje & IIf(intNumExitosos = 0, "Ninguna", intNumExitosos) & IIf(intNumExitosos <= 1, " matriculación realizada con éxito.", " matriculaciones realizadas con éxito.") & vbNewLine
            strMensaje = strMensaje & IIf(intNumBajas = 0, "Ninguna", intNumBajas) & IIf(intNumBajas <= 1, " matriculación no realizada.", " matriculaciones no realizadas.") & vbNewLine
            strMensaje = strMensaje & IIf(intNumAltasGrupo = 0, "Ningún", intNumAltasGrupo) & IIf(intNumAltasGrupo <= 1, " alta de docentes en grupos.", " altas de docentes en grupos.")

            MsgBox(strMensaje, MsgBoxStyle.Information, "Informe de resultados")
        End If

        'Desconectando el WSPlataforma para cerrar la conexión en la sesión.
        wsPlataforma.SOAPLogOutUser()
        wsPlataforma.Dispose()

        ' True when every counted teacher row succeeded, and also when there were no rows.
        Return intNumRecibidosPlataforma = intNumExitosos
    End Function

    ''' <summary>
    ''' Da de alta un docente en la plataforma a través de su IdCurso e IdDocente insertándolo en uno o varios grupos de ésta.
    ''' </summary>
    ''' <param name="idCursoDocente">Id de "Docente-curso" que va a ser activado en la plataforma.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Public Shared Function AltaDocentePlataforma(ByVal idCursoDocente As Integer) As Boolean
        ' Single teacher with the summary shown.
        Return AltaDocentePlataforma(idCursoDocente, String.Empty, True, Nothing)
    End Function

    ''' <summary>
    ''' Da de alta un docente en la plataforma a través de su IdCurso e IdDocente insertándolo en uno o varios grupos de ésta.
    ''' En caso de cambiar a True el segundo parámetro sí se informará del resultado y de las posibles alertas por pantalla.
    ''' </summary>
    ''' <param name="idCursoDocente">Id de "Docente-curso" que va a ser activado en la plataforma.</param>
    ''' <param name="mostrarMensajeResumen">Permite que se puedan ver los resultados y las alertas por pantalla.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Public Shared Function AltaDocentePlataforma(ByVal idCursoDocente As Integer, ByVal mostrarMensajeResumen As Boolean) As Boolean
        Return AltaDocentePlataforma(idCursoDocente, String.Empty, mostrarMensajeResumen, Nothing)
    End Function

    ''' <summary>
    ''' Da de alta un docente en la plataforma a través de su IdCurso e IdDocente insertándolo en uno o varios grupos de ésta. 
    ''' Permite reflejar el avance del proceso en una barra de progreso del formulario; si no se pasa ninguna, se ignora.
    ''' </summary>
    ''' <param name="idCursoDocente">Id de "Docente-curso" que va a ser activado en la plataforma.</param>
    ''' <param name="mostrarMensajeResumen">Permite que se puedan ver los resultados y las alertas por pantalla.</param>
    ''' <param name="barraProgreso">Ninguno / Barra de progreso en la que se reflejará el avance del proceso.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Public Shared Function AltaDocentePlataforma(ByVal idCursoDocente As Integer, ByVal mostrarMensajeResumen As Boolean, _
                                                  ByRef barraProgreso As ProgressBar) As Boolean
        Return AltaDocentePlataforma(idCursoDocente, String.Empty, mostrarMensajeResumen, barraProgreso)
    End Function

    ''' <summary>
    ''' Da opción a activar al menos a un docente en la plataforma por su identificador en la tabla de cruce "CursosDocentes".
    ''' </summary>
    ''' <param name="idsCursoDocente">Id/s del registro/s de la tabla "CursosDocentes" a activar en Moodle. Indicar los valores en forma de array separado por punto y coma.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Public Shared Function AltaDocentePlataforma(ByVal idsCursoDocente As String) As Boolean
        ' Teacher list with 0 for the single id.
        Return AltaDocentePlataforma(0, idsCursoDocente, True, Nothing)
    End Function

    ''' <summary>
    ''' Da opción a activar al menos a un docente en la plataforma por su identificador en la tabla de cruce "CursosDocentes".
    ''' En caso de cambiar a True el segundo parámetro sí se informará del resultado y de las posibles alertas por pantalla.
    ''' </summary>
    ''' <param name="idsCursoDocente">Id/s del registro/s de la tabla "CursosDocentes" a activar en Moodle. Indicar los valores en forma de array separado por punto y coma.</param>
    ''' <param name="mostrarMensajeResumen">Permite que se puedan ver los resultados y las alertas por pantalla.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Public Shared Function AltaDocentePlataforma(ByVal idsCursoDocente As String, ByVal mostrarMensajeResumen As Boolean) As Boolean
        Return AltaDocentePlataforma(0, idsCursoDocente, mostrarMensajeResumen, Nothing)
    End Function

    ''' <summary>
    ''' Da opción a activar al menos a un docente en la plataforma por su identificador en la tabla de cruce "CursosDocentes".
    ''' Permite reflejar el avance del proceso en una barra de progreso del formulario; si no se pasa ninguna, se ignora.
    ''' </summary>
    ''' <param name="idsCursoDocente">Id/s del registro/s de la tabla "CursosDocentes" a activar en Moodle. Indicar los valores en forma de array separado por punto y coma.</param>
    ''' <param name="mostrarMensajeResumen">Permite que se puedan ver los resultados y las alertas por pantalla.</param>
    ''' <param name="barraProgreso">Ninguno / Barra de progreso en la que se reflejará el avance del proceso.</param>
    ''' <returns>Devuelve un boolean si se ha realizado el proceso de manera satisfactoria.</returns>
    Public Shared Function AltaDocentePlataforma(ByVal idsCursoDocente As String, ByVal mostrarMensajeResumen As Boolean, _
                                                ByRef barraProgreso As ProgressBar) As Boolean
        Return AltaDocentePlataforma(0, idsCursoDocente, mostrarMensajeResumen, barraProgreso)
    End Function

    ' FINAL PROCESO DE MATRICULACION DE DOCENTES

    ''' <summary>
    ''' Método que realiza una modificación de los datos de un usuario de la plataforma Moodle. Dichos datos son el usuario, nombre, apellidos, email y fecha de fin.
    ''' </summary>
    ''' <param name="idVirtualiaAlumno">Identificador del alumno, el cual se recoge de la plataforma Moodle.</param>
    ''' <param name="usuario">Identificador de acceso a la plataforma.</param>
    ''' <param name="nombre">Nombre del alumno.</param>
    ''' <param name="apellidos">Apellidos del alumno. En forma de cadena.</param>
    ''' <param name="email">Dirección de correo electrónico.</param>
    ''' <param name="fechaFinAcceso">Fecha de fin de acceso a la plataforma.</param>
    ''' <returns>Variable booleana para estudiar el resultado del proceso.</returns>
    ''' <remarks>El parámetro fechaFinAcceso ha de estar con una expresión vacía en caso de no querer ser modificado, es decir ha de estar con una expresión "").</remarks>
    Public Overloads Shared Function ModificarDatosAlumnosPlataforma(ByVal idVirtualiaAlumno As Integer, ByVal usuario As String, ByVal nombre As String, _
                                                ByVal apellidos As String, ByVal email As String, ByVal fechaFinAcceso As String) As Boolean
        Dim wsPlataforma As New BrataFen.PlataformaSelf.SelfUsersMgmt
        Dim dtConfig As DataTable

        ' Opens its own session, edits one platform user and logs out. SOAP faults are shown to
        ' the user; other errors are only logged and turn into False.
        Try
            wsPlataforma.CookieContainer = New System.Net.CookieContainer

            dtConfig = Comun.Datos.Select("up_fx_Config_Select_ConexionPlataforma")

            If dtConfig.Rows.Count > 0 Then
                If wsPlataforma.SOAPValidateUser(dtConfig.Rows(0).Item("UsuarioPlataforma"), dtConfig.Rows(0).Item("PasswordPlataforma")) <> -1 Then
                    Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                End If
            End If

            ' An empty fechaFinAcceso leaves the current end date unchanged, as the remarks state.
            ' The last two arguments are always empty here.
            wsPlataforma.SOAPEditStudentByUserId(idVirtualiaAlumno, usuario, nombre, apellidos, email, fechaFinAcceso, String.Empty, String.Empty)

            'Desconectando el WSPlataforma para cerrar la conexión en la sesión.
            wsPlataforma.SOAPLogOutUser()
            wsPlataforma.Dispose()

            Return True
        Catch ex As Web.Services.Protocols.SoapException
            MsgBox("Se ha producido un error en el servicio web." & vbNewLine & ControlErroresPlataforma(ex), MsgBoxStyle.Exclamation, "Error")
            Return False
        Catch ex As Exception
            Recursos.Comun.ControlErrores.LogModulo(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Método que realiza una modificación de los datos de un usuario de la plataforma Moodle sin modificar la fecha de fin.
    ''' </summary>
    ''' <param name="idVirtualiaAlumno">Identificador del alumno, el cual se recoge de la plataforma Moodle.</param>
    ''' <param name="usuario">Identificador de acceso a la plataforma.</param>
    ''' <param name="nombre">Nombre del alumno.</param>
    ''' <param name="apellidos">Apellidos del alumno. En forma de cadena.</param>
    ''' <param name="email">Dirección de correo electrónico.</param>
    ''' <returns>Variable booleana para estudiar el resultado del proceso.</returns>
    Public Overloads Shared Function ModificarDatosAlumnosPlataforma(ByVal idVirtualiaAlumno As Integer, ByVal usuario As String, ByVal nombre As String, _
                                                ByVal apellidos As String, ByVal email As String) As Boolean
        ' Passes an empty date so the platform end date is kept.
        Return ModificarDatosAlumnosPlataforma(idVirtualiaAlumno, usuario, nombre, apellidos, email, String.Empty)
    End Function

    ''' <summary>
    ''' Marks a course-student row as dropped without touching the platform. It returns False when
    ''' the row does not exist or is currently enrolled on the platform.
    ''' </summary>
    Public Shared Function BajaAlumno(ByVal iIdCursoAlumno As Integer) As Boolean
        Dim dtCursoAlumno As DataTable

        dtCursoAlumno = Comun.Datos.Select("up_fe_CursosAlumnos_Select", "@IdCursoAlumno", iIdCursoAlumno)

        ' A missing CursosAlumnos row gives False without any update.
        If dtCursoAlumno.Rows.Count = 0 Then
            Return False
        End If

        ' A student currently Matriculado on the platform is refused with False, and must go
        ' through DesmatriculaAlumnosPlataforma, which removes them from the platform. A null
        ' state reads as 0 and is allowed.
        If CInt(Recursos.Comun.Datos.IsNull(dtCursoAlumno.Rows(0).Item("IdTipoEstadoPlataforma"), 0)) = TiposEstadoPlataforma.Matriculado Then
            Return False
        End If

        ' This only updates the database; no platform call is made. The state becomes Baja and
        ' NoPresentado, unlike platform removal, which uses NoFinalizado.
        Comun.Datos.Execute("up_fe_CursosAlumnos_Update_IdTipoEstadoPlataforma", "@IdCursoAlumno", iIdCursoAlumno, "@IdTipoEstadoPlataforma", TiposEstadoPlataforma.Baja)
        Comun.Datos.Execute("up_fe_CursosAlumnos_Update_IdTipoEstadoAlumno", "@IdCursoAlumno", iIdCursoAlumno, "@IdTipoEstadoAlumno", TiposEstadoAlumno.NoPresentado)

        Return True

    End Function

    ''' <summary>
    ''' Devuelve un mensaje en cadena con el error producido en la plataforma, identificando el código de error que devuelve ésta y asociándole un mensaje en cadena.
    ''' </summary>
    ''' <param name="Excepcion">Variable con los atributos y datos de la excepción.</param>
    ''' <returns>Cadena con el mensaje del error producido.</returns>
    Private Shared Function ControlErroresPlataforma(ByRef Excepcion As Web.Services.Protocols.SoapException) As String
        Dim lngNumero As Long
        Dim strMensaje As String = String.Empty

        ' The fault code name is read as a number and -2.147221504E+09 is subtracted, which adds
        ' 2147221504. For example, a code name of -2147219654 gives 1850, and -2147219647 gives
        ' 1857, the case for an e-mail that already belongs to another user. The name must be
        ' numeric text or the conversion throws. The Double result is stored in a Long, so the
        ' Case values below are compared as whole numbers.
        lngNumero = Excepcion.Code.Name - -2.147221504E+09
        Select Case lngNumero
            Case 1950
                strMensaje = "Excepción de autenticación. No está autenticado para poder usar esta función."
            Case 1850
                strMensaje = "Excepción de autorización. No tiene permisos para realizar la operación solicitada."
            Case 1855
                strMensaje = "No se han introducido todos los parámetros obligatorios."
            Case 1856
                strMensaje = "El usuario que intenta modificar no existe en la base de datos."
            Case 1857
                strMensaje = "El correo electrónico introducido pertenece ya a otro usuario."
            Case 1862
                strMensaje = "El correo electrónico introducido no es válido."
            ' Codes without a case of their own show the raw code name followed by the exception
            ' message, so the platform's text still reaches the user.
            Case Else
                strMensaje = Excepcion.Code.Name & " " & Excepcion.Message
        End Select

        Return strMensaje
    End Function

    ''' <summary>
    ''' Reads one platform user by platform id in a session of its own and returns the parsed "row"
    ''' table.
    ''' </summary>
    Public Shared Function CogeDatosAlumnoPlataforma(ByVal idAlumnoPlataforma As Integer) As DataTable
        Dim wsPlataforma As New BrataFen.PlataformaSelf.SelfUsersMgmt()
        Dim ds As New DataSet
        Dim dtConfig As DataTable
        Dim blnConecto As Boolean
        Dim strResultado As String

        wsPlataforma.CookieContainer = New System.Net.CookieContainer

        dtConfig = Comun.Datos.Select("up_fx_Config_Select_ConexionPlataforma")

        ' blnConecto is set only when validation succeeds. Without a configuration row the lookup
        ' runs without validation, and no logout is sent afterwards.
        If dtConfig.Rows.Count > 0 Then
            If wsPlataforma.SOAPValidateUser(dtConfig.Rows(0).Item("UsuarioPlataforma"), dtConfig.Rows(0).Item("PasswordPlataforma")) <> -1 Then
                Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
            Else
                blnConecto = True
            End If
        End If

        strResultado = wsPlataforma.SOAPGetUserByUserId(idAlumnoPlataforma)

        ' An empty reply returns Nothing rather than an empty table, so callers must test for
        ' Nothing before reading rows.
        If strResultado = String.Empty Then
            dtConfig = Nothing
        Else
            Dim sr As IO.StringReader = New IO.StringReader(strResultado)
            Dim xrsResultado As New XmlReaderSettings()
            ' DTDs in the reply are skipped and the resolver is removed, so no external resource
            ' is fetched while parsing.
            xrsResultado.DtdProcessing = DtdProcessing.Ignore
            xrsResultado.XmlResolver = Nothing
            ' With InferSchema the columns come from the reply itself and are typed as strings,
            ' for example DateCancel as text.
            ds.ReadXml(XmlReader.Create(sr, xrsResultado), System.Data.XmlReadMode.InferSchema)
            ' Tables("row") gives Nothing when the reply has no "row" element.
            dtConfig = ds.Tables("row")
        End If

        If blnConecto = True Then wsPlataforma.SOAPLogOutUser()

        ' The proxy is released but not disposed here, unlike the other platform methods.
        wsPlataforma = Nothing

        Return dtConfig
    End Function

    Public Shared Function CambiarCredencialesAccesoAlumnoPlataforma(ByVal IdAlumno As Long, ByVal IdCursoAlumno As Long) As Boolean
        Dim blnRealizadoOK As Boolean
        Dim blnConectado As Boolean
        Dim intIdVirtualia As Integer
        Dim blnLeidoVirtualia As Boolean, blnCambiadoVirtualia As Boolean, blnCambiadoPlataforma As Boolean
        Dim wsPlataforma As New BrataFen.PlataformaSelf.SelfUsersMgmt()
        Dim dtConfig As DataTable, dtDatosPlataforma As DataTable
        Dim strNIF As String, strClave As String, strClaveNueva As String, strNombre As String, strApellidos As String, strEmail As String, strNIF_old As String, strClave_old As String, strFechaBaja As String
        strNIF = String.Empty
        strClave = String.Empty
        strClaveNueva = String.Empty
        strNombre = String.Empty
        strApellidos = String.Empty
        strEmail = String.Empty
        strNIF_old = String.Empty
        intIdVirtualia = 0
        strClave_old = String.Empty
        strFechaBaja = String.Empty
        Dim rowVirtualia As DataRow
        Dim gpParametros As Recursos.Comun.Datos.GestorParametros

        Try
            blnRealizadoOK = False
            blnLeidoVirtualia = False

            blnCambiadoVirtualia = False
            blnCambiadoPlataforma = False

            'Primer paso: Cogemos la información del alumno en Virtualia
            rowVirtualia = Comun.Datos.SelectRegistro("up_fx_Alumnos_Select", "@IdAlumno", IdAlumno)

            If Not rowVirtualia Is Nothing Then
                blnLeidoVirtualia = True
                strNIF_old = rowVirtualia.Item("NIF")
                strNombre = rowVirtualia.Item("Nombre")
                strApellidos = CStr(rowVirtualia.Item("Apellidos")) & " " & CStr(Recursos.Comun.Datos.IsNullOrNothing(rowVirtualia.Item("Apellidos2"), ""))
                ' IdVirtualiaAlu is read straight into an Integer. A value of 0 is taken as "no
                ' platform account" by the test below.
                intIdVirtualia = rowVirtualia.Item("IdVirtualiaAlu")
                strEmail = Recursos.Comun.Datos.IsNullOrNothing(rowVirtualia.Item("Email"), "")

                ' strClave_old holds UsuarioWeb and strClave holds ClaveWeb as they were before
                ' any change. The Catch writes both back if the database was changed but the
                ' platform was not.
                strClave_old = rowVirtualia.Item("UsuarioWeb")
                strClave = rowVirtualia.Item("ClaveWeb")
            End If

            ' Students without a row or without a platform id (0) are left untouched and the
            ' method returns True.
            If blnLeidoVirtualia And intIdVirtualia > 0 Then
                ' Credentials are changed only when the stored UsuarioWeb differs from the NIF.
                ' When they already match, nothing is touched and the method returns True.
                If strNIF_old <> strClave_old Then
                    ' Regenerates the access data in the database with @IdRol 8, then reads the
                    ' student again to get the new UsuarioWeb and ClaveWeb.
                    Comun.Datos.Execute("up_UsuariosWeb_Generar_Cambiar_DatosAcceso", "@IdRol", 8, "@IdUsuario", IdAlumno)

                    rowVirtualia = Nothing

                    rowVirtualia = Comun.Datos.SelectRegistro("up_fx_Alumnos_Select", "@IdAlumno", IdAlumno)

                    If Not rowVirtualia Is Nothing Then
                        strNIF = rowVirtualia.Item("UsuarioWeb")
                        strClaveNueva = rowVirtualia.Item("ClaveWeb")
                    End If

                    ' The platform is updated only when the regenerated UsuarioWeb equals the NIF
                    ' read before. Otherwise no platform call is made and the method still returns
                    ' True.
                    If strNIF = strNIF_old Then
                        ' From here on the database counts as changed. The flag lets the Catch
                        ' restore the old user name and password if the platform step fails.
                        blnCambiadoVirtualia = True

                        wsPlataforma.CookieContainer = New System.Net.CookieContainer

                        dtConfig = Comun.Datos.Select("up_fx_Config_Select_ConexionPlataforma")

                        If dtConfig.Rows.Count > 0 Then
                            If wsPlataforma.SOAPValidateUser(dtConfig.Rows(0).Item("UsuarioPlataforma"), dtConfig.Rows(0).Item("PasswordPlataforma")) <> -1 Then
                                Throw New Exception("No se ha validado el acceso a la plataforma. El nombre de usuario o la contraseña son incorrectos.")
                            Else
                                blnConectado = True
                            End If
                        End If

                        ' The platform update runs only after a successful validation. Without a
                        ' configuration row there is no session and this block is skipped.
                        If blnConectado = True Then
                            ' CogeDatosAlumnoPlataforma opens and closes a session of its own. Its
                            ' logout does not end the session held by wsPlataforma here.
                            dtDatosPlataforma = CogeDatosAlumnoPlataforma(intIdVirtualia)
                            If Not dtDatosPlataforma Is Nothing Then
                                If dtDatosPlataforma.Rows.Count > 0 Then
                                    ' The current DateCancel is sent back in the edit, so the
                                    ' platform end date stays as it was. It stays empty if the
                                    ' student could not be read from the platform.
                                    strFechaBaja = dtDatosPlataforma.Rows(0).Item("DateCancel")
                                End If
                            End If

                            ' The user name is changed to the NIF first, then the password.
                            ' blnCambiadoPlataforma is set only after both calls return.
                            wsPlataforma.SOAPEditStudentByUserId(intIdVirtualia, strNIF, strNombre, strApellidos, strEmail, strFechaBaja, "", "")
                            wsPlataforma.SOAPChangeUserPWDById(intIdVirtualia, strClaveNueva)
                            blnCambiadoPlataforma = True

                            ' The notice is sent only after both platform calls succeeded.
                            Comun.Datos.Execute("up_EnvioAvisoPorEvento", "@IdAviso", 89, "@IdAuxiliar2", IdCursoAlumno)
                        End If
                    End If
                    blnRealizadoOK = True
                Else
                    blnRealizadoOK = True
                End If
            Else
                blnRealizadoOK = True
            End If

            ' Logout only happens when validation succeeded. Dispose runs in every path that
            ' reaches this point.
            If blnConectado Then
                wsPlataforma.SOAPLogOutUser()
            End If
            wsPlataforma.Dispose()

            blnConectado = False
        Catch ex As Exception
            ' Rollback happens only when the database was changed and the platform was not. It
            ' restores the values read at the start through
            ' up_fx_Alumnos_Update_UsuarioWebClaveWeb.
            If blnCambiadoVirtualia And Not blnCambiadoPlataforma Then
                'Si ha podido cambiar el NIF en Virtualia pero no en la plataforma...debemos poder dar marcha atrás...
                gpParametros = New Recursos.Comun.Datos.GestorParametros()
                gpParametros.Add("@IdAlumno", IdAlumno)
                gpParametros.Add("@UsuarioWeb", strClave_old)
                gpParametros.Add("@ClaveWeb", strClave)
                Comun.Datos.Execute("up_fx_Alumnos_Update_UsuarioWebClaveWeb", gpParametros)
            End If
            If blnConectado Then
                wsPlataforma.SOAPLogOutUser()
                wsPlataforma.Dispose()
            End If
            ' Any exception ends in False. The enrolment caller only lists the student; it does
            ' not undo the enrolment.
            blnRealizadoOK = False
        End Try

        Return blnRealizadoOK
    End Function

End Class
End Namespace
