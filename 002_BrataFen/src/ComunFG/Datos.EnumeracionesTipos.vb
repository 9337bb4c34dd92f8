' Declares the named integer codes that the rest of the Datos class uses instead of bare numbers,
' grouped into one enumeration per kind of code. Every member has an explicit value, and the
' values are neither contiguous nor unique across enumerations, so the same number can mean
' different things in different enumerations. Because Option Strict is on, an Integer read from
' storage must be converted explicitly, for example with CType, before it can be used as one of
' these types. That conversion accepts any integer, so Enum.IsDefined is the way to check that a
' value matches a declared member.
Option Strict On
Option Explicit On

Namespace ComunFG

Partial Public Class Datos

    ''' <summary>
    ''' Values are category keys with gaps (5, 6, 8, 31 to 38 and others are absent), so they cannot
    ''' be iterated as a range; a cast of 5 produces an unnamed value whose ToString is just "5".
    ''' </summary>
    Public Enum TipoDefinicion
        TipoCosteContenidosElearning = 1
        TipoAplicacionCosteContenidosElearning = 2
        TipoPregunta = 3
        DocumentoIdentificacion = 4
        TipoPlanFTFE = 7
        GestionStockMaterial = 9
        TipoPropiedad = 10
        TablaBaseDatos = 11
        Estudios = 12
        Categoria = 13
        TipoContratoTrabajo = 14
        TablaColectivosSituacionesEspeciales = 15
        Actividad = 16
        Plantilla = 17
        NaturalezaJuridica = 18
        TipoSorteo = 19
        TipoAsignacionCursosAcciones = 20
        TipoJornada = 21
        PrioridadCompetencia = 22
        ServicioCambio = 23
        CursoRegalo = 24
        TipoEnvioDiplomaAlumnos = 25
        TrabajadorCuentaAjena = 26
        TrabajadorCuentaPropia = 27
        CustodiaPlan = 28
        EstadoFinalPlanFormativo = 29
        CertificacionCurso = 30
        TiposCentroSepe = 39
        FamiliasProyectosCentros = 47
        EstadosNotarias = 48
        TipoComunicacionSepe = 51
        EstadosAlumnoEnPnlInterno = 55
        AccionesAlumnoEnPnl = 56
        EstadosAlumnoEnPnl = 57
        MotivosCancelacion = 58
        MotivosExclusion = 59
        ConfirmadoVinculosConcretos = 65
        TipoContenidoPlanificacionesConvocatorias = 67
        TipoExamenPlanificacionesConvocatorias = 68
        TipoPlantillaPlanificacion = 69
        TiposContratos = 70
        CategoriaProfesional = 71
        AreaFuncional = 72
        GrupoCotizacion = 73
        TiposParticipantes = 74
        TiposDestinatarios = 75
        TiposSistemaComputo = 76
        TiposTrabajoAdicional = 77
        TiposAmbitoConvocatoria = 78
        TiposColectivosPrioritarios = 79
        TiposServicioPlanes = 80
        TiposProcedimientosPlanes = 81
        TipoReformulacion = 82
        MotivosAlumnosExentosContenidos = 83
        TipoComplementoFormativoPlanificacionesConvocatorias = 84
        TipoParcial = 85
        EstadosConvocatoriaCurso = 86
        PlantillaEmpresa = 87
        MedioConocimientoAAFF = 88
        RazonesOptarModalidadOnline = 89
        ValoracionGeneralModalidad = 90
        TiposPublicidad = 91
        TiposComunicacion = 92
        TiposCargo = 93
        TiposSituacion = 94
        TiposPortal = 95
        TiposEmail = 96
        ClasificacionClientes = 97
        EstadosComunicacionesOficciales = 98
        TamañoCliente = 99
        ClienteCentralDelegacion = 100
        TipoFormaJuridica = 101
        ControlCambiosPreinscripciones = 102
        TipoContratoDocentePNL = 103
        TipoLaboralDocentePNL = 104
        TipoEstadoContratoDocentePNL = 105
        Titularidad = 106
        TipoAccesoPropuestasComerciales = 109
        TipoViaSeleccionNoPermitida = 110
        TipoMaterial = 111
        TiposNumeroExamenes = 113
        TiposDeVehiculo = 118
        OrigenDelAlumno = 119
        ComoNosHaConocido = 120
        NivelConocimientosInformatica = 121
        ExperienciaMinimaOfertas = 122
        TiposDeContratoAgenciasColocacion = 123
        EstadosDeTitulacionesAgenciasColocacion = 124
        AreasCursosAgenciasColocacion = 125
        CarnetsProfesionalesAgenciasColocacion = 126
        TiposImparticion = 155
        TipoAltaCandidato = 158
        TipoEntidad = 160
        TipoTitularidad = 161
        CategoríaTitulacion = 162
        TiposInstrumentosEvaluacionEspecialidadesSepe = 163
        TiposEstadoClienteProducto = 178
        TiposEntidadesVentasCruzadas = 185
        EstadoVentaCruzada = 186
    End Enum

    ''' <summary>
    ''' This is the only enumeration here with a zero member, so an uninitialised field of this type
    ''' already reads as Ninguna rather than as an undefined value.
    ''' </summary>
    Public Enum TipoSecuenciaCursosGruposPlataforma
        Ninguna = 0
        Completa = 1
        Incompleta = 2
    End Enum

    ''' <summary>
    ''' Codes jump from 326 to 600, so code that compares these numerically with less-than or
    ''' greater-than gets declaration order only by coincidence of the chosen values.
    ''' </summary>
    Public Enum TipoEspecialidad
        Especialidad = 307
        Modulo = 308
        UnidadFormativa = 326
        UnidadTrabajo = 600
        Cualificacion = 601
    End Enum

    ''' <summary>
    ''' Each member name pairs two roles separated by an underscore, and the same role combination
    ''' is never repeated under another number.
    ''' </summary>
    Public Enum TiposEncuestaAsociadoA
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
        AlumnoSydeza_AlumnoSydeza = 11
        DocenteSydeza_AlumnoSydeza = 12
        DocenteSydeza_DocenteSydeza = 13
        Alumno_Docente = 14
        AlumnoSydeza_DocenteSydeza = 15
    End Enum

    ''' <summary>
    ''' With no zero member, a newly declared variable of this type holds 0, which matches none of
    ''' the three names until it is assigned.
    ''' </summary>
    Public Enum TiposPropietariosAula
        Censos = 1
        SolicitantesCentrosTrabajo = 2
        LugaresImparticion = 3
    End Enum


    ''' <summary>
    ''' Names overlap with TiposPropietariosPersonasContacto but numbers differ (Censos is 10 here
    ''' and 4 there), so moving a value between the two enumerations has to go by name, not by
    ''' casting the integer.
    ''' </summary>
    Public Enum TiposPropietariosContactos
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
        InspeccionesOficiales = 24
    End Enum

    ''' <summary>
    ''' Numbering runs 1 to 14 without gaps, unlike most enumerations in this file.
    ''' </summary>
    Public Enum TiposPropietariosPersonasContacto
        EmpresaPnl = 1
        CentrosTrabajo = 2
        LugarRealizacionPnl = 3
        Censos = 4
        Clientes = 5
        Colaborador = 6
        ClientesProductos = 7
        SydezaConsultores = 8
        EmpresasAgenciasColocacion = 9
        Campañas = 10
        CampañasIntegrantes = 11
        VinculosConcretos = 12
        ContratosAlquilerAulas = 13
        InspeccionesOficiales = 14
    End Enum

    Public Enum TiposPropietariosAvisos
        ProyectosCentros = 1
        ComunicacionesSepe = 2
        PreinscripcionesEnvioMail = 3
        CentrosSepe = 4
        ProyectosCentrosAlta = 5
    End Enum

    ''' <summary>
    ''' Values 5 and 8 to 11 are skipped, so CType(5, TiposPlanes) succeeds at run time yet
    ''' Enum.IsDefined returns False for it.
    ''' </summary>
    Public Enum TiposPlanes
        Oferta = 1
        Demanda = 2
        FormacionPrivada = 3
        Forintel = 4
        FSE = 6
        PCS = 7
        AFCAP = 12
    End Enum

    ''' <summary>
    ''' Members mix low codes (25 to 28) with much higher ones (182, 643 onward), so ordering by
    ''' value does not group them by the suffixes in their names.
    ''' </summary>
    Public Enum TiposPlanesFTFE
        IntersectorialGeneral = 25
        IntersectorialEconomiaSocial = 26
        IntersectorialTrabajadoresAutonomos = 27
        Sectorial = 28
        VinculadoCertificacionProfesional = 182
        Tipo_4_1 = 643
        Tipo_4_2 = 644
        Tipo_4_3 = 645
        Tipo_4_1_2015 = 1089
        Tipo_4_2_2015 = 1090
        Tipo_4_3_2015 = 1091
        Tipo_4_4_Idioma_2015 = 1092
        Tipo_4_5_TIC_2015 = 1093
        GarantiaNoCertificado = 1094
        GarantiaCertificado = 1095
    End Enum

    ''' <summary>
    ''' Tic and Idiomas (646, 647) follow directly after Tipo_4_3 (645) in the numbering of
    ''' TiposPlanesFTFE but live in a separate enumeration, so a variable of one type cannot hold
    ''' the other without an explicit conversion.
    ''' </summary>
    Public Enum TiposPlanesFTFETipo_4_3
        Tic = 646
        Idiomas = 647
    End Enum

    Public Enum TiposPlantillasPlanificaciones
        Diaria = 329
        Semanal = 330
    End Enum

    Public Enum TiposConfirmadoVinculosConcretos
        Si = 312
        No = 313
        Pendiente = 314
    End Enum

    ''' <summary>
    ''' Declaration order differs from numeric order: Preinscripcion is 527 but Accion is 524, so
    ''' sorting by value puts Accion first.
    ''' </summary>
    Public Enum TiposPreinscripcionControlCambio
        Preinscripcion = 527
        Accion = 524
        Curso = 525
        Matriculacion = 526
    End Enum

    Public Enum TiposPropietariosIncidencias
        Personal_Realizador = 1
        ContratosDocentesPNL = 2
        Personal_Resolutor = 3
        AlumnosTelrivel = 4
    End Enum

    Public Enum TiposContenidosPlanificaciones
        ModuloFormativo = 321
        UnidadDidactica = 322
        ModuloTransversal = 420
        Certificado = 426
    End Enum

    ''' <summary>
    ''' AccionesFormativas and Acciones share the value 1, so they compare equal and converting 1
    ''' back to a name may yield either of them.
    ''' </summary>
    Public Enum TiposPropietariosPlanificaciones
        AccionesFormativas = 1
        Acciones = AccionesFormativas
        AccionesForcem = 2
        ProyectosCentrosLineas = 3
        OtrosCursos = 4
        CursosTeoricos = 5
        PlantillasAccionPlanificacionConFechas = 6
        PlantillasAccionPlanificacionSinFechas = 7
    End Enum

    Public Enum TiposPropietariosVencimientos
        ContratosAlquilerAulas = 1
    End Enum

    Public Enum TiposPropietariosContenidosPlanificacion
        Especialidades = 1
        ModulosTransversales = 2
        UnidadesDidacticas = 3
        ModulosFormativos = 4
    End Enum

    ''' <summary>
    ''' Only three states are named; any other stored code converts without error but matches none
    ''' of them.
    ''' </summary>
    Public Enum TiposEstadoConvocatoriaCurso
        Borrador = 423
        Cancelada = 424
        Bloqueada = 425
    End Enum

    Public Enum TiposEstadoConvenioEmpresaPNL
        PendienteNegociacion = 245
        PorEnviar = 246
        Enviado = 247
        Firmado = 248
        Alegacion = 249
    End Enum

    ''' <summary>
    ''' Shares Preasignado, Asignado and Definitivo with TiposEstadoAlumnoEnPnlInterno but with
    ''' different codes (272 here, 262 there), so the two are not interchangeable by integer.
    ''' </summary>
    Public Enum TiposEstadoAlumnoEnPnl
        Preasignado = 272
        Asignado = 273
        Definitivo = 274
    End Enum

    Public Enum TiposAccionAlumnoEnPnl
        RenunciaAEsta = 269
        RenunciaATodas = 270
        Descartar = 271
    End Enum

    ''' <summary>
    ''' Combines states and the renounce or discard actions of TiposAccionAlumnoEnPnl into one
    ''' sequence from 262 to 267, again with codes distinct from that enumeration's 269 to 271.
    ''' </summary>
    Public Enum TiposEstadoAlumnoEnPnlInterno
        Preasignado = 262
        Asignado = 263
        Descartado = 264
        RenunciaAEsta = 265
        RenunciaATodas = 266
        Definitivo = 267
    End Enum

    ''' <summary>
    ''' Values run 240 to 243 and then jump to 455 to 457, so a range check from Inicio to
    ''' BajaDurante excludes the last three members.
    ''' </summary>
    Public Enum TiposComunicacionSepe
        Inicio = 240
        Fin = 241
        AltaDurante = 242
        BajaDurante = 243
        SeleccionSepe = 455
        SeleccionInterna = 456
        ResultadoSeleccion = 457
    End Enum

    Public Enum TiposPreguntasEncuestas
        ConValores = 6
        ConValoresYTexto = 7
        SoloTexto = 8
    End Enum

    Public Enum TiposPermisosPersonalPropuestasComerciales
        AccesoATodas = 551
        AccesoAPropias = 552
        AccesoALasDePersonalEspecificado = 553
    End Enum

    Public Enum TiposContratoDocentePNL
        Laboral = 528
        Mercantil = 529
    End Enum

    Public Enum TiposLaboralDocentePNL
        Plantilla = 530
        Estructura = 531
        Nueva = 532
    End Enum

    Public Enum TiposHomologacionSepeCentrosEspecialidades
        Acreditacion = 904
        AcreditacionProvisional = 905
        Inscripcion = 906
        ''' <summary>
        ''' AnexoVIII is 1099, far above the other three codes (904 to 906), so range checks over
        ''' this enumeration must not assume consecutive values.
        ''' </summary>
        AnexoVIII = 1099
    End Enum

    Public Enum TipoEstadoAcreditacion
        Tramitacion = 896
        Aceptado = 897
        Rechazada = 898
    End Enum

    ''' <summary>
    ''' Numbering starts at 11 and leaves gaps (25, 27, 37 to 70 and others), so only the listed
    ''' values are named.
    ''' </summary>
    Public Enum TiposPropietariosArchivos
        Cursos = 11
        Alumnos = 12
        Docentes = 13
        PlanesFormativos = 14
        AlumnosCurso = 15
        DocentesCurso = 16
        Empresas = 17
        EmpresasCurso = 18
        ImpotacionCostePersonal = 19
        Preinscripciones = 20
        AlumnosPreinscritos = 21
        Homologaciones = 22
        SolicitudProyectos = 23
        Solicitantes = 24
        RegistrosDocumentacion = 26
        ''' <summary>
        ''' Alias of RegistrosDocumentacion; both names equal 26 and cannot be told apart once
        ''' stored.
        ''' </summary>
        DocumentacionPresencialRegistro = RegistrosDocumentacion
        Avisos = 28
        RegistroAvisos = 29
        ProyectosCentrosLineas = 30
        ProyectosCentros = 31
        ProyectosCentrosSolicitantesCentrosTrabajo = 32
        ComunicacionesSepe = 33
        ComunicacionesSepeAgrupados = 34
        ConveniosEmpresasPnl = 35
        CentrosTrabajo = 36
        ImportacionesArchivos = 71
        TiposImportacionArchivos = 72
        PlanificacionesContenidosAlumnosExentos = 77
        Contactos = 79
        Aulas = 80
        ProyectosPropuestasComerciales = 81
        UnidadesCompetencia = 82
        Censos = 83
        Productos = 84
        Contratos = 85
        ContratosDocentesPNL = 86
        Colaboradores = 87
        AcreditacionCensos = 88
        AgenciaColocacionComunicacion = 103
        ControlEncuestasCursosRegistroImportaciones = 109
    End Enum

    Public Enum TiposEntidadVentaCruzada
        Cliente = 1082
        Centro = 1083
    End Enum


    Public Enum TiposEntidadSolicitanteProyectosCentros
        EntidadVariasComunidades = 1096
        AgrupacionVariasComunidadesEntidadesEstatales = 1097
        AgrupacionVariasComunidadesEntidadesVinculadas = 1098
    End Enum

    ''' <summary>
    ''' These codes (9 to 12 and 24) are distinct from TipoDefinicion.DocumentoIdentificacion, which
    ''' is 4 and identifies the category as a whole.
    ''' </summary>
    Public Enum TipoDocumentoIdentificacion
        DNI = 9
        CIF = 10
        Pasaporte = 11
        NIE = 12
        Otros = 24
    End Enum

    Public Enum TiposTitularidad
        Publica = 539
        Privada = 540
        Concertada = 541
    End Enum

    ''' <summary>
    ''' Telrivel, Otros and Compartido are consecutive (36 to 38); a stored 0 or any other number
    ''' converts without error but matches none of them.
    ''' </summary>
    Public Enum TipoPropiedad
        Telrivel = 36
        Otros = 37
        Compartido = 38
    End Enum

End Class

End Namespace
