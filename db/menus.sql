-- What the forms of the main menu (005_FS PrincipalForm) read: the lists of the plans and actions
-- filter (BrataFen.FiltroPlanesAcciones: years, plan types, modalities, and the marks it starts
-- with) and of the courses filter (BrataFen.FiltroCursos: course states); the course search of
-- Gestión de planes > Consulta de documentación (Documentos.DocumentacionPresencialControlForm);
-- the reports of a print origin, which Ayuda > Manuales aplicación (General.ManualesAplicacionForm,
-- origin 110) lists and opens. Same conventions as schema.sql (parameter @X is p_X); loaded after
-- schema.sql and generalfg.sql, whose plans, actions, academies and courses it reads.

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

-- Reports and manuals by print origin; Informe holds the file.
CREATE TABLE IF NOT EXISTS Informes (
  IdInforme INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdOrigenImpresion INT NOT NULL,
  Nombre VARCHAR(200) NOT NULL,             -- file name
  Descripcion VARCHAR(500) NULL,
  Publicado INT NOT NULL DEFAULT 1,
  Predeterminado INT NOT NULL DEFAULT 0,
  ImprimirPorDefecto INT NOT NULL DEFAULT 0,
  Informe LONGBLOB NULL
);
-- The columns the report printers read and copy back (as procs_general.sql, loaded later, adds them).
ALTER TABLE Informes
  ADD COLUMN IF NOT EXISTS IdAplicacion INT NULL,
  ADD COLUMN IF NOT EXISTS IdClienteAplicacion INT NULL,
  ADD COLUMN IF NOT EXISTS FechaActualizacion DATETIME NULL,
  ADD COLUMN IF NOT EXISTS Version INT NOT NULL DEFAULT 1,
  ADD COLUMN IF NOT EXISTS Personalizado INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS FormularioConfiguracion VARCHAR(500) NULL,
  ADD COLUMN IF NOT EXISTS PermitePaginacion INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS Comprimido INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS FuncionExterna INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS Ensamblado VARCHAR(500) NULL,
  ADD COLUMN IF NOT EXISTS Clase VARCHAR(500) NULL,
  ADD COLUMN IF NOT EXISTS Funcion VARCHAR(500) NULL,
  ADD COLUMN IF NOT EXISTS EjecucionPosteriorGeneracion TEXT NULL,
  ADD COLUMN IF NOT EXISTS GeneracionDatosEnvioCorreo TEXT NULL,
  ADD COLUMN IF NOT EXISTS ReferenciasFuncionExterna TEXT NULL,
  ADD COLUMN IF NOT EXISTS CodigoFuncionExterna LONGTEXT NULL;

-- The course data the documentation search shows and the applicant's dates form reads and saves
-- (procs_docs2.sql, loaded later, adds them too).
ALTER TABLE Cursos
  ADD COLUMN IF NOT EXISTS EstadoCur INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS IdComercial INT NULL,
  ADD COLUMN IF NOT EXISTS IdLugar INT NULL,
  ADD COLUMN IF NOT EXISTS FechaInicio DATETIME NULL,
  ADD COLUMN IF NOT EXISTS FechaFin DATETIME NULL,
  ADD COLUMN IF NOT EXISTS FechaJustificado DATETIME NULL,
  ADD COLUMN IF NOT EXISTS FDocSolicitante DATETIME NULL,
  ADD COLUMN IF NOT EXISTS NAlbaranDoc VARCHAR(50) NULL,
  ADD COLUMN IF NOT EXISTS CodAutonomico VARCHAR(50) NULL;

-- The applicant of a plan, and its final and custody states (Tipos 29 and 28).
ALTER TABLE PlanesFormativos
  ADD COLUMN IF NOT EXISTS NombreSolicitante VARCHAR(300) NULL,
  ADD COLUMN IF NOT EXISTS IdTipoEstadoFinalPlan INT NULL,
  ADD COLUMN IF NOT EXISTS IdTipoCustodiaPlan INT NULL;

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

