-- The documentation control of 001_Documentos (DocumentacionPresencialControlForm and its detail,
-- DocumentacionAlumnosForm, CursosAlumnosDocentesEmpresasForm, the Modi forms of a course, student,
-- teacher and company, the receipts of a course and of a student, the cabinet of a course) and the
-- data of courses, students, teachers and companies they read. The state of each document of an
-- owner is kept in DocumentacionRegistro (trabajos.sql): iddocumentacion is the
-- IdDocumentacionNecesariaCurso; a course's own documents have IdCurso only, a student's
-- IdAlumnoCurso only, a teacher's IdDocenteCurso only, a company's IdCurso and IdEmpresa.
-- Same conventions as schema.sql (parameter @X is p_X); loaded after it, into the database given.

-- Tables (each statement can run again, whichever file created the table first).
CREATE TABLE IF NOT EXISTS Cursos (
  IdCurso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdAccion INT NOT NULL,
  CodCurso VARCHAR(50) NULL
);
ALTER TABLE Cursos
  ADD COLUMN IF NOT EXISTS CodCurso VARCHAR(50) NULL,
  ADD COLUMN IF NOT EXISTS IdConvocatoria INT NULL,
  ADD COLUMN IF NOT EXISTS IdTipoEstadoCertificacionCurso INT NULL,
  ADD COLUMN IF NOT EXISTS EstadoCur INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS IdComercial INT NULL,
  ADD COLUMN IF NOT EXISTS FechaInicio DATETIME NULL,
  ADD COLUMN IF NOT EXISTS FechaFin DATETIME NULL,
  ADD COLUMN IF NOT EXISTS FechaJustificado DATETIME NULL,
  ADD COLUMN IF NOT EXISTS FechaPasoFacturasDocumentacion DATETIME NULL,
  ADD COLUMN IF NOT EXISTS DireccionCampus VARCHAR(500) NULL,
  ADD COLUMN IF NOT EXISTS Bonificado INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS FechaBonificacion DATETIME NULL,
  ADD COLUMN IF NOT EXISTS NumEncuestas VARCHAR(50) NULL,
  ADD COLUMN IF NOT EXISTS ObservacionesDocumentacion TEXT NULL,
  ADD COLUMN IF NOT EXISTS FechaSalidaS20 DATETIME NULL,
  ADD COLUMN IF NOT EXISTS EnvioAnexo1 INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS NumRegistrosS20 INT NOT NULL DEFAULT 0;

CREATE TABLE IF NOT EXISTS AccionesFormativas (
  IdAccion INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdPlan INT NOT NULL,
  Codigo VARCHAR(50) NOT NULL,
  Denominacion VARCHAR(300) NOT NULL
);
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS IdModalidad INT NULL;

CREATE TABLE IF NOT EXISTS PlanesFormativos (
  IdPlan INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  CodigoPlan VARCHAR(50) NOT NULL,
  Nombre VARCHAR(200) NOT NULL,
  `IdAño` INT NOT NULL
);
ALTER TABLE PlanesFormativos ADD COLUMN IF NOT EXISTS TipoPlan INT NOT NULL DEFAULT 0;

-- Academies (the centre of a course).
CREATE TABLE IF NOT EXISTS Comerciales (
  IdComercial INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NOT NULL
);

CREATE TABLE IF NOT EXISTS Modalidades (
  IdModalidad INT NOT NULL PRIMARY KEY,
  Nombre VARCHAR(100) NOT NULL
);

CREATE TABLE IF NOT EXISTS EstadosCursos (
  IdCursoEstado INT NOT NULL PRIMARY KEY,
  CursoEstado VARCHAR(100) NOT NULL
);

CREATE TABLE IF NOT EXISTS Alumnos (
  IdAlumno INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(100) NULL
);
ALTER TABLE Alumnos
  ADD COLUMN IF NOT EXISTS Nombre VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS Apellidos VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS Apellidos2 VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS NIF VARCHAR(20) NULL,
  ADD COLUMN IF NOT EXISTS Email VARCHAR(200) NULL,
  ADD COLUMN IF NOT EXISTS UsuarioWeb VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS ClaveWeb VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS IdVirtualiaAlu INT NULL,
  ADD COLUMN IF NOT EXISTS Bloqueado INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS Direccion VARCHAR(300) NULL,
  ADD COLUMN IF NOT EXISTS CodigoPostal VARCHAR(10) NULL,
  ADD COLUMN IF NOT EXISTS Poblacion VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS IdProvincia INT NULL,
  ADD COLUMN IF NOT EXISTS TelefonoFijo VARCHAR(30) NULL,
  ADD COLUMN IF NOT EXISTS TelefonoMovil VARCHAR(30) NULL;

CREATE TABLE IF NOT EXISTS AlumnosCurso (
  IdAlumnoCurso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdCurso INT NOT NULL,
  IdAlumno INT NOT NULL
);
ALTER TABLE AlumnosCurso
  ADD COLUMN IF NOT EXISTS IdEmpresa INT NULL,
  ADD COLUMN IF NOT EXISTS IdPnl INT NULL,                    -- the Pnl where the student is definitive
  ADD COLUMN IF NOT EXISTS Bloqueado INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS AluFinalizado INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS EstadoFinalTelrivel VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS EstadoFinal VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS FechaAlumnoJustificacion DATETIME NULL,
  ADD COLUMN IF NOT EXISTS NoValido INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS Observaciones TEXT NULL,
  ADD COLUMN IF NOT EXISTS EntregaDiploma INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS FechaEntregaDiploma DATETIME NULL,
  ADD COLUMN IF NOT EXISTS IdCausaRetrasoOrdenEntrega INT NULL,
  ADD COLUMN IF NOT EXISTS FechaDescargaDiploma DATETIME NULL,
  ADD COLUMN IF NOT EXISTS FechaEnvioInformeSolicitudVidaLaboralTSS DATETIME NULL,
  ADD COLUMN IF NOT EXISTS FechaDevolucionInformeSolicitudVidaLaboralTSS DATETIME NULL,
  ADD COLUMN IF NOT EXISTS FechaAlumnoEntregaDoc DATETIME NULL,
  ADD COLUMN IF NOT EXISTS FechaCompDocumentacion DATETIME NULL,
  ADD COLUMN IF NOT EXISTS ValoracionCompDocumentacion INT NULL,
  ADD COLUMN IF NOT EXISTS Captado INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS IdComercialMec INT NULL,
  ADD COLUMN IF NOT EXISTS ObservacionesDocumentacion TEXT NULL,
  ADD COLUMN IF NOT EXISTS RazonSocialCentroTrabajo VARCHAR(300) NULL,
  ADD COLUMN IF NOT EXISTS TelefonoCentroTrabajo VARCHAR(30) NULL,
  ADD COLUMN IF NOT EXISTS IdProvinciaCentroTrabajo INT NULL,
  ADD COLUMN IF NOT EXISTS EstadoMulticanal VARCHAR(100) NULL;

CREATE TABLE IF NOT EXISTS Docentes (
  IdDocente INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(100) NULL
);
ALTER TABLE Docentes
  ADD COLUMN IF NOT EXISTS Nombre VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS Apellidos VARCHAR(200) NULL,
  ADD COLUMN IF NOT EXISTS Nif VARCHAR(20) NULL,
  ADD COLUMN IF NOT EXISTS Direccion VARCHAR(300) NULL,
  ADD COLUMN IF NOT EXISTS CP VARCHAR(10) NULL,
  ADD COLUMN IF NOT EXISTS Poblacion VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS Telefono VARCHAR(30) NULL;

CREATE TABLE IF NOT EXISTS DocentesCurso (
  IdDocenteCurso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdCurso INT NOT NULL,
  IdDocente INT NOT NULL
);
ALTER TABLE DocentesCurso
  ADD COLUMN IF NOT EXISTS ObservacionesDocumentacion TEXT NULL,
  ADD COLUMN IF NOT EXISTS TipoDocente VARCHAR(100) NULL;

CREATE TABLE IF NOT EXISTS Empresas (
  IdEmpresa INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(300) NULL
);
ALTER TABLE Empresas
  ADD COLUMN IF NOT EXISTS Nombre VARCHAR(300) NULL,
  ADD COLUMN IF NOT EXISTS Cif VARCHAR(20) NULL,
  ADD COLUMN IF NOT EXISTS Domicilio VARCHAR(300) NULL,
  ADD COLUMN IF NOT EXISTS NumeroDireccion VARCHAR(20) NULL,
  ADD COLUMN IF NOT EXISTS CP VARCHAR(10) NULL,
  ADD COLUMN IF NOT EXISTS Poblacion VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS IdProvincia INT NULL,
  ADD COLUMN IF NOT EXISTS Telefono VARCHAR(30) NULL;

CREATE TABLE IF NOT EXISTS Provincias (
  IdProvincia INT NOT NULL PRIMARY KEY,
  Nombre VARCHAR(100) NOT NULL
);

CREATE TABLE IF NOT EXISTS EmpresasCurso (
  IdEmpresaCurso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdCurso INT NOT NULL,
  IdEmpresa INT NOT NULL
);

-- The documents asked for, by type (IdDocumentacionNecesariaCursoTipo 1 course, 2 student,
-- 3 teacher, 4 company); IdCurso NULL for the common ones, else the course of its own.
CREATE TABLE IF NOT EXISTS DocumentacionNecesariaCurso (
  IdDocumentacionNecesariaCurso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(300) NULL
);
ALTER TABLE DocumentacionNecesariaCurso
  ADD COLUMN IF NOT EXISTS Nombre VARCHAR(300) NULL,
  ADD COLUMN IF NOT EXISTS IdDocumentacionNecesariaCursoTipo INT NULL,
  ADD COLUMN IF NOT EXISTS IdCurso INT NULL;

-- The plans and actions a document asked for is assigned to.
CREATE TABLE IF NOT EXISTS DocumentacionNecesariaCursoPlanesAcciones (
  IdDocumentacionNecesariaCurso INT NOT NULL,
  IdPlan INT NOT NULL,
  IdAccion INT NULL
);

CREATE TABLE IF NOT EXISTS DocumentacionRegistro (
  IdDocumentacionRegistro INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdDocumentacion INT NOT NULL
);
ALTER TABLE DocumentacionRegistro
  ADD COLUMN IF NOT EXISTS IdCurso INT NULL,
  ADD COLUMN IF NOT EXISTS IdAlumnoCurso INT NULL,
  ADD COLUMN IF NOT EXISTS IdDocenteCurso INT NULL,
  ADD COLUMN IF NOT EXISTS IdEmpresa INT NULL,
  ADD COLUMN IF NOT EXISTS Recibido INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS IdIdentidad INT NULL,
  ADD COLUMN IF NOT EXISTS FechaModificacion DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP;

