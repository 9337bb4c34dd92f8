-- The program's database (forcem2001) in MariaDB: the tables and the stored procedures the code
-- calls, each in its plainest working form written from its callers. Parameter @X of the code is
-- p_X here (the SqlServer stand-in matches them by name; a parameter left out arrives as NULL).
-- A name longer than MariaDB's 64 characters is stored as its first 55 characters, "_" and the
-- first 8 hex digits of MD5 of the lower-case name (the stand-in calls it so):
--   SELECT CONCAT(LEFT(n, 55), '_', LEFT(MD5(LOWER(n)), 8))
-- Loaded by db/start.sh; every statement can run again on an existing database.

CREATE DATABASE IF NOT EXISTS forcem2001 CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE DATABASE IF NOT EXISTS HerramientasServidor CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
USE forcem2001;

-- Security: applications, identities (users of the programs), menu items and rights.
CREATE TABLE IF NOT EXISTS Aplicaciones (
  IdAplicacion INT NOT NULL PRIMARY KEY,
  Nombre VARCHAR(100) NOT NULL
);

CREATE TABLE IF NOT EXISTS Identidades (
  IdIdentidad INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Usuario VARCHAR(50) NOT NULL UNIQUE,
  Contrasena CHAR(64) NOT NULL,             -- SHA2(password, 256)
  IdUsuario INT NOT NULL,
  IdTipoUsuario INT NOT NULL,
  AvisoBackup INT NOT NULL DEFAULT 0,
  Activo INT NOT NULL DEFAULT 1
);

CREATE TABLE IF NOT EXISTS Formularios (
  IdFormulario INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdAplicacion INT NOT NULL,
  Menu VARCHAR(100) NOT NULL,               -- Name of the menu item
  Nombre VARCHAR(100) NULL,                 -- Name of the form it opens (search forms look themselves up by it)
  UNIQUE (IdAplicacion, Menu)
);

CREATE TABLE IF NOT EXISTS FormulariosIdentidades (
  IdFormulario INT NOT NULL,
  IdIdentidad INT NOT NULL,
  Valor INT NOT NULL DEFAULT 1,             -- 1 shows the menu item
  ParaSoloLectura TINYINT NOT NULL DEFAULT 0, -- 1 opens the form read only
  PRIMARY KEY (IdFormulario, IdIdentidad)
);

-- Restrictions of a form opened from a menu item: Estado 0 none, 1 read only, 2 by operations.
CREATE TABLE IF NOT EXISTS FormulariosEnlace (
  IdFormularioEnlace INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdAplicacion INT NOT NULL,
  IdIdentidad INT NOT NULL,
  NombreFormulario VARCHAR(100) NOT NULL,
  NombreMenu VARCHAR(100) NULL,
  Estado INT NOT NULL DEFAULT 0,
  PermitirExportar INT NOT NULL DEFAULT 1,
  PermitirAgrupados INT NOT NULL DEFAULT 1,
  PermitirInformes INT NOT NULL DEFAULT 1
);

CREATE TABLE IF NOT EXISTS FormulariosEnlaceControles (
  IdFormularioEnlace INT NOT NULL,
  Control VARCHAR(100) NOT NULL,
  PRIMARY KEY (IdFormularioEnlace, Control)
);