-- The courses of the documentation search, with their action, plan, academy, place, dates, the
-- receptions of their documentation (DocumentacionEnvioCurso: first and last, and the review of
-- the last) and their cabinet. The lists (@CadenaIds*, @Estado) are comma lists; the date ranges
-- take whole days. @IdTipoUsuario 0 and 5 see the courses of their own academy (@IdUsuario), 6
-- those of the academies they manage. @CodigoBarras is a document's bar code, whose first six
-- digits are the course. Documentation is pending while a document of the course, its students
-- or teachers is not received (states 0, 4, 5), or a course document asked for has no record.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionConsulta_Select(
  IN p_IdCurso INT, IN p_CadenaIdsAcciones VARCHAR(8000), IN p_CadenaIdsModalidades VARCHAR(1000),
  IN p_CodigoAccion VARCHAR(50), IN p_DenominacionAccion VARCHAR(300), IN p_CadenaIdsPlanes VARCHAR(8000),
  IN p_CadenaIdsTipoPlanes VARCHAR(1000), IN `p_CadenaIdsAños` VARCHAR(1000), IN p_CodigoPlan VARCHAR(50),
  IN p_DenominacionPlan VARCHAR(200), IN p_CodCurso VARCHAR(50), IN p_Estado VARCHAR(100),
  IN p_IdUsuario INT, IN p_IdTipoUsuario INT, IN p_DocumentacionPendiente INT,
  IN p_FechaInicio DATETIME, IN p_FechaInicio2 DATETIME, IN p_FechaFinDesde DATETIME, IN p_FechaFinHasta DATETIME,
  IN p_NumAlbaran VARCHAR(50), IN p_IdComercial INT, IN p_IdComercialCaptador INT, IN p_FechaClase DATETIME,
  IN p_IdLugar INT, IN p_PendienteRecibir INT, IN p_PendienteRevisar INT, IN p_PendienteDevolucion INT,
  IN p_ConFechaSolicitante INT, IN p_ConFechaJustificado INT, IN p_FechaBonificado DATETIME,
  IN p_FechaBonificado2 DATETIME, IN p_FechaBonificadoSiNo INT, IN p_FechaRecepcion DATETIME,
  IN p_FechaRecepcion2 DATETIME, IN p_FechaIncompleta DATETIME, IN p_FechaIncompleta2 DATETIME,
  IN p_FechaRecepcionIncompleta DATETIME, IN p_FechaRecepcionIncompleta2 DATETIME,
  IN p_FechaEnvioSolicitante DATETIME, IN p_FechaEnvioSolicitante2 DATETIME, IN p_FechaJustificado DATETIME,
  IN p_FechaJustificado2 DATETIME, IN p_IdTipoEstadoCertificacionCurso INT, IN p_IdTipoEstadoFinalPlan INT,
  IN p_IdTipoCustodiaPlan INT, IN p_CodigoBarras VARCHAR(50))