-- Managed documents (DocumentosGestionModiForm) and the file extensions they name.
CREATE TABLE IF NOT EXISTS DocumentosGestion (
  IdDocumentoGestion INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  NombreDocumento VARCHAR(300) NULL
);
ALTER TABLE DocumentosGestion
  ADD COLUMN IF NOT EXISTS NombreDocumento VARCHAR(300) NULL,
  ADD COLUMN IF NOT EXISTS IdTipoDocumento INT NULL,
  ADD COLUMN IF NOT EXISTS IdDocumentacionTipo INT NULL,
  ADD COLUMN IF NOT EXISTS IdDocumentoGestionAmbito INT NULL,
  ADD COLUMN IF NOT EXISTS IdDocumentacionNecesariaCurso INT NULL,
  ADD COLUMN IF NOT EXISTS IdDocumentacionNecesariaCursoSegunda INT NULL,
  ADD COLUMN IF NOT EXISTS IdExtension INT NULL,
  ADD COLUMN IF NOT EXISTS IdTipoDato INT NULL,
  ADD COLUMN IF NOT EXISTS TipoDatosMuestra VARCHAR(300) NULL,
  ADD COLUMN IF NOT EXISTS TiposPlanesValor VARCHAR(300) NULL,
  ADD COLUMN IF NOT EXISTS Observaciones TEXT NULL,
  ADD COLUMN IF NOT EXISTS Ruta VARCHAR(500) NULL,
  ADD COLUMN IF NOT EXISTS FechaDocumento DATETIME NULL,
  ADD COLUMN IF NOT EXISTS VersionDocumento VARCHAR(50) NULL,
  ADD COLUMN IF NOT EXISTS ConCodigoQR INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS DocumentoSubidoFtpPortales INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ValorPresencial INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ValorDistancia INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ValorMixtaDistancia INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ValorMixtaTeleformacion INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ValorTeleformacion INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ValorSinModalidad INT NOT NULL DEFAULT 0;

CREATE TABLE IF NOT EXISTS Extensiones (
  IdExtension INT NOT NULL AUTO_INCREMENT PRIMARY KEY
);
ALTER TABLE Extensiones ADD COLUMN IF NOT EXISTS Extension VARCHAR(20) NULL;

-- Where the paper documentation of a course is kept.
CREATE TABLE IF NOT EXISTS ArmariosDocumentacion (
  IdArmarioDocumentacion INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdCurso INT NULL
);
ALTER TABLE ArmariosDocumentacion
  ADD COLUMN IF NOT EXISTS Armario VARCHAR(50) NULL,
  ADD COLUMN IF NOT EXISTS Descripcion VARCHAR(300) NULL,
  ADD COLUMN IF NOT EXISTS Balda VARCHAR(50) NULL,
  ADD COLUMN IF NOT EXISTS Posicion VARCHAR(50) NULL,
  ADD COLUMN IF NOT EXISTS Caja VARCHAR(50) NULL,
  ADD COLUMN IF NOT EXISTS ArmarioCaja VARCHAR(100) NULL;

-- Receipts of the documentation sent: of a student of a course, and of a course.
CREATE TABLE IF NOT EXISTS DocumentacionEnvioAlumnoCurso (
  IdDocumentacionEnvio INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdAlumnoCurso INT NOT NULL
);
ALTER TABLE DocumentacionEnvioAlumnoCurso
  ADD COLUMN IF NOT EXISTS NumRecepcion INT NULL,
  ADD COLUMN IF NOT EXISTS FechaRecepcion DATETIME NULL,
  ADD COLUMN IF NOT EXISTS Respuesta VARCHAR(500) NULL,
  ADD COLUMN IF NOT EXISTS FechaVerificacion DATETIME NULL,
  ADD COLUMN IF NOT EXISTS IdPersonal INT NULL;

CREATE TABLE IF NOT EXISTS DocumentacionEnvioCurso (
  IdDocumentacionEnvio INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdCurso INT NOT NULL
);
ALTER TABLE DocumentacionEnvioCurso
  ADD COLUMN IF NOT EXISTS NumRecepcion INT NULL,
  ADD COLUMN IF NOT EXISTS FechaRecepcion DATETIME NULL,
  ADD COLUMN IF NOT EXISTS RespuestaValor INT NULL,
  ADD COLUMN IF NOT EXISTS FechaVerificacion DATETIME NULL,
  ADD COLUMN IF NOT EXISTS FechaIncompleta DATETIME NULL,
  ADD COLUMN IF NOT EXISTS FechaJustificado DATETIME NULL;

-- Mass e-mail / SMS sends: the settings (the web page that sends them), each send and its
-- recipients (students of a course).
CREATE TABLE IF NOT EXISTS EnvioMailsSmsConfiguracion (
  IdEnvioMailsSmsConfiguracion INT NOT NULL AUTO_INCREMENT PRIMARY KEY
);
ALTER TABLE EnvioMailsSmsConfiguracion ADD COLUMN IF NOT EXISTS RutaWebEnvios VARCHAR(500) NULL;

CREATE TABLE IF NOT EXISTS EnvioMailsSms (
  CodEnvio INT NOT NULL AUTO_INCREMENT PRIMARY KEY
);
ALTER TABLE EnvioMailsSms
  ADD COLUMN IF NOT EXISTS Asunto VARCHAR(300) NULL,
  ADD COLUMN IF NOT EXISTS IdTipoEnvio INT NULL,                -- 1 e-mail, 2 SMS
  ADD COLUMN IF NOT EXISTS IdOrigen INT NULL,
  ADD COLUMN IF NOT EXISTS TextoDocPendienteSistemaNuevo INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS FechaAlta DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP;

CREATE TABLE IF NOT EXISTS EnvioMailsSmsDestinatarios (
  CodEnvio INT NOT NULL,
  IdAlumnoCurso INT NOT NULL,
  PRIMARY KEY (CodEnvio, IdAlumnoCurso)
);
ALTER TABLE EnvioMailsSmsDestinatarios
  ADD COLUMN IF NOT EXISTS Enviado INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS FechaEnvio DATETIME NULL;

-- The mailing page is the stand-in stubs/EnviosMailsSms, served on this machine.
INSERT INTO EnvioMailsSmsConfiguracion (IdEnvioMailsSmsConfiguracion, RutaWebEnvios)
VALUES (1, 'http://127.0.0.1:8083/EnviosMailsSms.ashx')
  ON DUPLICATE KEY UPDATE RutaWebEnvios = VALUES(RutaWebEnvios);

-- Notices raised by an event (@IdAviso) for a record (@IdAuxiliar, @IdAuxiliar2), to be sent.
CREATE TABLE IF NOT EXISTS AvisosEventos (
  IdAvisoEvento INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdAviso INT NOT NULL
);
ALTER TABLE AvisosEventos
  ADD COLUMN IF NOT EXISTS IdAuxiliar INT NULL,
  ADD COLUMN IF NOT EXISTS IdAuxiliar2 BIGINT NULL,
  ADD COLUMN IF NOT EXISTS FechaHora DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  ADD COLUMN IF NOT EXISTS Enviado INT NOT NULL DEFAULT 0;

-- The node types of the documentation trees (ArbolConsultas: 15/16 course, 17/20 student,
-- 18/21 teacher, 19/22 company) and the file owner type of each (TiposPropietariosArchivos:
-- 12 student, 13 teacher, 17 company).
CREATE TABLE IF NOT EXISTS ArbolConsultaTipos (
  IdTipo INT NOT NULL PRIMARY KEY
);
ALTER TABLE ArbolConsultaTipos
  ADD COLUMN IF NOT EXISTS Nombre VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS IdTipoPropietarioArchivo INT NULL;

INSERT IGNORE INTO ArbolConsultaTipos (IdTipo, Nombre, IdTipoPropietarioArchivo) VALUES
  (15, 'Curso', NULL), (16, 'Curso', NULL), (17, 'Alumno', 12), (20, 'Alumno', 12),
  (18, 'Docente', 13), (21, 'Docente', 13), (19, 'Empresa', 17), (22, 'Empresa', 17);

DELIMITER //

-- Trees (General.ArbolConsultas reads Id, IdTipo, Nombre, IdPadre, IdTipoPadre). The forms read
-- the second result, the first is the node types.

-- The courses of the documentation search (its own parameters, as up_fx_DocumentacionConsulta_Select).
CREATE OR REPLACE PROCEDURE up_ArbolConsulta_DocumentacionConsulta(
  IN p_IdCurso INT, IN p_CadenaIdsAcciones VARCHAR(8000), IN p_CadenaIdsModalidades VARCHAR(1000),
  IN p_CodigoAccion VARCHAR(50), IN p_DenominacionAccion VARCHAR(300), IN p_CadenaIdsPlanes VARCHAR(8000),
  IN p_CadenaIdsTipoPlanes VARCHAR(1000), IN `p_CadenaIdsAños` VARCHAR(1000), IN p_CodigoPlan VARCHAR(50),
  IN p_DenominacionPlan VARCHAR(200), IN p_CodCurso VARCHAR(50), IN p_Estado VARCHAR(100))
BEGIN
  SELECT IdTipo, Nombre FROM ArbolConsultaTipos ORDER BY IdTipo;
  SELECT c.IdCurso AS Id, 15 AS IdTipo, CONCAT_WS(' - ', c.CodCurso, a.Denominacion) AS Nombre,
         NULL AS IdPadre, NULL AS IdTipoPadre
  FROM Cursos c
  JOIN AccionesFormativas a ON a.IdAccion = c.IdAccion
  JOIN PlanesFormativos p ON p.IdPlan = a.IdPlan
  WHERE (p_IdCurso IS NULL OR c.IdCurso = p_IdCurso)
    AND (p_CadenaIdsAcciones IS NULL OR FIND_IN_SET(a.IdAccion, REPLACE(p_CadenaIdsAcciones, ' ', '')) > 0)
    AND (p_CadenaIdsModalidades IS NULL OR FIND_IN_SET(a.IdModalidad, REPLACE(p_CadenaIdsModalidades, ' ', '')) > 0)
    AND (p_CodigoAccion IS NULL OR a.Codigo LIKE CONCAT('%', p_CodigoAccion, '%'))
    AND (p_DenominacionAccion IS NULL OR a.Denominacion LIKE CONCAT('%', p_DenominacionAccion, '%'))
    AND (p_CadenaIdsPlanes IS NULL OR FIND_IN_SET(p.IdPlan, REPLACE(p_CadenaIdsPlanes, ' ', '')) > 0)
    AND (p_CadenaIdsTipoPlanes IS NULL OR FIND_IN_SET(p.TipoPlan, REPLACE(p_CadenaIdsTipoPlanes, ' ', '')) > 0)
    AND (`p_CadenaIdsAños` IS NULL OR FIND_IN_SET(p.`IdAño`, REPLACE(`p_CadenaIdsAños`, ' ', '')) > 0)
    AND (p_CodigoPlan IS NULL OR p.CodigoPlan LIKE CONCAT('%', p_CodigoPlan, '%'))
    AND (p_DenominacionPlan IS NULL OR p.Nombre LIKE CONCAT('%', p_DenominacionPlan, '%'))
    AND (p_CodCurso IS NULL OR c.CodCurso LIKE CONCAT('%', p_CodCurso, '%'))
    AND (p_Estado IS NULL OR FIND_IN_SET(c.EstadoCur, REPLACE(p_Estado, ' ', '')) > 0)
  ORDER BY p.`IdAño` DESC, p.CodigoPlan, a.Codigo, c.CodCurso;
END//

