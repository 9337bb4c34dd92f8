-- Procedures of 001_Documentos (and the template forms of 007_Recursos) that the other db files
-- do not hold: the documentation asked for (DocumentacionNecesariaCurso, as procs_docs1.sql
-- keeps it), its state per owner in pivot form (DocumentacionRegistro: a course, a student
-- or teacher of a course, a company of a course) and the history of its changes, the automatic
-- marks, the phases and the applicant's dates of a course, the managed documents
-- (DocumentosGestion) and their types and FTP settings, the companies of a course, scanned
-- attachments, inspections, PNL, pre-enrolments and final states.
-- Same conventions as schema.sql (parameter @X is p_X). Every table is created if missing and
-- given the columns used here, so the file loads in any order after schema.sql.

-- Tables -------------------------------------------------------------------------------------

-- The documentation asked for (the IdDocumentacion of DocumentacionRegistro).
-- IdDocumentacionNecesariaCursoTipo: 1 course, 2 student, 3 teacher, 4 company (the @@IdTipo of
-- up_fx_documentoscursocontrol); IdCurso NULL for the common ones, else the course of its own.
CREATE TABLE IF NOT EXISTS DocumentacionNecesariaCurso (
  IdDocumentacionNecesariaCurso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(300) NULL
);
ALTER TABLE DocumentacionNecesariaCurso
  ADD COLUMN IF NOT EXISTS Nombre VARCHAR(300) NULL,
  ADD COLUMN IF NOT EXISTS IdDocumentacionNecesariaCursoTipo INT NULL,
  ADD COLUMN IF NOT EXISTS IdCurso INT NULL,
  ADD COLUMN IF NOT EXISTS Texto TEXT NULL,
  ADD COLUMN IF NOT EXISTS Observaciones TEXT NULL,
  ADD COLUMN IF NOT EXISTS Presencial INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS Distancia INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS MixtaDistancia INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS MixtaTeleformacion INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS Teleformacion INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS SinModalidad INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS SolicitudVarios INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS TiposPlanes VARCHAR(200) NULL,          -- comma list of plan types
  ADD COLUMN IF NOT EXISTS ImprimirEnDocumentos INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS DocumentacionModuloTransversal INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS SolicitarEnProcesoPreinscripcion INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS DocumentacionPnl INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS DocumentacionInspecciones INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS CadenaIdsTiposResponsablesEntrega VARCHAR(500) NULL;

-- The plans and actions a documentation is assigned to (procs_docs1.sql).
CREATE TABLE IF NOT EXISTS DocumentacionNecesariaCursoPlanesAcciones (
  IdDocumentacionNecesariaCurso INT NOT NULL,
  IdPlan INT NOT NULL,
  IdAccion INT NULL
);

