-- The data of the GeneralFG forms (004_General/src/GeneralFG) and of 005_FS's ProyectosForm and
-- EditorSeguridadForm: training plans and their actions, academies (comerciales) and their
-- teaching places, courses' certification state, plannings, calls' timetables, projects and
-- their phases, and the menu rights editor. Same conventions as schema.sql (parameter @X is
-- p_X); loaded after it.

USE forcem2001;

-- Types of the program by definition (IdTipoDefinicion 30: certification state of a course).
CREATE TABLE IF NOT EXISTS Tipos (
  IdTipo INT NOT NULL PRIMARY KEY,
  IdTipoDefinicion INT NOT NULL,
  Nombre VARCHAR(200) NOT NULL
);

CREATE TABLE IF NOT EXISTS PlanesFormativos (
  IdPlan INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  CodigoPlan VARCHAR(50) NOT NULL,
  Nombre VARCHAR(200) NOT NULL,
  `IdAño` INT NOT NULL,
  TipoPlan INT NOT NULL DEFAULT 0,
  Activo INT NOT NULL DEFAULT 1
);

CREATE TABLE IF NOT EXISTS AccionesFormativas (
  IdAccion INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdPlan INT NOT NULL,
  Codigo VARCHAR(50) NOT NULL,
  Denominacion VARCHAR(300) NOT NULL,
  IdModalidad INT NULL
);

-- Academies (comerciales) and the places where they teach.
CREATE TABLE IF NOT EXISTS Comerciales (
  IdComercial INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NOT NULL,
  AcademiaFete INT NOT NULL DEFAULT 0,
  IdUsuarioAcademia INT NULL
);

CREATE TABLE IF NOT EXISTS Lugares (
  IdLugar INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdComercial INT NOT NULL,
  Nombre VARCHAR(200) NOT NULL
);

CREATE TABLE IF NOT EXISTS Cursos (
  IdCurso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdAccion INT NOT NULL,
  CodCurso VARCHAR(50) NULL,
  IdConvocatoria INT NULL,
  IdTipoEstadoCertificacionCurso INT NULL
);

-- Plannings of an owner (IdTipoPropietario: BrataFen.ComunFG.Datos.TiposPropietariosPlanificaciones).
CREATE TABLE IF NOT EXISTS Planificaciones (
  IdPlanificacion INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdPropietario INT NOT NULL,
  IdTipoPropietario INT NOT NULL,
  FechaInicio DATETIME NULL,
  FechaFin DATETIME NULL,
  Observaciones TEXT NULL
);

CREATE TABLE IF NOT EXISTS Convocatorias (
  IdConvocatoria INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NOT NULL
);

CREATE TABLE IF NOT EXISTS ConvocatoriasCursosHorarios (
  IdConvocatoriaCursoHorario INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdConvocatoria INT NOT NULL,
  Dias VARCHAR(50) NULL,
  HoraInicio VARCHAR(5) NULL,
  HoraFin VARCHAR(5) NULL
);

CREATE TABLE IF NOT EXISTS Proyectos (
  IdProyecto INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Codigo VARCHAR(50) NOT NULL,
  Nombre VARCHAR(200) NOT NULL,
  IdSolicitante INT NULL
);

CREATE TABLE IF NOT EXISTS FasesProyectos (
  IdFase INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdProyecto INT NOT NULL,
  Codigo VARCHAR(50) NOT NULL,
  Nombre VARCHAR(200) NOT NULL
);

DELIMITER //

CREATE OR REPLACE PROCEDURE up_fx_Tipos_Select(IN p_IdTipoDefinicion INT)
BEGIN
  SELECT IdTipo, Nombre FROM Tipos WHERE IdTipoDefinicion = p_IdTipoDefinicion ORDER BY Nombre;
END//

-- Plans; @idano and @idtipoplan are comma lists, @activo 1 only the active ones.
CREATE OR REPLACE PROCEDURE up_fx_PlanesFormativos_Select(
  IN p_IdPlan INT, IN p_activo INT, IN p_propios INT, IN p_idano VARCHAR(500), IN p_idusuario INT,
  IN p_idtipousuario INT, IN p_tipoplan INT, IN p_idtipoplan VARCHAR(5000))
BEGIN
  SELECT IdPlan AS idplan, CONCAT(CodigoPlan, ' - ', Nombre) AS info_junta, `IdAño`, TipoPlan
  FROM PlanesFormativos
  WHERE (p_IdPlan IS NULL OR IdPlan = p_IdPlan)
    AND (p_activo IS NULL OR Activo = p_activo)
    AND (p_idano IS NULL OR FIND_IN_SET(`IdAño`, REPLACE(p_idano, ' ', '')) > 0)
    AND (p_tipoplan IS NULL OR TipoPlan = p_tipoplan)
    AND (p_idtipoplan IS NULL OR FIND_IN_SET(TipoPlan, REPLACE(p_idtipoplan, ' ', '')) > 0)
  ORDER BY `IdAño` DESC, CodigoPlan;