CREATE TABLE IF NOT EXISTS ControlAccesos (
  IdControlAcceso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdIdentidad INT NOT NULL,
  IdAplicacion INT NOT NULL,
  Ip VARCHAR(1000) NULL,
  FechaHora DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE IF NOT EXISTS ControlAccesosActividades (
  IdControlAccesoActividad INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdControlAcceso INT NOT NULL,
  IdFormulario INT NULL,
  Menu VARCHAR(100) NULL,
  FechaHora DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

-- Backups made of each database; SeguridadUnificada_CompruebaBackup warns when none is recent.
CREATE TABLE IF NOT EXISTS ControlBackups (
  IdControlBackup INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  BaseDatos VARCHAR(128) NOT NULL,
  FechaHora DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

-- Saved layouts of grids and forms.
CREATE TABLE IF NOT EXISTS ConfiguracionGridsNet (
  IdConfiguracionGrid INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdIdentidad INT NOT NULL,
  Formulario VARCHAR(100) NOT NULL,
  NombreGrid VARCHAR(100) NULL,
  AnchoColumnas TEXT NULL,
  OrdenColumnas TEXT NULL,
  OrdenadoPor TEXT NULL,
  MultilineaColumnas TEXT NULL,
  OrdenarAutomaticamente INT NOT NULL DEFAULT 0,
  Nombre VARCHAR(100) NULL,                 -- named appearance; NULL for the plain layout
  Predeterminada INT NULL,
  OcultarBarra INT NULL,
  OcultarMenus INT NULL,
  AjustarGrid INT NULL
);

CREATE TABLE IF NOT EXISTS ConfiguracionFormularios (
  IdConfiguracionFormulario INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Formulario VARCHAR(100) NOT NULL,
  IdUsuario INT NOT NULL,
  IdTipoUsuario INT NOT NULL,
  Clave VARCHAR(100) NOT NULL,
  Valor VARCHAR(1000) NULL,
  IdConfiguracionGrid INT NULL
);

-- Logs.
CREATE TABLE IF NOT EXISTS LogTiemposConsultas (
  IdLogTiempoConsulta INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Formulario VARCHAR(100) NULL,
  ProcedimientoSelect VARCHAR(200) NULL,
  ListaParametros TEXT NULL,
  TiempoEnSegundos INT NULL,
  NumeroRegistros INT NULL,
  DescripcionError TEXT NULL,
  IdIdentidad INT NULL,
  FechaHora DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE IF NOT EXISTS ControlErrores (
  IdError INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  FechaHora DATETIME NOT NULL,
  UsuarioActual INT NULL,
  NomPrograma VARCHAR(200) NULL,
  NomFormulario VARCHAR(200) NULL,
  NomProcedimiento VARCHAR(200) NULL,
  DescError TEXT NULL
);

-- File store: settings and the files kept in the database.
CREATE TABLE IF NOT EXISTS ArchivosConfiguracion (
  IdArchivoConfiguracion INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  TipoAlmacenamientoActual INT NOT NULL DEFAULT 2,   -- TipoModoGuardado: 2 = BaseDatos
  RutaDestino VARCHAR(500) NULL,
  DireccionWeb VARCHAR(500) NULL,
  PaginaWebSubir VARCHAR(500) NULL,
  ServidorFtp VARCHAR(200) NULL,
  UsuarioFtp VARCHAR(100) NULL,
  ContrasenaFtp VARCHAR(100) NULL,
  ActivarEtiquetas INT NOT NULL DEFAULT 0,
  ImprimirEtiquetasAlGuardar INT NOT NULL DEFAULT 0,
  EtiquetasCogerCodigoBarrasAnterior INT NOT NULL DEFAULT 0,
  ArbolDirectoriosFTP TINYINT NOT NULL DEFAULT 0          -- 1 keeps a folder per file on the FTP server
);

CREATE TABLE IF NOT EXISTS Archivos (
  IdArchivo INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Documento VARCHAR(500) NULL,
  Archivo LONGBLOB NULL,
  Comprimido INT NOT NULL DEFAULT 0
);

DELIMITER //

-- Login: the identity whose user name and password match; no row refuses the login.
CREATE OR REPLACE PROCEDURE SeguridadUnificada_Identidad_Select(
  IN p_Usuario VARCHAR(50), IN p_Contrasena VARCHAR(100), IN p_NuevaVersion INT)
BEGIN
  SELECT IdIdentidad, IdUsuario, IdTipoUsuario, AvisoBackup, Usuario
  FROM Identidades
  WHERE Usuario = p_Usuario AND Contrasena = SHA2(p_Contrasena, 256) AND Activo = 1;
END//

CREATE OR REPLACE PROCEDURE SeguridadUnificada_Identidad_Update_Contrasena(
  IN p_IdIdentidad INT, IN p_Contrasena VARCHAR(100))
BEGIN
  UPDATE Identidades SET Contrasena = SHA2(p_Contrasena, 256) WHERE IdIdentidad = p_IdIdentidad;
END//

CREATE OR REPLACE PROCEDURE SeguridadUnificada_ConexionPrueba()
BEGIN
  SELECT 1 AS Conexion;
END//

CREATE OR REPLACE PROCEDURE SeguridadUnificada_ControlAcceso_Insert(
  INOUT p_IdControlAcceso INT, IN p_IdIdentidad INT, IN p_IdAplicacion INT, IN p_Ip VARCHAR(1000))
BEGIN
  INSERT INTO ControlAccesos (IdIdentidad, IdAplicacion, Ip) VALUES (p_IdIdentidad, p_IdAplicacion, p_Ip);
  SET p_IdControlAcceso = LAST_INSERT_ID();
END//

-- SeguridadUnificada_ControlAccesoActividad_Insert_PorNombreFormulario
CREATE OR REPLACE PROCEDURE SeguridadUnificada_ControlAccesoActividad_Insert_PorNom_038f0a4e(
  IN p_IdControlAccesoActividad INT, IN p_IdControlAcceso INT, IN p_IdAplicacion INT, IN p_Menu VARCHAR(100))
BEGIN
  INSERT INTO ControlAccesosActividades (IdControlAcceso, IdFormulario, Menu)
  SELECT p_IdControlAcceso,
         (SELECT IdFormulario FROM Formularios WHERE IdAplicacion = p_IdAplicacion AND Menu = p_Menu),
         p_Menu;
END//

CREATE OR REPLACE PROCEDURE SeguridadUnificada_CompruebaBackup(IN p_BaseDatos VARCHAR(128), IN p_DiasBackup INT)
BEGIN
  IF EXISTS (SELECT 1 FROM ControlBackups
             WHERE BaseDatos = p_BaseDatos AND FechaHora >= NOW() - INTERVAL p_DiasBackup DAY) THEN
    SELECT 0 AS Error, '' AS TextoError;
  ELSE
    SELECT 1 AS Error,
           CONCAT('No consta ninguna copia de seguridad de la base de datos ', p_BaseDatos,
                  ' en los últimos ', p_DiasBackup, ' días.') AS TextoError;
  END IF;
END//

-- Menu rights of an identity in an application: every menu item with Valor 1 (shown) or 0, and
-- the form it opens with ParaSoloLectura 1 when read only.
CREATE OR REPLACE PROCEDURE SeguridadUnificada_Formulario_Select_Completo(IN p_IdIdentidad INT, IN p_IdAplicacion INT)
BEGIN
  SELECT f.Menu, COALESCE(fi.Valor, 0) AS Valor, f.Nombre, COALESCE(fi.ParaSoloLectura, 0) AS ParaSoloLectura
  FROM Formularios f
  LEFT JOIN FormulariosIdentidades fi ON fi.IdFormulario = f.IdFormulario AND fi.IdIdentidad = p_IdIdentidad
  WHERE f.IdAplicacion = p_IdAplicacion;
END//

CREATE OR REPLACE PROCEDURE SeguridadUnificada_FormularioEnlace_Select(
  IN p_NombreFormulario VARCHAR(100), IN p_IdAplicacion INT, IN p_IdIdentidad INT, IN p_NombreMenu VARCHAR(100))
BEGIN
  SELECT IdFormularioEnlace, Estado, PermitirExportar, PermitirAgrupados, PermitirInformes
  FROM FormulariosEnlace
  WHERE NombreFormulario = p_NombreFormulario AND IdAplicacion = p_IdAplicacion AND IdIdentidad = p_IdIdentidad
    AND (NombreMenu IS NULL OR NombreMenu = p_NombreMenu)
  ORDER BY NombreMenu IS NULL
  LIMIT 1;
END//

-- SeguridadUnificada_FormularioEnlace_CompruebaEstado_PorNombreFormulario
CREATE OR REPLACE PROCEDURE SeguridadUnificada_FormularioEnlace_CompruebaEstado_Por_b880d590(
  OUT p_Resultado INT, IN p_NombreFormulario VARCHAR(100), IN p_IdAplicacion INT, IN p_IdIdentidad INT,
  IN p_NombreMenu VARCHAR(100))
BEGIN
  SET p_Resultado = COALESCE((
    SELECT Estado FROM FormulariosEnlace
    WHERE NombreFormulario = p_NombreFormulario AND IdAplicacion = p_IdAplicacion AND IdIdentidad = p_IdIdentidad
      AND (NombreMenu IS NULL OR NombreMenu = p_NombreMenu)
    ORDER BY NombreMenu IS NULL
    LIMIT 1), 0);
END//

CREATE OR REPLACE PROCEDURE SeguridadUnificada_FormularioEnlace_ControlesSoloLectura(
  IN p_NombreFormulario VARCHAR(100), IN p_IdAplicacion INT, IN p_IdIdentidad INT, IN p_NombreMenu VARCHAR(100))
BEGIN
  SELECT c.Control
  FROM FormulariosEnlaceControles c
  JOIN FormulariosEnlace fe ON fe.IdFormularioEnlace = c.IdFormularioEnlace
  WHERE fe.Estado = 1 AND fe.NombreFormulario = p_NombreFormulario AND fe.IdAplicacion = p_IdAplicacion
    AND fe.IdIdentidad = p_IdIdentidad AND (fe.NombreMenu IS NULL OR fe.NombreMenu = p_NombreMenu);
END//

CREATE OR REPLACE PROCEDURE SeguridadUnificada_FormularioEnlace_ControlesPorOperaciones(
  IN p_NombreFormulario VARCHAR(100), IN p_IdAplicacion INT, IN p_IdIdentidad INT, IN p_NombreMenu VARCHAR(100))
BEGIN
  SELECT c.Control
  FROM FormulariosEnlaceControles c
  JOIN FormulariosEnlace fe ON fe.IdFormularioEnlace = c.IdFormularioEnlace
  WHERE fe.Estado = 2 AND fe.NombreFormulario = p_NombreFormulario AND fe.IdAplicacion = p_IdAplicacion
    AND fe.IdIdentidad = p_IdIdentidad AND (fe.NombreMenu IS NULL OR fe.NombreMenu = p_NombreMenu);
END//

CREATE OR REPLACE PROCEDURE up_ArchivosConfiguracion_Select()
BEGIN
  SELECT TipoAlmacenamientoActual, RutaDestino, DireccionWeb, PaginaWebSubir, ServidorFtp, UsuarioFtp,
         ContrasenaFtp, ActivarEtiquetas, ImprimirEtiquetasAlGuardar, EtiquetasCogerCodigoBarrasAnterior,
         ArbolDirectoriosFTP
  FROM ArchivosConfiguracion
  ORDER BY IdArchivoConfiguracion
  LIMIT 1;
END//

-- Grid layouts: the plain layout (no Nombre) of a grid comes first, named appearances after it.
CREATE OR REPLACE PROCEDURE up_ConfiguracionGridsNet_Select(
  IN p_IdIdentidad INT, IN p_Formulario VARCHAR(100), IN p_NombreGrid VARCHAR(100))
BEGIN
  SELECT IdConfiguracionGrid, IdIdentidad, Formulario, NombreGrid, AnchoColumnas, OrdenColumnas, OrdenadoPor,
         MultilineaColumnas, OrdenarAutomaticamente, Nombre, Predeterminada, OcultarBarra, OcultarMenus, AjustarGrid
  FROM ConfiguracionGridsNet
  WHERE IdIdentidad = p_IdIdentidad
    AND (p_Formulario IS NULL OR Formulario = p_Formulario)
    AND (p_NombreGrid IS NULL OR NombreGrid = p_NombreGrid)
  ORDER BY Nombre IS NOT NULL, IdConfiguracionGrid;
END//

CREATE OR REPLACE PROCEDURE up_ConfiguracionGridsNet_Insert(
  IN p_IdIdentidad INT, IN p_Formulario VARCHAR(100), IN p_NombreGrid VARCHAR(100), IN p_AnchoColumnas TEXT,
  IN p_OrdenColumnas TEXT, IN p_OrdenadoPor TEXT, IN p_MultilineaColumnas TEXT, IN p_OrdenarAutomaticamente INT)
BEGIN
  DELETE FROM ConfiguracionGridsNet
  WHERE IdIdentidad = p_IdIdentidad AND Formulario = p_Formulario AND NombreGrid <=> p_NombreGrid AND Nombre IS NULL;
  INSERT INTO ConfiguracionGridsNet (IdIdentidad, Formulario, NombreGrid, AnchoColumnas, OrdenColumnas, OrdenadoPor,
                                     MultilineaColumnas, OrdenarAutomaticamente)
  VALUES (p_IdIdentidad, p_Formulario, p_NombreGrid, p_AnchoColumnas, p_OrdenColumnas, p_OrdenadoPor,
          p_MultilineaColumnas, COALESCE(p_OrdenarAutomaticamente, 0));
END//

-- Form settings (key/value) of a user; by identity, the rows of that identity's user.
CREATE OR REPLACE PROCEDURE up_ConfiguracionFormularios_Select(
  IN p_IdUsuario INT, IN p_IdTipoUsuario INT, IN p_Formulario VARCHAR(100), IN p_Clave VARCHAR(100), IN p_IdIdentidad INT)
BEGIN
  SELECT cf.IdConfiguracionFormulario, cf.Formulario, cf.IdUsuario, cf.IdTipoUsuario, cf.Clave, cf.Valor,
         cf.IdConfiguracionGrid
  FROM ConfiguracionFormularios cf
  WHERE (p_IdUsuario IS NULL OR cf.IdUsuario = p_IdUsuario)
    AND (p_IdTipoUsuario IS NULL OR cf.IdTipoUsuario = p_IdTipoUsuario)
    AND (p_Formulario IS NULL OR cf.Formulario = p_Formulario)
    AND (p_Clave IS NULL OR cf.Clave = p_Clave)
    AND (p_IdIdentidad IS NULL OR EXISTS (SELECT 1 FROM Identidades i WHERE i.IdIdentidad = p_IdIdentidad
                                          AND i.IdUsuario = cf.IdUsuario AND i.IdTipoUsuario = cf.IdTipoUsuario))
  ORDER BY cf.IdConfiguracionFormulario;
END//

CREATE OR REPLACE PROCEDURE up_ConfiguracionFormularios_Insert(
  IN p_Formulario VARCHAR(100), IN p_IdUsuario INT, IN p_IdTipoUsuario INT, IN p_Clave VARCHAR(100),
  IN p_Valor VARCHAR(1000), IN p_IdConfiguracionGrid INT)
BEGIN
  INSERT INTO ConfiguracionFormularios (Formulario, IdUsuario, IdTipoUsuario, Clave, Valor, IdConfiguracionGrid)
  VALUES (p_Formulario, p_IdUsuario, p_IdTipoUsuario, p_Clave, p_Valor, p_IdConfiguracionGrid);
END//

-- Removes the form's own settings (those of named appearances keep their IdConfiguracionGrid).
CREATE OR REPLACE PROCEDURE up_ConfiguracionFormularios_Delete(
  IN p_Formulario VARCHAR(100), IN p_IdUsuario INT, IN p_IdTipoUsuario INT, IN p_FormBusqueda INT)
BEGIN
  DELETE FROM ConfiguracionFormularios
  WHERE Formulario = p_Formulario AND IdUsuario = p_IdUsuario AND IdTipoUsuario = p_IdTipoUsuario
    AND IdConfiguracionGrid IS NULL;
END//

CREATE OR REPLACE PROCEDURE up_LogTiemposConsultas_Insert(
  IN p_Formulario VARCHAR(100), IN p_ProcedimientoSelect VARCHAR(200), IN p_ListaParametros TEXT,
  IN p_TiempoEnSegundos INT, IN p_NumeroRegistros INT, IN p_DescripcionError TEXT, IN p_IdIdentidad INT)
BEGIN
  INSERT INTO LogTiemposConsultas (Formulario, ProcedimientoSelect, ListaParametros, TiempoEnSegundos,
                                   NumeroRegistros, DescripcionError, IdIdentidad)
  VALUES (p_Formulario, p_ProcedimientoSelect, p_ListaParametros, p_TiempoEnSegundos, p_NumeroRegistros,
          p_DescripcionError, p_IdIdentidad);
END//

CREATE OR REPLACE PROCEDURE up_ControlErrores_Insert(
  OUT p_IdError INT, IN p_UsuarioActual INT, IN p_NomPrograma VARCHAR(200), IN p_NomFormulario VARCHAR(200),
  IN p_DescError TEXT, IN p_NomProcedimiento VARCHAR(200), IN p_FechaHora DATETIME)
BEGIN
  INSERT INTO ControlErrores (FechaHora, UsuarioActual, NomPrograma, NomFormulario, NomProcedimiento, DescError)
  VALUES (COALESCE(p_FechaHora, NOW()), p_UsuarioActual, p_NomPrograma, p_NomFormulario, p_NomProcedimiento, p_DescError);
  SET p_IdError = LAST_INSERT_ID();
END//

-- The error log screen: filter by text and date range (its end day counts whole), or one error by its id.
CREATE OR REPLACE PROCEDURE up_ControlErrores_Select(
  IN p_DescError TEXT, IN p_FechaHoraDesde DATETIME, IN p_FechaHoraHasta DATETIME, IN p_IdError INT)
BEGIN
  SELECT ce.IdError, ce.FechaHora, i.Usuario, ce.NomPrograma, ce.NomFormulario, ce.NomProcedimiento, ce.DescError
  FROM ControlErrores ce
  LEFT JOIN Identidades i ON i.IdIdentidad = ce.UsuarioActual
  WHERE (p_IdError IS NULL OR ce.IdError = p_IdError)
    AND (p_DescError IS NULL OR ce.DescError LIKE CONCAT('%', p_DescError, '%'))
    AND (p_FechaHoraDesde IS NULL OR ce.FechaHora >= p_FechaHoraDesde)
    AND (p_FechaHoraHasta IS NULL OR ce.FechaHora < DATE(p_FechaHoraHasta) + INTERVAL 1 DAY)
  ORDER BY ce.IdError DESC;
END//

DELIMITER ;