BEGIN
  SELECT c.IdCurso, a.IdAccion, CAST(p.`IdAño` AS CHAR) AS `nombreaño`, p.CodigoPlan AS codplan, a.Codigo AS codigo,
         c.CodCurso AS codcurso, c.CodAutonomico, m.Nombre AS NombreModalidad, a.Denominacion AS denominacion,
         c.EstadoCur AS estadocur, e.CursoEstado AS nestado, co.Nombre AS nombrecom,
         l.Nombre AS NombreLugarImparticion, CONCAT_WS(', ', l.Nombre, l.Direccion, l.Poblacion) AS LugarImparticion,
         p.NombreSolicitante, CONCAT_WS(' / ', p.`IdAño`, p.CodigoPlan, a.Codigo, c.CodCurso) AS `AñoPlanAccionCurso`,
         c.FechaInicio AS fechainicio, c.FechaFin AS fechafin, c.FechaBonificacion AS bonificadoenfecha,
         c.FechaJustificado AS fechajustificado, c.FDocSolicitante AS fdocsolicitante, c.NAlbaranDoc AS nalbarandoc,
         c.FinFase1 AS FechaFinFase1, c.FinFase2 AS FechaFinFase2, tc.Nombre AS EstadoCertificacionCurso,
         tu.Nombre AS CustodiaPlan, ev.frecepcion, ev.frecepcion2, ue.FechaVerificacion AS fverificacion,
         ELT(ue.RespuestaValor + 1, 'Completa', 'Mal (devolución)', 'Incompleta', 'Cerrada con deficiencia') AS resultado,
         ue.FechaIncompleta AS fincompleta, ar.Armario, ar.Balda, ar.Posicion, ar.Caja,
         ar.ArmarioCaja, ar.Descripcion AS DescripcionUbicacion,
         IF(EXISTS (SELECT 1 FROM DocumentacionRegistro r
                    WHERE r.Recibido IN (0, 4, 5)
                      AND (r.IdCurso = c.IdCurso
                           OR r.IdAlumnoCurso IN (SELECT ac.IdAlumnoCurso FROM AlumnosCurso ac WHERE ac.IdCurso = c.IdCurso)
                           OR r.IdDocenteCurso IN (SELECT dc.IdDocenteCurso FROM DocentesCurso dc WHERE dc.IdCurso = c.IdCurso)))
            OR EXISTS (SELECT 1 FROM DocumentacionNecesariaCurso d
                       WHERE d.IdDocumentacionNecesariaCursoTipo = 1 AND (d.IdCurso IS NULL OR d.IdCurso = c.IdCurso)
                         AND NOT EXISTS (SELECT 1 FROM DocumentacionRegistro r
                                         WHERE r.IdDocumentacion = d.IdDocumentacionNecesariaCurso AND r.IdCurso = c.IdCurso
                                           AND r.IdAlumnoCurso IS NULL AND r.IdDocenteCurso IS NULL AND r.IdEmpresa IS NULL)),
            'Sí', 'No') AS sDocumentacionPendiente
  FROM Cursos c
  JOIN AccionesFormativas a ON a.IdAccion = c.IdAccion
  JOIN PlanesFormativos p ON p.IdPlan = a.IdPlan
  LEFT JOIN Modalidades m ON m.IdModalidad = a.IdModalidad
  LEFT JOIN EstadosCursos e ON e.IdCursoEstado = c.EstadoCur
  LEFT JOIN Comerciales co ON co.IdComercial = c.IdComercial
  LEFT JOIN Lugares l ON l.IdLugar = c.IdLugar
  LEFT JOIN Tipos tc ON tc.IdTipo = c.IdTipoEstadoCertificacionCurso
  LEFT JOIN Tipos tu ON tu.IdTipo = p.IdTipoCustodiaPlan
  LEFT JOIN (SELECT IdCurso, MIN(FechaRecepcion) AS frecepcion, MAX(FechaRecepcion) AS frecepcion2,
                    MAX(IdDocumentacionEnvio) AS IdUltimoEnvio
             FROM DocumentacionEnvioCurso GROUP BY IdCurso) ev ON ev.IdCurso = c.IdCurso
  LEFT JOIN DocumentacionEnvioCurso ue ON ue.IdDocumentacionEnvio = ev.IdUltimoEnvio
  LEFT JOIN ArmariosDocumentacion ar ON ar.IdCurso = c.IdCurso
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
    AND (p_IdTipoUsuario IS NULL OR p_IdTipoUsuario NOT IN (0, 5, 6)
         OR (p_IdTipoUsuario IN (0, 5) AND c.IdComercial = p_IdUsuario)
         OR (p_IdTipoUsuario = 6 AND c.IdComercial IN (SELECT IdComercial FROM Comerciales WHERE IdUsuarioAcademia = p_IdUsuario)))
    AND (p_FechaInicio IS NULL OR DATE(c.FechaInicio) BETWEEN DATE(p_FechaInicio) AND DATE(p_FechaInicio2))
    AND (p_FechaFinDesde IS NULL OR DATE(c.FechaFin) BETWEEN DATE(p_FechaFinDesde) AND DATE(p_FechaFinHasta))
    AND (p_NumAlbaran IS NULL OR c.NAlbaranDoc = p_NumAlbaran)
    AND (p_IdComercial IS NULL OR c.IdComercial = p_IdComercial)
    AND (p_IdComercialCaptador IS NULL
         OR EXISTS (SELECT 1 FROM AlumnosCurso ac WHERE ac.IdCurso = c.IdCurso AND ac.IdComercialMec = p_IdComercialCaptador))
    AND (p_FechaClase IS NULL OR DATE(p_FechaClase) BETWEEN DATE(c.FechaInicio) AND DATE(c.FechaFin))
    AND (p_IdLugar IS NULL OR c.IdLugar = p_IdLugar)
    AND (p_PendienteRecibir IS NULL OR ev.frecepcion IS NULL)
    AND (p_PendienteRevisar IS NULL OR (ev.frecepcion IS NOT NULL AND ue.FechaVerificacion IS NULL))
    AND (p_PendienteDevolucion IS NULL OR ue.RespuestaValor = 1)
    AND (p_ConFechaSolicitante IS NULL OR c.FDocSolicitante IS NOT NULL)
    AND (p_ConFechaJustificado IS NULL OR c.FechaJustificado IS NOT NULL)
    AND (p_FechaBonificado IS NULL OR DATE(c.FechaBonificacion) BETWEEN DATE(p_FechaBonificado) AND DATE(p_FechaBonificado2))
    AND (p_FechaBonificadoSiNo IS NULL OR c.FechaBonificacion IS NOT NULL)
    AND (p_FechaRecepcion IS NULL
         OR EXISTS (SELECT 1 FROM DocumentacionEnvioCurso x WHERE x.IdCurso = c.IdCurso
                      AND DATE(x.FechaRecepcion) BETWEEN DATE(p_FechaRecepcion) AND DATE(p_FechaRecepcion2)))
    AND (p_FechaIncompleta IS NULL
         OR EXISTS (SELECT 1 FROM DocumentacionEnvioCurso x WHERE x.IdCurso = c.IdCurso
                      AND DATE(x.FechaIncompleta) BETWEEN DATE(p_FechaIncompleta) AND DATE(p_FechaIncompleta2)))
    AND (p_FechaRecepcionIncompleta IS NULL
         OR EXISTS (SELECT 1 FROM DocumentacionEnvioCurso x WHERE x.IdCurso = c.IdCurso
                      AND DATE(x.FechaRecepcion) BETWEEN DATE(p_FechaRecepcionIncompleta) AND DATE(p_FechaRecepcionIncompleta2)
                      AND EXISTS (SELECT 1 FROM DocumentacionEnvioCurso y WHERE y.IdCurso = c.IdCurso
                                    AND y.IdDocumentacionEnvio < x.IdDocumentacionEnvio AND y.FechaIncompleta IS NOT NULL)))
    AND (p_FechaEnvioSolicitante IS NULL OR DATE(c.FDocSolicitante) BETWEEN DATE(p_FechaEnvioSolicitante) AND DATE(p_FechaEnvioSolicitante2))
    AND (p_FechaJustificado IS NULL OR DATE(c.FechaJustificado) BETWEEN DATE(p_FechaJustificado) AND DATE(p_FechaJustificado2))
    AND (p_IdTipoEstadoCertificacionCurso IS NULL OR c.IdTipoEstadoCertificacionCurso = p_IdTipoEstadoCertificacionCurso)
    AND (p_IdTipoEstadoFinalPlan IS NULL OR p.IdTipoEstadoFinalPlan = p_IdTipoEstadoFinalPlan)
    AND (p_IdTipoCustodiaPlan IS NULL OR p.IdTipoCustodiaPlan = p_IdTipoCustodiaPlan)
    AND (p_CodigoBarras IS NULL OR c.IdCurso = CAST(LEFT(p_CodigoBarras, 6) AS UNSIGNED))
  HAVING p_DocumentacionPendiente IS NULL OR (sDocumentacionPendiente = 'Sí') = (p_DocumentacionPendiente = 1)
  ORDER BY p.`IdAño` DESC, p.CodigoPlan, a.Codigo, c.CodCurso;