-- The parts of one course: its students (17), teachers (18) and companies (19).
CREATE OR REPLACE PROCEDURE up_ArbolConsulta_DocumentacionConsulta_Partes(IN p_IdCurso INT)
BEGIN
  SELECT IdTipo, Nombre FROM ArbolConsultaTipos ORDER BY IdTipo;
  SELECT * FROM (
    SELECT al.IdAlumno AS Id, 17 AS IdTipo, CONCAT_WS(' ', al.Nombre, al.Apellidos, al.Apellidos2) AS Nombre,
           NULL AS IdPadre, NULL AS IdTipoPadre
    FROM AlumnosCurso ac JOIN Alumnos al ON al.IdAlumno = ac.IdAlumno
    WHERE ac.IdCurso = p_IdCurso
    UNION ALL
    SELECT d.IdDocente, 18, CONCAT_WS(' ', d.Nombre, d.Apellidos), NULL, NULL
    FROM DocentesCurso dc JOIN Docentes d ON d.IdDocente = dc.IdDocente
    WHERE dc.IdCurso = p_IdCurso
    UNION ALL
    SELECT e.IdEmpresa, 19, e.Nombre, NULL, NULL
    FROM EmpresasCurso ec JOIN Empresas e ON e.IdEmpresa = ec.IdEmpresa
    WHERE ec.IdCurso = p_IdCurso
  ) partes
  ORDER BY IdTipo, Nombre;
END//

-- The courses (15) of the students' documentation search, each with its students (17); the same
-- filters as up_fx_DocumentacionAlumnosConsulta_Select_Dinamico.
CREATE OR REPLACE PROCEDURE up_ArbolConsulta_DocumentacionAlumnos(
  IN p_IdAlumnoCurso INT, IN p_CadenaIdsAcciones VARCHAR(8000), IN p_CadenaIdsModalidades VARCHAR(1000),
  IN p_CodigoAccion VARCHAR(50), IN p_DenominacionAccion VARCHAR(300), IN p_CadenaIdsPlanes VARCHAR(8000),
  IN p_CadenaIdsTipoPlanes VARCHAR(1000), IN `p_CadenaIdsAños` VARCHAR(1000), IN p_CodigoPlan VARCHAR(50),
  IN p_NombrePlan VARCHAR(200), IN p_CodCurso VARCHAR(50), IN p_CadenaIdsEstadosCurso VARCHAR(1000),
  IN p_FechaInicioDesde DATETIME, IN p_FechaInicioHasta DATETIME, IN p_FechaFinDesde DATETIME,
  IN p_FechaFinHasta DATETIME, IN p_NombreCompletoAlumno VARCHAR(300), IN p_Nif VARCHAR(20),
  IN p_EmailAlumno VARCHAR(200), IN p_CIFEmpresa VARCHAR(20), IN p_AlumnoCaptado INT, IN p_IdComercialMec INT)
BEGIN
  SELECT IdTipo, Nombre FROM ArbolConsultaTipos ORDER BY IdTipo;
  WITH t AS (
  SELECT ac.IdAlumnoCurso, ac.IdCurso, ac.IdAlumno, CONCAT_WS(' - ', c.CodCurso, a.Denominacion) AS NombreCurso,
         CONCAT_WS(' ', al.Nombre, al.Apellidos, al.Apellidos2) AS NombreAlumno
  FROM AlumnosCurso ac
  JOIN Alumnos al ON al.IdAlumno = ac.IdAlumno
  JOIN Cursos c ON c.IdCurso = ac.IdCurso
  JOIN AccionesFormativas a ON a.IdAccion = c.IdAccion
  JOIN PlanesFormativos p ON p.IdPlan = a.IdPlan
  LEFT JOIN Empresas e ON e.IdEmpresa = ac.IdEmpresa
  WHERE (p_IdAlumnoCurso IS NULL OR ac.IdAlumnoCurso = p_IdAlumnoCurso)
    AND (p_CadenaIdsAcciones IS NULL OR FIND_IN_SET(a.IdAccion, REPLACE(p_CadenaIdsAcciones, ' ', '')) > 0)
    AND (p_CadenaIdsModalidades IS NULL OR FIND_IN_SET(a.IdModalidad, REPLACE(p_CadenaIdsModalidades, ' ', '')) > 0)
    AND (p_CodigoAccion IS NULL OR a.Codigo LIKE CONCAT('%', p_CodigoAccion, '%'))
    AND (p_DenominacionAccion IS NULL OR a.Denominacion LIKE CONCAT('%', p_DenominacionAccion, '%'))
    AND (p_CadenaIdsPlanes IS NULL OR FIND_IN_SET(p.IdPlan, REPLACE(p_CadenaIdsPlanes, ' ', '')) > 0)
    AND (p_CadenaIdsTipoPlanes IS NULL OR FIND_IN_SET(p.TipoPlan, REPLACE(p_CadenaIdsTipoPlanes, ' ', '')) > 0)
    AND (`p_CadenaIdsAños` IS NULL OR FIND_IN_SET(p.`IdAño`, REPLACE(`p_CadenaIdsAños`, ' ', '')) > 0)
    AND (p_CodigoPlan IS NULL OR p.CodigoPlan LIKE CONCAT('%', p_CodigoPlan, '%'))
    AND (p_NombrePlan IS NULL OR p.Nombre LIKE CONCAT('%', p_NombrePlan, '%'))
    AND (p_CodCurso IS NULL OR c.CodCurso LIKE CONCAT('%', p_CodCurso, '%'))
    AND (p_CadenaIdsEstadosCurso IS NULL OR FIND_IN_SET(c.EstadoCur, REPLACE(p_CadenaIdsEstadosCurso, ' ', '')) > 0)
    AND (p_FechaInicioDesde IS NULL OR c.FechaInicio >= p_FechaInicioDesde)
    AND (p_FechaInicioHasta IS NULL OR c.FechaInicio < p_FechaInicioHasta + INTERVAL 1 DAY)
    AND (p_FechaFinDesde IS NULL OR c.FechaFin >= p_FechaFinDesde)
    AND (p_FechaFinHasta IS NULL OR c.FechaFin < p_FechaFinHasta + INTERVAL 1 DAY)
    AND (p_NombreCompletoAlumno IS NULL
         OR CONCAT_WS(' ', al.Nombre, al.Apellidos, al.Apellidos2) LIKE CONCAT('%', p_NombreCompletoAlumno, '%'))
    AND (p_Nif IS NULL OR al.NIF LIKE CONCAT('%', p_Nif, '%'))
    AND (p_EmailAlumno IS NULL OR al.Email LIKE CONCAT('%', p_EmailAlumno, '%'))
    AND (p_CIFEmpresa IS NULL OR e.Cif LIKE CONCAT('%', p_CIFEmpresa, '%'))
    AND (p_AlumnoCaptado IS NULL OR ac.Captado = p_AlumnoCaptado)
    AND (p_IdComercialMec IS NULL OR ac.IdComercialMec = p_IdComercialMec))
  SELECT DISTINCT IdCurso AS Id, 15 AS IdTipo, NombreCurso AS Nombre, NULL AS IdPadre, NULL AS IdTipoPadre FROM t
  UNION ALL
  SELECT IdAlumno, 17, NombreAlumno, IdCurso, 15 FROM t
  ORDER BY IdTipo, Nombre;
END//

-- The files tree of Archivos2ModoArbolForm for enrolments (file owner type 15, the ids in
-- @CadenaIdsPropietario): each student (owner type 12) with his enrolments (15) under him.
CREATE OR REPLACE PROCEDURE up_ArbolConsulta_AlumnosCursoPreinscripciones(
  IN p_IdTipoPropietario INT, IN p_CadenaIdsPropietario VARCHAR(8000))
BEGIN
  WITH t AS (
    SELECT ac.IdAlumnoCurso, ac.IdAlumno, CONCAT_WS(' ', al.Nombre, al.Apellidos, al.Apellidos2) AS NombreAlumno,
           CONCAT_WS(' - ', c.CodCurso, a.Denominacion) AS NombreCurso
    FROM AlumnosCurso ac
    JOIN Alumnos al ON al.IdAlumno = ac.IdAlumno
    JOIN Cursos c ON c.IdCurso = ac.IdCurso
    JOIN AccionesFormativas a ON a.IdAccion = c.IdAccion
    WHERE FIND_IN_SET(ac.IdAlumnoCurso, REPLACE(p_CadenaIdsPropietario, ' ', '')) > 0)
  SELECT DISTINCT IdAlumno AS Id, 12 AS IdTipo, NombreAlumno AS Nombre, NULL AS IdPadre, NULL AS IdTipoPadre FROM t
  UNION ALL
  SELECT IdAlumnoCurso, 15, NombreCurso, IdAlumno, 12 FROM t
  ORDER BY IdTipo, Nombre;
END//

CREATE OR REPLACE PROCEDURE up_ArbolConsulta_Tipos_Select(IN p_IdTipo INT)
BEGIN
  SELECT IdTipo, Nombre, IdTipoPropietarioArchivo FROM ArbolConsultaTipos WHERE IdTipo = p_IdTipo;
END//

-- Managed documents: one (@IdDocumentoGestion), those of a document asked for, or by name.
CREATE OR REPLACE PROCEDURE up_DocumentosGestion_Select(
  IN p_IdDocumentoGestion INT, IN p_IdDocumentacionNecesariaCurso INT, IN p_nombredocumento VARCHAR(300))
BEGIN
  SELECT g.IdDocumentoGestion AS iddocumentogestion, g.NombreDocumento AS Nombredocumento,
         g.IdTipoDocumento AS idtipodocumento, g.IdDocumentacionTipo AS iddocumentaciontipo,
         g.IdDocumentoGestionAmbito AS iddocumentogestionambito,
         g.IdDocumentacionNecesariaCurso AS iddocumentacionnecesariacurso, g.IdDocumentacionNecesariaCursoSegunda,
         g.IdExtension AS idextension, x.Extension AS nombreextension, g.IdTipoDato AS idtipodato,
         g.TipoDatosMuestra AS tipodatosmuestra, g.TiposPlanesValor AS tiposplanesvalor,
         g.Observaciones AS observaciones, g.Ruta AS ruta, g.FechaDocumento AS fechadocumento,
         g.VersionDocumento AS versiondocumento, g.ConCodigoQR, g.DocumentoSubidoFtpPortales,
         g.ValorPresencial AS valorpresencial, g.ValorDistancia AS valordistancia,
         g.ValorMixtaDistancia AS valormixtadistancia, g.ValorMixtaTeleformacion AS valormixtateleformacion,
         g.ValorTeleformacion AS valorteleformacion, g.ValorSinModalidad AS valorsinmodalidad
  FROM DocumentosGestion g
  LEFT JOIN Extensiones x ON x.IdExtension = g.IdExtension
  WHERE (p_IdDocumentoGestion IS NULL OR g.IdDocumentoGestion = p_IdDocumentoGestion)
    AND (p_IdDocumentacionNecesariaCurso IS NULL OR g.IdDocumentacionNecesariaCurso = p_IdDocumentacionNecesariaCurso
         OR g.IdDocumentacionNecesariaCursoSegunda = p_IdDocumentacionNecesariaCurso)
    AND (p_nombredocumento IS NULL OR g.NombreDocumento LIKE CONCAT('%', p_nombredocumento, '%'))
  ORDER BY g.NombreDocumento;
END//

CREATE OR REPLACE PROCEDURE up_EnvioAvisoPorEvento(IN p_IdAviso INT, IN p_IdAuxiliar INT, IN p_IdAuxiliar2 BIGINT)
BEGIN
  INSERT INTO AvisosEventos (IdAviso, IdAuxiliar, IdAuxiliar2) VALUES (p_IdAviso, p_IdAuxiliar, p_IdAuxiliar2);
END//