CREATE TABLE IF NOT EXISTS DocumentacionRegistro (
  IdDocumentacionRegistro INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdDocumentacion INT NOT NULL,
  IdCurso INT NULL,
  IdAlumnoCurso INT NULL,
  IdDocenteCurso INT NULL,
  IdEmpresa INT NULL,
  Recibido INT NOT NULL DEFAULT 0,
  IdIdentidad INT NULL,
  FechaModificacion DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE IF NOT EXISTS DocumentacionRegistroEstados (
  IdEstado INT NOT NULL PRIMARY KEY,
  NombreCorto VARCHAR(50) NOT NULL
);

-- Every state given to a documentation record (written by the triggers below).
CREATE TABLE IF NOT EXISTS DocumentacionRegistroHistorico (
  IdDocumentacionRegistroHistorico INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdDocumentacionRegistro INT NOT NULL,
  Recibido INT NULL,
  IdIdentidad INT NULL,
  FechaModificacion DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  KEY (IdDocumentacionRegistro)
);

-- The state a document takes by itself in a situation (a type of Tipos).
CREATE TABLE IF NOT EXISTS DocumentacionMarcacionAutomatica (
  IdDocumentacionMarcacionAutomatica INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdDocumentacion INT NOT NULL,
  IdTipoSituacion INT NOT NULL,
  Recibido INT NOT NULL DEFAULT 0,                 -- 0 No, 1 Sí, 2 N.r.
  IdIdentidad INT NULL,
  UNIQUE (IdDocumentacion, IdTipoSituacion)
);

CREATE TABLE IF NOT EXISTS Tipos (
  IdTipo INT NOT NULL PRIMARY KEY,
  IdTipoDefinicion INT NOT NULL,
  Nombre VARCHAR(200) NOT NULL
);

CREATE TABLE IF NOT EXISTS Identidades (
  IdIdentidad INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Usuario VARCHAR(50) NOT NULL UNIQUE,
  Contrasena CHAR(64) NOT NULL,
  IdUsuario INT NOT NULL,
  IdTipoUsuario INT NOT NULL
);

-- Courses, their actions and plans (generalfg.sql), with the documentation data of a course.
CREATE TABLE IF NOT EXISTS PlanesFormativos (
  IdPlan INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  CodigoPlan VARCHAR(50) NOT NULL,
  Nombre VARCHAR(200) NOT NULL,
  `IdAño` INT NOT NULL,
  TipoPlan INT NOT NULL DEFAULT 0
);
CREATE TABLE IF NOT EXISTS AccionesFormativas (
  IdAccion INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdPlan INT NOT NULL,
  Codigo VARCHAR(50) NOT NULL,
  Denominacion VARCHAR(300) NOT NULL,
  IdModalidad INT NULL
);
ALTER TABLE AccionesFormativas ADD COLUMN IF NOT EXISTS Horas DECIMAL(10,2) NULL;
CREATE TABLE IF NOT EXISTS Modalidades (
  IdModalidad INT NOT NULL PRIMARY KEY,
  Nombre VARCHAR(100) NOT NULL
);
CREATE TABLE IF NOT EXISTS TiposPlanes (
  IdTipoPlan INT NOT NULL PRIMARY KEY,
  Descripcion VARCHAR(100) NOT NULL
);
CREATE TABLE IF NOT EXISTS Cursos (
  IdCurso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdAccion INT NOT NULL,
  CodCurso VARCHAR(50) NULL
);
ALTER TABLE Cursos
  ADD COLUMN IF NOT EXISTS EstadoCur INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS IdComercial INT NULL,
  ADD COLUMN IF NOT EXISTS IdLugar INT NULL,
  ADD COLUMN IF NOT EXISTS FechaInicio DATETIME NULL,
  ADD COLUMN IF NOT EXISTS FechaFin DATETIME NULL,
  ADD COLUMN IF NOT EXISTS FinFase1 DATETIME NULL,            -- documentation phases
  ADD COLUMN IF NOT EXISTS IdPersonalF1 INT NULL,
  ADD COLUMN IF NOT EXISTS FinFase2 DATETIME NULL,
  ADD COLUMN IF NOT EXISTS IdPersonalF2 INT NULL,
  ADD COLUMN IF NOT EXISTS InspeccionInem INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS InspeccionTelrivel INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS FechaJustificado DATETIME NULL,    -- applicant's dates
  ADD COLUMN IF NOT EXISTS FDocSolicitante DATETIME NULL,
  ADD COLUMN IF NOT EXISTS NAlbaranDoc VARCHAR(50) NULL;

-- Staff (of the phases of a course).
CREATE TABLE IF NOT EXISTS Personal (
  IdPersonal INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NOT NULL
);
ALTER TABLE Personal
  ADD COLUMN IF NOT EXISTS IdDepartamentoPersonal INT NULL,
  ADD COLUMN IF NOT EXISTS Obsoleto INT NOT NULL DEFAULT 0;

-- Shipments of the documentation of a course.
CREATE TABLE IF NOT EXISTS DocumentacionEnvioCurso (
  IdDocumentacionEnvio INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdCurso INT NOT NULL
);
ALTER TABLE DocumentacionEnvioCurso ADD COLUMN IF NOT EXISTS NumRecepcion INT NULL;

-- Students, teachers and companies, and their courses.
CREATE TABLE IF NOT EXISTS Alumnos (
  IdAlumno INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(100) NOT NULL
);
ALTER TABLE Alumnos
  ADD COLUMN IF NOT EXISTS Apellidos VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS Apellidos2 VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS NIF VARCHAR(20) NULL;
CREATE TABLE IF NOT EXISTS AlumnosCurso (
  IdAlumnoCurso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdAlumno INT NOT NULL,
  IdCurso INT NOT NULL
);
ALTER TABLE AlumnosCurso
  ADD COLUMN IF NOT EXISTS IdEmpresa INT NULL,
  ADD COLUMN IF NOT EXISTS IdPnl INT NULL;                    -- the PNL where the student is definitive
CREATE TABLE IF NOT EXISTS Docentes (
  IdDocente INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(100) NOT NULL
);
ALTER TABLE Docentes ADD COLUMN IF NOT EXISTS Apellidos VARCHAR(200) NULL;
CREATE TABLE IF NOT EXISTS DocentesCurso (
  IdDocenteCurso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdDocente INT NOT NULL,
  IdCurso INT NOT NULL
);
CREATE TABLE IF NOT EXISTS Empresas (
  IdEmpresa INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(300) NOT NULL
);
ALTER TABLE Empresas
  ADD COLUMN IF NOT EXISTS NombreCorto VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS CIF VARCHAR(20) NULL,
  ADD COLUMN IF NOT EXISTS Direccion VARCHAR(300) NULL,
  ADD COLUMN IF NOT EXISTS CP VARCHAR(10) NULL,
  ADD COLUMN IF NOT EXISTS Poblacion VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS Telefono VARCHAR(30) NULL;
-- A company in a course (owner of files, type 18).
CREATE TABLE IF NOT EXISTS EmpresasCurso (
  IdEmpresaCurso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdCurso INT NOT NULL,
  IdEmpresa INT NOT NULL
);

CREATE TABLE IF NOT EXISTS ArchivosPropietarios (
  IdArchivoPropietario INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdArchivo INT NOT NULL,
  IdTipoPropietario INT NOT NULL,
  IdPropietario INT NOT NULL
);

-- Scanned documentation of a course.
CREATE TABLE IF NOT EXISTS DocumentosAdjuntos (
  IdDocumentoAdjunto INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Ruta VARCHAR(1000) NULL,
  Nombre VARCHAR(300) NULL,
  TipoDoc VARCHAR(20) NULL,
  IdCursoDocumentacionEscaneada INT NULL
);

-- Managed documents, their types, scopes, extensions and the FTP servers they go to.
CREATE TABLE IF NOT EXISTS TiposDocumentos (
  IdTipoDocumento INT NOT NULL AUTO_INCREMENT PRIMARY KEY
);
ALTER TABLE TiposDocumentos ADD COLUMN IF NOT EXISTS TipoDocumento VARCHAR(100) NULL;
CREATE TABLE IF NOT EXISTS DocumentosGestionAmbitos (
  IdDocumentoGestionAmbito INT NOT NULL AUTO_INCREMENT PRIMARY KEY
);
ALTER TABLE DocumentosGestionAmbitos ADD COLUMN IF NOT EXISTS NombreAmbito VARCHAR(100) NULL;
CREATE TABLE IF NOT EXISTS Extensiones (
  IdExtension INT NOT NULL AUTO_INCREMENT PRIMARY KEY
);
ALTER TABLE Extensiones ADD COLUMN IF NOT EXISTS Extension VARCHAR(20) NULL;
CREATE TABLE IF NOT EXISTS DocumentosGestion (
  IdDocumentoGestion INT NOT NULL AUTO_INCREMENT PRIMARY KEY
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
  ADD COLUMN IF NOT EXISTS TiposPlanesValor VARCHAR(300) NULL,     -- comma list of plan types
  ADD COLUMN IF NOT EXISTS Observaciones TEXT NULL,
  ADD COLUMN IF NOT EXISTS Ruta VARCHAR(500) NULL,                 -- file name without version and extension
  ADD COLUMN IF NOT EXISTS FechaDocumento DATETIME NULL,
  ADD COLUMN IF NOT EXISTS VersionDocumento VARCHAR(50) NULL,
  ADD COLUMN IF NOT EXISTS ConCodigoQR INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS DocumentoSubidoFtpPortales INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ValorPresencial INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ValorDistancia INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ValorMixtaDistancia INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ValorMixtaTeleformacion INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ValorTeleformacion INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ValorSinModalidad INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS GeneraDocumentacion INT NOT NULL DEFAULT 0;
CREATE TABLE IF NOT EXISTS DocumentosGestionConfiguracionFtp (
  IdDocumentoGestionConfiguracionFtp INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  RutaFtp VARCHAR(500) NULL,
  Usuario VARCHAR(100) NULL,
  `Contraseña` VARCHAR(100) NULL
);
CREATE TABLE IF NOT EXISTS FtpDocumentos (
  IdFTP INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Direccion VARCHAR(500) NULL,
  Usuario VARCHAR(100) NULL,
  Pswd VARCHAR(100) NULL
);

-- Inspections of a course: by the employment office (INEM) and by the company's own staff.
CREATE TABLE IF NOT EXISTS InspeccionesInem (
  IdInspeccionInem INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdCurso INT NOT NULL,
  Fecha DATETIME NULL,
  AlumnosAula INT NULL,
  AlumnosParte INT NULL
);
CREATE TABLE IF NOT EXISTS Inspecciones (
  IdInspeccion INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdCurso INT NOT NULL,
  Fecha DATETIME NULL,
  Observaciones TEXT NULL,
  IdPersonal INT NULL
);

CREATE TABLE IF NOT EXISTS Pnl (
  IdPnl INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Codigo VARCHAR(50) NULL,
  IdCursoTeorico INT NULL
);

CREATE TABLE IF NOT EXISTS Preinscripciones (
  IdPreinscripcion INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdCurso INT NULL,
  IdAlumnoPreinscrito INT NULL,
  IdAlumnoCurso INT NULL
);
CREATE TABLE IF NOT EXISTS PreinscripcionesTiposConocimiento (
  IdPreinscripcionTipoConocimiento INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NOT NULL,
  IdPadre INT NULL                                 -- NULL: a top-level item
);

CREATE TABLE IF NOT EXISTS EstadosFinales (
  IdEstadoFinal INT NOT NULL PRIMARY KEY,
  Nombre VARCHAR(100) NOT NULL
);

-- The record of the template forms (PlantillaModiForm, PlantillaBuscaModiForm).
CREATE TABLE IF NOT EXISTS Prueba (
  IdPrueba INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NULL,
  IdAutor INT NULL,
  Fecha DATETIME NULL
);

DELIMITER //

-- History of the documentation records: every insert and every change of state.
CREATE OR REPLACE TRIGGER DocumentacionRegistro_Historico_Insert AFTER INSERT ON DocumentacionRegistro
FOR EACH ROW
BEGIN
  INSERT INTO DocumentacionRegistroHistorico (IdDocumentacionRegistro, Recibido, IdIdentidad, FechaModificacion)
  VALUES (NEW.IdDocumentacionRegistro, NEW.Recibido, NEW.IdIdentidad, NEW.FechaModificacion);
END//

CREATE OR REPLACE TRIGGER DocumentacionRegistro_Historico_Update AFTER UPDATE ON DocumentacionRegistro
FOR EACH ROW
BEGIN
  IF NOT (NEW.Recibido <=> OLD.Recibido) THEN
    INSERT INTO DocumentacionRegistroHistorico (IdDocumentacionRegistro, Recibido, IdIdentidad, FechaModificacion)
    VALUES (NEW.IdDocumentacionRegistro, NEW.Recibido, NEW.IdIdentidad, NEW.FechaModificacion);
  END IF;
END//

-- Documentation asked for ----------------------------------------------------------------------

-- One documentation (@iddocumentacionnecesariacurso) or the search of DocumentacionNecesariaCursoForm.
-- The modality flags passed are alternatives; @IdsTipoPlan and @CadenaIdsTipoPlanes keep the
-- documentation of any of those plan types; @AsignadaADocumento 1 / 0 whether a managed document
-- generates it; @IdDocumentoGestion the documentation a document generates. The lists of years,
-- plans, modalities and actions name data the documentation does not hold and are not taken.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionNecesariaCurso_Select(
  IN p_iddocumentacionnecesariacurso INT, IN p_IdDocumentacionNecesariaCursoTipo INT, IN p_Nombre VARCHAR(300),
  IN p_IdDocumentoGestion INT, IN p_SinModalidad INT, IN p_Presencial INT, IN p_Distancia INT,
  IN p_MixtaDistancia INT, IN p_MixtaTeleformacion INT, IN p_Teleformacion INT, IN p_IdsTipoPlan VARCHAR(1000),
  IN p_SolicitudVarios INT, IN p_AsignadaADocumento INT, IN `p_CadenaIdsAños` VARCHAR(1000),
  IN p_CadenaIdsPlanes VARCHAR(8000), IN p_CadenaIdsTipoPlanes VARCHAR(1000), IN p_CadenaIdsModalidades VARCHAR(1000),
  IN p_CadenaIdsAcciones VARCHAR(8000))
BEGIN
  SELECT d.IdDocumentacionNecesariaCurso AS iddocumentacionnecesariacurso, d.Nombre, d.Texto,
         d.IdDocumentacionNecesariaCursoTipo AS iddocumentacionnecesariacursotipo, d.Observaciones AS observaciones,
         d.Presencial AS presencial, d.Distancia AS distancia, d.MixtaDistancia AS mixtadistancia,
         d.MixtaTeleformacion AS mixtateleformacion, d.Teleformacion AS teleformacion, d.SinModalidad AS sinmodalidad,
         d.SolicitudVarios AS solicitudvarios,
         d.Presencial AS valorpresencial, d.Distancia AS valordistancia, d.MixtaDistancia AS valormixtadistancia,
         d.MixtaTeleformacion AS valormixtateleformacion, d.Teleformacion AS valorteleformacion,
         d.SinModalidad AS valorsinmodalidad, d.SolicitudVarios AS valorsolicitudvarios,
         COALESCE(d.TiposPlanes, '') AS valortiposplanes, d.ImprimirEnDocumentos, d.DocumentacionModuloTransversal,
         d.SolicitarEnProcesoPreinscripcion, d.DocumentacionPnl, d.DocumentacionInspecciones,
         d.CadenaIdsTiposResponsablesEntrega
  FROM DocumentacionNecesariaCurso d
  WHERE (p_iddocumentacionnecesariacurso IS NULL OR d.IdDocumentacionNecesariaCurso = p_iddocumentacionnecesariacurso)
    AND (p_IdDocumentacionNecesariaCursoTipo IS NULL OR d.IdDocumentacionNecesariaCursoTipo = p_IdDocumentacionNecesariaCursoTipo)
    AND (p_Nombre IS NULL OR d.Nombre LIKE CONCAT('%', p_Nombre, '%'))
    AND (p_IdDocumentoGestion IS NULL OR d.IdDocumentacionNecesariaCurso IN
           (SELECT g.IdDocumentacionNecesariaCurso FROM DocumentosGestion g WHERE g.IdDocumentoGestion = p_IdDocumentoGestion))
    AND (COALESCE(p_SinModalidad, p_Presencial, p_Distancia, p_MixtaDistancia, p_MixtaTeleformacion, p_Teleformacion) IS NULL
         OR (p_SinModalidad = 1 AND d.SinModalidad = 1) OR (p_Presencial = 1 AND d.Presencial = 1)
         OR (p_Distancia = 1 AND d.Distancia = 1) OR (p_MixtaDistancia = 1 AND d.MixtaDistancia = 1)
         OR (p_MixtaTeleformacion = 1 AND d.MixtaTeleformacion = 1) OR (p_Teleformacion = 1 AND d.Teleformacion = 1))
    AND (NULLIF(TRIM(p_IdsTipoPlan), '') IS NULL
         OR CONCAT(',', REPLACE(COALESCE(d.TiposPlanes, ''), ' ', ''), ',')
            REGEXP CONCAT(',(', REGEXP_REPLACE(TRIM(p_IdsTipoPlan), '[ ,]+', '|'), '),'))
    AND (NULLIF(TRIM(p_CadenaIdsTipoPlanes), '') IS NULL
         OR CONCAT(',', REPLACE(COALESCE(d.TiposPlanes, ''), ' ', ''), ',')
            REGEXP CONCAT(',(', REGEXP_REPLACE(TRIM(p_CadenaIdsTipoPlanes), '[ ,]+', '|'), '),'))
    AND (p_SolicitudVarios IS NULL OR d.SolicitudVarios = p_SolicitudVarios)
    AND (p_AsignadaADocumento IS NULL
         OR p_AsignadaADocumento = EXISTS (SELECT 1 FROM DocumentosGestion g WHERE g.IdDocumentacionNecesariaCurso = d.IdDocumentacionNecesariaCurso))
  ORDER BY d.Nombre;
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentacionNecesariaCurso_Select_Corto(
  IN p_IdDocumentacionNecesariaCurso INT, IN p_Nombre VARCHAR(300))
BEGIN
  SELECT IdDocumentacionNecesariaCurso, Nombre
  FROM DocumentacionNecesariaCurso
  WHERE (p_IdDocumentacionNecesariaCurso IS NULL OR IdDocumentacionNecesariaCurso = p_IdDocumentacionNecesariaCurso)
    AND (p_Nombre IS NULL OR Nombre LIKE CONCAT('%', p_Nombre, '%'))
  ORDER BY Nombre;
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentacionNecesariaCurso_Insert(
  INOUT p_iddocumentacionnecesariacurso INT, IN p_Texto TEXT, IN p_iddocumentacionnecesariacursotipo INT,
  IN p_Nombre VARCHAR(300), IN p_observaciones TEXT, IN p_presencial INT, IN p_distancia INT, IN p_mixtadistancia INT,
  IN p_mixtateleformacion INT, IN p_teleformacion INT, IN p_sinmodalidad INT, IN p_solicitudvarios INT,
  IN p_Planes VARCHAR(200), IN p_ImprimirEnDocumentos INT, IN p_DocumentacionModuloTransversal INT,
  IN p_SolicitarEnProcesoPreinscripcion INT, IN p_DocumentacionPnl INT, IN p_DocumentacionInspecciones INT,
  IN p_CadenaIdsTiposResponsablesEntrega VARCHAR(500))
BEGIN
  INSERT INTO DocumentacionNecesariaCurso (Nombre, Texto, IdDocumentacionNecesariaCursoTipo, Observaciones, Presencial, Distancia,
                             MixtaDistancia, MixtaTeleformacion, Teleformacion, SinModalidad, SolicitudVarios, TiposPlanes,
                             ImprimirEnDocumentos, DocumentacionModuloTransversal, SolicitarEnProcesoPreinscripcion,
                             DocumentacionPnl, DocumentacionInspecciones, CadenaIdsTiposResponsablesEntrega)
  VALUES (p_Nombre, p_Texto, p_iddocumentacionnecesariacursotipo, p_observaciones, COALESCE(p_presencial, 0),
          COALESCE(p_distancia, 0), COALESCE(p_mixtadistancia, 0), COALESCE(p_mixtateleformacion, 0),
          COALESCE(p_teleformacion, 0), COALESCE(p_sinmodalidad, 0), COALESCE(p_solicitudvarios, 0), p_Planes,
          COALESCE(p_ImprimirEnDocumentos, 0), COALESCE(p_DocumentacionModuloTransversal, 0),
          COALESCE(p_SolicitarEnProcesoPreinscripcion, 0), COALESCE(p_DocumentacionPnl, 0),
          COALESCE(p_DocumentacionInspecciones, 0), p_CadenaIdsTiposResponsablesEntrega);
  SET p_iddocumentacionnecesariacurso = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentacionNecesariaCurso_Update(
  INOUT p_iddocumentacionnecesariacurso INT, IN p_Texto TEXT, IN p_iddocumentacionnecesariacursotipo INT,
  IN p_Nombre VARCHAR(300), IN p_observaciones TEXT, IN p_presencial INT, IN p_distancia INT, IN p_mixtadistancia INT,
  IN p_mixtateleformacion INT, IN p_teleformacion INT, IN p_sinmodalidad INT, IN p_solicitudvarios INT,
  IN p_Planes VARCHAR(200), IN p_ImprimirEnDocumentos INT, IN p_DocumentacionModuloTransversal INT,
  IN p_SolicitarEnProcesoPreinscripcion INT, IN p_DocumentacionPnl INT, IN p_DocumentacionInspecciones INT,
  IN p_CadenaIdsTiposResponsablesEntrega VARCHAR(500))
BEGIN
  UPDATE DocumentacionNecesariaCurso
  SET Nombre = p_Nombre, Texto = p_Texto, IdDocumentacionNecesariaCursoTipo = p_iddocumentacionnecesariacursotipo,
      Observaciones = p_observaciones, Presencial = COALESCE(p_presencial, 0), Distancia = COALESCE(p_distancia, 0),
      MixtaDistancia = COALESCE(p_mixtadistancia, 0), MixtaTeleformacion = COALESCE(p_mixtateleformacion, 0),
      Teleformacion = COALESCE(p_teleformacion, 0), SinModalidad = COALESCE(p_sinmodalidad, 0),
      SolicitudVarios = COALESCE(p_solicitudvarios, 0), TiposPlanes = p_Planes,
      ImprimirEnDocumentos = COALESCE(p_ImprimirEnDocumentos, 0),
      DocumentacionModuloTransversal = COALESCE(p_DocumentacionModuloTransversal, 0),
      SolicitarEnProcesoPreinscripcion = COALESCE(p_SolicitarEnProcesoPreinscripcion, 0),
      DocumentacionPnl = COALESCE(p_DocumentacionPnl, 0), DocumentacionInspecciones = COALESCE(p_DocumentacionInspecciones, 0),
      CadenaIdsTiposResponsablesEntrega = p_CadenaIdsTiposResponsablesEntrega
  WHERE IdDocumentacionNecesariaCurso = p_iddocumentacionnecesariacurso;
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentacionNecesariaCurso_Delete(IN p_iddocumentacionnecesariacurso INT)
BEGIN
  DELETE FROM DocumentacionMarcacionAutomatica WHERE IdDocumentacion = p_iddocumentacionnecesariacurso;
  DELETE FROM DocumentacionNecesariaCurso WHERE IdDocumentacionNecesariaCurso = p_iddocumentacionnecesariacurso;
END//

-- The documentation of one owner type (@@IdTipo: 1 course, 2 student, 3 teacher, 4 company)
-- that a course (@@IdCurso) asks for: the common one and the course's own.
CREATE OR REPLACE PROCEDURE up_fx_documentacionnecesaria(IN p_IdCurso INT, IN p_IdTipo INT)
BEGIN
  SELECT IdDocumentacionNecesariaCurso AS iddocumentacionnecesariacurso, Nombre AS nombre
  FROM DocumentacionNecesariaCurso
  WHERE IdDocumentacionNecesariaCursoTipo = p_IdTipo AND (IdCurso IS NULL OR IdCurso = p_IdCurso)
  ORDER BY IdDocumentacionNecesariaCurso;
END//

-- The same, with the state the course (@@IdCurso) holds for each (0 while it has no record).
CREATE OR REPLACE PROCEDURE up_fx_documentoscursocontrol(IN p_IdCurso INT, IN p_IdTipo INT)
BEGIN
  SELECT p_IdCurso AS IdCurso, d.IdDocumentacionNecesariaCurso AS iddocumentacionnecesariacurso, d.Nombre AS nombre,
         COALESCE(r.Recibido, 0) AS recibido, e.NombreCorto AS sRecibido, d.Observaciones AS observaciones,
         d.TiposPlanes AS tipoplan
  FROM DocumentacionNecesariaCurso d
  LEFT JOIN DocumentacionRegistro r ON r.IdDocumentacion = d.IdDocumentacionNecesariaCurso AND r.IdCurso = p_IdCurso
        AND r.IdAlumnoCurso IS NULL AND r.IdDocenteCurso IS NULL AND r.IdEmpresa IS NULL
  LEFT JOIN DocumentacionRegistroEstados e ON e.IdEstado = COALESCE(r.Recibido, 0)
  WHERE d.IdDocumentacionNecesariaCursoTipo = p_IdTipo AND (d.IdCurso IS NULL OR d.IdCurso = p_IdCurso)
  ORDER BY d.IdDocumentacionNecesariaCurso;
END//

CREATE OR REPLACE PROCEDURE up_fx_documentoscursocontrol_select(IN p_IdCurso INT, IN p_IdTipo INT)
BEGIN
  CALL up_fx_documentoscursocontrol(p_IdCurso, p_IdTipo);
END//

-- Automatic marks ----------------------------------------------------------------------------

CREATE OR REPLACE PROCEDURE up_fx_DocumentacionMarcacionAutomatica_Select()
BEGIN
  SELECT m.IdDocumentacionMarcacionAutomatica, m.IdDocumentacion, m.IdTipoSituacion, m.Recibido,
         d.Nombre AS Documentacion, t.Nombre AS TipoSituacion,
         ELT(m.Recibido + 1, 'No', 'Sí', 'N.r.') AS RecibidoTexto
  FROM DocumentacionMarcacionAutomatica m
  LEFT JOIN DocumentacionNecesariaCurso d ON d.IdDocumentacionNecesariaCurso = m.IdDocumentacion
  LEFT JOIN Tipos t ON t.IdTipo = m.IdTipoSituacion
  ORDER BY d.Nombre, t.Nombre;
END//

-- A document and situation have one mark: set it, adding it the first time.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionMarcacionAutomatica_InsertYUpdate(
  IN p_IdDocumentacionMarcacionAutomatica INT, IN p_IdDocumentacion INT, IN p_IdTipoSituacion INT, IN p_Recibido INT,
  IN p_IdIdentidad INT)
BEGIN
  INSERT INTO DocumentacionMarcacionAutomatica (IdDocumentacion, IdTipoSituacion, Recibido, IdIdentidad)
  VALUES (p_IdDocumentacion, p_IdTipoSituacion, p_Recibido, p_IdIdentidad)
  ON DUPLICATE KEY UPDATE Recibido = VALUES(Recibido), IdIdentidad = VALUES(IdIdentidad);
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentacionMarcacionAutomatica_Delete(IN p_IdDocumentacionMarcacionAutomatica INT)
BEGIN
  DELETE FROM DocumentacionMarcacionAutomatica WHERE IdDocumentacionMarcacionAutomatica = p_IdDocumentacionMarcacionAutomatica;
END//

-- States of the documentation records ----------------------------------------------------------

-- Sets the state of one document for one student (@IdAlumnoCurso), or for every student of a
-- course (@IdCurso), adding the records that are missing.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionRegistro_AlumnoCurso_InsertYUpdate(
  IN p_IdCurso INT, IN p_IdAlumnoCurso INT, IN p_IdDocumentacion INT, IN p_Recibido INT, IN p_IdIdentidad INT)
BEGIN
  UPDATE DocumentacionRegistro r
  SET r.Recibido = p_Recibido, r.IdIdentidad = p_IdIdentidad, r.FechaModificacion = NOW()
  WHERE r.IdDocumentacion = p_IdDocumentacion AND r.IdCurso IS NULL AND r.IdDocenteCurso IS NULL AND r.IdEmpresa IS NULL
    AND (r.IdAlumnoCurso = p_IdAlumnoCurso
         OR (p_IdAlumnoCurso IS NULL AND r.IdAlumnoCurso IN (SELECT a.IdAlumnoCurso FROM AlumnosCurso a WHERE a.IdCurso = p_IdCurso)));
  INSERT INTO DocumentacionRegistro (IdDocumentacion, IdAlumnoCurso, Recibido, IdIdentidad)
  SELECT p_IdDocumentacion, a.IdAlumnoCurso, p_Recibido, p_IdIdentidad
  FROM (SELECT p_IdAlumnoCurso AS IdAlumnoCurso FROM DUAL WHERE p_IdAlumnoCurso IS NOT NULL
        UNION SELECT IdAlumnoCurso FROM AlumnosCurso WHERE p_IdAlumnoCurso IS NULL AND IdCurso = p_IdCurso) a
  WHERE NOT EXISTS (SELECT 1 FROM DocumentacionRegistro r
                    WHERE r.IdDocumentacion = p_IdDocumentacion AND r.IdAlumnoCurso = a.IdAlumnoCurso
                      AND r.IdCurso IS NULL AND r.IdDocenteCurso IS NULL AND r.IdEmpresa IS NULL);
END//

-- Every documentation record of a course (its own, its companies', its students' and teachers')
-- takes state @Recibido; @BorrarArchivosAsignados 1 also takes away the files assigned to them
-- (owner type 26).
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionRegistro_Update_TodaDocumentacionPorCurso(
  IN p_IdCurso INT, IN p_Recibido INT, IN p_BorrarArchivosAsignados INT, IN p_IdIdentidad INT)
BEGIN
  IF p_BorrarArchivosAsignados = 1 THEN
    DELETE FROM ArchivosPropietarios
    WHERE IdTipoPropietario = 26
      AND IdPropietario IN (SELECT r.IdDocumentacionRegistro FROM DocumentacionRegistro r
                            WHERE r.IdCurso = p_IdCurso
                               OR r.IdAlumnoCurso IN (SELECT IdAlumnoCurso FROM AlumnosCurso WHERE IdCurso = p_IdCurso)
                               OR r.IdDocenteCurso IN (SELECT IdDocenteCurso FROM DocentesCurso WHERE IdCurso = p_IdCurso));
  END IF;
  UPDATE DocumentacionRegistro r
  SET r.Recibido = p_Recibido, r.IdIdentidad = p_IdIdentidad, r.FechaModificacion = NOW()
  WHERE r.IdCurso = p_IdCurso
     OR r.IdAlumnoCurso IN (SELECT IdAlumnoCurso FROM AlumnosCurso WHERE IdCurso = p_IdCurso)
     OR r.IdDocenteCurso IN (SELECT IdDocenteCurso FROM DocentesCurso WHERE IdCurso = p_IdCurso);
END//

-- The columns of a pivot of the documentation records: one per documentation of the owner type
-- that the courses @Cursos (a comma list) ask for (common or their own), named by its id and
-- holding the state (its short name with @DevolverNombre 1), and the header row's values, the
-- documentation names. Ordered by name with @OrdenarPorNombre 1. The pivots read the owners as
-- o (o.IdCurso their course) and their records as r: a documentation the owner's course asks for
-- that has no record yet holds state 0, so that it can be marked.
CREATE OR REPLACE PROCEDURE DocumentacionRegistro_Pivot_Columnas(
  IN p_IdTipo INT, IN p_Cursos VARCHAR(8000), IN p_OrdenarPorNombre INT, IN p_DevolverNombre INT,
  OUT p_Columnas TEXT, OUT p_Cabeceras TEXT)
BEGIN
  DECLARE v_SinRegistro VARCHAR(100) DEFAULT IF(p_DevolverNombre = 1,
    QUOTE((SELECT NombreCorto FROM DocumentacionRegistroEstados WHERE IdEstado = 0)), '''0''');
  SELECT COALESCE(GROUP_CONCAT(CONCAT(', COALESCE(MAX(CASE WHEN r.IdDocumentacion = ', d.IdDocumentacionNecesariaCurso, ' THEN ',
                                      IF(p_DevolverNombre = 1, 'e.NombreCorto', 'CAST(r.Recibido AS CHAR)'),
                                      ' END), ', IF(d.IdCurso IS NULL, v_SinRegistro,
                                                    CONCAT('IF(MAX(o.IdCurso) = ', d.IdCurso, ', ', v_SinRegistro, ', NULL)')),
                                      ') AS `', d.IdDocumentacionNecesariaCurso, '`')
                               ORDER BY IF(p_OrdenarPorNombre = 1, d.Nombre, ''), d.IdDocumentacionNecesariaCurso SEPARATOR ''), ''),
         COALESCE(GROUP_CONCAT(CONCAT(', ', QUOTE(COALESCE(d.Nombre, '')), ' AS `', d.IdDocumentacionNecesariaCurso, '`')
                               ORDER BY IF(p_OrdenarPorNombre = 1, d.Nombre, ''), d.IdDocumentacionNecesariaCurso SEPARATOR ''), '')
  INTO p_Columnas, p_Cabeceras
  FROM DocumentacionNecesariaCurso d
  WHERE d.IdDocumentacionNecesariaCursoTipo = p_IdTipo
    AND (d.IdCurso IS NULL OR FIND_IN_SET(d.IdCurso, REPLACE(COALESCE(p_Cursos, ''), ' ', '')) > 0);
END//

-- Courses (@CadenaIdsCurso, a comma list): a row per course (Id), a column per course
-- documentation; @ObtenerCabeceras 1 adds the header row (Id 0) first.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionRegistro_Select_Pivot_Curso(
  IN p_CadenaIdsCurso VARCHAR(8000), IN p_ObtenerCabeceras INT, IN p_OrdenarColumnasDocumentacionPorNombre INT,
  IN p_DevolverNombre INT)
BEGIN
  DECLARE v_Columnas, v_Cabeceras TEXT;
  CALL DocumentacionRegistro_Pivot_Columnas(1, p_CadenaIdsCurso, p_OrdenarColumnasDocumentacionPorNombre, p_DevolverNombre,
                                            v_Columnas, v_Cabeceras);
  EXECUTE IMMEDIATE CONCAT(
    IF(p_ObtenerCabeceras = 1, CONCAT('SELECT 0 AS Id', v_Cabeceras, ' UNION ALL '), ''),
    'SELECT o.IdCurso AS Id', v_Columnas,
    ' FROM Cursos o LEFT JOIN DocumentacionRegistro r ON r.IdCurso = o.IdCurso',
    ' AND r.IdAlumnoCurso IS NULL AND r.IdDocenteCurso IS NULL AND r.IdEmpresa IS NULL',
    ' LEFT JOIN DocumentacionRegistroEstados e ON e.IdEstado = r.Recibido',
    ' WHERE FIND_IN_SET(o.IdCurso, REPLACE(?, '' '', '''')) > 0 GROUP BY o.IdCurso')
    USING COALESCE(p_CadenaIdsCurso, '');
END//

-- Students of a course (@IdCurso) or the students @CadenaIdsAlumnosCurso, only those definitive
-- in the PNL @SoloDefinitivosEnIdPnl when given: a row per student (Id = IdAlumnoCurso), a column
-- per student documentation.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionRegistro_Select_Pivot_AlumnosCurso(
  IN p_IdCurso INT, IN p_CadenaIdsAlumnosCurso VARCHAR(8000), IN p_ObtenerCabeceras INT,
  IN p_SoloDefinitivosEnIdPnl INT, IN p_DevolverNombre INT, IN p_OrdenarColumnasDocumentacionPorNombre INT)
BEGIN
  DECLARE v_Columnas, v_Cabeceras TEXT;
  DECLARE v_Cursos VARCHAR(8000) DEFAULT COALESCE(p_IdCurso,
    (SELECT GROUP_CONCAT(DISTINCT IdCurso) FROM AlumnosCurso
     WHERE FIND_IN_SET(IdAlumnoCurso, REPLACE(COALESCE(p_CadenaIdsAlumnosCurso, ''), ' ', '')) > 0));
  CALL DocumentacionRegistro_Pivot_Columnas(2, v_Cursos, p_OrdenarColumnasDocumentacionPorNombre, p_DevolverNombre,
                                            v_Columnas, v_Cabeceras);
  EXECUTE IMMEDIATE CONCAT(
    IF(p_ObtenerCabeceras = 1, CONCAT('SELECT 0 AS Id', v_Cabeceras, ' UNION ALL '), ''),
    'SELECT o.IdAlumnoCurso AS Id', v_Columnas,
    ' FROM AlumnosCurso o LEFT JOIN DocumentacionRegistro r ON r.IdAlumnoCurso = o.IdAlumnoCurso',
    ' LEFT JOIN DocumentacionRegistroEstados e ON e.IdEstado = r.Recibido',
    ' WHERE (? IS NULL OR o.IdCurso = ?)',
    ' AND (? IS NULL OR FIND_IN_SET(o.IdAlumnoCurso, REPLACE(?, '' '', '''')) > 0)',
    ' AND (? IS NULL OR o.IdPnl = ?)',
    ' GROUP BY o.IdAlumnoCurso')
    USING p_IdCurso, p_IdCurso, p_CadenaIdsAlumnosCurso, p_CadenaIdsAlumnosCurso, p_SoloDefinitivosEnIdPnl,
          p_SoloDefinitivosEnIdPnl;
END//

-- Teachers of a course (@IdCurso) or the teachers @CadenaIdsDocentesCurso (Id = IdDocenteCurso).
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionRegistro_Select_Pivot_DocentesCurso(
  IN p_IdCurso INT, IN p_CadenaIdsDocentesCurso VARCHAR(8000), IN p_ObtenerCabeceras INT,
  IN p_OrdenarColumnasDocumentacionPorNombre INT, IN p_DevolverNombre INT)
BEGIN
  DECLARE v_Columnas, v_Cabeceras TEXT;
  DECLARE v_Cursos VARCHAR(8000) DEFAULT COALESCE(p_IdCurso,
    (SELECT GROUP_CONCAT(DISTINCT IdCurso) FROM DocentesCurso
     WHERE FIND_IN_SET(IdDocenteCurso, REPLACE(COALESCE(p_CadenaIdsDocentesCurso, ''), ' ', '')) > 0));
  CALL DocumentacionRegistro_Pivot_Columnas(3, v_Cursos, p_OrdenarColumnasDocumentacionPorNombre, p_DevolverNombre,
                                            v_Columnas, v_Cabeceras);
  EXECUTE IMMEDIATE CONCAT(
    IF(p_ObtenerCabeceras = 1, CONCAT('SELECT 0 AS Id', v_Cabeceras, ' UNION ALL '), ''),
    'SELECT o.IdDocenteCurso AS Id', v_Columnas,
    ' FROM DocentesCurso o LEFT JOIN DocumentacionRegistro r ON r.IdDocenteCurso = o.IdDocenteCurso',
    ' LEFT JOIN DocumentacionRegistroEstados e ON e.IdEstado = r.Recibido',
    ' WHERE (? IS NULL OR o.IdCurso = ?)',
    ' AND (? IS NULL OR FIND_IN_SET(o.IdDocenteCurso, REPLACE(?, '' '', '''')) > 0)',
    ' GROUP BY o.IdDocenteCurso')
    USING p_IdCurso, p_IdCurso, p_CadenaIdsDocentesCurso, p_CadenaIdsDocentesCurso;
END//

-- Companies of a course (those linked to it and those of its students, @IdCurso), narrowed to
-- @CadenaIdsEmpresas, or the companies of the students @CadenaIdsAlumnosCurso in their courses
-- (Id = IdEmpresa).
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionRegistro_Select_Pivot_EmpresasCurso(
  IN p_IdCurso INT, IN p_CadenaIdsEmpresas VARCHAR(8000), IN p_ObtenerCabeceras INT,
  IN p_CadenaIdsAlumnosCurso VARCHAR(8000))
BEGIN
  DECLARE v_Columnas, v_Cabeceras TEXT;
  DECLARE v_Cursos VARCHAR(8000) DEFAULT COALESCE(p_IdCurso,
    (SELECT GROUP_CONCAT(DISTINCT IdCurso) FROM AlumnosCurso
     WHERE FIND_IN_SET(IdAlumnoCurso, REPLACE(COALESCE(p_CadenaIdsAlumnosCurso, ''), ' ', '')) > 0));
  CALL DocumentacionRegistro_Pivot_Columnas(4, v_Cursos, 0, 0, v_Columnas, v_Cabeceras);
  EXECUTE IMMEDIATE CONCAT(
    IF(p_ObtenerCabeceras = 1, CONCAT('SELECT 0 AS Id', v_Cabeceras, ' UNION ALL '), ''),
    'SELECT o.IdEmpresa AS Id', v_Columnas,
    ' FROM (SELECT IdCurso, IdEmpresa FROM EmpresasCurso',
    ' UNION SELECT IdCurso, IdEmpresa FROM AlumnosCurso WHERE IdEmpresa IS NOT NULL) o',
    ' LEFT JOIN DocumentacionRegistro r ON r.IdCurso = o.IdCurso AND r.IdEmpresa = o.IdEmpresa',
    ' AND r.IdAlumnoCurso IS NULL AND r.IdDocenteCurso IS NULL',
    ' LEFT JOIN DocumentacionRegistroEstados e ON e.IdEstado = r.Recibido',
    ' WHERE (? IS NULL OR o.IdCurso = ?)',
    ' AND (? IS NULL OR FIND_IN_SET(o.IdEmpresa, REPLACE(?, '' '', '''')) > 0)',
    ' AND (? IS NULL OR EXISTS (SELECT 1 FROM AlumnosCurso a WHERE FIND_IN_SET(a.IdAlumnoCurso, REPLACE(?, '' '', '''')) > 0',
    ' AND a.IdCurso = o.IdCurso AND a.IdEmpresa = o.IdEmpresa))',
    ' GROUP BY o.IdEmpresa')
    USING p_IdCurso, p_IdCurso, p_CadenaIdsEmpresas, p_CadenaIdsEmpresas, p_CadenaIdsAlumnosCurso, p_CadenaIdsAlumnosCurso;
END//

-- The history of the documentation records (HistoricoCambiosDocumentacionForm): one change
-- (@IdDocumentacionRegistroHistorico) or the search. The owner of a record is a course, a
-- student or teacher of a course, or a company of a course; the course filters apply to the
-- owner's course. @FechaClase names data these tables do not hold and is not taken.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionRegistroHistorico_Select(
  IN p_DocumentoIdentificacionEmpresa VARCHAR(20), IN p_DocumentoIdentificacionAlumno VARCHAR(20),
  IN p_NombreDocumentacion VARCHAR(300), IN p_NombreEmpresa VARCHAR(300), IN p_NombreDocente VARCHAR(300),
  IN p_NombreAlumno VARCHAR(300), IN p_NombreUsuario VARCHAR(50), IN p_FechaModificacionDesde DATETIME,
  IN p_FechaModificacionHasta DATETIME, IN p_IdAlumnoCurso INT, IN p_IdDocumentacionNecesariaCurso INT,
  IN p_CadenaIdsAcciones VARCHAR(8000), IN p_CadenaIdsModalidades VARCHAR(1000), IN p_CodigoAccion VARCHAR(50),
  IN p_DenominacionAccion VARCHAR(300), IN p_CadenaIdsPlanes VARCHAR(8000), IN p_CadenaIdsTiposPlanes VARCHAR(1000),
  IN `p_CadenaIdsAños` VARCHAR(1000), IN p_CodigoPlan VARCHAR(50), IN p_NombrePlan VARCHAR(200),
  IN p_CodCurso VARCHAR(50), IN p_CadenaIdsEstadosCurso VARCHAR(100), IN p_IdComercial INT, IN p_IdLugar INT,
  IN p_FechaInicioDesde DATETIME, IN p_FechaInicioHasta DATETIME, IN p_FechaFinDesde DATETIME,
  IN p_FechaFinHasta DATETIME, IN p_FechaClase DATETIME, IN p_IdDocumentacionRegistroHistorico INT)
BEGIN
  SELECT h.IdDocumentacionRegistroHistorico, h.IdDocumentacionRegistro, h.Recibido, h.IdIdentidad,
         d.Nombre AS NombreDocumentacion,
         ELT(d.IdDocumentacionNecesariaCursoTipo, 'Curso', 'Alumno', 'Docente', 'Empresa') AS TipoDocumentacion,
         es.NombreCorto AS EstadoDocumentacion, h.FechaModificacion, i.Usuario, i.IdTipoUsuario AS TipoUsuario,
         c.CodCurso AS Curso, CONCAT_WS(' ', al.Apellidos, al.Apellidos2, al.Nombre) AS Alumno,
         CONCAT_WS(' ', dc.Apellidos, dc.Nombre) AS Docente, em.Nombre AS Empresa
  FROM DocumentacionRegistroHistorico h
  JOIN DocumentacionRegistro r ON r.IdDocumentacionRegistro = h.IdDocumentacionRegistro
  LEFT JOIN DocumentacionNecesariaCurso d ON d.IdDocumentacionNecesariaCurso = r.IdDocumentacion
  LEFT JOIN DocumentacionRegistroEstados es ON es.IdEstado = h.Recibido
  LEFT JOIN Identidades i ON i.IdIdentidad = h.IdIdentidad
  LEFT JOIN AlumnosCurso ac ON ac.IdAlumnoCurso = r.IdAlumnoCurso
  LEFT JOIN Alumnos al ON al.IdAlumno = ac.IdAlumno
  LEFT JOIN DocentesCurso dcc ON dcc.IdDocenteCurso = r.IdDocenteCurso
  LEFT JOIN Docentes dc ON dc.IdDocente = dcc.IdDocente
  LEFT JOIN Empresas em ON em.IdEmpresa = r.IdEmpresa
  LEFT JOIN Cursos c ON c.IdCurso = COALESCE(r.IdCurso, ac.IdCurso, dcc.IdCurso)
  LEFT JOIN AccionesFormativas a ON a.IdAccion = c.IdAccion
  LEFT JOIN PlanesFormativos p ON p.IdPlan = a.IdPlan
  WHERE (p_IdDocumentacionRegistroHistorico IS NULL OR h.IdDocumentacionRegistroHistorico = p_IdDocumentacionRegistroHistorico)
    AND (p_IdAlumnoCurso IS NULL OR r.IdAlumnoCurso = p_IdAlumnoCurso)
    AND (p_IdDocumentacionNecesariaCurso IS NULL OR r.IdDocumentacion = p_IdDocumentacionNecesariaCurso)
    AND (p_NombreDocumentacion IS NULL OR d.Nombre LIKE CONCAT('%', p_NombreDocumentacion, '%'))
    AND (p_DocumentoIdentificacionEmpresa IS NULL OR em.CIF LIKE CONCAT('%', p_DocumentoIdentificacionEmpresa, '%'))
    AND (p_DocumentoIdentificacionAlumno IS NULL OR al.NIF LIKE CONCAT('%', p_DocumentoIdentificacionAlumno, '%'))
    AND (p_NombreEmpresa IS NULL OR em.Nombre LIKE CONCAT('%', p_NombreEmpresa, '%'))
    AND (p_NombreDocente IS NULL OR CONCAT_WS(' ', dc.Nombre, dc.Apellidos) LIKE CONCAT('%', p_NombreDocente, '%'))
    AND (p_NombreAlumno IS NULL OR CONCAT_WS(' ', al.Nombre, al.Apellidos, al.Apellidos2) LIKE CONCAT('%', p_NombreAlumno, '%'))
    AND (p_NombreUsuario IS NULL OR i.Usuario LIKE CONCAT('%', p_NombreUsuario, '%'))
    AND (p_FechaModificacionDesde IS NULL OR h.FechaModificacion >= p_FechaModificacionDesde)
    AND (p_FechaModificacionHasta IS NULL OR h.FechaModificacion < p_FechaModificacionHasta + INTERVAL 1 DAY)
    AND (p_CadenaIdsAcciones IS NULL OR FIND_IN_SET(a.IdAccion, REPLACE(p_CadenaIdsAcciones, ' ', '')) > 0)
    AND (p_CadenaIdsModalidades IS NULL OR FIND_IN_SET(a.IdModalidad, REPLACE(p_CadenaIdsModalidades, ' ', '')) > 0)
    AND (p_CodigoAccion IS NULL OR a.Codigo LIKE CONCAT('%', p_CodigoAccion, '%'))
    AND (p_DenominacionAccion IS NULL OR a.Denominacion LIKE CONCAT('%', p_DenominacionAccion, '%'))
    AND (p_CadenaIdsPlanes IS NULL OR FIND_IN_SET(p.IdPlan, REPLACE(p_CadenaIdsPlanes, ' ', '')) > 0)
    AND (p_CadenaIdsTiposPlanes IS NULL OR FIND_IN_SET(p.TipoPlan, REPLACE(p_CadenaIdsTiposPlanes, ' ', '')) > 0)
    AND (`p_CadenaIdsAños` IS NULL OR FIND_IN_SET(p.`IdAño`, REPLACE(`p_CadenaIdsAños`, ' ', '')) > 0)
    AND (p_CodigoPlan IS NULL OR p.CodigoPlan LIKE CONCAT('%', p_CodigoPlan, '%'))
    AND (p_NombrePlan IS NULL OR p.Nombre LIKE CONCAT('%', p_NombrePlan, '%'))
    AND (p_CodCurso IS NULL OR c.CodCurso LIKE CONCAT('%', p_CodCurso, '%'))
    AND (p_CadenaIdsEstadosCurso IS NULL OR FIND_IN_SET(c.EstadoCur, REPLACE(p_CadenaIdsEstadosCurso, ' ', '')) > 0)
    AND (p_IdComercial IS NULL OR c.IdComercial = p_IdComercial)
    AND (p_IdLugar IS NULL OR c.IdLugar = p_IdLugar)
    AND (p_FechaInicioDesde IS NULL OR c.FechaInicio >= p_FechaInicioDesde)
    AND (p_FechaInicioHasta IS NULL OR c.FechaInicio < p_FechaInicioHasta + INTERVAL 1 DAY)
    AND (p_FechaFinDesde IS NULL OR c.FechaFin >= p_FechaFinDesde)
    AND (p_FechaFinHasta IS NULL OR c.FechaFin < p_FechaFinHasta + INTERVAL 1 DAY)
  ORDER BY h.FechaModificacion DESC, h.IdDocumentacionRegistroHistorico DESC;
END//

-- Data of a course's documentation ---------------------------------------------------------------

-- The phases of one course (@IdCurso), or of all courses.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionFases_Select(IN p_IdCurso INT)
BEGIN
  SELECT c.IdCurso, c.CodCurso, c.FinFase1 AS finfase1, p1.IdDepartamentoPersonal AS IdDepartamentoF1,
         c.IdPersonalF1 AS personalF1, COALESCE(p1.Obsoleto, 0) AS personalobsoletoF1,
         c.FinFase2 AS finfase2, p2.IdDepartamentoPersonal AS IdDepartamentoF2,
         c.IdPersonalF2 AS personalF2, COALESCE(p2.Obsoleto, 0) AS personalobsoletoF2,
         c.InspeccionInem, c.InspeccionTelrivel
  FROM Cursos c
  LEFT JOIN Personal p1 ON p1.IdPersonal = c.IdPersonalF1
  LEFT JOIN Personal p2 ON p2.IdPersonal = c.IdPersonalF2
  WHERE p_IdCurso IS NULL OR c.IdCurso = p_IdCurso
  ORDER BY c.IdCurso;
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentacionFases_Update(
  INOUT p_IdCurso INT, IN p_IdPersonalF1 INT, IN p_FechaFase1 DATETIME, IN p_IdPersonalF2 INT,
  IN p_FechaFase2 DATETIME, IN p_InspeccionInem INT, IN p_InspeccionTelrivel INT)
BEGIN
  UPDATE Cursos
  SET IdPersonalF1 = p_IdPersonalF1, FinFase1 = p_FechaFase1, IdPersonalF2 = p_IdPersonalF2, FinFase2 = p_FechaFase2,
      InspeccionInem = COALESCE(p_InspeccionInem, 0), InspeccionTelrivel = COALESCE(p_InspeccionTelrivel, 0)
  WHERE IdCurso = p_IdCurso;
END//

-- The dates the applicant's documentation was justified and sent out, with its delivery note.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionFechasSolicitante_Update(
  INOUT p_IdCurso INT, IN p_FechaJustificado DATETIME, IN p_FechaSalida DATETIME, IN p_IdUsuario INT,
  IN p_NumeroAlbaran VARCHAR(50))
BEGIN
  UPDATE Cursos
  SET FechaJustificado = p_FechaJustificado, FDocSolicitante = p_FechaSalida, NAlbaranDoc = NULLIF(p_NumeroAlbaran, '')
  WHERE IdCurso = p_IdCurso;
END//

-- The reception number a new shipment of a course's documentation takes: that of the last
-- shipment of its lot (the courses of its plan), 1 for the first shipment of the lot.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionEnvioUltimo(IN p_idcurso INT)
BEGIN
  SELECT COALESCE((SELECT e.NumRecepcion
                   FROM DocumentacionEnvioCurso e
                   JOIN Cursos c ON c.IdCurso = e.IdCurso
                   JOIN AccionesFormativas a ON a.IdAccion = c.IdAccion
                   WHERE a.IdPlan = (SELECT a2.IdPlan FROM Cursos c2 JOIN AccionesFormativas a2 ON a2.IdAccion = c2.IdAccion
                                     WHERE c2.IdCurso = p_idcurso)
                   ORDER BY e.IdDocumentacionEnvio DESC
                   LIMIT 1), 1) AS numrecepcion;
END//

-- Inspections: the id of the course's INEM inspection (0 when it has none), and the lists.
CREATE OR REPLACE PROCEDURE up_fx_inspecciones_inem(IN p_IdCurso INT)
BEGIN
  SELECT COALESCE(MAX(IdInspeccionInem), 0) AS inem FROM InspeccionesInem WHERE IdCurso = p_IdCurso;
END//

CREATE OR REPLACE PROCEDURE up_fx_InspeccionesInem_Select_Corto(IN p_IdCurso INT)
BEGIN
  SELECT IdInspeccionInem, Fecha, AlumnosAula, AlumnosParte
  FROM InspeccionesInem WHERE IdCurso = p_IdCurso ORDER BY Fecha;
END//

CREATE OR REPLACE PROCEDURE up_fx_Inspecciones_Select_Corto(IN p_IdCurso INT)
BEGIN
  SELECT i.IdInspeccion, i.Fecha, i.Observaciones, p.Nombre AS NombrePer
  FROM Inspecciones i
  LEFT JOIN Personal p ON p.IdPersonal = i.IdPersonal
  WHERE i.IdCurso = p_IdCurso
  ORDER BY i.Fecha;
END//

CREATE OR REPLACE PROCEDURE up_fx_Pnl_Select(IN p_IdPnl INT)
BEGIN
  SELECT IdPnl, Codigo, IdCursoTeorico FROM Pnl WHERE IdPnl = p_IdPnl;
END//

-- Scanned documentation of a course.
CREATE OR REPLACE PROCEDURE up_fx_DocumentosAdjuntos_Insert(
  INOUT p_IdDocumentoAdjunto INT, IN p_Ruta VARCHAR(1000), IN p_Nombre VARCHAR(300), IN p_TipoDoc VARCHAR(20),
  IN p_IdCursoDocumentacionEscaneada INT)
BEGIN
  INSERT INTO DocumentosAdjuntos (Ruta, Nombre, TipoDoc, IdCursoDocumentacionEscaneada)
  VALUES (p_Ruta, p_Nombre, p_TipoDoc, p_IdCursoDocumentacionEscaneada);
  SET p_IdDocumentoAdjunto = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentosAdjuntos_Select(IN p_IdCursoDocumentacionEscaneada INT)
BEGIN
  SELECT IdDocumentoAdjunto, Ruta, Nombre, TipoDoc
  FROM DocumentosAdjuntos
  WHERE IdCursoDocumentacionEscaneada = p_IdCursoDocumentacionEscaneada
  ORDER BY IdDocumentoAdjunto DESC;
END//

-- Companies, pre-enrolments, final states ------------------------------------------------------

-- The companies of a course: those linked to it and those of its students.
CREATE OR REPLACE PROCEDURE up_fx_EmpresasConvocatorias_Select(IN p_IdCurso INT, IN p_IdEmpresa INT)
BEGIN
  SELECT e.IdEmpresa, e.Nombre AS nombre, e.Nombre AS NombreEmpresa, e.CIF AS DocIdentificacionEmpresa,
         e.Direccion AS DomicilioEmpresa, e.CP AS CPEmpresa, e.Poblacion AS PoblacionEmpresa, e.Telefono AS TelefonoEmpresa
  FROM Empresas e
  WHERE e.IdEmpresa IN (SELECT IdEmpresa FROM EmpresasCurso WHERE IdCurso = p_IdCurso
                        UNION SELECT IdEmpresa FROM AlumnosCurso WHERE IdCurso = p_IdCurso)
    AND (p_IdEmpresa IS NULL OR e.IdEmpresa = p_IdEmpresa)
  ORDER BY e.Nombre;
END//

CREATE OR REPLACE PROCEDURE up_fx_EmpresasConvocatorias_Select_Corto(IN p_IdCurso INT)
BEGIN
  SELECT e.IdEmpresa, COALESCE(e.NombreCorto, e.Nombre) AS NombreCorto, e.Nombre AS NombreEmpresa
  FROM Empresas e
  WHERE e.IdEmpresa IN (SELECT IdEmpresa FROM EmpresasCurso WHERE IdCurso = p_IdCurso
                        UNION SELECT IdEmpresa FROM AlumnosCurso WHERE IdCurso = p_IdCurso)
  ORDER BY NombreCorto;
END//

-- The links company-course of the courses @CadenaIdsCursos (a comma list).
CREATE OR REPLACE PROCEDURE up_fx_EmpresasCurso_Select(IN p_CadenaIdsCursos VARCHAR(8000))
BEGIN
  SELECT IdEmpresaCurso, IdEmpresa, IdCurso
  FROM EmpresasCurso
  WHERE FIND_IN_SET(IdCurso, REPLACE(COALESCE(p_CadenaIdsCursos, ''), ' ', '')) > 0
  ORDER BY IdCurso, IdEmpresa;
END//

CREATE OR REPLACE PROCEDURE up_fx_Empresas_Cursos_Archivos_Select(
  IN p_IdEmpresa INT, IN p_IdCurso INT, IN p_IdAlumno INT, IN p_IdDocente INT)
BEGIN
  SELECT IdEmpresaCurso, IdEmpresa, IdCurso
  FROM EmpresasCurso
  WHERE IdEmpresa = p_IdEmpresa AND IdCurso = p_IdCurso;
END//

CREATE OR REPLACE PROCEDURE up_fx_Empresas_Cursos_Archivos_Insert(
  IN p_IdEmpresa INT, IN p_IdCurso INT, OUT p_IdEmpresaCurso INT)
BEGIN
  INSERT INTO EmpresasCurso (IdEmpresa, IdCurso) VALUES (p_IdEmpresa, p_IdCurso);
  SET p_IdEmpresaCurso = LAST_INSERT_ID();
END//

-- The pre-enrolments of the students @CadenaIdsAlumnosCurso or of the courses @CadenaIdsCursos.
CREATE OR REPLACE PROCEDURE up_fx_Preinscripciones_Select(
  IN p_CadenaIdsAlumnosCurso VARCHAR(8000), IN p_CadenaIdsCursos VARCHAR(8000))
BEGIN
  SELECT IdPreinscripcion, IdAlumnoPreinscrito, IdCurso, IdAlumnoCurso
  FROM Preinscripciones
  WHERE (p_CadenaIdsAlumnosCurso IS NULL OR FIND_IN_SET(IdAlumnoCurso, REPLACE(p_CadenaIdsAlumnosCurso, ' ', '')) > 0)
    AND (p_CadenaIdsCursos IS NULL OR FIND_IN_SET(IdCurso, REPLACE(p_CadenaIdsCursos, ' ', '')) > 0)
  ORDER BY IdPreinscripcion;
END//

-- How the applicants knew of the course; @Padres 1 only the top-level items.
CREATE OR REPLACE PROCEDURE up_fx_Preinscripciones_TiposConocimiento_Select(IN p_Padres INT)
BEGIN
  SELECT IdPreinscripcionTipoConocimiento, Nombre
  FROM PreinscripcionesTiposConocimiento
  WHERE p_Padres IS NULL OR p_Padres = 0 OR IdPadre IS NULL
  ORDER BY Nombre;
END//

CREATE OR REPLACE PROCEDURE up_fx_EstadosFinales_Select()
BEGIN
  SELECT IdEstadoFinal, Nombre FROM EstadosFinales ORDER BY IdEstadoFinal;
END//

-- Managed documents ------------------------------------------------------------------------------

-- One document (@iddocumentogestion) or the search of DocumentosGestionForm. The modality flags
-- passed are alternatives; @idstipoplan (a space list) and @CadenaIdsTipoPlanes keep the documents
-- of any of those plan types; @DocumentacionAsignada 1 / 0 whether it generates documentation.
-- The lists of years, plans, modalities and actions name data a document does not hold and are
-- not taken.
CREATE OR REPLACE PROCEDURE up_fx_DocumentosGestion_Select(
  IN p_iddocumentogestion INT, IN p_nombredocumento VARCHAR(300), IN p_sinmodalidad INT, IN p_presencial INT,
  IN p_distancia INT, IN p_mixtadistancia INT, IN p_mixtateleformacion INT, IN p_teleformacion INT,
  IN p_idstipoplan VARCHAR(1000), IN p_idtipodocumento INT, IN p_idDocumentogestionAmbito INT,
  IN p_DocumentacionAsignada INT, IN `p_CadenaIdsAños` VARCHAR(1000), IN p_CadenaIdsPlanes VARCHAR(8000),
  IN p_CadenaIdsTipoPlanes VARCHAR(1000), IN p_CadenaIdsModalidades VARCHAR(1000), IN p_CadenaIdsAcciones VARCHAR(8000))
BEGIN
  SELECT g.IdDocumentoGestion AS iddocumentogestion, g.NombreDocumento AS nombredocumento,
         g.IdTipoDocumento AS idtipodocumento, t.TipoDocumento AS nombretipodocumento, g.Observaciones AS observaciones,
         g.ValorPresencial AS presencial, g.ValorDistancia AS distancia, g.ValorMixtaDistancia AS mixtadistancia,
         g.ValorMixtaTeleformacion AS mixtateleformacion, g.ValorTeleformacion AS teleformacion,
         g.ValorSinModalidad AS sinmodalidad,
         g.ValorPresencial AS valorpresencial, g.ValorDistancia AS valordistancia, g.ValorMixtaDistancia AS valormixtadistancia,
         g.ValorMixtaTeleformacion AS valormixtateleformacion, g.ValorTeleformacion AS valorteleformacion,
         g.ValorSinModalidad AS valorsinmodalidad, COALESCE(g.TiposPlanesValor, '') AS tiposplanesvalor,
         (SELECT GROUP_CONCAT(tp.Descripcion ORDER BY tp.IdTipoPlan SEPARATOR ', ') FROM TiposPlanes tp
          WHERE FIND_IN_SET(tp.IdTipoPlan, REPLACE(COALESCE(g.TiposPlanesValor, ''), ' ', '')) > 0) AS tiposplanes,
         g.IdDocumentoGestionAmbito AS iddocumentogestionambito, am.NombreAmbito AS nombreambito,
         g.IdTipoDato AS idtipodato, g.TipoDatosMuestra AS tipodatosmuestra, g.Ruta AS ruta,
         g.IdExtension AS idextension, x.Extension AS nombreextension, g.FechaDocumento AS fechadocumento,
         g.VersionDocumento AS versiondocumento, g.IdDocumentacionNecesariaCurso AS iddocumentacionnecesariacurso,
         g.IdDocumentacionNecesariaCursoSegunda, g.IdDocumentacionTipo AS iddocumentaciontipo, g.ConCodigoQR,
         g.DocumentoSubidoFtpPortales, IF(g.IdDocumentacionNecesariaCurso IS NULL, 'No', 'Sí') AS DocumentacionAsignada
  FROM DocumentosGestion g
  LEFT JOIN TiposDocumentos t ON t.IdTipoDocumento = g.IdTipoDocumento
  LEFT JOIN DocumentosGestionAmbitos am ON am.IdDocumentoGestionAmbito = g.IdDocumentoGestionAmbito
  LEFT JOIN Extensiones x ON x.IdExtension = g.IdExtension
  WHERE (p_iddocumentogestion IS NULL OR g.IdDocumentoGestion = p_iddocumentogestion)
    AND (p_nombredocumento IS NULL OR g.NombreDocumento LIKE CONCAT('%', p_nombredocumento, '%'))
    AND (COALESCE(p_sinmodalidad, p_presencial, p_distancia, p_mixtadistancia, p_mixtateleformacion, p_teleformacion) IS NULL
         OR (p_sinmodalidad = 1 AND g.ValorSinModalidad = 1) OR (p_presencial = 1 AND g.ValorPresencial = 1)
         OR (p_distancia = 1 AND g.ValorDistancia = 1) OR (p_mixtadistancia = 1 AND g.ValorMixtaDistancia = 1)
         OR (p_mixtateleformacion = 1 AND g.ValorMixtaTeleformacion = 1) OR (p_teleformacion = 1 AND g.ValorTeleformacion = 1))
    AND (NULLIF(TRIM(p_idstipoplan), '') IS NULL
         OR CONCAT(',', REPLACE(COALESCE(g.TiposPlanesValor, ''), ' ', ''), ',')
            REGEXP CONCAT(',(', REGEXP_REPLACE(TRIM(p_idstipoplan), '[ ,]+', '|'), '),'))
    AND (NULLIF(TRIM(p_CadenaIdsTipoPlanes), '') IS NULL
         OR CONCAT(',', REPLACE(COALESCE(g.TiposPlanesValor, ''), ' ', ''), ',')
            REGEXP CONCAT(',(', REGEXP_REPLACE(TRIM(p_CadenaIdsTipoPlanes), '[ ,]+', '|'), '),'))
    AND (p_idtipodocumento IS NULL OR g.IdTipoDocumento = p_idtipodocumento)
    AND (p_idDocumentogestionAmbito IS NULL OR g.IdDocumentoGestionAmbito = p_idDocumentogestionAmbito)
    AND (p_DocumentacionAsignada IS NULL OR p_DocumentacionAsignada = (g.IdDocumentacionNecesariaCurso IS NOT NULL))
  ORDER BY g.NombreDocumento;
END//

-- Another document (not @IdDocumentoGestion) with the file name @Ruta.
CREATE OR REPLACE PROCEDURE up_fx_DocumentosGestion_Select_CompruebaSiRepetido(
  IN p_IdDocumentoGestion INT, IN p_Ruta VARCHAR(500))
BEGIN
  SELECT IdDocumentoGestion, NombreDocumento, Ruta
  FROM DocumentosGestion
  WHERE Ruta = p_Ruta AND (p_IdDocumentoGestion IS NULL OR IdDocumentoGestion <> p_IdDocumentoGestion);
END//

-- The plans and actions of a document (@IdDocumentoGestion): those the documentation it
-- generates is assigned to; or of the documents that generate @IdDocumentacionNecesariaCurso.
CREATE OR REPLACE PROCEDURE up_fx_DocumentosGestion_Select_PlanesAcciones(
  IN p_IdDocumentacionNecesariaCurso INT, IN p_IdDocumentoGestion INT)
BEGIN
  SELECT g.IdDocumentoGestion, p.IdPlan AS IdPlanFormativo, CAST(p.`IdAño` AS CHAR) AS `NombreAño`,
         tp.Descripcion AS TipoPlanFormativo, p.CodigoPlan AS CodigoPlanFormativo, p.Nombre AS NombrePlanFormativo,
         a.Codigo AS CodigoAccionFormativa, a.Denominacion AS AccionFormativa, m.Nombre AS Modalidad, a.Horas
  FROM DocumentosGestion g
  JOIN DocumentacionNecesariaCursoPlanesAcciones pa ON pa.IdDocumentacionNecesariaCurso = g.IdDocumentacionNecesariaCurso
  JOIN PlanesFormativos p ON p.IdPlan = pa.IdPlan
  LEFT JOIN AccionesFormativas a ON a.IdAccion = pa.IdAccion
  LEFT JOIN Modalidades m ON m.IdModalidad = a.IdModalidad
  LEFT JOIN TiposPlanes tp ON tp.IdTipoPlan = p.TipoPlan
  WHERE (p_IdDocumentoGestion IS NULL OR g.IdDocumentoGestion = p_IdDocumentoGestion)
    AND (p_IdDocumentacionNecesariaCurso IS NULL OR g.IdDocumentacionNecesariaCurso = p_IdDocumentacionNecesariaCurso)
  ORDER BY p.`IdAño` DESC, p.CodigoPlan, a.Codigo;
END//

-- A document; the documentation it generates is kept only with @GeneraDocumentacion 1.
-- @IdTipoDatoMuestra is the type of data it shows (idtipodato of the Select).
CREATE OR REPLACE PROCEDURE up_fx_DocumentosGestion_Insert(
  INOUT p_Iddocumento INT, IN p_Nombre VARCHAR(300), IN p_IdTipoDocumento INT, IN p_Observaciones TEXT,
  IN p_Presencial INT, IN p_Distancia INT, IN p_MixtaDistancia INT, IN p_MixtaTeleformacion INT, IN p_Teleformacion INT,
  IN p_SinModalidad INT, IN p_Planes VARCHAR(300), IN p_idDocumentogestionAmbito INT, IN p_IdTipoDatoMuestra INT,
  IN p_Ruta VARCHAR(500), IN p_IdExtension INT, IN p_Fecha DATETIME, IN p_Version VARCHAR(50), IN p_IdDocumentacion INT,
  IN p_IdDocumentacionSegunda INT, IN p_IdDocumentacionTipo INT, IN p_ConCodigoQR INT, IN p_DocumentoSubidoFtpPortales INT,
  IN p_GeneraDocumentacion INT, IN p_Control INT)
BEGIN
  INSERT INTO DocumentosGestion (NombreDocumento, IdTipoDocumento, Observaciones, ValorPresencial, ValorDistancia,
                                 ValorMixtaDistancia, ValorMixtaTeleformacion, ValorTeleformacion, ValorSinModalidad,
                                 TiposPlanesValor, IdDocumentoGestionAmbito, IdTipoDato, TipoDatosMuestra, Ruta, IdExtension,
                                 FechaDocumento, VersionDocumento, IdDocumentacionNecesariaCurso,
                                 IdDocumentacionNecesariaCursoSegunda, IdDocumentacionTipo,
                                 ConCodigoQR, DocumentoSubidoFtpPortales, GeneraDocumentacion)
  VALUES (p_Nombre, p_IdTipoDocumento, p_Observaciones, COALESCE(p_Presencial, 0), COALESCE(p_Distancia, 0),
          COALESCE(p_MixtaDistancia, 0), COALESCE(p_MixtaTeleformacion, 0), COALESCE(p_Teleformacion, 0),
          COALESCE(p_SinModalidad, 0), p_Planes, p_idDocumentogestionAmbito, p_IdTipoDatoMuestra, p_IdTipoDatoMuestra,
          p_Ruta, p_IdExtension, p_Fecha, p_Version, IF(p_GeneraDocumentacion = 1, p_IdDocumentacion, NULL),
          p_IdDocumentacionSegunda, p_IdDocumentacionTipo, COALESCE(p_ConCodigoQR, 0), COALESCE(p_DocumentoSubidoFtpPortales, 0),
          COALESCE(p_GeneraDocumentacion, 0));
  SET p_Iddocumento = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentosGestion_Update(
  INOUT p_Iddocumento INT, IN p_Nombre VARCHAR(300), IN p_IdTipoDocumento INT, IN p_Observaciones TEXT,
  IN p_Presencial INT, IN p_Distancia INT, IN p_MixtaDistancia INT, IN p_MixtaTeleformacion INT, IN p_Teleformacion INT,
  IN p_SinModalidad INT, IN p_Planes VARCHAR(300), IN p_idDocumentogestionAmbito INT, IN p_IdTipoDatoMuestra INT,
  IN p_Ruta VARCHAR(500), IN p_IdExtension INT, IN p_Fecha DATETIME, IN p_Version VARCHAR(50), IN p_IdDocumentacion INT,
  IN p_IdDocumentacionSegunda INT, IN p_IdDocumentacionTipo INT, IN p_ConCodigoQR INT, IN p_DocumentoSubidoFtpPortales INT,
  IN p_GeneraDocumentacion INT, IN p_Control INT)
BEGIN
  UPDATE DocumentosGestion
  SET NombreDocumento = p_Nombre, IdTipoDocumento = p_IdTipoDocumento, Observaciones = p_Observaciones,
      ValorPresencial = COALESCE(p_Presencial, 0), ValorDistancia = COALESCE(p_Distancia, 0),
      ValorMixtaDistancia = COALESCE(p_MixtaDistancia, 0), ValorMixtaTeleformacion = COALESCE(p_MixtaTeleformacion, 0),
      ValorTeleformacion = COALESCE(p_Teleformacion, 0), ValorSinModalidad = COALESCE(p_SinModalidad, 0),
      TiposPlanesValor = p_Planes, IdDocumentoGestionAmbito = p_idDocumentogestionAmbito,
      IdTipoDato = p_IdTipoDatoMuestra, TipoDatosMuestra = p_IdTipoDatoMuestra, Ruta = p_Ruta,
      IdExtension = p_IdExtension, FechaDocumento = p_Fecha, VersionDocumento = p_Version,
      IdDocumentacionNecesariaCurso = IF(p_GeneraDocumentacion = 1, p_IdDocumentacion, NULL),
      IdDocumentacionNecesariaCursoSegunda = p_IdDocumentacionSegunda,
      IdDocumentacionTipo = p_IdDocumentacionTipo, ConCodigoQR = COALESCE(p_ConCodigoQR, 0),
      DocumentoSubidoFtpPortales = COALESCE(p_DocumentoSubidoFtpPortales, 0),
      GeneraDocumentacion = COALESCE(p_GeneraDocumentacion, 0)
  WHERE IdDocumentoGestion = p_Iddocumento;
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentosGestion_Delete(IN p_iddocumentogestion INT)
BEGIN
  DELETE FROM DocumentosGestion WHERE IdDocumentoGestion = p_iddocumentogestion;
END//

CREATE OR REPLACE PROCEDURE up_fx_TiposDocumentos_Select()
BEGIN
  SELECT IdTipoDocumento AS idtipodocumento, TipoDocumento AS nombretipodocumento FROM TiposDocumentos ORDER BY IdTipoDocumento;
END//

CREATE OR REPLACE PROCEDURE up_fx_TiposDocumentos_Insert(INOUT p_IdTipoDocumento INT, IN p_Nombre VARCHAR(200))
BEGIN
  INSERT INTO TiposDocumentos (TipoDocumento) VALUES (p_Nombre);
  SET p_IdTipoDocumento = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_fx_TiposDocumentos_Update(INOUT p_IdTipoDocumento INT, IN p_Nombre VARCHAR(200))
BEGIN
  UPDATE TiposDocumentos SET TipoDocumento = p_Nombre WHERE IdTipoDocumento = p_IdTipoDocumento;
END//

CREATE OR REPLACE PROCEDURE up_fx_TiposDocumentos_Delete(IN p_IdTipoDocumento INT)
BEGIN
  DELETE FROM TiposDocumentos WHERE IdTipoDocumento = p_IdTipoDocumento;
END//

-- The FTP server of the portals (DocumentosGestionConfiguracionFtpModiForm; the code reads record 1).
CREATE OR REPLACE PROCEDURE up_fx_DocumentosGestionConfiguracionFtp_Select(IN p_IdDocumentoGestionConfiguracionFtp INT)
BEGIN
  SELECT IdDocumentoGestionConfiguracionFtp, RutaFtp, Usuario, `Contraseña`
  FROM DocumentosGestionConfiguracionFtp
  WHERE p_IdDocumentoGestionConfiguracionFtp IS NULL OR IdDocumentoGestionConfiguracionFtp = p_IdDocumentoGestionConfiguracionFtp;
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentosGestionConfiguracionFtp_Insert(
  INOUT p_IdDocumentoGestionConfiguracionFtp INT, IN p_RutaFtp VARCHAR(500), IN p_Usuario VARCHAR(100),
  IN `p_Contraseña` VARCHAR(100))
BEGIN
  INSERT INTO DocumentosGestionConfiguracionFtp (RutaFtp, Usuario, `Contraseña`) VALUES (p_RutaFtp, p_Usuario, `p_Contraseña`);
  SET p_IdDocumentoGestionConfiguracionFtp = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentosGestionConfiguracionFtp_Update(
  INOUT p_IdDocumentoGestionConfiguracionFtp INT, IN p_RutaFtp VARCHAR(500), IN p_Usuario VARCHAR(100),
  IN `p_Contraseña` VARCHAR(100))
BEGIN
  UPDATE DocumentosGestionConfiguracionFtp
  SET RutaFtp = p_RutaFtp, Usuario = p_Usuario, `Contraseña` = `p_Contraseña`
  WHERE IdDocumentoGestionConfiguracionFtp = p_IdDocumentoGestionConfiguracionFtp;
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentosGestionConfiguracionFtp_Delete(IN p_IdDocumentoGestionConfiguracionFtp INT)
BEGIN
  DELETE FROM DocumentosGestionConfiguracionFtp WHERE IdDocumentoGestionConfiguracionFtp = p_IdDocumentoGestionConfiguracionFtp;
END//

-- The servers the managed documents are uploaded to (BrataFen CogeDirectorioDocumentos).
CREATE OR REPLACE PROCEDURE up_fx_ftp_documentos_select()
BEGIN
  SELECT IdFTP, Direccion, Usuario, Pswd FROM FtpDocumentos ORDER BY IdFTP;
END//

-- The record of the template forms ---------------------------------------------------------------

CREATE OR REPLACE PROCEDURE up_fx_Prueba_Select(IN p_IdPrueba INT)
BEGIN
  SELECT IdPrueba, Nombre AS NombrePrueba, Nombre, IdAutor, Fecha
  FROM Prueba
  WHERE p_IdPrueba IS NULL OR IdPrueba = p_IdPrueba
  ORDER BY Nombre;
END//

CREATE OR REPLACE PROCEDURE up_fx_Prueba_Insert(
  INOUT p_IdPrueba INT, IN p_Nombre VARCHAR(200), IN p_IdAutor INT, IN p_Fecha DATETIME)
BEGIN
  INSERT INTO Prueba (Nombre, IdAutor, Fecha) VALUES (p_Nombre, p_IdAutor, p_Fecha);
  SET p_IdPrueba = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_fx_Prueba_Update(
  INOUT p_IdPrueba INT, IN p_Nombre VARCHAR(200), IN p_IdAutor INT, IN p_Fecha DATETIME)
BEGIN
  UPDATE Prueba SET Nombre = p_Nombre, IdAutor = p_IdAutor, Fecha = p_Fecha WHERE IdPrueba = p_IdPrueba;
END//

CREATE OR REPLACE PROCEDURE up_fx_Prueba_Delete(IN p_IdPrueba INT)
BEGIN
  DELETE FROM Prueba WHERE IdPrueba = p_IdPrueba;
END//

DELIMITER ;
