-- The lists the forms of the main menu (005_FS PrincipalForm) fill at load: the filters of plans
-- and actions (BrataFen.FiltroPlanesAcciones: years, plan types, modalities) and of courses
-- (BrataFen.FiltroCursos: course states), with the marks the plans filter starts with. Same conventions as schema.sql (parameter @X is p_X);
-- loaded after schema.sql and generalfg.sql, whose PlanesFormativos it reads.

USE forcem2001;

CREATE TABLE IF NOT EXISTS TiposPlanes (
  IdTipoPlan INT NOT NULL PRIMARY KEY,
  Descripcion VARCHAR(100) NOT NULL
);

CREATE TABLE IF NOT EXISTS Modalidades (
  IdModalidad INT NOT NULL PRIMARY KEY,
  Nombre VARCHAR(100) NOT NULL
);

-- The years of the current calls, and the plan types each identity works with: both are marked
-- in the filter when it opens.
CREATE TABLE IF NOT EXISTS ConfiguracionConvocatorias (
  `IdAño` INT NOT NULL PRIMARY KEY
);

CREATE TABLE IF NOT EXISTS TiposPlanesUsuarios (
  IdIdentidad INT NOT NULL,
  IdTipoPlan INT NOT NULL,
  PRIMARY KEY (IdIdentidad, IdTipoPlan)
);

-- The states of a course (BrataFen.ComunFG.Datos.EstadoCurso).
CREATE TABLE IF NOT EXISTS EstadosCursos (
  IdCursoEstado INT NOT NULL PRIMARY KEY,
  CursoEstado VARCHAR(100) NOT NULL
);

DELIMITER //

-- The years that have plans.
CREATE OR REPLACE PROCEDURE up_fx_Anos_Select()
BEGIN
  SELECT DISTINCT `IdAño` AS `idaño`, CAST(`IdAño` AS CHAR) AS `nombreaño`
  FROM PlanesFormativos
  ORDER BY `IdAño` DESC;
END//

CREATE OR REPLACE PROCEDURE up_fx_TiposPlanes_Select()
BEGIN
  SELECT IdTipoPlan AS idtipoplan, Descripcion AS descripcion FROM TiposPlanes ORDER BY IdTipoPlan;
END//

CREATE OR REPLACE PROCEDURE up_fx_Modalidades_Select()
BEGIN
  SELECT IdModalidad, Nombre FROM Modalidades ORDER BY IdModalidad;
END//

CREATE OR REPLACE PROCEDURE up_fx_ConfiguracionConvocatorias_Select()
BEGIN
  SELECT `IdAño` FROM ConfiguracionConvocatorias ORDER BY `IdAño`;
END//

CREATE OR REPLACE PROCEDURE up_fx_TiposPlanesUsuarios_Select(IN p_IdIdentidad INT)
BEGIN
  SELECT IdTipoPlan FROM TiposPlanesUsuarios WHERE IdIdentidad = p_IdIdentidad ORDER BY IdTipoPlan;
END//

CREATE OR REPLACE PROCEDURE up_fx_EstadosCursos_Select()
BEGIN
  SELECT IdCursoEstado AS idcursoestado, CursoEstado AS cursoestado FROM EstadosCursos ORDER BY IdCursoEstado;
END//

DELIMITER ;

INSERT IGNORE INTO TiposPlanes (IdTipoPlan, Descripcion) VALUES
  (0, 'Estatal'), (1, 'Autonómico'), (2, 'Sectorial'), (3, 'Propio');

INSERT IGNORE INTO Modalidades (IdModalidad, Nombre) VALUES
  (1, 'Presencial'), (2, 'Teleformación'), (3, 'Mixta');

INSERT IGNORE INTO EstadosCursos (IdCursoEstado, CursoEstado) VALUES
  (0, 'Reservado'), (1, 'Con calendario'), (2, 'Con alumnos o docentes'), (3, 'En ejecución'),
  (4, 'Ejecutado'), (5, 'Justificado'), (6, 'Cancelado'), (7, 'A facturar');