CREATE OR REPLACE PROCEDURE up_EnvioMailsSms_Configuracion_Select()
BEGIN
  SELECT RutaWebEnvios FROM EnvioMailsSmsConfiguracion ORDER BY IdEnvioMailsSmsConfiguracion LIMIT 1;
END//

-- A send to the students of courses in @CadenaIDS; returns its code (0 when no student).
CREATE OR REPLACE PROCEDURE UP_EnvioMailsSMS_Insertar(
  IN p_CadenaIDS VARCHAR(8000), IN p_Asunto VARCHAR(300), IN p_idTipoEnvio INT, IN p_idOrigen INT,
  IN p_TextoDocPendienteSistemaNuevo INT)
BEGIN
  DECLARE v_CodEnvio INT DEFAULT 0;
  IF EXISTS (SELECT 1 FROM AlumnosCurso WHERE FIND_IN_SET(IdAlumnoCurso, REPLACE(p_CadenaIDS, ' ', '')) > 0) THEN
    INSERT INTO EnvioMailsSms (Asunto, IdTipoEnvio, IdOrigen, TextoDocPendienteSistemaNuevo)
    VALUES (p_Asunto, p_idTipoEnvio, p_idOrigen, COALESCE(p_TextoDocPendienteSistemaNuevo, 0));
    SET v_CodEnvio = LAST_INSERT_ID();
    INSERT INTO EnvioMailsSmsDestinatarios (CodEnvio, IdAlumnoCurso)
    SELECT v_CodEnvio, IdAlumnoCurso FROM AlumnosCurso
    WHERE FIND_IN_SET(IdAlumnoCurso, REPLACE(p_CadenaIDS, ' ', '')) > 0;
  END IF;
  SELECT v_CodEnvio AS CodEnvio;
END//

CREATE OR REPLACE PROCEDURE up_fx_AlumnoCursoBloqueo_Update(IN p_IdAlumnoCurso INT, IN p_Bloqueado INT)
BEGIN
  UPDATE AlumnosCurso SET Bloqueado = p_Bloqueado WHERE IdAlumnoCurso = p_IdAlumnoCurso;
END//

CREATE OR REPLACE PROCEDURE up_fx_Alumnos_Select(IN p_IdAlumno INT)
BEGIN
  SELECT IdAlumno, Nombre, Apellidos, Apellidos2, CONCAT_WS(' ', Nombre, Apellidos, Apellidos2) AS NombreCompletoAlumno,
         NIF, NIF AS NifAlumno, Email AS email, Email AS EmailAlumno, UsuarioWeb, ClaveWeb, IdVirtualiaAlu, Bloqueado
  FROM Alumnos
  WHERE p_IdAlumno IS NULL OR IdAlumno = p_IdAlumno;
END//

-- The students of a course for the pending documentation letter.
CREATE OR REPLACE PROCEDURE up_fx_Alumnos_Select_DatosParaDocumentacionPendiente(IN p_IdCurso INT)
BEGIN
  SELECT ac.IdAlumnoCurso, CONCAT_WS(' ', al.Nombre, al.Apellidos, al.Apellidos2) AS NombreAlumno,
         COALESCE(al.TelefonoMovil, al.TelefonoFijo) AS TelefonoAlumno,
         ac.RazonSocialCentroTrabajo AS CentroTrabajo, ac.TelefonoCentroTrabajo,
         (SELECT pr.Nombre FROM Provincias pr WHERE pr.IdProvincia = ac.IdProvinciaCentroTrabajo) AS ProvinciaCentroTrabajo,
         ac.EstadoFinal AS EstadoFinalAlumno
  FROM AlumnosCurso ac
  JOIN Alumnos al ON al.IdAlumno = ac.IdAlumno
  WHERE ac.IdCurso = p_IdCurso
  ORDER BY al.Apellidos, al.Apellidos2, al.Nombre;
END//

CREATE OR REPLACE PROCEDURE up_fx_Alumnos_Update_BloquearDesbloquear(IN p_IdAlumno INT, IN p_Bloqueado INT)
BEGIN
  UPDATE Alumnos SET Bloqueado = p_Bloqueado WHERE IdAlumno = p_IdAlumno;
END//

CREATE OR REPLACE PROCEDURE up_fx_AlumnosCurso_Delete(IN p_IdAlumnoCurso INT)
BEGIN
  DELETE FROM DocumentacionRegistro WHERE IdAlumnoCurso = p_IdAlumnoCurso;
  DELETE FROM AlumnosCurso WHERE IdAlumnoCurso = p_IdAlumnoCurso;
END//

-- The enrolments: of a course, one enrolment, or a student's (in a course); numbered in their
-- order, with the student's data the pending documentation report lists.
CREATE OR REPLACE PROCEDURE up_fx_AlumnosCurso_Select(IN p_IdCurso INT, IN p_IdAlumnoCurso INT, IN p_IdAlumno INT)
BEGIN
  SELECT ROW_NUMBER() OVER (ORDER BY al.Apellidos, al.Apellidos2, al.Nombre) AS NumeroFila,
         ac.IdAlumnoCurso AS idalumnocurso, ac.IdCurso, ac.IdAlumno, ac.IdEmpresa,
         (SELECT ec.IdEmpresaCurso FROM EmpresasCurso ec WHERE ec.IdCurso = ac.IdCurso AND ec.IdEmpresa = ac.IdEmpresa LIMIT 1) AS IdEmpresaCurso,
         CONCAT_WS(' ', al.Nombre, al.Apellidos, al.Apellidos2) AS nombre, al.Bloqueado AS BloqueadoAlumno,
         ac.Bloqueado AS BloqueadoAlumnoCurso, IF(al.Bloqueado = 1, 'Sí', 'No') AS sBloqueadoAlumno,
         IF(ac.Bloqueado = 1, 'Sí', 'No') AS sBloqueadoAlumnoCurso, ac.AluFinalizado, ac.EstadoFinalTelrivel, ac.FechaAlumnoJustificacion,
         ac.NoValido, NULL AS iddocentecurso, NULL AS iddocumentacionnecesariacurso,
         CONCAT_WS(' ', al.Nombre, al.Apellidos, al.Apellidos2) AS NombreCompletoAlumno, al.NIF AS NifAlumno,
         al.Direccion AS DireccionAlumnoCurso, al.CodigoPostal AS CPAlumnoCurso, al.Poblacion AS PoblacionAlumnoCurso,
         COALESCE(al.TelefonoMovil, al.TelefonoFijo) AS TelefonoAlumnoCurso, ac.RazonSocialCentroTrabajo, ac.EstadoFinal,
         ac.EstadoMulticanal, ac.FechaEntregaDiploma AS FechaEnvioDiplomaAlumnoCurso, ac.ObservacionesDocumentacion
  FROM AlumnosCurso ac
  JOIN Alumnos al ON al.IdAlumno = ac.IdAlumno
  WHERE (p_IdCurso IS NULL OR ac.IdCurso = p_IdCurso)
    AND (p_IdAlumnoCurso IS NULL OR ac.IdAlumnoCurso = p_IdAlumnoCurso)
    AND (p_IdAlumno IS NULL OR ac.IdAlumno = p_IdAlumno)
  ORDER BY al.Apellidos, al.Apellidos2, al.Nombre;
END//

-- The enrolments of a list of enrolments or of courses, with their course's action and plan.
CREATE OR REPLACE PROCEDURE up_fx_AlumnosCurso_Select_Corto(
  IN p_CadenaIdsAlumnosCurso VARCHAR(8000), IN p_CadenaIdsCursos VARCHAR(8000))
BEGIN
  SELECT ac.IdAlumnoCurso, ac.IdAlumno, ac.IdCurso, ac.IdEmpresa,
         (SELECT ec.IdEmpresaCurso FROM EmpresasCurso ec WHERE ec.IdCurso = ac.IdCurso AND ec.IdEmpresa = ac.IdEmpresa LIMIT 1) AS IdEmpresaCurso,
         NULL AS IdDocente, NULL AS IdDocenteCurso, NULL AS IdPreinscripcion, NULL AS IdAlumnoPreinscrito,
         al.Nombre, CONCAT_WS(' ', al.Nombre, al.Apellidos, al.Apellidos2) AS NombreApellidosAlumno,
         c.CodCurso AS CodigoCurso, CONCAT_WS(' / ', p.CodigoPlan, a.Codigo, c.CodCurso) AS CodigosCurso,
         a.IdAccion, p.IdPlan, p.`IdAño`
  FROM AlumnosCurso ac
  JOIN Alumnos al ON al.IdAlumno = ac.IdAlumno
  JOIN Cursos c ON c.IdCurso = ac.IdCurso
  JOIN AccionesFormativas a ON a.IdAccion = c.IdAccion
  JOIN PlanesFormativos p ON p.IdPlan = a.IdPlan
  WHERE (p_CadenaIdsAlumnosCurso IS NULL OR FIND_IN_SET(ac.IdAlumnoCurso, REPLACE(p_CadenaIdsAlumnosCurso, ' ', '')) > 0)
    AND (p_CadenaIdsCursos IS NULL OR FIND_IN_SET(ac.IdCurso, REPLACE(p_CadenaIdsCursos, ' ', '')) > 0)
  ORDER BY al.Apellidos, al.Apellidos2, al.Nombre;
END//

CREATE OR REPLACE PROCEDURE up_fx_AlumnosCurso_Select_DatosBasicos(IN p_IdCurso INT)
BEGIN
  SELECT IdAlumnoCurso, IdAlumno, IdCurso FROM AlumnosCurso WHERE IdCurso = p_IdCurso ORDER BY IdAlumnoCurso;
END//

-- The students of a course (or the enrolments in @IdAlumnoCurso, a comma list) for the
-- documentation grid, numbered in their order; @SoloDefinitivosEnIdPnl only those definitive in
-- that Pnl.
CREATE OR REPLACE PROCEDURE up_fx_AlumnosCurso_Select_DatosParaDocumentacion(
  IN p_IdCurso INT, IN p_SoloDefinitivosEnIdPnl INT, IN p_IdAlumnoCurso VARCHAR(8000))
BEGIN
  SELECT ROW_NUMBER() OVER (ORDER BY al.Apellidos, al.Apellidos2, al.Nombre) AS NumeroFila,
         ac.IdAlumnoCurso AS idalumnocurso, ac.IdCurso, ac.IdAlumno,
         CONCAT_WS(' ', al.Nombre, al.Apellidos, al.Apellidos2) AS NombreCompletoAlumno, al.NIF AS NifAlumno,
         al.Email AS EmailAlumno, al.Direccion AS DireccionAlumnoCurso, al.CodigoPostal AS CPAlumnoCurso,
         al.Poblacion AS PoblacionAlumnoCurso, COALESCE(al.TelefonoMovil, al.TelefonoFijo) AS TelefonoAlumnoCurso,
         ac.IdEmpresa, e.Nombre AS NombreEmpresa,
         al.Bloqueado AS BloqueadoAlumno, ac.Bloqueado AS BloqueadoAlumnoCurso,
         IF(al.Bloqueado = 1, 'Sí', 'No') AS sBloqueadoAlumno, IF(ac.Bloqueado = 1, 'Sí', 'No') AS sBloqueadoAlumnoCurso,
         ac.AluFinalizado, ac.EstadoFinal, ac.EstadoFinalTelrivel, ac.NoValido, ac.EntregaDiploma,
         ac.FechaEntregaDiploma AS FechaEnvioDiplomaAlumnoCurso, ac.FechaDescargaDiploma AS FechaDescargaDiplomaAlumnoCurso,
         ac.FechaEnvioInformeSolicitudVidaLaboralTSS, ac.FechaDevolucionInformeSolicitudVidaLaboralTSS,
         ac.ObservacionesDocumentacion
  FROM AlumnosCurso ac
  JOIN Alumnos al ON al.IdAlumno = ac.IdAlumno
  LEFT JOIN Empresas e ON e.IdEmpresa = ac.IdEmpresa
  WHERE (p_IdCurso IS NULL OR ac.IdCurso = p_IdCurso)
    AND (p_IdAlumnoCurso IS NULL OR FIND_IN_SET(ac.IdAlumnoCurso, REPLACE(p_IdAlumnoCurso, ' ', '')) > 0)
    AND (p_SoloDefinitivosEnIdPnl IS NULL OR ac.IdPnl = p_SoloDefinitivosEnIdPnl)
  ORDER BY al.Apellidos, al.Apellidos2, al.Nombre;