END//

-- The reports of an origin without their files; @IdsInformes is a comma list.
CREATE OR REPLACE PROCEDURE up_in_Informes_Select_SinBinarios(
  IN p_IdOrigenImpresion INT, IN p_IdSociedad INT, IN p_IdsInformes VARCHAR(8000), IN p_Publicado INT,
  IN p_IdInforme INT, IN p_Predeterminado INT, IN p_IdOrigenImpresionNoFiltro INT)
BEGIN
  SELECT IdInforme, IdOrigenImpresion, Nombre, Descripcion, Publicado, Predeterminado, ImprimirPorDefecto,
         IdAplicacion, IdClienteAplicacion, FechaActualizacion, Version, Personalizado, FormularioConfiguracion,
         PermitePaginacion, Comprimido, FuncionExterna, Ensamblado, Clase, Funcion, EjecucionPosteriorGeneracion,
         GeneracionDatosEnvioCorreo, ReferenciasFuncionExterna, CodigoFuncionExterna
  FROM Informes
  WHERE (p_IdOrigenImpresion IS NULL OR IdOrigenImpresion = p_IdOrigenImpresion)
    AND (p_IdsInformes IS NULL OR FIND_IN_SET(IdInforme, REPLACE(p_IdsInformes, ' ', '')) > 0)
    AND (p_Publicado IS NULL OR Publicado = p_Publicado)
    AND (p_IdInforme IS NULL OR IdInforme = p_IdInforme)
    AND (p_Predeterminado IS NULL OR Predeterminado = p_Predeterminado)
  ORDER BY Descripcion;
