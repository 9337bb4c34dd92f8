-- The procedures that BrataFen's shared data code calls (002_BrataFen/src/ComunFG: Datos*.vb,
-- Informes*.vb and the Personal / Sectores combos; 003_RecursosFE's ComunFE calls the same ones):
-- the short lists of the combos, the current year and platform settings, staff and their salaries,
-- surveys, the students' platform enrolment, the course-platform groups, the XML imports of plans,
-- the centres' projects and the teachers' contracts. Same conventions as schema.sql (parameter @X is
-- p_X); loaded by db/start.sh into forcem2001 after schema.sql, usuarios.sql and datos.sql. Every
-- table is created if missing and gains the columns these procedures rely on, whatever file made it.

-- Short lists of the combos.
CREATE TABLE IF NOT EXISTS Provincias (
  IdProvincia INT NOT NULL PRIMARY KEY,
  Nombre VARCHAR(100) NOT NULL
);
ALTER TABLE Provincias ADD COLUMN IF NOT EXISTS Nombre VARCHAR(100) NULL;

CREATE TABLE IF NOT EXISTS Comunidades (
  IdComunidad INT NOT NULL PRIMARY KEY,
  NombreComunidad VARCHAR(100) NOT NULL
);
ALTER TABLE Comunidades ADD COLUMN IF NOT EXISTS NombreComunidad VARCHAR(100) NULL;

CREATE TABLE IF NOT EXISTS DepartamentosPersonal (
  IdDepartamentoPersonal INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  NombreDep VARCHAR(100) NOT NULL
);
ALTER TABLE DepartamentosPersonal ADD COLUMN IF NOT EXISTS NombreDep VARCHAR(100) NULL;

CREATE TABLE IF NOT EXISTS TiposDocumentos (
  IdTipoDocumento INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NULL
);
ALTER TABLE TiposDocumentos ADD COLUMN IF NOT EXISTS Nombre VARCHAR(200) NULL;

CREATE TABLE IF NOT EXISTS DocumentacionNecesariaCursoTipos (
  IdDocumentacionNecesariaCursoTipo INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  NombreTipo VARCHAR(100) NOT NULL
);
ALTER TABLE DocumentacionNecesariaCursoTipos ADD COLUMN IF NOT EXISTS NombreTipo VARCHAR(100) NULL;

CREATE TABLE IF NOT EXISTS Extensiones (
  IdExtension INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Extension VARCHAR(20) NOT NULL
);
ALTER TABLE Extensiones ADD COLUMN IF NOT EXISTS Extension VARCHAR(20) NULL;

CREATE TABLE IF NOT EXISTS TiposDatosMuestra (
  IdTiposDatosMuestra INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  TipoDato VARCHAR(100) NOT NULL
);
ALTER TABLE TiposDatosMuestra ADD COLUMN IF NOT EXISTS TipoDato VARCHAR(100) NULL;

CREATE TABLE IF NOT EXISTS DocumentosAmbito (
  IdDocumentoGestionAmbito INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  NombreAmbito VARCHAR(200) NULL
);
ALTER TABLE DocumentosAmbito ADD COLUMN IF NOT EXISTS NombreAmbito VARCHAR(200) NULL;

-- Causes of a late delivery of a student's documentation.
CREATE TABLE IF NOT EXISTS CausasRetraso (
  IdCausaRetraso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  NombreCausa VARCHAR(100) NOT NULL
);
ALTER TABLE CausasRetraso ADD COLUMN IF NOT EXISTS NombreCausa VARCHAR(100) NULL;

CREATE TABLE IF NOT EXISTS Sectores (
  IdSector INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Sector VARCHAR(200) NOT NULL
);
ALTER TABLE Sectores ADD COLUMN IF NOT EXISTS Sector VARCHAR(200) NULL;

CREATE TABLE IF NOT EXISTS SectoresPlanesForcem (
  IdSectorPlanForcem INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Denominacion VARCHAR(200) NOT NULL,
  Obsoleto INT NOT NULL DEFAULT 0
);
ALTER TABLE SectoresPlanesForcem ADD COLUMN IF NOT EXISTS Denominacion VARCHAR(200) NULL;
ALTER TABLE SectoresPlanesForcem ADD COLUMN IF NOT EXISTS Obsoleto INT NOT NULL DEFAULT 0;

CREATE TABLE IF NOT EXISTS Competencias (
  IdCompetencia INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Competencia VARCHAR(200) NOT NULL
);
ALTER TABLE Competencias ADD COLUMN IF NOT EXISTS Competencia VARCHAR(200) NULL;

-- Clients; Estado is BrataFen.ComunFG.Datos.EstadoCliente (0 Cliente, 1 PreCliente).
CREATE TABLE IF NOT EXISTS Clientes (
  IdCliente INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  NombreComercial VARCHAR(200) NOT NULL,
  Estado INT NOT NULL DEFAULT 0,
  IncluidoEnAlgunaParrilla INT NOT NULL DEFAULT 0
);
ALTER TABLE Clientes ADD COLUMN IF NOT EXISTS NombreComercial VARCHAR(200) NULL;
ALTER TABLE Clientes ADD COLUMN IF NOT EXISTS Estado INT NOT NULL DEFAULT 0;
ALTER TABLE Clientes ADD COLUMN IF NOT EXISTS IncluidoEnAlgunaParrilla INT NOT NULL DEFAULT 0;

CREATE TABLE IF NOT EXISTS TiposPlanes (
  IdTipoPlan INT NOT NULL PRIMARY KEY,
  Descripcion VARCHAR(100) NOT NULL
);

CREATE TABLE IF NOT EXISTS PlanesFormativos (
  IdPlan INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  CodigoPlan VARCHAR(50) NOT NULL,
  Nombre VARCHAR(200) NOT NULL,
  `IdAño` INT NOT NULL,
  TipoPlan INT NOT NULL DEFAULT 0,
  Activo INT NOT NULL DEFAULT 1
);

-- Named values of the program's settings (CargaValorConfiguracion).
CREATE TABLE IF NOT EXISTS Configuracion (
  Nombre VARCHAR(100) NOT NULL PRIMARY KEY,
  Valor VARCHAR(1000) NULL
);

-- The program's settings, one row: the current year (CargaAnoActual reads Rows(0), so the row
-- must exist) and the e-learning platform's account.
CREATE TABLE IF NOT EXISTS Config (
  IdConfig INT NOT NULL PRIMARY KEY,
  AnoActual INT NULL,
  UsuarioPlataforma VARCHAR(100) NULL,
  PasswordPlataforma VARCHAR(100) NULL
);
ALTER TABLE Config ADD COLUMN IF NOT EXISTS AnoActual INT NULL;
ALTER TABLE Config ADD COLUMN IF NOT EXISTS UsuarioPlataforma VARCHAR(100) NULL;
ALTER TABLE Config ADD COLUMN IF NOT EXISTS PasswordPlataforma VARCHAR(100) NULL;
INSERT IGNORE INTO Config (IdConfig, AnoActual) VALUES (1, YEAR(CURDATE()));

-- Documentation kept in cabinets: how many folders stand on each shelf.
CREATE TABLE IF NOT EXISTS ArmariosDocumentacion (
  IdCurso INT NOT NULL PRIMARY KEY,
  Armario VARCHAR(50) NULL,
  Balda VARCHAR(50) NULL
);
ALTER TABLE ArmariosDocumentacion ADD COLUMN IF NOT EXISTS Armario VARCHAR(50) NULL;
ALTER TABLE ArmariosDocumentacion ADD COLUMN IF NOT EXISTS Balda VARCHAR(50) NULL;

-- Staff, their monthly salaries and the imports of staff costs.
CREATE TABLE IF NOT EXISTS Personal (
  IdPersonal INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NOT NULL,
  Nif VARCHAR(20) NULL,
  IdSociedad INT NULL,
  Activo INT NOT NULL DEFAULT 1,
  Obsoleto INT NOT NULL DEFAULT 0
);
ALTER TABLE Personal ADD COLUMN IF NOT EXISTS Nombre VARCHAR(200) NULL;
ALTER TABLE Personal ADD COLUMN IF NOT EXISTS Nif VARCHAR(20) NULL;
ALTER TABLE Personal ADD COLUMN IF NOT EXISTS IdSociedad INT NULL;
ALTER TABLE Personal ADD COLUMN IF NOT EXISTS Activo INT NOT NULL DEFAULT 1;
ALTER TABLE Personal ADD COLUMN IF NOT EXISTS Obsoleto INT NOT NULL DEFAULT 0;

CREATE TABLE IF NOT EXISTS PersonalSalarios (
  IdSalarioPersonal INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdPersonal INT NOT NULL,
  SalarioBruto DECIMAL(12,2) NULL,
  SegSocEmpresa DECIMAL(12,2) NULL,
  SegSocTrabajador DECIMAL(12,2) NULL,
  Irpf DECIMAL(12,2) NULL,
  OtrosDescuentos DECIMAL(12,2) NULL,
  LiquidoPercibir DECIMAL(12,2) NULL,
  Prestaciones INT NULL,
  BonificacionSS DECIMAL(12,2) NULL,
  Fecha DATETIME NULL
);

CREATE TABLE IF NOT EXISTS ImportacionCostePersonal (
  Id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdSociedad INT NULL,
  `Año` INT NULL,
  Mes INT NULL,
  Descripcion VARCHAR(500) NULL,
  Importado INT NOT NULL DEFAULT 0
);

-- Surveys, their questions and the answers offered (IdTipoPregunta:
-- BrataFen.ComunFG.Datos.TiposPreguntasEncuestas).
CREATE TABLE IF NOT EXISTS Encuestas (
  IdEncuesta INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NOT NULL
);
ALTER TABLE Encuestas ADD COLUMN IF NOT EXISTS Nombre VARCHAR(200) NULL;