END//

-- Actions; @idplan and @idmodalidad are comma lists.
CREATE OR REPLACE PROCEDURE up_fx_AccionesFormativas_Select(
  IN p_idplan VARCHAR(8000), IN p_idmodalidad VARCHAR(1000), IN p_idaccion INT)
BEGIN
  SELECT a.IdAccion AS idaccion, CONCAT(a.Codigo, ' - ', a.Denominacion) AS Codigo_Denom, a.IdPlan, p.`IdAño`, p.TipoPlan
  FROM AccionesFormativas a
  JOIN PlanesFormativos p ON p.IdPlan = a.IdPlan
  WHERE (p_idaccion IS NULL OR a.IdAccion = p_idaccion)
    AND (p_idplan IS NULL OR FIND_IN_SET(a.IdPlan, REPLACE(p_idplan, ' ', '')) > 0)
    AND (p_idmodalidad IS NULL OR FIND_IN_SET(a.IdModalidad, REPLACE(p_idmodalidad, ' ', '')) > 0)
  ORDER BY a.Codigo;
END//

CREATE OR REPLACE PROCEDURE up_fx_Academias_Select_Corto(
  IN p_IdComercial INT, IN p_AcademiaFete INT, IN p_IdUsuarioAcademia INT)
BEGIN
  SELECT IdComercial AS idcomercial, Nombre AS nombre
  FROM Comerciales
  WHERE (p_IdComercial IS NULL OR IdComercial = p_IdComercial)
    AND (p_AcademiaFete IS NULL OR AcademiaFete = p_AcademiaFete)
    AND (p_IdUsuarioAcademia IS NULL OR IdUsuarioAcademia = p_IdUsuarioAcademia)
  ORDER BY Nombre;
END//

CREATE OR REPLACE PROCEDURE up_fx_Lugares_Select_Corto(IN p_IdComercial BIGINT)
BEGIN
  SELECT IdLugar AS idlugar, Nombre AS nombre
  FROM Lugares
  WHERE p_IdComercial IS NULL OR IdComercial = p_IdComercial
  ORDER BY Nombre;
END//

CREATE OR REPLACE PROCEDURE up_fx_Cursos_Select_EstadoCertificacion(IN p_IdCurso INT)
BEGIN
  SELECT IdCurso, IdTipoEstadoCertificacionCurso FROM Cursos WHERE IdCurso = p_IdCurso;
END//

CREATE OR REPLACE PROCEDURE up_fx_Cursos_Update_EstadoCertificacion(
  INOUT p_IdCurso INT, IN p_IdTipoEstadoCertificacionCurso INT, IN p_IdIdentidad INT)
BEGIN
  UPDATE Cursos SET IdTipoEstadoCertificacionCurso = p_IdTipoEstadoCertificacionCurso WHERE IdCurso = p_IdCurso;
END//

-- The planning by its id, or the one of an owner.
CREATE OR REPLACE PROCEDURE up_fx_pc_Planificaciones_Select(
  IN p_IdPlanificacion INT, IN p_IdPropietario INT, IN p_IdTipoPropietario INT)
BEGIN
  SELECT IdPlanificacion, IdPropietario, IdTipoPropietario, FechaInicio, FechaFin, Observaciones
  FROM Planificaciones
  WHERE (p_IdPlanificacion IS NULL OR p_IdPlanificacion = 0 OR IdPlanificacion = p_IdPlanificacion)
    AND (p_IdPropietario IS NULL OR IdPropietario = p_IdPropietario)
    AND (p_IdTipoPropietario IS NULL OR IdTipoPropietario = p_IdTipoPropietario)
    AND (p_IdPlanificacion > 0 OR p_IdPropietario IS NOT NULL);
END//

CREATE OR REPLACE PROCEDURE up_fx_pc_Planificaciones_Insert(
  INOUT p_IdPlanificacion INT, IN p_IdPropietario INT, IN p_IdTipoPropietario INT, IN p_FechaInicio DATETIME,
  IN p_FechaFin DATETIME, IN p_Observaciones TEXT, IN p_IdIdentidad INT)
BEGIN
  INSERT INTO Planificaciones (IdPropietario, IdTipoPropietario, FechaInicio, FechaFin, Observaciones)
  VALUES (p_IdPropietario, p_IdTipoPropietario, p_FechaInicio, p_FechaFin, p_Observaciones);
  SET p_IdPlanificacion = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_fx_pc_Planificaciones_Update(
  INOUT p_IdPlanificacion INT, IN p_IdPropietario INT, IN p_IdTipoPropietario INT, IN p_FechaInicio DATETIME,
  IN p_FechaFin DATETIME, IN p_Observaciones TEXT, IN p_IdIdentidad INT)