END//

CREATE OR REPLACE PROCEDURE up_in_Informes_Select(IN p_IdInforme INT)
BEGIN
  SELECT IdInforme, IdOrigenImpresion, Nombre, Descripcion, Publicado, Predeterminado, ImprimirPorDefecto, Informe,
         IdAplicacion, IdClienteAplicacion, FechaActualizacion, Version, Personalizado, FormularioConfiguracion,
         PermitePaginacion, Comprimido, FuncionExterna, Ensamblado, Clase, Funcion, EjecucionPosteriorGeneracion,
         GeneracionDatosEnvioCorreo, ReferenciasFuncionExterna, CodigoFuncionExterna
  FROM Informes
  WHERE IdInforme = p_IdInforme;
END//

DELIMITER ;

INSERT IGNORE INTO TiposPlanes (IdTipoPlan, Descripcion) VALUES
  (0, 'Estatal'), (1, 'Autonómico'), (2, 'Sectorial'), (3, 'Propio');

INSERT IGNORE INTO Modalidades (IdModalidad, Nombre) VALUES
  (1, 'Presencial'), (2, 'Teleformación'), (3, 'Mixta');

INSERT IGNORE INTO EstadosCursos (IdCursoEstado, CursoEstado) VALUES
  (0, 'Reservado'), (1, 'Con calendario'), (2, 'Con alumnos o docentes'), (3, 'En ejecución'),
  (4, 'Ejecutado'), (5, 'Justificado'), (6, 'Cancelado'), (7, 'A facturar');

-- One manual of the program (print origin 110).
INSERT INTO Informes (IdInforme, IdOrigenImpresion, Nombre, Descripcion, Publicado, Informe)
VALUES (1, 110, 'ManualUsuario.txt', 'Manual de usuario', 1,
        CONVERT('Telrivel Solicitantes: manual de usuario.' USING utf8mb4))
  ON DUPLICATE KEY UPDATE IdInforme = IdInforme;

-- An academy with its teaching place, and a plan with one action, for the lists of the menu's forms.
INSERT IGNORE INTO Comerciales (IdComercial, Nombre) VALUES (1, 'Academia Centro');
INSERT IGNORE INTO Lugares (IdLugar, IdComercial, Nombre) VALUES (1, 1, 'Aula 1');
INSERT IGNORE INTO PlanesFormativos (IdPlan, CodigoPlan, Nombre, `IdAño`, TipoPlan, Activo)
  VALUES (1, 'P2026', 'Plan de formación 2026', 2026, 0, 1);
INSERT IGNORE INTO AccionesFormativas (IdAccion, IdPlan, Codigo, Denominacion, IdModalidad)
  VALUES (1, 1, 'A001', 'Ofimática básica', 1);