END//

-- The diploma data of one enrolment, or of every enrolment of the course (@IdCurso).
CREATE OR REPLACE PROCEDURE up_fx_AlumnosCUrso_Update_DatosDiplomas(
  IN p_IdCurso INT, IN p_IdAlumnoCurso INT, IN p_Observaciones TEXT, IN p_Entregadiploma INT,
  IN p_FechaEntregaDiploma DATETIME, IN p_CausaRetraso INT, IN p_FechaDescargaDiploma DATETIME)
BEGIN
  UPDATE AlumnosCurso
  SET ObservacionesDocumentacion = p_Observaciones, EntregaDiploma = COALESCE(p_Entregadiploma, 0),
      FechaEntregaDiploma = p_FechaEntregaDiploma, IdCausaRetrasoOrdenEntrega = p_CausaRetraso,
      FechaDescargaDiploma = p_FechaDescargaDiploma
  WHERE (p_IdAlumnoCurso IS NOT NULL AND IdAlumnoCurso = p_IdAlumnoCurso)
     OR (p_IdAlumnoCurso IS NULL AND IdCurso = p_IdCurso);
END//

-- up_fx_AlumnosCurso_Update_FechaDevolucionInformeSolicitudVidaLaboralTSS: the enrolments in
-- @CadenaIdsAlumnoCurso, or every enrolment of the course (@IdCurso).
CREATE OR REPLACE PROCEDURE up_fx_AlumnosCurso_Update_FechaDevolucionInformeSolicit_a08071a7(
  IN p_IdCurso INT, IN p_CadenaIdsAlumnoCurso VARCHAR(8000), IN p_FechaDevolucionInformeSolicitudVidaLaboralTSS DATETIME)
BEGIN
  UPDATE AlumnosCurso SET FechaDevolucionInformeSolicitudVidaLaboralTSS = p_FechaDevolucionInformeSolicitudVidaLaboralTSS
  WHERE (p_CadenaIdsAlumnoCurso IS NOT NULL AND FIND_IN_SET(IdAlumnoCurso, REPLACE(p_CadenaIdsAlumnoCurso, ' ', '')) > 0)
     OR (p_CadenaIdsAlumnoCurso IS NULL AND IdCurso = p_IdCurso);
END//

-- up_fx_AlumnosCurso_Update_FechaEnvioInformeSolicitudVidaLaboralTSS (as the one above).
CREATE OR REPLACE PROCEDURE up_fx_AlumnosCurso_Update_FechaEnvioInformeSolicitudVid_7e033712(
  IN p_IdCurso INT, IN p_CadenaIdsAlumnoCurso VARCHAR(8000), IN p_FechaEnvioInformeSolicitudVidaLaboralTSS DATETIME)
BEGIN
  UPDATE AlumnosCurso SET FechaEnvioInformeSolicitudVidaLaboralTSS = p_FechaEnvioInformeSolicitudVidaLaboralTSS
  WHERE (p_CadenaIdsAlumnoCurso IS NOT NULL AND FIND_IN_SET(IdAlumnoCurso, REPLACE(p_CadenaIdsAlumnoCurso, ' ', '')) > 0)
     OR (p_CadenaIdsAlumnoCurso IS NULL AND IdCurso = p_IdCurso);
END//

CREATE OR REPLACE PROCEDURE up_fx_ArmariosDocumentacion_Select(IN p_IdCurso INT)
BEGIN
  SELECT ad.IdCurso, ad.Armario, ad.Descripcion, ad.Balda, ad.Posicion, ad.Caja, ad.ArmarioCaja,
         a.Denominacion AS NombreAccion
  FROM ArmariosDocumentacion ad
  LEFT JOIN Cursos c ON c.IdCurso = ad.IdCurso
  LEFT JOIN AccionesFormativas a ON a.IdAccion = c.IdAccion
  WHERE ad.IdCurso = p_IdCurso;
END//

CREATE OR REPLACE PROCEDURE up_fx_ArmariosDocumentacion_Insert(
  IN p_Armario VARCHAR(50), IN p_Descripcion VARCHAR(300), IN p_Balda VARCHAR(50), IN p_Posicion VARCHAR(50),
  IN p_Caja VARCHAR(50), IN p_ArmarioCaja VARCHAR(100), IN p_IdCurso INT)
BEGIN
  INSERT INTO ArmariosDocumentacion (IdCurso, Armario, Descripcion, Balda, Posicion, Caja, ArmarioCaja)
  VALUES (p_IdCurso, p_Armario, p_Descripcion, p_Balda, p_Posicion, p_Caja, p_ArmarioCaja);
END//

CREATE OR REPLACE PROCEDURE up_fx_ArmariosDocumentacion_Update(
  IN p_Armario VARCHAR(50), IN p_Descripcion VARCHAR(300), IN p_Balda VARCHAR(50), IN p_Posicion VARCHAR(50),
  IN p_Caja VARCHAR(50), IN p_ArmarioCaja VARCHAR(100), IN p_IdCurso INT)
BEGIN
  UPDATE ArmariosDocumentacion
  SET Armario = p_Armario, Descripcion = p_Descripcion, Balda = p_Balda, Posicion = p_Posicion, Caja = p_Caja,
      ArmarioCaja = p_ArmarioCaja
  WHERE IdCurso = p_IdCurso;
END//

-- Courses with their action and plan: one or a comma list (@IdCurso), or by modalities and plans.
-- The names are those the course grid of the documentation detail binds (idcurso, estado).
CREATE OR REPLACE PROCEDURE up_fx_CursosDeAccion_Select(
  IN p_IdCurso VARCHAR(8000), IN p_MostrarNumPreinscripcionesDRARIMEX INT, IN p_CadenaIdsModalidades VARCHAR(1000),
  IN p_CadenaIdsPlanes VARCHAR(8000), IN p_CursosReservadosOConCalendarioOAlumDocentesIniciados INT)
BEGIN
  SELECT c.IdCurso AS idcurso, c.IdAccion, a.IdPlan, c.IdConvocatoria, c.CodCurso AS codcurso, a.Codigo AS codacc,
         p.CodigoPlan AS codplan, CAST(p.`IdAño` AS CHAR) AS `nombreaño`, a.Denominacion AS nombrecurso,
         CONCAT_WS(' - ', CONCAT_WS('/', p.CodigoPlan, a.Codigo, c.CodCurso), a.Denominacion) AS CodigosYNombre,
         m.Nombre AS Modalidad, (SELECT co.Nombre FROM Comerciales co WHERE co.IdComercial = c.IdComercial) AS NombreCom,
         p.TipoPlan, c.EstadoCur, e.CursoEstado AS estado, c.IdTipoEstadoCertificacionCurso,
         c.FechaInicio AS fechainicio, c.FechaFin AS fechafin, c.FechaJustificado, c.FechaPasoFacturasDocumentacion,
         c.DireccionCampus, c.ObservacionesDocumentacion, c.FechaSalidaS20 AS dtFechaSalidaS20,
         c.EnvioAnexo1 AS envioanexo1, c.NumRegistrosS20 AS numregistros20
  FROM Cursos c
  JOIN AccionesFormativas a ON a.IdAccion = c.IdAccion
  JOIN PlanesFormativos p ON p.IdPlan = a.IdPlan
  LEFT JOIN Modalidades m ON m.IdModalidad = a.IdModalidad
  LEFT JOIN EstadosCursos e ON e.IdCursoEstado = c.EstadoCur
  WHERE (p_IdCurso IS NULL OR FIND_IN_SET(c.IdCurso, REPLACE(p_IdCurso, ' ', '')) > 0)
    AND (p_CadenaIdsModalidades IS NULL OR FIND_IN_SET(a.IdModalidad, REPLACE(p_CadenaIdsModalidades, ' ', '')) > 0)
    AND (p_CadenaIdsPlanes IS NULL OR FIND_IN_SET(a.IdPlan, REPLACE(p_CadenaIdsPlanes, ' ', '')) > 0)
  ORDER BY p.`IdAño` DESC, p.CodigoPlan, a.Codigo, c.CodCurso;
END//

CREATE OR REPLACE PROCEDURE up_fx_CursosDeAccion_Select_FechaInicioFin(IN p_IdCurso INT)
BEGIN
  SELECT FechaInicio, FechaFin, NOW() AS Hoy, IF(FechaFin IS NOT NULL AND FechaFin < NOW(), 1, 0) AS CursoTerminado
  FROM Cursos
  WHERE IdCurso = p_IdCurso;
END//

CREATE OR REPLACE PROCEDURE up_fx_CursosDeAccion_Select_IdConvocatoria(IN p_IdCurso INT)
BEGIN
  SELECT IdConvocatoria FROM Cursos WHERE IdCurso = p_IdCurso;
END//

CREATE OR REPLACE PROCEDURE up_fx_CursosDeAccion_Update_FechaPasoFacturasDocumentacion(
  IN p_IdCurso INT, IN p_FechaPasoFacturasDocumentacion DATETIME)
BEGIN
  UPDATE Cursos SET FechaPasoFacturasDocumentacion = p_FechaPasoFacturasDocumentacion WHERE IdCurso = p_IdCurso;
END//

-- The teachers of courses: of a course, one (or a comma list of) IdDocenteCurso, a teacher's,
-- or of the courses in @CadenaIdsCursos.
CREATE OR REPLACE PROCEDURE up_fx_DocentesCurso_Select(
  IN p_IdCurso INT, IN p_IdDocenteCurso VARCHAR(8000), IN p_IdDocente INT, IN p_CadenaIdsCursos VARCHAR(8000),
  IN p_IdAlumno INT)