BEGIN
  UPDATE Planificaciones
  SET FechaInicio = p_FechaInicio, FechaFin = p_FechaFin, Observaciones = p_Observaciones
  WHERE IdPlanificacion = p_IdPlanificacion;
END//

CREATE OR REPLACE PROCEDURE up_fx_Convocatorias_Select(IN p_IdConvocatoria INT)
BEGIN
  SELECT IdConvocatoria, Nombre FROM Convocatorias WHERE IdConvocatoria = p_IdConvocatoria;
END//

CREATE OR REPLACE PROCEDURE up_fx_ConvocatoriasCursosHorarios_Select(IN p_IdConvocatoria INT)
BEGIN
  SELECT IdConvocatoriaCursoHorario, IdConvocatoria, Dias, HoraInicio, HoraFin
  FROM ConvocatoriasCursosHorarios
  WHERE IdConvocatoria = p_IdConvocatoria
  ORDER BY IdConvocatoriaCursoHorario;
END//

CREATE OR REPLACE PROCEDURE up_fx_ConvocatoriasCursosHorarios_Insert(
  INOUT p_IdConvocatoriaCursoHorario INT, IN p_IdConvocatoria INT, IN p_Dias VARCHAR(50),
  IN p_HoraInicio VARCHAR(5), IN p_HoraFin VARCHAR(5), IN p_IdIdentidad INT)
BEGIN
  INSERT INTO ConvocatoriasCursosHorarios (IdConvocatoria, Dias, HoraInicio, HoraFin)
  VALUES (p_IdConvocatoria, p_Dias, p_HoraInicio, p_HoraFin);
  SET p_IdConvocatoriaCursoHorario = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_fx_ConvocatoriasCursosHorarios_Update(
  INOUT p_IdConvocatoriaCursoHorario INT, IN p_IdConvocatoria INT, IN p_Dias VARCHAR(50),
  IN p_HoraInicio VARCHAR(5), IN p_HoraFin VARCHAR(5), IN p_IdIdentidad INT)
BEGIN
  UPDATE ConvocatoriasCursosHorarios SET Dias = p_Dias, HoraInicio = p_HoraInicio, HoraFin = p_HoraFin
  WHERE IdConvocatoriaCursoHorario = p_IdConvocatoriaCursoHorario;
END//

CREATE OR REPLACE PROCEDURE up_fx_ConvocatoriasCursosHorarios_Delete(
  INOUT p_IdConvocatoriaCursoHorario INT, IN p_IdConvocatoria INT, IN p_IdIdentidad INT)
BEGIN
  DELETE FROM ConvocatoriasCursosHorarios WHERE IdConvocatoriaCursoHorario = p_IdConvocatoriaCursoHorario;
END//

-- Projects; @IdSolicitante (user type 3) only the user's own.
CREATE OR REPLACE PROCEDURE up_fx_Proyectos_Select_Corto(IN p_IdSolicitante INT)
BEGIN
  SELECT IdProyecto, CONCAT(Codigo, ' - ', Nombre) AS CodigoYNombre
  FROM Proyectos
  WHERE p_IdSolicitante IS NULL OR IdSolicitante = p_IdSolicitante
  ORDER BY Codigo;
END//

CREATE OR REPLACE PROCEDURE up_fx_FasesProyectos_Select(IN p_IdProyecto INT)
BEGIN
  SELECT IdFase, CONCAT(Codigo, ' - ', Nombre) AS CodigoYNombre
  FROM FasesProyectos
  WHERE IdProyecto = p_IdProyecto
  ORDER BY Codigo;
END//

-- The security editor: the identities, and one menu right of an identity set on or off.
CREATE OR REPLACE PROCEDURE SeguridadUnificada_Identidad_Select_Corto()
BEGIN
  SELECT IdIdentidad, Usuario FROM Identidades WHERE Activo = 1 ORDER BY Usuario;
END//

CREATE OR REPLACE PROCEDURE SeguridadUnificada_Formulario_Update(
  IN p_IdIdentidad INT, IN p_IdAplicacion INT, IN p_Menu VARCHAR(100), IN p_Valor INT)
BEGIN
  INSERT INTO FormulariosIdentidades (IdFormulario, IdIdentidad, Valor)
  SELECT IdFormulario, p_IdIdentidad, COALESCE(p_Valor, 0)
  FROM Formularios WHERE IdAplicacion = p_IdAplicacion AND Menu = p_Menu
  ON DUPLICATE KEY UPDATE Valor = COALESCE(p_Valor, 0);
END//

DELIMITER ;

-- The certification states of a course (Recursos.Comun.Tipos.EstadosCertificacionCurso).
INSERT IGNORE INTO Tipos (IdTipo, IdTipoDefinicion, Nombre) VALUES
  (131, 30, 'Curso certificado'), (183, 30, 'Curso no certificado');