CREATE TABLE IF NOT EXISTS EncuestasPreguntas (
  IdPregunta INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdEncuesta INT NOT NULL,
  Orden INT NOT NULL DEFAULT 0,
  Pregunta VARCHAR(1000) NOT NULL,
  IdTipoPregunta INT NULL,
  EncabezadoTexto VARCHAR(1000) NULL,
  PreguntaConRespuestasAbiertas INT NOT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS EncuestasRespuestas (
  IdRespuesta INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdPregunta INT NOT NULL,
  Orden INT NOT NULL DEFAULT 0,
  Texto VARCHAR(1000) NOT NULL
);

-- The placement agency's communications to the SEPE: monthly (IdTipoComunicacion 1, Año and Mes)
-- or yearly (Año).
CREATE TABLE IF NOT EXISTS AgenciaColocacionComunicaciones (
  IdAgenciaColocacionComunicacion INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdTipoComunicacion INT NOT NULL,
  `Año` INT NOT NULL,
  Mes INT NULL
);

-- Settings of the export of suppliers to the accounting program.
CREATE TABLE IF NOT EXISTS ConfiguracionExportacionGlobe (
  IdConfiguracionExportacionGlobe INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  DirectorioArchivos VARCHAR(500) NULL,
  DirectorioEjecutableImportacion VARCHAR(500) NULL,
  BaseDatosEjecutableImportacion VARCHAR(200) NULL,
  UrlExportacionSynergy VARCHAR(500) NULL,
  UsuarioExportacionSynergy VARCHAR(100) NULL,
  `ContraseñaExportacionSynergy` VARCHAR(100) NULL,
  DominioExportacionSynergy VARCHAR(100) NULL
);

-- Training: plans' actions, courses, students, teachers and the e-learning platform.
CREATE TABLE IF NOT EXISTS AccionesFormativas (
  IdAccion INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdPlan INT NOT NULL,
  Codigo VARCHAR(50) NOT NULL,
  Denominacion VARCHAR(300) NOT NULL,
  IdModalidad INT NULL
);
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS CodigoAAFF VARCHAR(50) NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS DenominacionCorta VARCHAR(200) NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS IdTipoPrioridadCompetencia INT NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS IdIdioma INT NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS Modalidad VARCHAR(50) NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS HorasTeoricas DECIMAL(10,2) NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS HorasPracticas DECIMAL(10,2) NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS HorasPresenciales DECIMAL(10,2) NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS TutoriasPresenciales DECIMAL(10,2) NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS TutoriasADistancia DECIMAL(10,2) NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS HorasTeleformacion DECIMAL(10,2) NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS NivelFormacion VARCHAR(100) NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS Objetivos TEXT NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS ObjetivosEspecificos TEXT NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS Contenidos TEXT NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS ContenidosModulosTrasversales TEXT NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS CertificacionParticipacionAprovechamiento VARCHAR(100) NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS CualificacionDocente TEXT NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS AulaTeorica VARCHAR(100) NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS TallerDe VARCHAR(100) NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS TallerDeTexto TEXT NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS PuestoTrabajo VARCHAR(100) NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS AulaInformatica VARCHAR(100) NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS Material TEXT NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS Instalaciones TEXT NULL;
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS IdManualPrincipal INT NULL;

-- Materials and e-learning contents of an action (the ids the XML import lists).
CREATE TABLE IF NOT EXISTS AccionesFormativasMateriales (
  IdAccion INT NOT NULL,
  IdMaterial INT NOT NULL,
  PRIMARY KEY (IdAccion, IdMaterial)
);

CREATE TABLE IF NOT EXISTS AccionesFormativasContenidosElearning (
  IdAccion INT NOT NULL,
  IdContenidoElearning INT NOT NULL,
  PRIMARY KEY (IdAccion, IdContenidoElearning)
);

-- Literacy modules taught with an action.
CREATE TABLE IF NOT EXISTS AccionesFormativasModulosAlfabetizacion (
  IdAccionModuloAlfabetizacion INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdAccion INT NOT NULL,
  Orden INT NOT NULL DEFAULT 0,
  NombreModulo VARCHAR(200) NOT NULL,
  Duracion DECIMAL(10,2) NULL,
  Descripcion TEXT NULL
);

-- The descriptive sheet of an action (Informes.FichaDescriptivaAccionFormativa): the headings in
-- the action's language, the texts published on the web and the action's topics.
CREATE TABLE IF NOT EXISTS FichasAccionesCabeceras (
  IdIdioma INT NOT NULL PRIMARY KEY,
  FichaDescriptivaCabecera VARCHAR(200) NULL,
  DenominacionCabecera VARCHAR(200) NULL,
  CodigoAAFFCabecera VARCHAR(200) NULL,
  ModalidadImparticionCabecera VARCHAR(200) NULL,
  CaracteristicasCabecera VARCHAR(200) NULL,
  ObjetivosCabecera VARCHAR(200) NULL,
  ContenidosCabecera VARCHAR(200) NULL,
  CertificacionCabecera VARCHAR(200) NULL,
  RequisitosCabecera VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS AccionesFormativasWeb (
  IdAccion INT NOT NULL PRIMARY KEY,
  Objetivos TEXT NULL,
  ObjEspecificos TEXT NULL,
  ColectivosWeb TEXT NULL,
  RequisitosPart TEXT NULL,
  CertificacionWeb TEXT NULL,
  RequisitosTecnicosWeb TEXT NULL
);

CREATE TABLE IF NOT EXISTS AccionesFormativasTemas (
  IdAccionTema INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdAccion INT NOT NULL,
  Orden INT NOT NULL DEFAULT 0,
  Nombre VARCHAR(300) NOT NULL,
  Modalidad VARCHAR(50) NULL,
  ObservacionesTeo TEXT NULL
);

-- The platform courses an action is taught on; a course of the action gets one group in each.
CREATE TABLE IF NOT EXISTS AccionesFormativasCursosPlataforma (
  IdAccion INT NOT NULL,
  IdCursoPlataforma INT NOT NULL,
  PRIMARY KEY (IdAccion, IdCursoPlataforma)
);

CREATE TABLE IF NOT EXISTS Comerciales (
  IdComercial INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NOT NULL,
  AcademiaFete INT NOT NULL DEFAULT 0,
  IdUsuarioAcademia INT NULL
);
ALTER TABLE Comerciales ADD COLUMN IF NOT EXISTS AcademiaFete INT NOT NULL DEFAULT 0;

CREATE TABLE IF NOT EXISTS Lugares (
  IdLugar INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdComercial INT NOT NULL,
  Nombre VARCHAR(200) NOT NULL
);
ALTER TABLE Lugares ADD COLUMN IF NOT EXISTS Direccion VARCHAR(300) NULL;
ALTER TABLE Lugares ADD COLUMN IF NOT EXISTS Poblacion VARCHAR(100) NULL;
ALTER TABLE Lugares ADD COLUMN IF NOT EXISTS IdProvincia INT NULL;

CREATE TABLE IF NOT EXISTS Cursos (
  IdCurso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdAccion INT NOT NULL,
  CodCurso VARCHAR(50) NULL,
  IdConvocatoria INT NULL,
  IdTipoEstadoCertificacionCurso INT NULL
);
ALTER TABLE Cursos ADD COLUMN IF NOT EXISTS CodCurso VARCHAR(50) NULL;
ALTER TABLE Cursos ADD COLUMN IF NOT EXISTS FechaInicio DATETIME NULL;
ALTER TABLE Cursos ADD COLUMN IF NOT EXISTS FechaFin DATETIME NULL;
ALTER TABLE Cursos ADD COLUMN IF NOT EXISTS Hashtag VARCHAR(100) NULL;
ALTER TABLE Cursos ADD COLUMN IF NOT EXISTS IdComercial INT NULL;
ALTER TABLE Cursos ADD COLUMN IF NOT EXISTS IdLugar INT NULL;
ALTER TABLE Cursos ADD COLUMN IF NOT EXISTS ActivarDesconexion INT NOT NULL DEFAULT 0;
ALTER TABLE Cursos ADD COLUMN IF NOT EXISTS CadenaInicioMatriculacion VARCHAR(1000) NULL;
ALTER TABLE Cursos ADD COLUMN IF NOT EXISTS CadenaFinMatriculacion VARCHAR(1000) NULL;

CREATE TABLE IF NOT EXISTS CursosCursosPlataforma (
  IdCursoCursoPlataforma INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdCurso INT NOT NULL,
  IdCursoPlataforma INT NOT NULL,
  IdGrupoPlataforma INT NULL,
  NombreGrupoPlataforma VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS Alumnos (
  IdAlumno INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  NIF VARCHAR(20) NULL,
  Nombre VARCHAR(100) NULL,
  Apellidos VARCHAR(100) NULL,
  Apellidos2 VARCHAR(100) NULL
);
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS NIF VARCHAR(20) NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS Nombre VARCHAR(100) NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS Apellidos VARCHAR(100) NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS Apellidos2 VARCHAR(100) NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS Email VARCHAR(200) NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS NUSS VARCHAR(30) NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS IdVirtualiaAlu INT NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS UsuarioWeb VARCHAR(100) NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS ClaveWeb VARCHAR(100) NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS TipoDocumentoIdentidad VARCHAR(20) NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS FechaNacimiento DATETIME NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS Sexo VARCHAR(10) NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS Direccion VARCHAR(300) NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS NumeroDireccion VARCHAR(20) NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS CP VARCHAR(10) NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS Poblacion VARCHAR(100) NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS IdProvincia INT NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS TelefonoFijo VARCHAR(30) NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS TelefonoMovil VARCHAR(30) NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS Estudios VARCHAR(50) NULL;
ALTER TABLE Alumnos ADD COLUMN IF NOT EXISTS Discapacidad VARCHAR(10) NULL;

-- AltaPlataforma: BrataFen.ComunFG.Datos.EstadosPlataforma.
CREATE TABLE IF NOT EXISTS AlumnosCurso (
  IdAlumnoCurso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdAlumno INT NOT NULL,
  IdCurso INT NOT NULL
);
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS AltaPlataforma INT NOT NULL DEFAULT 0;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS NoValido INT NOT NULL DEFAULT 0;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS AluFinalizado INT NOT NULL DEFAULT 0;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS FechaFinAccesoCursoPlataforma DATETIME NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS FechaEnvioInformeSolicitudVidaLaboralTSS DATETIME NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS IdEmpresa INT NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS IdIdentidadAlta INT NULL;
-- The student's job when the course starts (as the XML of the participants gives it).
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS CategoriaProfesional VARCHAR(50) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS NoCualificado VARCHAR(10) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS AreaFuncional VARCHAR(50) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS GrupoCotizacion VARCHAR(50) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS TipoContrato VARCHAR(50) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS Pyme VARCHAR(10) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS IdTipoJornada VARCHAR(10) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS IdTipoDuracionContrato VARCHAR(10) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS VictimaTerrorismoViolenciaGenero VARCHAR(10) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS TrabajadorAfectadoERE VARCHAR(10) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS TrabajadorSectorCrisis VARCHAR(10) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS Inmigrante VARCHAR(10) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS Desempleado VARCHAR(10) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS DemandantePrimerEmpleo VARCHAR(10) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS ProvieneServicioPublicoEmpleo VARCHAR(10) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS RazonSocialCentroTrabajo VARCHAR(300) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS DireccionCentroTrabajo VARCHAR(300) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS NumeroCentroTrabajo VARCHAR(20) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS LocalidadCentroTrabajo VARCHAR(100) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS IdProvinciaCentroTrabajo INT NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS CPCentroTrabajo VARCHAR(10) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS TelefonoCentroTrabajo VARCHAR(30) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS FaxCentroTrabajo VARCHAR(30) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS SectorCentroTrabajo VARCHAR(100) NULL;
ALTER TABLE AlumnosCurso ADD COLUMN IF NOT EXISTS NussCentroTrabajo VARCHAR(30) NULL;

CREATE TABLE IF NOT EXISTS Empresas (
  IdEmpresa INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(300) NOT NULL
);
ALTER TABLE Empresas ADD COLUMN IF NOT EXISTS Cif VARCHAR(20) NULL;
ALTER TABLE Empresas ADD COLUMN IF NOT EXISTS Nuss VARCHAR(30) NULL;
ALTER TABLE Empresas ADD COLUMN IF NOT EXISTS Domicilio VARCHAR(300) NULL;
ALTER TABLE Empresas ADD COLUMN IF NOT EXISTS Numero VARCHAR(50) NULL;
ALTER TABLE Empresas ADD COLUMN IF NOT EXISTS CP VARCHAR(10) NULL;
ALTER TABLE Empresas ADD COLUMN IF NOT EXISTS Poblacion VARCHAR(100) NULL;
ALTER TABLE Empresas ADD COLUMN IF NOT EXISTS IdProvincia INT NULL;
ALTER TABLE Empresas ADD COLUMN IF NOT EXISTS Telefono VARCHAR(30) NULL;
ALTER TABLE Empresas ADD COLUMN IF NOT EXISTS Sector VARCHAR(100) NULL;
ALTER TABLE Empresas ADD COLUMN IF NOT EXISTS Convenio VARCHAR(100) NULL;
ALTER TABLE Empresas ADD COLUMN IF NOT EXISTS Actividad VARCHAR(200) NULL;

CREATE TABLE IF NOT EXISTS EmpresasCurso (
  IdEmpresaCurso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdCurso INT NOT NULL,
  IdEmpresa INT NOT NULL
);

CREATE TABLE IF NOT EXISTS Docentes (
  IdDocente INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(100) NULL
);
ALTER TABLE Docentes ADD COLUMN IF NOT EXISTS Nombre VARCHAR(100) NULL;
ALTER TABLE Docentes ADD COLUMN IF NOT EXISTS Apellidos VARCHAR(200) NULL;
ALTER TABLE Docentes ADD COLUMN IF NOT EXISTS Apellidos2 VARCHAR(100) NULL;
ALTER TABLE Docentes ADD COLUMN IF NOT EXISTS CifNif VARCHAR(20) NULL;
ALTER TABLE Docentes ADD COLUMN IF NOT EXISTS NUSS VARCHAR(30) NULL;
ALTER TABLE Docentes ADD COLUMN IF NOT EXISTS FechaNacimiento DATETIME NULL;
ALTER TABLE Docentes ADD COLUMN IF NOT EXISTS Nacionalidad VARCHAR(100) NULL;
ALTER TABLE Docentes ADD COLUMN IF NOT EXISTS Poblacion VARCHAR(100) NULL;
ALTER TABLE Docentes ADD COLUMN IF NOT EXISTS IdProvincia INT NULL;

CREATE TABLE IF NOT EXISTS DocentesCurso (
  IdDocenteCurso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdDocente INT NOT NULL,
  IdCurso INT NOT NULL
);

-- Centres' projects (with the SEPE specialities each one asks for).
CREATE TABLE IF NOT EXISTS ProyectosCentros (
  IdProyectoCentro INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  NumeroProyecto VARCHAR(50) NULL
);
ALTER TABLE ProyectosCentros ADD COLUMN IF NOT EXISTS NumeroProyecto VARCHAR(50) NULL;
ALTER TABLE ProyectosCentros ADD COLUMN IF NOT EXISTS SolicitanteRazonSocial VARCHAR(300) NULL;
ALTER TABLE ProyectosCentros ADD COLUMN IF NOT EXISTS DocumentoCentro VARCHAR(50) NULL;
ALTER TABLE ProyectosCentros ADD COLUMN IF NOT EXISTS CentroTrabajo VARCHAR(300) NULL;
ALTER TABLE ProyectosCentros ADD COLUMN IF NOT EXISTS CodigoCentro VARCHAR(50) NULL;
ALTER TABLE ProyectosCentros ADD COLUMN IF NOT EXISTS ComunidadAutonoma VARCHAR(100) NULL;
ALTER TABLE ProyectosCentros ADD COLUMN IF NOT EXISTS Provincia VARCHAR(100) NULL;
ALTER TABLE ProyectosCentros ADD COLUMN IF NOT EXISTS Consultor VARCHAR(200) NULL;
ALTER TABLE ProyectosCentros ADD COLUMN IF NOT EXISTS PlantillaMediaAnual DECIMAL(12,2) NULL;
ALTER TABLE ProyectosCentros ADD COLUMN IF NOT EXISTS CapacidadEconomica DECIMAL(14,2) NULL;
ALTER TABLE ProyectosCentros ADD COLUMN IF NOT EXISTS CapacidadEconomicaTotal DECIMAL(14,2) NULL;
ALTER TABLE ProyectosCentros ADD COLUMN IF NOT EXISTS PorcentajeFinanciacion DECIMAL(6,2) NULL;
ALTER TABLE ProyectosCentros ADD COLUMN IF NOT EXISTS NumeroDocentes INT NULL;

CREATE TABLE IF NOT EXISTS ProyectosCentrosSepeEspecialidades (
  IdProyectoCentroSepeEspecialidad INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdProyectoCentro INT NOT NULL
);
ALTER TABLE ProyectosCentrosSepeEspecialidades ADD COLUMN IF NOT EXISTS CodigoEspecialidad VARCHAR(50) NULL;
ALTER TABLE ProyectosCentrosSepeEspecialidades ADD COLUMN IF NOT EXISTS DenominacionEspecialidad VARCHAR(300) NULL;
ALTER TABLE ProyectosCentrosSepeEspecialidades ADD COLUMN IF NOT EXISTS HorasEspecialidad DECIMAL(10,2) NULL;
ALTER TABLE ProyectosCentrosSepeEspecialidades ADD COLUMN IF NOT EXISTS HorasTeoricasEspecialidad DECIMAL(10,2) NULL;
ALTER TABLE ProyectosCentrosSepeEspecialidades ADD COLUMN IF NOT EXISTS HorasModuloPracticasEspecialidad DECIMAL(10,2) NULL;
ALTER TABLE ProyectosCentrosSepeEspecialidades ADD COLUMN IF NOT EXISTS HorasCertificado DECIMAL(10,2) NULL;
ALTER TABLE ProyectosCentrosSepeEspecialidades ADD COLUMN IF NOT EXISTS TipoPrioridadEspecialidad VARCHAR(100) NULL;
ALTER TABLE ProyectosCentrosSepeEspecialidades ADD COLUMN IF NOT EXISTS TipoRankingEspecialidad VARCHAR(100) NULL;
ALTER TABLE ProyectosCentrosSepeEspecialidades ADD COLUMN IF NOT EXISTS NumeroCentrosEspecialidad INT NULL;
ALTER TABLE ProyectosCentrosSepeEspecialidades ADD COLUMN IF NOT EXISTS ConModulosEnAreaPrioritaria INT NOT NULL DEFAULT 0;
ALTER TABLE ProyectosCentrosSepeEspecialidades ADD COLUMN IF NOT EXISTS ModuloPresencialEspecialidad VARCHAR(100) NULL;
ALTER TABLE ProyectosCentrosSepeEspecialidades ADD COLUMN IF NOT EXISTS CosteHoraAlumnoBajaEspecialidad DECIMAL(12,2) NULL;
ALTER TABLE ProyectosCentrosSepeEspecialidades ADD COLUMN IF NOT EXISTS CosteAlumnoEspecialidad DECIMAL(12,2) NULL;
ALTER TABLE ProyectosCentrosSepeEspecialidades ADD COLUMN IF NOT EXISTS NumeroAlumnosOcupados INT NULL;
ALTER TABLE ProyectosCentrosSepeEspecialidades ADD COLUMN IF NOT EXISTS NumeroAlumnosDesempleados INT NULL;
ALTER TABLE ProyectosCentrosSepeEspecialidades ADD COLUMN IF NOT EXISTS Euros DECIMAL(14,2) NULL;

DELIMITER //

-- Short lists of the combos (ComunFG.Datos.Carga...; ValueMember / DisplayMember as named).
CREATE OR REPLACE PROCEDURE NordeLorEditorial_Provincia_Select()
BEGIN
  SELECT IdProvincia, Nombre FROM Provincias ORDER BY Nombre;
END//

CREATE OR REPLACE PROCEDURE up_fx_Comunidades_Select()
BEGIN
  SELECT IdComunidad, NombreComunidad FROM Comunidades ORDER BY NombreComunidad;
END//

CREATE OR REPLACE PROCEDURE up_fx_DepartamentosPersonal_Select_Corto()
BEGIN
  SELECT IdDepartamentoPersonal AS iddepartamentopersonal, NombreDep AS nombredep
  FROM DepartamentosPersonal ORDER BY NombreDep;
END//

CREATE OR REPLACE PROCEDURE up_TiposDocumentos_Select_Corto()
BEGIN
  SELECT IdTipoDocumento AS idtipodocumento, Nombre AS Tipodocumento
  FROM TiposDocumentos ORDER BY Nombre;
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentacionNecesariaCursoTipos_Select()
BEGIN
  SELECT IdDocumentacionNecesariaCursoTipo AS iddocumentacionnecesariacursotipo, NombreTipo AS nombretipo
  FROM DocumentacionNecesariaCursoTipos ORDER BY NombreTipo;
END//

CREATE OR REPLACE PROCEDURE up_fx_Extensiones_Select_Corto()
BEGIN
  SELECT IdExtension AS idextension, Extension FROM Extensiones ORDER BY Extension;
END//

CREATE OR REPLACE PROCEDURE up_fx_TipoDatoMuestra_Select_Corto()
BEGIN
  SELECT IdTiposDatosMuestra AS idtiposdatosmuestra, TipoDato AS tipodato FROM TiposDatosMuestra ORDER BY TipoDato;
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentosAmbito_Select_Corto()
BEGIN
  SELECT IdDocumentoGestionAmbito AS iddocumentogestionambito, NombreAmbito
  FROM DocumentosAmbito ORDER BY NombreAmbito;
END//

CREATE OR REPLACE PROCEDURE up_fx_Tipos_Retraso_Select_Corto()
BEGIN
  SELECT IdCausaRetraso AS idcausaretraso, NombreCausa AS nombrecausa FROM CausasRetraso ORDER BY NombreCausa;
END//

CREATE OR REPLACE PROCEDURE up_fx_Sectores_Select_Corto()
BEGIN
  SELECT IdSector, Sector FROM Sectores ORDER BY Sector;
END//

-- LabelSectores passes @Obsoleto; left out, every sector.
CREATE OR REPLACE PROCEDURE up_fx_SectoresPlanesForcem_Select_Corto(IN p_Obsoleto INT)
BEGIN
  SELECT IdSectorPlanForcem, Denominacion
  FROM SectoresPlanesForcem
  WHERE p_Obsoleto IS NULL OR Obsoleto = p_Obsoleto
  ORDER BY Denominacion;
END//

CREATE OR REPLACE PROCEDURE up_fx_Competencia_Select()
BEGIN
  SELECT IdCompetencia, Competencia FROM Competencias ORDER BY Competencia;
END//

-- Clients whose trade name starts with @Letra; the code leaves @Estado out for Cliente (0) and
-- sends @IncluidoEnAlgunaParrilla only when it is 1.
CREATE OR REPLACE PROCEDURE up_fx_Clientes_Select_PorLetra(
  IN p_Letra VARCHAR(10), IN p_Estado INT, IN p_IncluidoEnAlgunaParrilla INT)
BEGIN
  SELECT IdCliente, NombreComercial
  FROM Clientes
  WHERE NombreComercial LIKE CONCAT(COALESCE(p_Letra, ''), '%')
    AND Estado = COALESCE(p_Estado, 0)
    AND (p_IncluidoEnAlgunaParrilla IS NULL OR IncluidoEnAlgunaParrilla = p_IncluidoEnAlgunaParrilla)
  ORDER BY NombreComercial;
END//

CREATE OR REPLACE PROCEDURE up_TiposPlanes_Select_Corto()
BEGIN
  SELECT IdTipoPlan AS idtipoplan, Descripcion FROM TiposPlanes ORDER BY Descripcion;
END//

-- The years that have plans (as up_fx_Anos_Select). @CargaCatalogo is the flag the combos pass;
-- the years are the same either way.
CREATE OR REPLACE PROCEDURE `up_fx_Años_Select_Corto`(IN p_CargaCatalogo SMALLINT)
BEGIN
  SELECT DISTINCT `IdAño`, CAST(`IdAño` AS CHAR) AS `NombreAño`
  FROM PlanesFormativos
  ORDER BY `IdAño` DESC;
END//

CREATE OR REPLACE PROCEDURE up_fx_Config_Select_AnoActual()
BEGIN
  SELECT AnoActual FROM Config ORDER BY IdConfig LIMIT 1;
END//

CREATE OR REPLACE PROCEDURE up_fx_Config_Select_ConexionPlataforma()
BEGIN
  SELECT UsuarioPlataforma, PasswordPlataforma FROM Config ORDER BY IdConfig LIMIT 1;
END//

CREATE OR REPLACE PROCEDURE up_fx_TelrivelGestion_valores_Select(IN p_Nombre VARCHAR(100))
BEGIN
  SELECT Nombre, Valor FROM Configuracion WHERE Nombre = p_Nombre;
END//

-- Folders already on a shelf of a cabinet (DocumentacionUbicacionModiForm allows 10).
CREATE OR REPLACE PROCEDURE up_fx_ArmariosDocumentacion_Select_CountPorArmarioYBalda(
  IN p_Armario VARCHAR(50), IN p_Balda VARCHAR(50))
BEGIN
  SELECT COUNT(*) AS total FROM ArmariosDocumentacion WHERE Armario = p_Armario AND Balda = p_Balda;
END//

-- Staff.
CREATE OR REPLACE PROCEDURE TelrivelGestion_Personal_Select_Corto()
BEGIN
  SELECT IdPersonal, Nombre FROM Personal ORDER BY Nombre;
END//

CREATE OR REPLACE PROCEDURE up_fx_PersonalActivo_Select()
BEGIN
  SELECT IdPersonal, Nombre FROM Personal WHERE Activo = 1 ORDER BY Nombre;
END//

-- By NIF within a company (staff cost import) or the list of the Personal combos.
CREATE OR REPLACE PROCEDURE up_fx_Personal_Select(IN p_Nif VARCHAR(20), IN p_IdSociedad INT, IN p_Obsoleto INT)
BEGIN
  SELECT IdPersonal, Nombre, Nif, IdSociedad
  FROM Personal
  WHERE (p_Nif IS NULL OR Nif = p_Nif)
    AND (p_IdSociedad IS NULL OR IdSociedad = p_IdSociedad)
    AND (p_Obsoleto IS NULL OR Obsoleto = p_Obsoleto)
  ORDER BY Nombre;
END//

-- The salary of an employee in a month.
CREATE OR REPLACE PROCEDURE up_fx_PersonalSalarios_Select(IN p_IdPersonal INT, IN `p_Año` INT, IN p_Mes INT)
BEGIN
  SELECT IdSalarioPersonal, IdPersonal, SalarioBruto, SegSocEmpresa, SegSocTrabajador, Irpf, OtrosDescuentos,
         LiquidoPercibir, Prestaciones, BonificacionSS, Fecha
  FROM PersonalSalarios
  WHERE IdPersonal = p_IdPersonal AND YEAR(Fecha) = `p_Año` AND MONTH(Fecha) = p_Mes;
END//

CREATE OR REPLACE PROCEDURE up_fx_PersonalSalarios_Insert(
  INOUT p_IdPersonalSalario INT, IN p_IdPersonal INT, IN p_Salariobruto DECIMAL(12,2),
  IN p_Segsocempresa DECIMAL(12,2), IN p_Segsoctrabajador DECIMAL(12,2), IN p_Irpf DECIMAL(12,2),
  IN p_Otrosdescuentos DECIMAL(12,2), IN p_Liquidopercibir DECIMAL(12,2), IN p_Prestaciones INT,
  IN p_Bonificacionss DECIMAL(12,2), IN p_Fecha DATETIME)
BEGIN
  INSERT INTO PersonalSalarios (IdPersonal, SalarioBruto, SegSocEmpresa, SegSocTrabajador, Irpf, OtrosDescuentos,
                                LiquidoPercibir, Prestaciones, BonificacionSS, Fecha)
  VALUES (p_IdPersonal, p_Salariobruto, p_Segsocempresa, p_Segsoctrabajador, p_Irpf, p_Otrosdescuentos,
          p_Liquidopercibir, p_Prestaciones, p_Bonificacionss, p_Fecha);
  SET p_IdPersonalSalario = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_fx_PersonalSalarios_Update(
  INOUT p_IdPersonalSalario INT, IN p_IdPersonal INT, IN p_Salariobruto DECIMAL(12,2),
  IN p_Segsocempresa DECIMAL(12,2), IN p_Segsoctrabajador DECIMAL(12,2), IN p_Irpf DECIMAL(12,2),
  IN p_Otrosdescuentos DECIMAL(12,2), IN p_Liquidopercibir DECIMAL(12,2), IN p_Prestaciones INT,
  IN p_Bonificacionss DECIMAL(12,2), IN p_Fecha DATETIME)
BEGIN
  UPDATE PersonalSalarios
  SET IdPersonal = p_IdPersonal, SalarioBruto = p_Salariobruto, SegSocEmpresa = p_Segsocempresa,
      SegSocTrabajador = p_Segsoctrabajador, Irpf = p_Irpf, OtrosDescuentos = p_Otrosdescuentos,
      LiquidoPercibir = p_Liquidopercibir, Prestaciones = p_Prestaciones, BonificacionSS = p_Bonificacionss,
      Fecha = p_Fecha
  WHERE IdSalarioPersonal = p_IdPersonalSalario;
END//

CREATE OR REPLACE PROCEDURE up_fx_ImportacionCostePersonal_Select(IN p_Id INT)
BEGIN
  SELECT Id, IdSociedad, `Año`, Mes, Descripcion, Importado FROM ImportacionCostePersonal WHERE Id = p_Id;
END//

CREATE OR REPLACE PROCEDURE up_fx_ImportacionCostePersonal_Update(
  IN p_Id INT, IN p_IdSociedad INT, IN `p_Año` INT, IN p_Mes INT, IN p_Descripcion VARCHAR(500), IN p_Importado INT)
BEGIN
  UPDATE ImportacionCostePersonal
  SET IdSociedad = p_IdSociedad, `Año` = `p_Año`, Mes = p_Mes, Descripcion = p_Descripcion, Importado = p_Importado
  WHERE Id = p_Id;
END//

-- Surveys.
CREATE OR REPLACE PROCEDURE up_fx_Encuestas_Select_Corto(IN p_IdEncuesta INT)
BEGIN
  SELECT IdEncuesta, Nombre FROM Encuestas WHERE p_IdEncuesta IS NULL OR IdEncuesta = p_IdEncuesta ORDER BY Nombre;
END//

CREATE OR REPLACE PROCEDURE up_en_Preguntas_Select(IN p_IdEncuesta INT)
BEGIN
  SELECT IdPregunta, Pregunta, IdTipoPregunta, EncabezadoTexto, PreguntaConRespuestasAbiertas
  FROM EncuestasPreguntas
  WHERE IdEncuesta = p_IdEncuesta
  ORDER BY Orden, IdPregunta;
END//

CREATE OR REPLACE PROCEDURE up_en_Respuestas_Select(IN p_IdPregunta INT)
BEGIN
  SELECT IdRespuesta, Texto FROM EncuestasRespuestas WHERE IdPregunta = p_IdPregunta ORDER BY Orden, IdRespuesta;
END//

CREATE OR REPLACE PROCEDURE up_Ag_ComunicacionesSepe_Select(IN p_IdAgenciaColocacionComunicacion INT)
BEGIN
  SELECT IdAgenciaColocacionComunicacion, IdTipoComunicacion, `Año`, Mes
  FROM AgenciaColocacionComunicaciones
  WHERE IdAgenciaColocacionComunicacion = p_IdAgenciaColocacionComunicacion;
END//

CREATE OR REPLACE PROCEDURE up_fx_ConfiguracionExportacionGlobe_Select()
BEGIN
  SELECT DirectorioArchivos, DirectorioEjecutableImportacion, BaseDatosEjecutableImportacion, UrlExportacionSynergy,
         UsuarioExportacionSynergy, `ContraseñaExportacionSynergy`, DominioExportacionSynergy
  FROM ConfiguracionExportacionGlobe
  ORDER BY IdConfiguracionExportacionGlobe
  LIMIT 1;
END//

-- Students and the e-learning platform.
CREATE OR REPLACE PROCEDURE up_fx_Alumnos_Update_IdVirtualia(IN p_IdAlumno INT, IN p_IdVirtualiaAlu INT)
BEGIN
  UPDATE Alumnos SET IdVirtualiaAlu = p_IdVirtualiaAlu WHERE IdAlumno = p_IdAlumno;
END//

CREATE OR REPLACE PROCEDURE up_fx_Alumnos_Update_UsuarioWebClaveWeb(
  IN p_IdAlumno BIGINT, IN p_UsuarioWeb VARCHAR(100), IN p_ClaveWeb VARCHAR(100))
BEGIN
  UPDATE Alumnos SET UsuarioWeb = p_UsuarioWeb, ClaveWeb = p_ClaveWeb WHERE IdAlumno = p_IdAlumno;
END//

-- New web access of a user of a role (8: student): the user name is the NIF (ComunFG.Datos
-- compares them) and the password a new random one.
CREATE OR REPLACE PROCEDURE up_UsuariosWeb_Generar_Cambiar_DatosAcceso(IN p_IdRol INT, IN p_IdUsuario BIGINT)
BEGIN
  IF p_IdRol = 8 THEN
    UPDATE Alumnos
    SET UsuarioWeb = NIF, ClaveWeb = LEFT(MD5(CONCAT(RAND(), IdAlumno, NOW(6))), 8)
    WHERE IdAlumno = p_IdUsuario;
  END IF;
END//

-- @FechaFinAccesoCursoPlataforma arrives as a short date text (dd/MM/yyyy in the program's
-- culture); left out, NULL.
CREATE OR REPLACE PROCEDURE up_fx_AlumnosCurso_Update_AltaPlataforma(
  IN p_IdAlumnoCurso INT, IN p_AltaPlataForma INT, IN p_NoValido INT, IN p_AluFinalizado INT,
  IN p_FechaFinAccesoCursoPlataforma VARCHAR(30))
BEGIN
  DECLARE v_Fecha DATETIME;
  SET v_Fecha = CASE WHEN p_FechaFinAccesoCursoPlataforma REGEXP '^[0-9]{1,2}/[0-9]{1,2}/[0-9]{4}' THEN STR_TO_DATE(p_FechaFinAccesoCursoPlataforma, '%d/%m/%Y')
                      WHEN p_FechaFinAccesoCursoPlataforma REGEXP '^[0-9]{4}-[0-9]{2}-[0-9]{2}' THEN CAST(LEFT(p_FechaFinAccesoCursoPlataforma, 19) AS DATETIME) END;
  UPDATE AlumnosCurso
  SET AltaPlataforma = p_AltaPlataForma,
      NoValido = COALESCE(p_NoValido, NoValido),
      AluFinalizado = COALESCE(p_AluFinalizado, AluFinalizado),
      FechaFinAccesoCursoPlataforma = v_Fecha
  WHERE IdAlumnoCurso = p_IdAlumnoCurso;
END//

-- The platform state (EstadosPlataforma) of a student in a course.
CREATE OR REPLACE PROCEDURE up_fx_CambiaEstadoDinamizacion(IN p_IdAlumnoCurso INT, IN p_Estado INT)
BEGIN
  UPDATE AlumnosCurso SET AltaPlataforma = p_Estado WHERE IdAlumnoCurso = p_IdAlumnoCurso;
END//

-- Students of courses to enrol on (or drop from) the platform: by @IdAlumnoCurso, a comma list of
-- them or of courses, and the platform state. FechaFin is the end of the access: the course's end
-- for a normal enrolment (@MatriculacionNormal 1), the student's own for an extension (0).
-- CadenaCursos lists the course's platform courses, CadenaGruposMatriculacion its groups ("|").
CREATE OR REPLACE PROCEDURE up_fx_AlumnosCurso_Select_DatosMatriculacionPlataforma(
  IN p_IdAlumnoCurso INT, IN p_CadenaIdsAlumnosCurso TEXT, IN p_MatriculacionNormal INT,
  IN p_CadenaIdsCurso TEXT, IN p_AltaPlataforma INT)
BEGIN
  SELECT ac.IdAlumnoCurso, ac.IdAlumno, ac.IdCurso, ac.AltaPlataforma,
         a.Nombre AS NombreAlumno, a.Apellidos AS PrimerApellidoAlumno, a.Apellidos2 AS SegundoApellidoAlumno,
         CONCAT_WS(' ', a.Nombre, a.Apellidos, a.Apellidos2) AS NombreApellidosAlumno,
         a.Email AS EmailAlumno, a.UsuarioWeb, a.ClaveWeb, a.IdVirtualiaAlu AS IdVirtualiaAlumno,
         c.CodCurso AS Codigo, CONCAT_WS('/', p.CodigoPlan, af.Codigo, c.CodCurso) AS CodigoPlanAccionCurso,
         CASE WHEN COALESCE(p_MatriculacionNormal, 1) = 1 THEN c.FechaFin ELSE ac.FechaFinAccesoCursoPlataforma END AS FechaFin,
         c.FechaFin AS FechaFinCurso, c.ActivarDesconexion, COALESCE(co.AcademiaFete, 0) AS AcademiaFete, p.TipoPlan,
         COALESCE(c.CadenaInicioMatriculacion, '') AS CadenaInicioMatriculacion,
         COALESCE(c.CadenaFinMatriculacion, '') AS CadenaFinMatriculacion,
         COALESCE((SELECT GROUP_CONCAT(cp.IdGrupoPlataforma ORDER BY cp.IdCursoCursoPlataforma SEPARATOR '|')
                   FROM CursosCursosPlataforma cp WHERE cp.IdCurso = c.IdCurso), '') AS CadenaGruposMatriculacion,
         COALESCE((SELECT GROUP_CONCAT(cp.IdCursoPlataforma ORDER BY cp.IdCursoCursoPlataforma SEPARATOR ',')
                   FROM CursosCursosPlataforma cp WHERE cp.IdCurso = c.IdCurso), '') AS CadenaCursos
  FROM AlumnosCurso ac
  JOIN Alumnos a ON a.IdAlumno = ac.IdAlumno
  JOIN Cursos c ON c.IdCurso = ac.IdCurso
  JOIN AccionesFormativas af ON af.IdAccion = c.IdAccion
  JOIN PlanesFormativos p ON p.IdPlan = af.IdPlan
  LEFT JOIN Comerciales co ON co.IdComercial = c.IdComercial
  WHERE (p_IdAlumnoCurso IS NULL OR ac.IdAlumnoCurso = p_IdAlumnoCurso)
    AND (p_CadenaIdsAlumnosCurso IS NULL OR FIND_IN_SET(ac.IdAlumnoCurso, REPLACE(p_CadenaIdsAlumnosCurso, ' ', '')) > 0)
    AND (p_CadenaIdsCurso IS NULL OR FIND_IN_SET(ac.IdCurso, REPLACE(p_CadenaIdsCurso, ' ', '')) > 0)
    AND (p_AltaPlataforma IS NULL OR ac.AltaPlataforma = p_AltaPlataforma)
  ORDER BY c.IdCurso, a.Apellidos, a.Apellidos2, a.Nombre;
END//

-- The platform courses of a course with the group each one has (NULL: not created yet).
CREATE OR REPLACE PROCEDURE up_fx_CursosDeAccion_CursosPlataforma_Select(IN p_IdCurso INT, IN p_IdCursoPlataforma INT)
BEGIN
  SELECT IdCursoCursoPlataforma, IdCurso, IdCursoPlataforma, IdGrupoPlataforma, NombreGrupoPlataforma
  FROM CursosCursosPlataforma
  WHERE IdCurso = p_IdCurso
    AND (p_IdCursoPlataforma IS NULL OR IdCursoPlataforma = p_IdCursoPlataforma)
  ORDER BY IdCursoCursoPlataforma;
END//

-- One row for each platform course of the course's action, its group named after the course.
CREATE OR REPLACE PROCEDURE up_fx_CursosDeAccion_CursosPlataforma_Insert_PorCurso(IN p_IdCurso INT)
BEGIN
  INSERT INTO CursosCursosPlataforma (IdCurso, IdCursoPlataforma, NombreGrupoPlataforma)
  SELECT c.IdCurso, acp.IdCursoPlataforma, CONCAT_WS('/', p.CodigoPlan, af.Codigo, c.CodCurso)
  FROM Cursos c
  JOIN AccionesFormativas af ON af.IdAccion = c.IdAccion
  JOIN PlanesFormativos p ON p.IdPlan = af.IdPlan
  JOIN AccionesFormativasCursosPlataforma acp ON acp.IdAccion = c.IdAccion
  WHERE c.IdCurso = p_IdCurso
    AND NOT EXISTS (SELECT 1 FROM CursosCursosPlataforma x
                    WHERE x.IdCurso = c.IdCurso AND x.IdCursoPlataforma = acp.IdCursoPlataforma);
END//

CREATE OR REPLACE PROCEDURE up_fx_CursosDeAccion_CursosPlataforma_Update_Grupo(
  IN p_IdGrupoPlataforma INT, IN p_IdCursoCursoPlataforma INT)
BEGIN
  UPDATE CursosCursosPlataforma SET IdGrupoPlataforma = p_IdGrupoPlataforma
  WHERE IdCursoCursoPlataforma = p_IdCursoCursoPlataforma;
END//

-- Courses for the social media planner's CSV (Hootsuite).
CREATE OR REPLACE PROCEDURE up_fx_CursosDeAccion_Select_HerramientasInnovadoras_Csv(IN p_CadenaIdsCurso TEXT)
BEGIN
  SELECT c.IdCurso, c.FechaInicio, c.CodCurso AS CodigoCurso, af.Denominacion AS NombreCurso,
         c.Hashtag
  FROM Cursos c
  JOIN AccionesFormativas af ON af.IdAccion = c.IdAccion
  WHERE p_CadenaIdsCurso IS NULL OR FIND_IN_SET(c.IdCurso, REPLACE(p_CadenaIdsCurso, ' ', '')) > 0
  ORDER BY c.FechaInicio;
END//

-- The data of a teacher's contract for a course.
CREATE OR REPLACE PROCEDURE up_fx_DocentesCurso_Select_DatosContrato(IN p_IdDocenteCurso INT)
BEGIN
  SELECT d.Nombre, d.Apellidos, d.Apellidos2, d.CifNif AS Nif, d.NUSS, d.FechaNacimiento, d.Nacionalidad, d.Poblacion,
         pd.Nombre AS Provincia, af.Denominacion, c.FechaInicio, c.FechaFin,
         l.Direccion AS LugarImparticion_Direccion, l.Poblacion AS LugarImparticion_Poblacion,
         pl.Nombre AS LugarImparticion_Provincia
  FROM DocentesCurso dc
  JOIN Docentes d ON d.IdDocente = dc.IdDocente
  JOIN Cursos c ON c.IdCurso = dc.IdCurso
  JOIN AccionesFormativas af ON af.IdAccion = c.IdAccion
  LEFT JOIN Provincias pd ON pd.IdProvincia = d.IdProvincia
  LEFT JOIN Lugares l ON l.IdLugar = c.IdLugar
  LEFT JOIN Provincias pl ON pl.IdProvincia = l.IdProvincia
  WHERE dc.IdDocenteCurso = p_IdDocenteCurso;
END//

CREATE OR REPLACE PROCEDURE up_fx_AccionesFormativas_ModulosAlfabetizacion_Select(IN p_IdAccion INT)
BEGIN
  SELECT IdAccionModuloAlfabetizacion, Orden, NombreModulo, Duracion, Descripcion
  FROM AccionesFormativasModulosAlfabetizacion
  WHERE IdAccion = p_IdAccion
  ORDER BY Orden, IdAccionModuloAlfabetizacion;
END//

-- The descriptive sheet of an action (@accion): the action with its headings and web texts, then
-- its topics.
CREATE OR REPLACE PROCEDURE up_imprime_ficha_accion(IN p_accion INT)
BEGIN
  SELECT af.Codigo AS codigo, af.Denominacion AS denominacion, af.Modalidad AS TextoModalidad,
         af.Objetivos AS Objetivos_Accion, af.ObjetivosEspecificos AS objetivosespecificos_accion,
         af.Contenidos AS Contenidos_Accion,
         w.Objetivos, w.ObjEspecificos, w.ColectivosWeb, w.RequisitosPart, w.CertificacionWeb, w.RequisitosTecnicosWeb,
         f.FichaDescriptivaCabecera, f.DenominacionCabecera, f.CodigoAAFFCabecera, f.ModalidadImparticionCabecera,
         f.CaracteristicasCabecera, f.ObjetivosCabecera, f.ContenidosCabecera, f.CertificacionCabecera,
         f.RequisitosCabecera
  FROM AccionesFormativas af
  LEFT JOIN AccionesFormativasWeb w ON w.IdAccion = af.IdAccion
  LEFT JOIN FichasAccionesCabeceras f ON f.IdIdioma = af.IdIdioma
  WHERE af.IdAccion = p_accion;

  SELECT IdAccionTema, Orden, Nombre, Modalidad, ObservacionesTeo
  FROM AccionesFormativasTemas
  WHERE IdAccion = p_accion
  ORDER BY Orden, IdAccionTema;
END//

-- Students of courses (of the course @IdCurso when given) whose request of working life report has
-- not been sent yet; the code then marks them sent. @SoloEmpleados 1: only those not unemployed;
-- @SoloCYLAREN 1: only those the academy CYLAREN brought in.
CREATE OR REPLACE PROCEDURE up_fx_AlumnosCurso_Select_InformeSolicitudVidaLaboral(
  IN p_IdCurso INT, IN p_SoloEmpleados INT, IN p_SoloCYLAREN INT)
BEGIN
  SELECT ROW_NUMBER() OVER (ORDER BY p.`IdAño`, p.CodigoPlan, af.Codigo, c.CodCurso, a.Apellidos, a.Apellidos2, a.Nombre) AS NumeroFila,
         ac.IdAlumnoCurso, CONCAT_WS(' ', a.Nombre, a.Apellidos, a.Apellidos2) AS NombreCompletoAlumno,
         a.NIF AS DocumentoIdentidadAlumno, a.NUSS AS NUSSAlumno, p.`IdAño` AS `Año`, p.CodigoPlan,
         af.Codigo AS CodigoAccion, c.CodCurso AS CodigoCurso, af.Denominacion AS DenominacionAccion, c.FechaInicio
  FROM AlumnosCurso ac
  JOIN Alumnos a ON a.IdAlumno = ac.IdAlumno
  JOIN Cursos c ON c.IdCurso = ac.IdCurso
  JOIN AccionesFormativas af ON af.IdAccion = c.IdAccion
  JOIN PlanesFormativos p ON p.IdPlan = af.IdPlan
  WHERE ac.FechaEnvioInformeSolicitudVidaLaboralTSS IS NULL
    AND (p_IdCurso IS NULL OR ac.IdCurso = p_IdCurso)
    AND (COALESCE(p_SoloEmpleados, 0) = 0 OR COALESCE(ac.Desempleado, 0) = 0)
    AND (COALESCE(p_SoloCYLAREN, 0) = 0
         OR EXISTS (SELECT 1 FROM Comerciales co WHERE co.IdComercial = ac.IdComercialMec AND co.Nombre = 'CYLAREN'))
  ORDER BY NumeroFila;
END//

-- @FechaEnvioInformeSolicitudVidaLaboralTSS arrives as a short date text (dd/MM/yyyy).
CREATE OR REPLACE PROCEDURE up_fx_AlumnosCurso_Update_FechasSolicitudVidaLaboralTSS(
  IN p_CadenaIdsAlumnoCurso TEXT, IN p_FechaEnvioInformeSolicitudVidaLaboralTSS VARCHAR(30))
BEGIN
  DECLARE v_Fecha DATETIME;
  SET v_Fecha = CASE WHEN p_FechaEnvioInformeSolicitudVidaLaboralTSS REGEXP '^[0-9]{1,2}/[0-9]{1,2}/[0-9]{4}' THEN STR_TO_DATE(p_FechaEnvioInformeSolicitudVidaLaboralTSS, '%d/%m/%Y')
                      WHEN p_FechaEnvioInformeSolicitudVidaLaboralTSS REGEXP '^[0-9]{4}-[0-9]{2}-[0-9]{2}' THEN CAST(LEFT(p_FechaEnvioInformeSolicitudVidaLaboralTSS, 19) AS DATETIME) END;
  UPDATE AlumnosCurso
  SET FechaEnvioInformeSolicitudVidaLaboralTSS = v_Fecha
  WHERE FIND_IN_SET(IdAlumnoCurso, REPLACE(p_CadenaIdsAlumnoCurso, ' ', '')) > 0;
END//

-- Centres' projects: one row per speciality of the project, with the centre's data.
CREATE OR REPLACE PROCEDURE up_fx_ProyectosCentros_Select_Alta_ExcellCentros(IN p_IdProyectoCentro INT)
BEGIN
  SELECT pc.NumeroProyecto, pc.SolicitanteRazonSocial, pc.DocumentoCentro, pc.CentroTrabajo, pc.CodigoCentro,
         pc.ComunidadAutonoma, pc.Provincia, pc.Consultor, pc.PlantillaMediaAnual, pc.CapacidadEconomica,
         pc.CapacidadEconomicaTotal, pc.PorcentajeFinanciacion, pc.NumeroDocentes,
         e.CodigoEspecialidad, e.DenominacionEspecialidad AS Especialidad, e.HorasCertificado,
         e.HorasTeoricasEspecialidad AS HorasTeoricas, e.HorasModuloPracticasEspecialidad AS HorasModuloPracticas,
         e.ModuloPresencialEspecialidad AS ModuloPresencial, e.CosteHoraAlumnoBajaEspecialidad AS CosteHoraAlumnoBaja,
         e.CosteAlumnoEspecialidad AS CosteAlumno, e.NumeroAlumnosOcupados, e.NumeroAlumnosDesempleados,
         COALESCE(e.NumeroAlumnosOcupados, 0) + COALESCE(e.NumeroAlumnosDesempleados, 0) AS NumeroAlumnosProyecto,
         e.Euros
  FROM ProyectosCentros pc
  LEFT JOIN ProyectosCentrosSepeEspecialidades e ON e.IdProyectoCentro = pc.IdProyectoCentro
  WHERE pc.IdProyectoCentro = p_IdProyectoCentro
  ORDER BY e.CodigoEspecialidad;
END//

-- The specialities of a centre's project for the detailed workbook (the code adds the pupils'
-- and euros' columns itself, so they are not returned here).
CREATE OR REPLACE PROCEDURE up_fx_ProyectosCentros_sepeEspecialidades_Select_Excel(IN p_IdProyectoCentro INT)
BEGIN
  SELECT e.CodigoEspecialidad, e.DenominacionEspecialidad, pc.CentroTrabajo AS DenominacionCentro, pc.CodigoCentro,
         pc.ComunidadAutonoma AS ComunidadAutonomaCentro, e.HorasEspecialidad, e.HorasTeoricasEspecialidad,
         e.HorasModuloPracticasEspecialidad, e.TipoPrioridadEspecialidad, e.TipoRankingEspecialidad,
         e.NumeroCentrosEspecialidad, IF(e.ConModulosEnAreaPrioritaria = 1, 'Sí', 'No') AS ConModulosEnAreaPrioritariaTexto,
         e.ModuloPresencialEspecialidad, e.CosteHoraAlumnoBajaEspecialidad, e.CosteAlumnoEspecialidad
  FROM ProyectosCentrosSepeEspecialidades e
  JOIN ProyectosCentros pc ON pc.IdProyectoCentro = e.IdProyectoCentro
  WHERE e.IdProyectoCentro = p_IdProyectoCentro
  ORDER BY e.CodigoEspecialidad;
END//

-- Import of a plan's actions from XML (Informes.ImportarAccionesFormativasXML): a new action in
-- plan @IdPlan with its materials and e-learning contents (comma lists); its id goes back in @IdAccion.
CREATE OR REPLACE PROCEDURE up_fx_AccionesFormativas_Insert_ImportacionXML(
  INOUT p_IdAccion INT, IN p_IdPlan INT, IN p_Codigo VARCHAR(50), IN p_CodigoAAFF VARCHAR(50),
  IN p_Denominacion VARCHAR(300), IN p_DenominacionCorta VARCHAR(200), IN p_IdTipoPrioridadCompetencia INT,
  IN p_IdIdioma INT, IN p_Modalidad VARCHAR(50), IN p_HorasTeoricas DECIMAL(10,2), IN p_HorasPracticas DECIMAL(10,2),
  IN p_HorasPresenciales DECIMAL(10,2), IN p_TutoriasPresenciales DECIMAL(10,2), IN p_TutoriasADistancia DECIMAL(10,2),
  IN p_HorasTeleformacion DECIMAL(10,2), IN p_NivelFormacion VARCHAR(100), IN p_Objetivos TEXT,
  IN p_ObjetivosEspecificos TEXT, IN p_Contenidos TEXT, IN p_ContenidosModulosTrasversales TEXT,
  IN p_CertificacionParticipacionAprovechamiento VARCHAR(100), IN p_CualificacionDocente TEXT,
  IN p_AulaTeorica VARCHAR(100), IN p_TallerDe VARCHAR(100), IN p_TallerDeTexto TEXT, IN p_PuestoTrabajo VARCHAR(100),
  IN p_AulaInformatica VARCHAR(100), IN p_Material TEXT, IN p_Instalaciones TEXT, IN p_IdManualPrincipal INT,
  IN p_CadenaIdsMateriales TEXT, IN p_CadenaIdsContenidosElearning TEXT)
BEGIN
  DECLARE v_Lista TEXT;
  DECLARE v_Id VARCHAR(20);

  INSERT INTO AccionesFormativas (IdPlan, Codigo, CodigoAAFF, Denominacion, DenominacionCorta, IdTipoPrioridadCompetencia,
         IdIdioma, Modalidad, HorasTeoricas, HorasPracticas, HorasPresenciales, TutoriasPresenciales, TutoriasADistancia,
         HorasTeleformacion, NivelFormacion, Objetivos, ObjetivosEspecificos, Contenidos, ContenidosModulosTrasversales,
         CertificacionParticipacionAprovechamiento, CualificacionDocente, AulaTeorica, TallerDe, TallerDeTexto,
         PuestoTrabajo, AulaInformatica, Material, Instalaciones, IdManualPrincipal)
  VALUES (p_IdPlan, p_Codigo, p_CodigoAAFF, p_Denominacion, p_DenominacionCorta, p_IdTipoPrioridadCompetencia,
          p_IdIdioma, p_Modalidad, p_HorasTeoricas, p_HorasPracticas, p_HorasPresenciales, p_TutoriasPresenciales,
          p_TutoriasADistancia, p_HorasTeleformacion, p_NivelFormacion, p_Objetivos, p_ObjetivosEspecificos, p_Contenidos,
          p_ContenidosModulosTrasversales, p_CertificacionParticipacionAprovechamiento, p_CualificacionDocente,
          p_AulaTeorica, p_TallerDe, p_TallerDeTexto, p_PuestoTrabajo, p_AulaInformatica, p_Material, p_Instalaciones,
          p_IdManualPrincipal);
  SET p_IdAccion = LAST_INSERT_ID();

  SET v_Lista = REPLACE(COALESCE(p_CadenaIdsMateriales, ''), ' ', '');
  WHILE v_Lista <> '' DO
    SET v_Id = SUBSTRING_INDEX(v_Lista, ',', 1);
    SET v_Lista = IF(LOCATE(',', v_Lista) > 0, SUBSTRING(v_Lista, LOCATE(',', v_Lista) + 1), '');
    IF v_Id <> '' THEN
      INSERT IGNORE INTO AccionesFormativasMateriales (IdAccion, IdMaterial) VALUES (p_IdAccion, CAST(v_Id AS SIGNED));
    END IF;
  END WHILE;

  SET v_Lista = REPLACE(COALESCE(p_CadenaIdsContenidosElearning, ''), ' ', '');
  WHILE v_Lista <> '' DO
    SET v_Id = SUBSTRING_INDEX(v_Lista, ',', 1);
    SET v_Lista = IF(LOCATE(',', v_Lista) > 0, SUBSTRING(v_Lista, LOCATE(',', v_Lista) + 1), '');
    IF v_Id <> '' THEN
      INSERT IGNORE INTO AccionesFormativasContenidosElearning (IdAccion, IdContenidoElearning)
      VALUES (p_IdAccion, CAST(v_Id AS SIGNED));
    END IF;
  END WHILE;
END//

-- Import of a course's participants from XML (Informes.ImportarAlumnosXML): the course is found by
-- year, plan, action and course codes (an error names it when there is none); the student by the
-- identity document (new or brought up to date), the company by its CIF, then the student is put
-- in the course with the job data. Values arrive as the XML's text.
CREATE OR REPLACE PROCEDURE up_fx_AlumnosCurso_Insert_ImportacionXML(
  IN `p_NombreAño` VARCHAR(20), IN p_CodigoPlan VARCHAR(50), IN p_CodigoAccion VARCHAR(50), IN p_CodigoCurso VARCHAR(50),
  IN p_TipoDocumentoIdentidad VARCHAR(20), IN p_DocumentoIdentidad VARCHAR(20), IN p_Nombre VARCHAR(100),
  IN p_PrimerApellido VARCHAR(100), IN p_SegundoApellido VARCHAR(100), IN p_FechaNacimiento VARCHAR(30),
  IN p_Sexo VARCHAR(10), IN p_NUSS VARCHAR(30), IN p_Email VARCHAR(200), IN p_Direccion VARCHAR(300),
  IN p_NumeroDireccion VARCHAR(20), IN p_CodigoPostal VARCHAR(10), IN p_Poblacion VARCHAR(100),
  IN p_IdProvincia VARCHAR(10), IN p_TelefonoFijo VARCHAR(30), IN p_TelefonoMovil VARCHAR(30),
  IN p_Estudios VARCHAR(50), IN p_Discapacidad VARCHAR(10), IN p_CategoriaProfesional VARCHAR(50),
  IN p_NoCualificado VARCHAR(10), IN p_AreaFuncional VARCHAR(50), IN p_GrupoCotizacion VARCHAR(50),
  IN p_TipoContrato VARCHAR(50), IN p_Pyme VARCHAR(10), IN p_IdTipoJornada VARCHAR(10),
  IN p_IdTipoDuracionContrato VARCHAR(10), IN p_VictimaTerrorismoViolenciaGenero VARCHAR(10),
  IN p_TrabajadorAfectadoERE VARCHAR(10), IN p_TrabajadorSectorCrisis VARCHAR(10), IN p_Inmigrante VARCHAR(10),
  IN p_Desempleado VARCHAR(10), IN p_DemandantePrimerEmpleo VARCHAR(10), IN p_ProvieneServicioPublicoEmpleo VARCHAR(10),
  IN p_CIFEmpresa VARCHAR(20), IN p_RazonSocialEmpresa VARCHAR(300), IN p_NussEmpresa VARCHAR(30),
  IN p_DomicilioEmpresa VARCHAR(300), IN p_NumeroDireccionEmpresa VARCHAR(20), IN p_CpEmpresa VARCHAR(10),
  IN p_PoblacionEmpresa VARCHAR(100), IN p_IdProvinciaEmpresa VARCHAR(10), IN p_TelefonoEmpresa VARCHAR(30),
  IN p_SectorEmpresa VARCHAR(100), IN p_ConvenioEmpresa VARCHAR(100), IN p_ActividadEmpresa VARCHAR(200),
  IN p_RazonSocialCentroTrabajo VARCHAR(300), IN p_DireccionCentroTrabajo VARCHAR(300),
  IN p_NumeroCentroTrabajo VARCHAR(20), IN p_LocalidadCentroTrabajo VARCHAR(100),
  IN p_IdProvinciaCentroTrabajo VARCHAR(10), IN p_CPCentrotrabajo VARCHAR(10), IN p_TelefonoCentroTrabajo VARCHAR(30),
  IN p_FaxCentroTrabajo VARCHAR(30), IN p_SectorCentroTrabajo VARCHAR(100), IN p_NussCentroTrabajo VARCHAR(30),
  IN p_IdIdentidad INT)
BEGIN
  DECLARE v_IdCurso INT;
  DECLARE v_IdAlumno INT;
  DECLARE v_IdEmpresa INT;
  DECLARE v_FechaNacimiento DATETIME;
  DECLARE v_IdProvincia INT;
  DECLARE v_IdProvinciaEmpresa INT;
  DECLARE v_IdProvinciaCentro INT;
  DECLARE v_Mensaje VARCHAR(500);

  SELECT c.IdCurso INTO v_IdCurso
  FROM Cursos c
  JOIN AccionesFormativas af ON af.IdAccion = c.IdAccion
  JOIN PlanesFormativos p ON p.IdPlan = af.IdPlan
  WHERE CAST(p.`IdAño` AS CHAR) = TRIM(`p_NombreAño`) AND p.CodigoPlan = TRIM(p_CodigoPlan)
    AND af.Codigo = TRIM(p_CodigoAccion) AND c.CodCurso = TRIM(p_CodigoCurso)
  LIMIT 1;
  IF v_IdCurso IS NULL THEN
    SET v_Mensaje = CONCAT('No existe el curso ', CONCAT_WS(' - ', `p_NombreAño`, p_CodigoPlan, p_CodigoAccion, p_CodigoCurso), '.');
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = v_Mensaje;
  END IF;

  SET v_FechaNacimiento = CASE WHEN p_FechaNacimiento REGEXP '^[0-9]{1,2}/[0-9]{1,2}/[0-9]{4}' THEN STR_TO_DATE(p_FechaNacimiento, '%d/%m/%Y')
                                 WHEN p_FechaNacimiento REGEXP '^[0-9]{4}-[0-9]{2}-[0-9]{2}' THEN CAST(LEFT(p_FechaNacimiento, 19) AS DATETIME) END;
  SET v_IdProvincia = CAST(NULLIF(TRIM(p_IdProvincia), '') AS SIGNED);
  SET v_IdProvinciaEmpresa = CAST(NULLIF(TRIM(p_IdProvinciaEmpresa), '') AS SIGNED);
  SET v_IdProvinciaCentro = CAST(NULLIF(TRIM(p_IdProvinciaCentroTrabajo), '') AS SIGNED);

  SELECT IdAlumno INTO v_IdAlumno FROM Alumnos WHERE NIF = TRIM(p_DocumentoIdentidad) LIMIT 1;
  IF v_IdAlumno IS NULL THEN
    INSERT INTO Alumnos (NIF, Nombre) VALUES (TRIM(p_DocumentoIdentidad), p_Nombre);
    SET v_IdAlumno = LAST_INSERT_ID();
  END IF;
  UPDATE Alumnos
  SET TipoDocumentoIdentidad = p_TipoDocumentoIdentidad, Nombre = p_Nombre, Apellidos = p_PrimerApellido,
      Apellidos2 = p_SegundoApellido, FechaNacimiento = v_FechaNacimiento, Sexo = p_Sexo, NUSS = p_NUSS,
      Email = p_Email, Direccion = p_Direccion, NumeroDireccion = p_NumeroDireccion, CP = p_CodigoPostal,
      Poblacion = p_Poblacion, IdProvincia = v_IdProvincia, TelefonoFijo = p_TelefonoFijo,
      TelefonoMovil = p_TelefonoMovil, Estudios = p_Estudios, Discapacidad = p_Discapacidad
  WHERE IdAlumno = v_IdAlumno;

  IF NULLIF(TRIM(p_CIFEmpresa), '') IS NOT NULL THEN
    SELECT IdEmpresa INTO v_IdEmpresa FROM Empresas WHERE Cif = TRIM(p_CIFEmpresa) LIMIT 1;
    IF v_IdEmpresa IS NULL THEN
      INSERT INTO Empresas (Nombre, Cif) VALUES (COALESCE(p_RazonSocialEmpresa, TRIM(p_CIFEmpresa)), TRIM(p_CIFEmpresa));
      SET v_IdEmpresa = LAST_INSERT_ID();
    END IF;
    UPDATE Empresas
    SET Nombre = COALESCE(p_RazonSocialEmpresa, Nombre), Nuss = p_NussEmpresa, Domicilio = p_DomicilioEmpresa,
        Numero = p_NumeroDireccionEmpresa, CP = p_CpEmpresa, Poblacion = p_PoblacionEmpresa,
        IdProvincia = v_IdProvinciaEmpresa, Telefono = p_TelefonoEmpresa, Sector = p_SectorEmpresa,
        Convenio = p_ConvenioEmpresa, Actividad = p_ActividadEmpresa
    WHERE IdEmpresa = v_IdEmpresa;
    IF NOT EXISTS (SELECT 1 FROM EmpresasCurso WHERE IdCurso = v_IdCurso AND IdEmpresa = v_IdEmpresa) THEN
      INSERT INTO EmpresasCurso (IdCurso, IdEmpresa) VALUES (v_IdCurso, v_IdEmpresa);
    END IF;
  END IF;

  IF NOT EXISTS (SELECT 1 FROM AlumnosCurso WHERE IdAlumno = v_IdAlumno AND IdCurso = v_IdCurso) THEN
    INSERT INTO AlumnosCurso (IdAlumno, IdCurso, IdIdentidadAlta) VALUES (v_IdAlumno, v_IdCurso, p_IdIdentidad);
  END IF;
  UPDATE AlumnosCurso
  SET IdEmpresa = v_IdEmpresa, CategoriaProfesional = p_CategoriaProfesional, NoCualificado = p_NoCualificado,
      AreaFuncional = p_AreaFuncional, GrupoCotizacion = p_GrupoCotizacion, TipoContrato = p_TipoContrato,
      Pyme = p_Pyme, IdTipoJornada = p_IdTipoJornada, IdTipoDuracionContrato = p_IdTipoDuracionContrato,
      VictimaTerrorismoViolenciaGenero = p_VictimaTerrorismoViolenciaGenero,
      TrabajadorAfectadoERE = p_TrabajadorAfectadoERE, TrabajadorSectorCrisis = p_TrabajadorSectorCrisis,
      Inmigrante = p_Inmigrante, Desempleado = p_Desempleado, DemandantePrimerEmpleo = p_DemandantePrimerEmpleo,
      ProvieneServicioPublicoEmpleo = p_ProvieneServicioPublicoEmpleo,
      RazonSocialCentroTrabajo = p_RazonSocialCentroTrabajo, DireccionCentroTrabajo = p_DireccionCentroTrabajo,
      NumeroCentroTrabajo = p_NumeroCentroTrabajo, LocalidadCentroTrabajo = p_LocalidadCentroTrabajo,
      IdProvinciaCentroTrabajo = v_IdProvinciaCentro, CPCentroTrabajo = p_CPCentrotrabajo,
      TelefonoCentroTrabajo = p_TelefonoCentroTrabajo, FaxCentroTrabajo = p_FaxCentroTrabajo,
      SectorCentroTrabajo = p_SectorCentroTrabajo, NussCentroTrabajo = p_NussCentroTrabajo
  WHERE IdAlumno = v_IdAlumno AND IdCurso = v_IdCurso;
END//

DELIMITER ;
