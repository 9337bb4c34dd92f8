-- The data of three jobs: the tasks of 006_ZalviVio (TareasForm, TareasModiForm, TareasTiemposForm)
-- and their time entries, the documentation states of 001_Documentos (marked and saved in
-- DocumentacionPresencialControlDetalleForm and the forms beside it), and the course state and
-- link export of BrataFen.ComunFG.Datos. Same conventions as schema.sql (parameter @X is p_X);
-- loaded after schema.sql and generalfg.sql (whose Cursos and Proyectos it uses).

USE forcem2001;

-- Tasks: the people of the solicitants' staff, the task types, the tasks and their time entries.
CREATE TABLE IF NOT EXISTS ClientesPersonal (
  IdClientePersonal INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdSolicitante INT NULL,
  Nombre VARCHAR(100) NOT NULL,
  Apellidos VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS TareasTipos (
  IdTareaTipo INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NOT NULL,
  VisibleParaPersonalClientes INT NOT NULL DEFAULT 1,
  Activo INT NOT NULL DEFAULT 1
);

CREATE TABLE IF NOT EXISTS Tareas (
  IdTarea INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdProyecto INT NULL,
  IdFase INT NULL,
  IdTareaTipo INT NULL,
  IdCreadaClientePersonal INT NULL,
  IdAsignadaClientePersonal INT NULL,
  Descripcion TEXT NOT NULL,
  Comentario TEXT NULL,
  Observaciones TEXT NULL,
  Fecha DATETIME NULL,
  FIniciada DATETIME NULL,
  FRealizada DATETIME NULL,
  FComprobada DATETIME NULL,
  HorasEstimadas DECIMAL(10,2) NULL,
  IdIdentidad INT NULL
);

CREATE TABLE IF NOT EXISTS TareasTiempos (
  IdTiempoTarea INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdTarea INT NOT NULL,
  Fecha DATETIME NOT NULL,
  NumeroHoras DECIMAL(10,2) NOT NULL,
  Comentario TEXT NOT NULL,
  IdIdentidad INT NULL
);

-- Documentation: its states, the documents asked for (DocumentacionNecesariaCurso, as in
-- procs_docs1.sql), and the state of each one for its owner (a course, a student or teacher of a
-- course, or a company of a course); IdDocumentacion is the IdDocumentacionNecesariaCurso.
CREATE TABLE IF NOT EXISTS DocumentacionRegistroEstados (
  IdEstado INT NOT NULL PRIMARY KEY,
  NombreCorto VARCHAR(50) NOT NULL
);

CREATE TABLE IF NOT EXISTS DocumentacionNecesariaCurso (
  IdDocumentacionNecesariaCurso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(300) NULL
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

-- The state of a course (BrataFen.ComunFG.Datos.EstadoCurso).
ALTER TABLE Cursos ADD COLUMN IF NOT EXISTS EstadoCur INT NOT NULL DEFAULT 0;

-- The links of a project in a centre and call, exported to CSV.
CREATE TABLE IF NOT EXISTS VinculosConcretos (
  IdVinculoConcreto INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdProyectoCentroConvocatoria INT NOT NULL,
  Alumno VARCHAR(300) NULL,
  Nif VARCHAR(20) NULL,
  Empresa VARCHAR(300) NULL,
  FechaVinculo DATETIME NULL,
  Observaciones TEXT NULL
);

DELIMITER //

-- The staff of a solicitant (@IdSolicitante, user type 3) or of the solicitant of a project.
CREATE OR REPLACE PROCEDURE up_fx_ClientesPersonal_Select(IN p_IdSolicitante INT, IN p_IdProyecto INT)
BEGIN
  SELECT c.IdClientePersonal, CONCAT_WS(' ', c.Nombre, c.Apellidos) AS NombreCompleto
  FROM ClientesPersonal c
  WHERE (p_IdSolicitante IS NULL OR c.IdSolicitante = p_IdSolicitante)
    AND (p_IdProyecto IS NULL OR c.IdSolicitante = (SELECT IdSolicitante FROM Proyectos WHERE IdProyecto = p_IdProyecto))
  ORDER BY NombreCompleto;
END//

CREATE OR REPLACE PROCEDURE up_fx_TareasTipos_Select(IN p_VisibleParaPersonalClientes INT, IN p_Activo INT)
BEGIN
  SELECT IdTareaTipo, Nombre
  FROM TareasTipos
  WHERE (p_VisibleParaPersonalClientes IS NULL OR VisibleParaPersonalClientes = p_VisibleParaPersonalClientes)
    AND (p_Activo IS NULL OR Activo = p_Activo)
  ORDER BY Nombre;
END//

-- One task (@IdTarea), or the search of TareasForm; @IdSolicitante only the projects of that
-- solicitant; @Descripcion the text typed in the task filter of TareasTiemposForm.
CREATE OR REPLACE PROCEDURE up_fx_Tareas_Select(
  IN p_IdTarea INT, IN p_IdAsignadaClientePersonal INT, IN p_IdCreadaClientePersonal INT,
  IN p_FechaDesde DATETIME, IN p_FechaHasta DATETIME, IN p_IdProyecto INT, IN p_IdSolicitante INT,
  IN p_Descripcion VARCHAR(500))
BEGIN
  SELECT t.IdTarea, t.IdProyecto, t.IdFase, t.IdTareaTipo, t.IdCreadaClientePersonal, t.IdAsignadaClientePersonal,
         t.Descripcion, t.Comentario, t.Observaciones, t.Fecha, t.FIniciada, t.FRealizada, t.FComprobada,
         t.HorasEstimadas,
         (SELECT COALESCE(SUM(h.NumeroHoras), 0) FROM TareasTiempos h WHERE h.IdTarea = t.IdTarea) AS HReales,
         CONCAT_WS(' ', cc.Nombre, cc.Apellidos) AS CreadaPor, CONCAT_WS(' ', ca.Nombre, ca.Apellidos) AS AsignadaA,
         tt.Nombre AS TareaTipo, CONCAT(p.Codigo, ' - ', p.Nombre) AS Proyecto, CONCAT(f.Codigo, ' - ', f.Nombre) AS Fase
  FROM Tareas t
  LEFT JOIN ClientesPersonal cc ON cc.IdClientePersonal = t.IdCreadaClientePersonal
  LEFT JOIN ClientesPersonal ca ON ca.IdClientePersonal = t.IdAsignadaClientePersonal
  LEFT JOIN TareasTipos tt ON tt.IdTareaTipo = t.IdTareaTipo
  LEFT JOIN Proyectos p ON p.IdProyecto = t.IdProyecto
  LEFT JOIN FasesProyectos f ON f.IdFase = t.IdFase
  WHERE (p_IdTarea IS NULL OR t.IdTarea = p_IdTarea)
    AND (p_IdAsignadaClientePersonal IS NULL OR t.IdAsignadaClientePersonal = p_IdAsignadaClientePersonal)
    AND (p_IdCreadaClientePersonal IS NULL OR t.IdCreadaClientePersonal = p_IdCreadaClientePersonal)
    AND (p_FechaDesde IS NULL OR t.Fecha >= p_FechaDesde)
    AND (p_FechaHasta IS NULL OR t.Fecha < p_FechaHasta + INTERVAL 1 DAY)
    AND (p_IdProyecto IS NULL OR t.IdProyecto = p_IdProyecto)
    AND (p_IdSolicitante IS NULL OR p.IdSolicitante = p_IdSolicitante)
    AND (p_Descripcion IS NULL OR t.Descripcion LIKE CONCAT('%', p_Descripcion, '%'))
  ORDER BY t.Fecha DESC, t.IdTarea DESC;
END//

CREATE OR REPLACE PROCEDURE up_fx_Tareas_Insert_Solicitantes(
  INOUT p_IdTarea INT, IN p_IdFase INT, IN p_Comentario TEXT, IN p_Descripcion TEXT, IN p_FIniciada DATETIME,
  IN p_FRealizada DATETIME, IN p_FComprobada DATETIME, IN p_IdAsignadaClientePersonal INT,
  IN p_IdCreadaClientePersonal INT, IN p_IdTareaTipo INT, IN p_IdProyecto INT, IN p_Fecha DATETIME,
  IN p_HorasEstimadas DECIMAL(10,2), IN p_Observaciones TEXT, IN p_IdIdentidad INT)
BEGIN
  INSERT INTO Tareas (IdProyecto, IdFase, IdTareaTipo, IdCreadaClientePersonal, IdAsignadaClientePersonal, Descripcion,
                      Comentario, Observaciones, Fecha, FIniciada, FRealizada, FComprobada, HorasEstimadas, IdIdentidad)
  VALUES (p_IdProyecto, p_IdFase, p_IdTareaTipo, p_IdCreadaClientePersonal, p_IdAsignadaClientePersonal, p_Descripcion,
          p_Comentario, p_Observaciones, p_Fecha, p_FIniciada, p_FRealizada, p_FComprobada, p_HorasEstimadas, p_IdIdentidad);
  SET p_IdTarea = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_fx_Tareas_Update_Solicitantes(
  INOUT p_IdTarea INT, IN p_IdFase INT, IN p_Comentario TEXT, IN p_Descripcion TEXT, IN p_FIniciada DATETIME,
  IN p_FRealizada DATETIME, IN p_FComprobada DATETIME, IN p_IdAsignadaClientePersonal INT,
  IN p_IdCreadaClientePersonal INT, IN p_IdTareaTipo INT, IN p_IdProyecto INT, IN p_Fecha DATETIME,
  IN p_HorasEstimadas DECIMAL(10,2), IN p_Observaciones TEXT, IN p_IdIdentidad INT)
BEGIN
  UPDATE Tareas
  SET IdProyecto = p_IdProyecto, IdFase = p_IdFase, IdTareaTipo = p_IdTareaTipo,
      IdCreadaClientePersonal = p_IdCreadaClientePersonal, IdAsignadaClientePersonal = p_IdAsignadaClientePersonal,
      Descripcion = p_Descripcion, Comentario = p_Comentario, Observaciones = p_Observaciones, Fecha = p_Fecha,
      FIniciada = p_FIniciada, FRealizada = p_FRealizada, FComprobada = p_FComprobada,
      HorasEstimadas = p_HorasEstimadas, IdIdentidad = p_IdIdentidad
  WHERE IdTarea = p_IdTarea;
END//

CREATE OR REPLACE PROCEDURE up_fx_Tareas_Delete(IN p_IdTarea INT)
BEGIN
  DELETE FROM TareasTiempos WHERE IdTarea = p_IdTarea;
  DELETE FROM Tareas WHERE IdTarea = p_IdTarea;
END//

-- One time entry (@IdTiempoTarea), or those of a task (@IdTarea), or all.
CREATE OR REPLACE PROCEDURE up_fx_TareasTiempos_Select(IN p_IdTiempoTarea INT, IN p_IdTarea INT)
BEGIN
  SELECT h.IdTiempoTarea, h.IdTarea, t.Fecha AS FechaTarea, t.Descripcion AS DescripcionTarea, h.Fecha,
         h.NumeroHoras, h.Comentario
  FROM TareasTiempos h
  JOIN Tareas t ON t.IdTarea = h.IdTarea
  WHERE (p_IdTiempoTarea IS NULL OR h.IdTiempoTarea = p_IdTiempoTarea)
    AND (p_IdTarea IS NULL OR h.IdTarea = p_IdTarea)
  ORDER BY h.Fecha DESC, h.IdTiempoTarea DESC;
END//

-- The hours already entered on one day for the tasks assigned to a person, the entry being
-- edited (@IdTiempoTarea) left out.
CREATE OR REPLACE PROCEDURE up_fx_TareasTiempos_Select_PersonalDia(
  IN p_IdClientePersonal INT, IN p_Fecha DATETIME, IN p_IdTiempoTarea INT)
BEGIN
  SELECT COALESCE(SUM(h.NumeroHoras), 0) AS HorasNormal
  FROM TareasTiempos h
  JOIN Tareas t ON t.IdTarea = h.IdTarea
  WHERE t.IdAsignadaClientePersonal = p_IdClientePersonal
    AND DATE(h.Fecha) = DATE(p_Fecha)
    AND h.IdTiempoTarea <> COALESCE(p_IdTiempoTarea, 0);
END//

CREATE OR REPLACE PROCEDURE up_fx_TareasTiempos_Insert(
  OUT p_IdTiempoTarea INT, IN p_IdTarea INT, IN p_Fecha DATETIME, IN p_NumeroHoras DECIMAL(10,2),
  IN p_Comentario TEXT, IN p_IdIdentidad INT)
BEGIN
  INSERT INTO TareasTiempos (IdTarea, Fecha, NumeroHoras, Comentario, IdIdentidad)
  VALUES (p_IdTarea, p_Fecha, p_NumeroHoras, COALESCE(p_Comentario, ''), p_IdIdentidad);
  SET p_IdTiempoTarea = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_fx_TareasTiempos_Update(
  INOUT p_IdTiempoTarea INT, IN p_IdTarea INT, IN p_Fecha DATETIME, IN p_NumeroHoras DECIMAL(10,2),
  IN p_Comentario TEXT, IN p_IdIdentidad INT)
BEGIN
  UPDATE TareasTiempos
  SET Fecha = p_Fecha, NumeroHoras = p_NumeroHoras, Comentario = COALESCE(p_Comentario, ''), IdIdentidad = p_IdIdentidad
  WHERE IdTiempoTarea = p_IdTiempoTarea;
END//

CREATE OR REPLACE PROCEDURE up_fx_TareasTiempos_Delete(IN p_IdTiempoTarea INT)
BEGIN
  DELETE FROM TareasTiempos WHERE IdTiempoTarea = p_IdTiempoTarea;
END//

CREATE OR REPLACE PROCEDURE up_fx_DocumentacionRegistro_Estados_Select()
BEGIN
  SELECT IdEstado, NombreCorto FROM DocumentacionRegistroEstados ORDER BY IdEstado;
END//

-- The state of one document for its owner: a course (@IdCurso), a student or a teacher of a
-- course (@IdAlumnoCurso, @IdDocenteCurso), or a company of a course (@IdCurso and @IdEmpresa).
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionRegistro_Select(
  IN p_IdCurso INT, IN p_IdAlumnoCurso INT, IN p_IdDocenteCurso INT, IN p_IdEmpresa INT, IN p_IdDocumentacion INT)
BEGIN
  SELECT r.IdDocumentacionRegistro, r.IdDocumentacion, d.Nombre AS DescripcionDocumentacion, r.IdCurso,
         r.IdAlumnoCurso, r.IdDocenteCurso, r.IdEmpresa, r.Recibido, r.FechaModificacion
  FROM DocumentacionRegistro r
  LEFT JOIN DocumentacionNecesariaCurso d ON d.IdDocumentacionNecesariaCurso = r.IdDocumentacion
  WHERE r.IdDocumentacion = p_IdDocumentacion
    AND r.IdCurso <=> p_IdCurso AND r.IdAlumnoCurso <=> p_IdAlumnoCurso
    AND r.IdDocenteCurso <=> p_IdDocenteCurso AND r.IdEmpresa <=> p_IdEmpresa;
END//

-- Sets the state of one document for its owner (as in the Select above), adding its record the
-- first time.
CREATE OR REPLACE PROCEDURE up_fx_DocumentacionRegistro_InsertYUpdate(
  IN p_IdDocumentacion INT, IN p_IdCurso INT, IN p_Recibido INT, IN p_IdIdentidad INT, IN p_IdAlumnoCurso INT,
  IN p_IdDocenteCurso INT, IN p_IdEmpresa INT)
BEGIN
  IF EXISTS (SELECT 1 FROM DocumentacionRegistro
             WHERE IdDocumentacion = p_IdDocumentacion
               AND IdCurso <=> p_IdCurso AND IdAlumnoCurso <=> p_IdAlumnoCurso
               AND IdDocenteCurso <=> p_IdDocenteCurso AND IdEmpresa <=> p_IdEmpresa) THEN
    UPDATE DocumentacionRegistro
    SET Recibido = p_Recibido, IdIdentidad = p_IdIdentidad, FechaModificacion = NOW()
    WHERE IdDocumentacion = p_IdDocumentacion
      AND IdCurso <=> p_IdCurso AND IdAlumnoCurso <=> p_IdAlumnoCurso
      AND IdDocenteCurso <=> p_IdDocenteCurso AND IdEmpresa <=> p_IdEmpresa;
  ELSE
    INSERT INTO DocumentacionRegistro (IdDocumentacion, IdCurso, IdAlumnoCurso, IdDocenteCurso, IdEmpresa, Recibido, IdIdentidad)
    VALUES (p_IdDocumentacion, p_IdCurso, p_IdAlumnoCurso, p_IdDocenteCurso, p_IdEmpresa, p_Recibido, p_IdIdentidad);
  END IF;
END//

CREATE OR REPLACE PROCEDURE up_fx_CambiarEstadoCurso(IN p_IdCurso INT, IN p_IdEstadoCurso INT)
BEGIN
  UPDATE Cursos SET EstadoCur = p_IdEstadoCurso WHERE IdCurso = p_IdCurso;
END//

CREATE OR REPLACE PROCEDURE up_fx_vn_VinculosConcretos_Select_ExportacionExcel(IN p_IdProyectoCentroConvocatoria INT)
BEGIN
  SELECT Alumno, Nif, Empresa, FechaVinculo, Observaciones
  FROM VinculosConcretos
  WHERE IdProyectoCentroConvocatoria = p_IdProyectoCentroConvocatoria
  ORDER BY IdVinculoConcreto;
END//

DELIMITER ;

-- The documentation states (BrataFen.ComunFG.Datos.EstadosDocumentacionRegistro).
INSERT IGNORE INTO DocumentacionRegistroEstados (IdEstado, NombreCorto) VALUES
  (0, 'No recibida'), (1, 'Revisada OK'), (2, 'No requerida'), (3, 'Recibida'), (4, 'KO reclamada'),
  (5, 'KO pendiente de reclamar');