BEGIN
  SELECT dc.IdDocenteCurso, dc.IdCurso, dc.IdDocente, CONCAT_WS(' ', d.Nombre, d.Apellidos) AS nombre,
         CONCAT_WS(' ', d.Nombre, d.Apellidos) AS NombreCompletoDocente,
         CONCAT_WS(' ', d.Nombre, d.Apellidos) AS NombreApellidosDocente, d.Nif AS CifNif, d.Direccion, d.CP, d.Poblacion,
         d.Telefono, dc.TipoDocente AS NombreTipoDocente, dc.ObservacionesDocumentacion, CAST(p.`IdAño` AS CHAR) AS `Año`, p.CodigoPlan,
         a.Codigo AS CodigoAccion, c.CodCurso AS CodigoCurso, a.Denominacion AS DenominacionAccion,
         (SELECT co.Nombre FROM Comerciales co WHERE co.IdComercial = c.IdComercial) AS Centro, c.FechaInicio, c.FechaFin, e.CursoEstado AS EstadoCursoTexto,
         NULL AS idalumnocurso, NULL AS iddocumentacionnecesariacurso, NULL AS IdEmpresa, NULL AS IdEmpresaCurso
  FROM DocentesCurso dc
  JOIN Docentes d ON d.IdDocente = dc.IdDocente
  JOIN Cursos c ON c.IdCurso = dc.IdCurso
  JOIN AccionesFormativas a ON a.IdAccion = c.IdAccion
  JOIN PlanesFormativos p ON p.IdPlan = a.IdPlan
  LEFT JOIN EstadosCursos e ON e.IdCursoEstado = c.EstadoCur
  WHERE (p_IdCurso IS NULL OR dc.IdCurso = p_IdCurso)
    AND (p_IdDocenteCurso IS NULL OR FIND_IN_SET(dc.IdDocenteCurso, REPLACE(p_IdDocenteCurso, ' ', '')) > 0)
    AND (p_IdDocente IS NULL OR dc.IdDocente = p_IdDocente)
    AND (p_CadenaIdsCursos IS NULL OR FIND_IN_SET(dc.IdCurso, REPLACE(p_CadenaIdsCursos, ' ', '')) > 0)
  ORDER BY c.CodCurso, d.Apellidos, d.Nombre;
END//

CREATE OR REPLACE PROCEDURE up_fx_DocentesCurso_Update_ObservacionesDocumentacion(
  IN p_IdDocenteCurso INT, IN p_ObservacionesDocumentacion TEXT)
BEGIN
  UPDATE DocentesCurso SET ObservacionesDocumentacion = p_ObservacionesDocumentacion WHERE IdDocenteCurso = p_IdDocenteCurso;
END//

-- The plans and actions a document asked for is assigned to.
CREATE OR REPLACE PROCEDURE up_fx_Documentacion_Select_PlanesAcciones(IN p_IdDocumentacionNecesariaCurso VARCHAR(8000))
BEGIN
  SELECT pa.IdDocumentacionNecesariaCurso, pa.IdPlan, pa.IdAccion, CAST(p.`IdAño` AS CHAR) AS `nombreaño`,
         p.CodigoPlan AS codplan, p.Nombre AS NombrePlan, a.Codigo AS codigo, a.Denominacion AS denominacion
  FROM DocumentacionNecesariaCursoPlanesAcciones pa
  JOIN PlanesFormativos p ON p.IdPlan = pa.IdPlan
  LEFT JOIN AccionesFormativas a ON a.IdAccion = pa.IdAccion
  WHERE p_IdDocumentacionNecesariaCurso IS NULL
     OR FIND_IN_SET(pa.IdDocumentacionNecesariaCurso, REPLACE(p_IdDocumentacionNecesariaCurso, ' ', '')) > 0
  ORDER BY p.`IdAño` DESC, p.CodigoPlan, a.Codigo;
END//

-- The documents asked for of a type: the common ones and those of the course (or courses).
CREATE OR REPLACE PROCEDURE up_fx_Documentacion_Select_PorCurso(
  IN p_CadenaIdsCursos VARCHAR(8000), IN p_IdCurso INT, IN p_IdDocumentacionNecesariaCursoTipo INT)
BEGIN
  SELECT IdDocumentacionNecesariaCurso AS iddocumentacionnecesariacurso, Nombre AS nombre
  FROM DocumentacionNecesariaCurso
  WHERE (p_IdDocumentacionNecesariaCursoTipo IS NULL OR IdDocumentacionNecesariaCursoTipo = p_IdDocumentacionNecesariaCursoTipo)
    AND (IdCurso IS NULL OR IdCurso = p_IdCurso
         OR FIND_IN_SET(IdCurso, REPLACE(COALESCE(p_CadenaIdsCursos, ''), ' ', '')) > 0)
  ORDER BY IdDocumentacionNecesariaCurso;
END//

-- The states of the documents of enrolments (a comma list, or one).
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionAlumno_Select(
  IN p_CadenaIdsAlumnosCurso VARCHAR(8000), IN p_IdAlumnoCurso INT, IN p_SoloDefinitivosEnIdPnl INT)
BEGIN
  SELECT r.IdAlumnoCurso, r.IdDocumentacion AS iddocumentacion, r.Recibido AS recibido, r.FechaModificacion
  FROM DocumentacionRegistro r
  JOIN AlumnosCurso ac ON ac.IdAlumnoCurso = r.IdAlumnoCurso
  WHERE (p_CadenaIdsAlumnosCurso IS NULL OR FIND_IN_SET(r.IdAlumnoCurso, REPLACE(p_CadenaIdsAlumnosCurso, ' ', '')) > 0)
    AND (p_IdAlumnoCurso IS NULL OR r.IdAlumnoCurso = p_IdAlumnoCurso)
    AND (p_SoloDefinitivosEnIdPnl IS NULL OR ac.IdPnl = p_SoloDefinitivosEnIdPnl)
  ORDER BY r.IdAlumnoCurso, r.IdDocumentacion;
END//

-- The documentation data of one enrolment (DocumentacionPresencialAlumnoModiForm).
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionAlumno_Select_Datos(IN p_IdAlumnoCurso INT)
BEGIN
  SELECT ac.IdAlumnoCurso, CONCAT_WS(', ', CONCAT_WS(' ', al.Apellidos, al.Apellidos2), al.Nombre) AS ApellidosNombreAlumno,
         c.FechaFin, NOW() AS Hoy, COALESCE(DATEDIFF(c.FechaFin, NOW()), 0) AS Diferencia, p.`IdAño` AS AnoPlan,
         ac.Captado, COALESCE(ac.IdComercialMec, 0) AS IdComercialMec, ac.FechaEntregaDiploma, ac.FechaDescargaDiploma,
         ac.IdCausaRetrasoOrdenEntrega, ac.FechaAlumnoEntregaDoc, ac.FechaCompDocumentacion,
         ac.ValoracionCompDocumentacion, ac.ObservacionesDocumentacion, ac.FechaEnvioInformeSolicitudVidaLaboralTSS,
         ac.FechaDevolucionInformeSolicitudVidaLaboralTSS
  FROM AlumnosCurso ac
  JOIN Alumnos al ON al.IdAlumno = ac.IdAlumno
  JOIN Cursos c ON c.IdCurso = ac.IdCurso
  JOIN AccionesFormativas a ON a.IdAccion = c.IdAccion
  JOIN PlanesFormativos p ON p.IdPlan = a.IdPlan
  WHERE ac.IdAlumnoCurso = p_IdAlumnoCurso;
END//

-- The students' documentation search: its filters (those these tables hold; the others are not
-- taken) or one enrolment (@IdAlumnoCurso). A search leads with a row of Id 0 whose columns named
-- by the id of each student document hold its name; each student row holds the state of that
-- document (IdEstado as text) in them.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionAlumnosConsulta_Select_Dinamico(
  IN p_IdAlumnoCurso INT, IN p_CadenaIdsAcciones VARCHAR(8000), IN p_CadenaIdsModalidades VARCHAR(1000),
  IN p_CodigoAccion VARCHAR(50), IN p_DenominacionAccion VARCHAR(300), IN p_CadenaIdsPlanes VARCHAR(8000),
  IN p_CadenaIdsTipoPlanes VARCHAR(1000), IN `p_CadenaIdsAños` VARCHAR(1000), IN p_CodigoPlan VARCHAR(50),
  IN p_NombrePlan VARCHAR(200), IN p_CodCurso VARCHAR(50), IN p_CadenaIdsEstadosCurso VARCHAR(1000),
  IN p_FechaInicioDesde DATETIME, IN p_FechaInicioHasta DATETIME, IN p_FechaFinDesde DATETIME,
  IN p_FechaFinHasta DATETIME, IN p_NombreCompletoAlumno VARCHAR(300), IN p_Nif VARCHAR(20),
  IN p_EmailAlumno VARCHAR(200), IN p_CIFEmpresa VARCHAR(20), IN p_AlumnoCaptado INT, IN p_IdComercialMec INT)
BEGIN
  DECLARE v_Columnas TEXT DEFAULT '';
  DECLARE v_Cabecera TEXT DEFAULT '';
  SET SESSION group_concat_max_len = 1000000;
  SELECT COALESCE(GROUP_CONCAT(CONCAT(', (SELECT CAST(r.Recibido AS CHAR) FROM DocumentacionRegistro r',
                                      ' WHERE r.IdAlumnoCurso = ac.IdAlumnoCurso AND r.IdDocumentacion = ',
                                      IdDocumentacionNecesariaCurso, ' LIMIT 1) AS `', IdDocumentacionNecesariaCurso, '`')
                               ORDER BY IdDocumentacionNecesariaCurso SEPARATOR ''), ''),
         COALESCE(GROUP_CONCAT(CONCAT(', (SELECT Nombre FROM DocumentacionNecesariaCurso WHERE IdDocumentacionNecesariaCurso = ',
                                      IdDocumentacionNecesariaCurso, ')')
                               ORDER BY IdDocumentacionNecesariaCurso SEPARATOR ''), '')
  INTO v_Columnas, v_Cabecera
  FROM DocumentacionNecesariaCurso
  WHERE IdDocumentacionNecesariaCursoTipo = 2;

  SET @dac_IdAlumnoCurso = p_IdAlumnoCurso, @dac_CadenaIdsAcciones = p_CadenaIdsAcciones,
      @dac_CadenaIdsModalidades = p_CadenaIdsModalidades, @dac_CodigoAccion = p_CodigoAccion,
      @dac_DenominacionAccion = p_DenominacionAccion, @dac_CadenaIdsPlanes = p_CadenaIdsPlanes,
      @dac_CadenaIdsTipoPlanes = p_CadenaIdsTipoPlanes, @dac_CadenaIdsAnos = `p_CadenaIdsAños`,
      @dac_CodigoPlan = p_CodigoPlan, @dac_NombrePlan = p_NombrePlan, @dac_CodCurso = p_CodCurso,
      @dac_CadenaIdsEstadosCurso = p_CadenaIdsEstadosCurso, @dac_FechaInicioDesde = p_FechaInicioDesde,
      @dac_FechaInicioHasta = p_FechaInicioHasta, @dac_FechaFinDesde = p_FechaFinDesde,
      @dac_FechaFinHasta = p_FechaFinHasta, @dac_NombreCompletoAlumno = p_NombreCompletoAlumno, @dac_Nif = p_Nif,
      @dac_EmailAlumno = p_EmailAlumno, @dac_CIFEmpresa = p_CIFEmpresa, @dac_AlumnoCaptado = p_AlumnoCaptado,
      @dac_IdComercialMec = p_IdComercialMec;

  SET @dac_Sql = CONCAT(
    'SELECT * FROM (',
    'SELECT ac.IdAlumnoCurso AS Id, ac.IdAlumnoCurso, ac.IdCurso, ac.IdAlumno, c.CodCurso AS codcurso,',
    ' a.Denominacion AS nombrecurso, CONCAT_WS('' '', al.Nombre, al.Apellidos, al.Apellidos2) AS NombreCompletoAlumno,',
    ' al.NIF AS NifAlumno, al.Email AS EmailAlumno, al.TelefonoFijo AS TelefonoFijoAlumno,',
    ' al.TelefonoMovil AS TelefonoMovilAlumno, al.Direccion AS DireccionAlumno, al.CodigoPostal AS CPAlumno,',
    ' al.Poblacion AS PoblacionAlumno, (SELECT pr.Nombre FROM Provincias pr WHERE pr.IdProvincia = al.IdProvincia) AS ProvinciaAlumno, ac.EstadoFinal, ac.EstadoFinalTelrivel,',
    ' NULL AS EstadoMulticanal, NULL AS EstadoPlataforma, ac.IdEmpresa, e.Nombre AS NombreEmpresa, e.Cif AS CIFEmpresa,',
    ' e.NumeroDireccion AS NumeroEmpresa, e.Domicilio AS DireccionEmpresa, e.CP AS CPEmpresa, e.Poblacion AS PoblacionEmpresa,',
    ' (SELECT pr.Nombre FROM Provincias pr WHERE pr.IdProvincia = e.IdProvincia) AS ProvinciaEmpresa,',
    ' (SELECT COUNT(*) FROM DocumentacionRegistro r WHERE r.IdAlumnoCurso = ac.IdAlumnoCurso AND r.Recibido IN (0, 4, 5)) AS DocumentacionPendiente,',
    ' (SELECT GROUP_CONCAT(d.Nombre SEPARATOR '', '') FROM DocumentacionRegistro r',
    '  JOIN DocumentacionNecesariaCurso d ON d.IdDocumentacionNecesariaCurso = r.IdDocumentacion',
    '  WHERE r.IdAlumnoCurso = ac.IdAlumnoCurso AND r.Recibido IN (0, 4, 5)) AS DocumentacionPendienteTexto,',
    ' (SELECT COUNT(*) FROM EnvioMailsSmsDestinatarios x JOIN EnvioMailsSms s ON s.CodEnvio = x.CodEnvio',
    '  WHERE x.IdAlumnoCurso = ac.IdAlumnoCurso AND x.Enviado = 1 AND s.IdTipoEnvio = 1) AS MailEnviados, 0 AS MailErroneos,',
    ' (SELECT COUNT(*) FROM EnvioMailsSmsDestinatarios x JOIN EnvioMailsSms s ON s.CodEnvio = x.CodEnvio',
    '  WHERE x.IdAlumnoCurso = ac.IdAlumnoCurso AND x.Enviado = 1 AND s.IdTipoEnvio = 2) AS SMSEnviados, 0 AS SMSErroneos, 0 AS NumLlamadas',
    v_Columnas,
    ' FROM AlumnosCurso ac',
    ' JOIN Alumnos al ON al.IdAlumno = ac.IdAlumno',
    ' JOIN Cursos c ON c.IdCurso = ac.IdCurso',
    ' JOIN AccionesFormativas a ON a.IdAccion = c.IdAccion',
    ' JOIN PlanesFormativos p ON p.IdPlan = a.IdPlan',
    ' LEFT JOIN Empresas e ON e.IdEmpresa = ac.IdEmpresa',
    ' WHERE (@dac_IdAlumnoCurso IS NULL OR ac.IdAlumnoCurso = @dac_IdAlumnoCurso)',
    '  AND (@dac_CadenaIdsAcciones IS NULL OR FIND_IN_SET(a.IdAccion, REPLACE(@dac_CadenaIdsAcciones, '' '', '''')) > 0)',
    '  AND (@dac_CadenaIdsModalidades IS NULL OR FIND_IN_SET(a.IdModalidad, REPLACE(@dac_CadenaIdsModalidades, '' '', '''')) > 0)',
    '  AND (@dac_CodigoAccion IS NULL OR a.Codigo LIKE CONCAT(''%'', @dac_CodigoAccion, ''%''))',
    '  AND (@dac_DenominacionAccion IS NULL OR a.Denominacion LIKE CONCAT(''%'', @dac_DenominacionAccion, ''%''))',
    '  AND (@dac_CadenaIdsPlanes IS NULL OR FIND_IN_SET(p.IdPlan, REPLACE(@dac_CadenaIdsPlanes, '' '', '''')) > 0)',
    '  AND (@dac_CadenaIdsTipoPlanes IS NULL OR FIND_IN_SET(p.TipoPlan, REPLACE(@dac_CadenaIdsTipoPlanes, '' '', '''')) > 0)',
    '  AND (@dac_CadenaIdsAnos IS NULL OR FIND_IN_SET(p.`IdAño`, REPLACE(@dac_CadenaIdsAnos, '' '', '''')) > 0)',
    '  AND (@dac_CodigoPlan IS NULL OR p.CodigoPlan LIKE CONCAT(''%'', @dac_CodigoPlan, ''%''))',
    '  AND (@dac_NombrePlan IS NULL OR p.Nombre LIKE CONCAT(''%'', @dac_NombrePlan, ''%''))',
    '  AND (@dac_CodCurso IS NULL OR c.CodCurso LIKE CONCAT(''%'', @dac_CodCurso, ''%''))',
    '  AND (@dac_CadenaIdsEstadosCurso IS NULL OR FIND_IN_SET(c.EstadoCur, REPLACE(@dac_CadenaIdsEstadosCurso, '' '', '''')) > 0)',
    '  AND (@dac_FechaInicioDesde IS NULL OR c.FechaInicio >= @dac_FechaInicioDesde)',
    '  AND (@dac_FechaInicioHasta IS NULL OR c.FechaInicio < @dac_FechaInicioHasta + INTERVAL 1 DAY)',
    '  AND (@dac_FechaFinDesde IS NULL OR c.FechaFin >= @dac_FechaFinDesde)',
    '  AND (@dac_FechaFinHasta IS NULL OR c.FechaFin < @dac_FechaFinHasta + INTERVAL 1 DAY)',
    '  AND (@dac_NombreCompletoAlumno IS NULL OR CONCAT_WS('' '', al.Nombre, al.Apellidos, al.Apellidos2) LIKE CONCAT(''%'', @dac_NombreCompletoAlumno, ''%''))',
    '  AND (@dac_Nif IS NULL OR al.NIF LIKE CONCAT(''%'', @dac_Nif, ''%''))',
    '  AND (@dac_EmailAlumno IS NULL OR al.Email LIKE CONCAT(''%'', @dac_EmailAlumno, ''%''))',
    '  AND (@dac_CIFEmpresa IS NULL OR e.Cif LIKE CONCAT(''%'', @dac_CIFEmpresa, ''%''))',
    '  AND (@dac_AlumnoCaptado IS NULL OR ac.Captado = @dac_AlumnoCaptado)',
    '  AND (@dac_IdComercialMec IS NULL OR ac.IdComercialMec = @dac_IdComercialMec)',
    ' UNION ALL',
    ' SELECT 0', REPEAT(', NULL', 33), v_Cabecera, ' FROM DUAL WHERE @dac_IdAlumnoCurso IS NULL',
    ') t ORDER BY Id <> 0, NombreCompletoAlumno');
  PREPARE dac_Consulta FROM @dac_Sql;
  EXECUTE dac_Consulta;
  DEALLOCATE PREPARE dac_Consulta;
END//

-- The company of an enrolment, with its course.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionAlumnosConsulta_Select_Empresa(IN p_IdAlumnoCurso INT)
BEGIN
  SELECT e.IdEmpresa, ac.IdCurso, e.Nombre AS NombreEmpresa, e.Cif AS DocIdentificacionEmpresa, e.NumeroDireccion AS NumeroEmpresa,
         e.Domicilio AS DomicilioEmpresa, e.CP AS CPEmpresa, e.Poblacion AS PoblacionEmpresa, (SELECT pr.Nombre FROM Provincias pr WHERE pr.IdProvincia = e.IdProvincia) AS ProvinciaEmpresa,
         e.Telefono AS TelefonoEmpresa
  FROM AlumnosCurso ac
  JOIN Empresas e ON e.IdEmpresa = ac.IdEmpresa
  WHERE ac.IdAlumnoCurso = p_IdAlumnoCurso;
END//

-- The states of a course's own documents: each one the course asks for, 0 while it has no record.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionCurso_Select(IN p_IdCurso INT)
BEGIN
  SELECT p_IdCurso AS IdCurso, d.IdDocumentacionNecesariaCurso AS iddocumentacion, COALESCE(r.Recibido, 0) AS recibido,
         r.FechaModificacion
  FROM DocumentacionNecesariaCurso d
  LEFT JOIN DocumentacionRegistro r ON r.IdDocumentacion = d.IdDocumentacionNecesariaCurso AND r.IdCurso = p_IdCurso
        AND r.IdAlumnoCurso IS NULL AND r.IdDocenteCurso IS NULL AND r.IdEmpresa IS NULL
  WHERE d.IdDocumentacionNecesariaCursoTipo = 1 AND (d.IdCurso IS NULL OR d.IdCurso = p_IdCurso)
  ORDER BY d.IdDocumentacionNecesariaCurso;
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentacionCurso_Select_Corto(IN p_IdCurso INT)
BEGIN
  SELECT NumEncuestas AS NumeroEncuestas, ObservacionesDocumentacion AS Observaciones
  FROM Cursos
  WHERE IdCurso = p_IdCurso;
END//

-- Sets the state of one of a course's own documents, adding its record the first time.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionCurso_Update(
  IN p_IdCurso INT, IN p_iddocumentacion INT, IN p_recibido INT, IN p_IdIdentidad INT)
BEGIN
  UPDATE DocumentacionRegistro
  SET Recibido = COALESCE(p_recibido, 0), IdIdentidad = p_IdIdentidad, FechaModificacion = NOW()
  WHERE IdDocumentacion = p_iddocumentacion AND IdCurso = p_IdCurso
    AND IdAlumnoCurso IS NULL AND IdDocenteCurso IS NULL AND IdEmpresa IS NULL;
  IF ROW_COUNT() = 0 AND NOT EXISTS (SELECT 1 FROM DocumentacionRegistro
      WHERE IdDocumentacion = p_iddocumentacion AND IdCurso = p_IdCurso
        AND IdAlumnoCurso IS NULL AND IdDocenteCurso IS NULL AND IdEmpresa IS NULL) THEN
    INSERT INTO DocumentacionRegistro (IdDocumentacion, IdCurso, Recibido, IdIdentidad)
    VALUES (p_iddocumentacion, p_IdCurso, COALESCE(p_recibido, 0), p_IdIdentidad);
  END IF;
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentacionCursoDatos(IN p_IdCurso INT)
BEGIN
  SELECT COALESCE(c.NumEncuestas, '') AS numencuestas, c.FechaBonificacion AS bonificadoenfecha,
         COALESCE(c.ObservacionesDocumentacion, '') AS observaciones, p.TipoPlan AS tipoplan, c.Bonificado AS bonificado
  FROM Cursos c
  JOIN AccionesFormativas a ON a.IdAccion = c.IdAccion
  JOIN PlanesFormativos p ON p.IdPlan = a.IdPlan
  WHERE c.IdCurso = p_IdCurso;
END//

-- A course's surveys, remarks and date of bonus (no date sent clears it; a date marks it bonused).
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionCursoDatos_Update(
  IN p_IdCurso INT, IN p_Encuestas VARCHAR(50), IN p_Observaciones TEXT, IN p_FechaBonificacion DATETIME)
BEGIN
  UPDATE Cursos
  SET NumEncuestas = p_Encuestas, ObservacionesDocumentacion = p_Observaciones, FechaBonificacion = p_FechaBonificacion,
      Bonificado = IF(p_FechaBonificacion IS NULL, 0, 1)
  WHERE IdCurso = p_IdCurso;
END//

-- The states of the documents of teachers of courses (a comma list, or one IdDocenteCurso).
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionDocente_Select(
  IN p_CadenaIdsDocenteCurso VARCHAR(8000), IN p_CadenaIdsDocentesCurso VARCHAR(8000), IN p_IdDocenteCurso INT)
BEGIN
  SELECT IdDocenteCurso, IdDocumentacion AS iddocumentacion, Recibido AS recibido, FechaModificacion
  FROM DocumentacionRegistro
  WHERE IdDocenteCurso IS NOT NULL
    AND (p_CadenaIdsDocenteCurso IS NULL OR FIND_IN_SET(IdDocenteCurso, REPLACE(p_CadenaIdsDocenteCurso, ' ', '')) > 0)
    AND (p_CadenaIdsDocentesCurso IS NULL OR FIND_IN_SET(IdDocenteCurso, REPLACE(p_CadenaIdsDocentesCurso, ' ', '')) > 0)
    AND (p_IdDocenteCurso IS NULL OR IdDocenteCurso = p_IdDocenteCurso)
  ORDER BY IdDocenteCurso, IdDocumentacion;
END//

-- Sets the state of one document of a teacher of a course (@iddocente is the IdDocenteCurso).
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionDocente_Update(
  IN p_iddocumentacion INT, IN p_recibido INT, IN p_IdCurso INT, IN p_iddocente INT, IN p_IdIdentidad INT)
BEGIN
  IF EXISTS (SELECT 1 FROM DocumentacionRegistro WHERE IdDocumentacion = p_iddocumentacion AND IdDocenteCurso = p_iddocente) THEN
    UPDATE DocumentacionRegistro
    SET Recibido = COALESCE(p_recibido, 0), IdIdentidad = p_IdIdentidad, FechaModificacion = NOW()
    WHERE IdDocumentacion = p_iddocumentacion AND IdDocenteCurso = p_iddocente;
  ELSE
    INSERT INTO DocumentacionRegistro (IdDocumentacion, IdDocenteCurso, Recibido, IdIdentidad)
    VALUES (p_iddocumentacion, p_iddocente, COALESCE(p_recibido, 0), p_IdIdentidad);
  END IF;
END//

-- The states of the documents of companies of a course (a comma list, or one).
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionEmpresa_Select(
  IN p_CadenaIdsEmpresa VARCHAR(8000), IN p_IdCurso INT, IN p_IdEmpresa INT)
BEGIN
  SELECT IdEmpresa, IdCurso, IdDocumentacion AS iddocumentacion, Recibido AS recibido, FechaModificacion
  FROM DocumentacionRegistro
  WHERE IdEmpresa IS NOT NULL AND IdAlumnoCurso IS NULL
    AND (p_IdCurso IS NULL OR IdCurso = p_IdCurso)
    AND (p_CadenaIdsEmpresa IS NULL OR FIND_IN_SET(IdEmpresa, REPLACE(p_CadenaIdsEmpresa, ' ', '')) > 0)
    AND (p_IdEmpresa IS NULL OR IdEmpresa = p_IdEmpresa)
  ORDER BY IdEmpresa, IdDocumentacion;
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentacionEmpresa_Update(
  IN p_iddocumentacion INT, IN p_recibido INT, IN p_IdCurso INT, IN p_idempresa INT, IN p_IdIdentidad INT)
BEGIN
  IF EXISTS (SELECT 1 FROM DocumentacionRegistro
             WHERE IdDocumentacion = p_iddocumentacion AND IdCurso = p_IdCurso AND IdEmpresa = p_idempresa
               AND IdAlumnoCurso IS NULL) THEN
    UPDATE DocumentacionRegistro
    SET Recibido = COALESCE(p_recibido, 0), IdIdentidad = p_IdIdentidad, FechaModificacion = NOW()
    WHERE IdDocumentacion = p_iddocumentacion AND IdCurso = p_IdCurso AND IdEmpresa = p_idempresa AND IdAlumnoCurso IS NULL;
  ELSE
    INSERT INTO DocumentacionRegistro (IdDocumentacion, IdCurso, IdEmpresa, Recibido, IdIdentidad)
    VALUES (p_iddocumentacion, p_IdCurso, p_idempresa, COALESCE(p_recibido, 0), p_IdIdentidad);
  END IF;
END//

-- Receipts of a student of a course: one (@IdDocumentacionEnvio) or those of an enrolment.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionEnvioAlumnoCurso_Select(IN p_IdDocumentacionEnvio INT, IN p_IdAlumnoCurso INT)
BEGIN
  SELECT d.IdDocumentacionEnvio, d.IdAlumnoCurso, d.NumRecepcion, d.FechaRecepcion, d.Respuesta, d.FechaVerificacion,
         ELT(d.Respuesta + 1, 'Completa', 'Mal (devolución)', 'Incompleta', 'Cerrada con deficiencia') AS RespuestaTexto,
         d.IdPersonal, p.Nombre AS NombrePersonal, ac.AluFinalizado, ac.EstadoFinalTelrivel, ac.FechaAlumnoJustificacion, ac.NoValido
  FROM DocumentacionEnvioAlumnoCurso d
  LEFT JOIN AlumnosCurso ac ON ac.IdAlumnoCurso = d.IdAlumnoCurso
  LEFT JOIN Personal p ON p.IdPersonal = d.IdPersonal
  WHERE (p_IdDocumentacionEnvio IS NULL OR d.IdDocumentacionEnvio = p_IdDocumentacionEnvio)
    AND (p_IdAlumnoCurso IS NULL OR d.IdAlumnoCurso = p_IdAlumnoCurso)
  ORDER BY d.NumRecepcion, d.IdDocumentacionEnvio;
END//

-- The next receipt number of an enrolment.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionEnvioAlumnoCurso_Select_SiguienteNumero(IN p_IdAlumnoCurso INT)
BEGIN
  SELECT COALESCE(MAX(NumRecepcion), 0) + 1 AS NumRecepcion
  FROM DocumentacionEnvioAlumnoCurso
  WHERE IdAlumnoCurso = p_IdAlumnoCurso;
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentacionEnvioAlumnoCurso_Insert(
  INOUT p_IdDocumentacionEnvio INT, IN p_IdAlumnoCurso INT, IN p_NumRecepcion INT, IN p_FechaRecepcion DATETIME,
  IN p_Respuesta VARCHAR(500), IN p_FechaVerificacion DATETIME, IN p_IdPersonal INT)
BEGIN
  INSERT INTO DocumentacionEnvioAlumnoCurso (IdAlumnoCurso, NumRecepcion, FechaRecepcion, Respuesta, FechaVerificacion, IdPersonal)
  VALUES (p_IdAlumnoCurso, p_NumRecepcion, p_FechaRecepcion, p_Respuesta, p_FechaVerificacion, p_IdPersonal);
  SET p_IdDocumentacionEnvio = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentacionEnvioAlumnoCurso_Update(
  INOUT p_IdDocumentacionEnvio INT, IN p_IdAlumnoCurso INT, IN p_NumRecepcion INT, IN p_FechaRecepcion DATETIME,
  IN p_Respuesta VARCHAR(500), IN p_FechaVerificacion DATETIME, IN p_IdPersonal INT)
BEGIN
  UPDATE DocumentacionEnvioAlumnoCurso
  SET IdAlumnoCurso = p_IdAlumnoCurso, NumRecepcion = p_NumRecepcion, FechaRecepcion = p_FechaRecepcion,
      Respuesta = p_Respuesta, FechaVerificacion = p_FechaVerificacion, IdPersonal = p_IdPersonal
  WHERE IdDocumentacionEnvio = p_IdDocumentacionEnvio;
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentacionEnvioAlumnoCurso_Delete(IN p_IdDocumentacionEnvio INT)
BEGIN
  DELETE FROM DocumentacionEnvioAlumnoCurso WHERE IdDocumentacionEnvio = p_IdDocumentacionEnvio;
END//

-- Receipts of a course: one (@IdDocumentacionEnvio) or those of a course.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionEnvioCurso_Select(IN p_IdDocumentacionEnvio INT, IN p_IdCurso INT)
BEGIN
  SELECT IdDocumentacionEnvio, IdCurso, NumRecepcion AS numrecepcion, FechaRecepcion AS fecharecepcion,
         RespuestaValor AS respuestavalor,
         ELT(RespuestaValor + 1, 'Completa', 'Mal (devolución)', 'Incompleta', 'Cerrada con deficiencia') AS respuesta,
         FechaVerificacion AS fechaverificacion, FechaIncompleta AS fechaincompleta,
         FechaJustificado AS fechajustificado
  FROM DocumentacionEnvioCurso
  WHERE (p_IdDocumentacionEnvio IS NULL OR IdDocumentacionEnvio = p_IdDocumentacionEnvio)
    AND (p_IdCurso IS NULL OR IdCurso = p_IdCurso)
  ORDER BY NumRecepcion, IdDocumentacionEnvio;
END//

-- The justification date of a shipment is its course's, which the applicant's dates form sends
-- the user to change here.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionEnvioCurso_Insert(
  INOUT p_IdDocumentacionEnvio INT, IN p_IdCurso INT, IN p_numrecepcion INT, IN p_fecharecepcion DATETIME,
  IN p_resultado INT, IN p_fechaverificacion DATETIME, IN p_fechaincompleta DATETIME, IN p_fechajustificado DATETIME)
BEGIN
  INSERT INTO DocumentacionEnvioCurso (IdCurso, NumRecepcion, FechaRecepcion, RespuestaValor, FechaVerificacion,
                                       FechaIncompleta, FechaJustificado)
  VALUES (p_IdCurso, p_numrecepcion, p_fecharecepcion, p_resultado, p_fechaverificacion, p_fechaincompleta,
          p_fechajustificado);
  SET p_IdDocumentacionEnvio = LAST_INSERT_ID();
  UPDATE Cursos SET FechaJustificado = p_fechajustificado WHERE IdCurso = p_IdCurso;
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentacionEnvioCurso_Update(
  INOUT p_IdDocumentacionEnvio INT, IN p_IdCurso INT, IN p_numrecepcion INT, IN p_fecharecepcion DATETIME,
  IN p_resultado INT, IN p_fechaverificacion DATETIME, IN p_fechaincompleta DATETIME, IN p_fechajustificado DATETIME)
BEGIN
  UPDATE DocumentacionEnvioCurso
  SET IdCurso = p_IdCurso, NumRecepcion = p_numrecepcion, FechaRecepcion = p_fecharecepcion, RespuestaValor = p_resultado,
      FechaVerificacion = p_fechaverificacion, FechaIncompleta = p_fechaincompleta, FechaJustificado = p_fechajustificado
  WHERE IdDocumentacionEnvio = p_IdDocumentacionEnvio;
  UPDATE Cursos SET FechaJustificado = p_fechajustificado WHERE IdCurso = p_IdCurso;
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentacionEnvioCurso_Delete(IN p_IdDocumentacionEnvio INT)
BEGIN
  DELETE FROM DocumentacionEnvioCurso WHERE IdDocumentacionEnvio = p_IdDocumentacionEnvio;
END//

DELIMITER ;
