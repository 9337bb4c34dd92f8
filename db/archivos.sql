-- The file store (007_Recursos ModuloArchivos: GestorArchivos2, GestorArchivos, TransferirArchivo,
-- ControlArchivo, PanelArchivosAsignados, and 004_General's Archivos2 forms): the files, their
-- owners (an owner is a type, TiposPropietariosArchivos, and an id), the file types and the
-- storage settings of each owner type. A file is held as ModoTrabajo 1 a copy, 2 a shortcut, 3 a
-- working folder; a copy is kept (ModoGuardado, TipoModoGuardado) 1 in a folder, RutaDestino,
-- 2 in the database, column Archivo (written and read by the framework's own SQL text on
-- Archivos), 3 on a web server, 4 on an FTP server. Table Archivos and the global settings
-- (ArchivosConfiguracion) are in schema.sql; this file adds the rest.

-- Archivos of schema.sql with the columns its callers write and read.
ALTER TABLE Archivos
  ADD COLUMN IF NOT EXISTS IdArchivoTipo INT NULL,
  ADD COLUMN IF NOT EXISTS Nombre VARCHAR(500) NULL,
  ADD COLUMN IF NOT EXISTS Tamano INT NULL,
  ADD COLUMN IF NOT EXISTS ModoTrabajo INT NOT NULL DEFAULT 1,
  ADD COLUMN IF NOT EXISTS ModoGuardado INT NULL,
  ADD COLUMN IF NOT EXISTS RutaDestino VARCHAR(500) NULL,
  ADD COLUMN IF NOT EXISTS DireccionWeb VARCHAR(500) NULL,
  ADD COLUMN IF NOT EXISTS ServidorFtp VARCHAR(500) NULL,
  ADD COLUMN IF NOT EXISTS UsuarioFtp VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS ContrasenaFtp VARCHAR(100) NULL,
  ADD COLUMN IF NOT EXISTS DireccionFtp VARCHAR(500) NULL,
  ADD COLUMN IF NOT EXISTS VersionPrincipal INT NOT NULL DEFAULT 1,
  ADD COLUMN IF NOT EXISTS VersionSecundaria INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS FechaCreacionArchivo DATETIME NULL,
  ADD COLUMN IF NOT EXISTS FechaModificacionArchivo DATETIME NULL,
  ADD COLUMN IF NOT EXISTS IdArchivoPadre INT NULL,
  ADD COLUMN IF NOT EXISTS ArchivoPrincipalPropietario INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS ConFechaValidez INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS FechaValidez DATETIME NULL,
  ADD COLUMN IF NOT EXISTS IdIdentidad INT NULL,
  ADD COLUMN IF NOT EXISTS FechaAlta DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP;

-- The owners of each file; one file can belong to several.
CREATE TABLE IF NOT EXISTS ArchivosPropietarios (
  IdArchivoPropietario INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdArchivo INT NOT NULL,
  IdTipoPropietario INT NOT NULL,
  IdPropietario INT NOT NULL,
  IdIdentidad INT NULL,
  UNIQUE (IdArchivo, IdTipoPropietario, IdPropietario),
  KEY (IdTipoPropietario, IdPropietario)
);

CREATE TABLE IF NOT EXISTS ArchivosTipos (
  IdArchivoTipo INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(100) NOT NULL,
  ActivarAviso INT NOT NULL DEFAULT 0          -- 1 sends the notice of a new file of this type
);

-- Storage of the files of one owner type; an owner type without a row uses ArchivosConfiguracion.
CREATE TABLE IF NOT EXISTS ArchivosTiposPropietariosConfiguracion (
  IdTipoPropietario INT NOT NULL PRIMARY KEY,
  TipoAlmacenamientoActual INT NOT NULL DEFAULT 2,   -- TipoModoGuardado
  RutaDestino VARCHAR(500) NULL,                     -- folder of mode 1, ending in a separator
  DireccionWeb VARCHAR(500) NULL,
  ServidorFtp VARCHAR(200) NULL,
  UsuarioFtp VARCHAR(100) NULL,
  ContrasenaFtp VARCHAR(100) NULL,
  ActivarEtiquetas INT NOT NULL DEFAULT 0,
  ImprimirEtiquetasAlGuardar INT NOT NULL DEFAULT 0
);

-- Documentation registers (26): new files go to the database; a state other than "Recibida"
-- passes them to this folder of this machine (BrataFen PasarARutaDestinoArchivosDocumentacionRegistro).
INSERT INTO ArchivosTiposPropietariosConfiguracion (IdTipoPropietario, TipoAlmacenamientoActual, RutaDestino)
VALUES (26, 2, '/var/tmp/forcem/archivos/documentacion/')
  ON DUPLICATE KEY UPDATE IdTipoPropietario = IdTipoPropietario;

DELIMITER //

-- One file (IdArchivo), or the files of one owner (IdTipoPropietario, IdPropietario), without
-- their bytes.
CREATE OR REPLACE PROCEDURE up_Archivos_Select(
  IN p_IdArchivo INT, IN p_IdTipoPropietario INT, IN p_IdPropietario INT)
BEGIN
  SELECT a.IdArchivo, a.IdArchivoTipo, t.Nombre AS ArchivoTipo, a.Nombre, a.Documento, a.Tamano, a.ModoTrabajo,
         a.ModoGuardado, a.RutaDestino, a.DireccionWeb, a.ServidorFtp, a.UsuarioFtp, a.ContrasenaFtp, a.DireccionFtp,
         a.Comprimido, a.VersionPrincipal, a.VersionSecundaria, a.FechaCreacionArchivo, a.FechaModificacionArchivo,
         a.IdArchivoPadre, a.ArchivoPrincipalPropietario, a.ConFechaValidez, a.FechaValidez,
         a.FechaAlta AS FechaCreacionRegistro, p.IdTipoPropietario, p.IdPropietario
  FROM Archivos a
  LEFT JOIN ArchivosTipos t ON t.IdArchivoTipo = a.IdArchivoTipo
  LEFT JOIN ArchivosPropietarios p ON p.IdArchivo = a.IdArchivo
        AND p.IdTipoPropietario = p_IdTipoPropietario AND p.IdPropietario = p_IdPropietario
  WHERE (p_IdArchivo IS NULL OR a.IdArchivo = p_IdArchivo)
    AND (p_IdPropietario IS NULL OR p.IdArchivoPropietario IS NOT NULL)
  ORDER BY a.IdArchivo;
END//

CREATE OR REPLACE PROCEDURE up_Archivos_Select_SinArchivo(IN p_IdArchivo INT)
BEGIN
  CALL up_Archivos_Select(p_IdArchivo, NULL, NULL);
END//

-- As up_Archivos_Select, with the bytes kept in the database (Archivo).
CREATE OR REPLACE PROCEDURE up_Archivos_Select_ConVarbinary(
  IN p_IdArchivo INT, IN p_IdTipoPropietario INT, IN p_IdPropietario INT)
BEGIN
  SELECT a.IdArchivo, a.IdArchivoTipo, a.Nombre, a.Documento, a.Archivo, a.Tamano, a.ModoTrabajo, a.ModoGuardado,
         a.RutaDestino, a.DireccionWeb, a.ServidorFtp, a.UsuarioFtp, a.ContrasenaFtp, a.DireccionFtp, a.Comprimido,
         a.VersionPrincipal, a.VersionSecundaria, a.FechaCreacionArchivo, a.FechaModificacionArchivo, a.IdArchivoPadre,
         p.IdTipoPropietario, p.IdPropietario
  FROM Archivos a
  LEFT JOIN ArchivosPropietarios p ON p.IdArchivo = a.IdArchivo
        AND p.IdTipoPropietario = p_IdTipoPropietario AND p.IdPropietario = p_IdPropietario
  WHERE (p_IdArchivo IS NULL OR a.IdArchivo = p_IdArchivo)
    AND (p_IdPropietario IS NULL OR p.IdArchivoPropietario IS NOT NULL)
  ORDER BY a.IdArchivo;
END//

-- How many files the owners of a list of ids (of one type) have.
CREATE OR REPLACE PROCEDURE up_Archivos_Select_NumeroArchivos(
  IN p_IdIdentidadConAcceso INT, IN p_IdTipoPropietario INT, IN p_CadenaIdsPropietario VARCHAR(4000))
BEGIN
  SELECT COUNT(DISTINCT IdArchivo) AS NumeroArchivos
  FROM ArchivosPropietarios
  WHERE IdTipoPropietario = p_IdTipoPropietario AND FIND_IN_SET(IdPropietario, REPLACE(p_CadenaIdsPropietario, ' ', ''));
END//

-- A new file; its id comes back in p_IdArchivo. A copy whose caller names no storage
-- (ControlArchivo.NuevoArchivo) is kept where the caller puts it: in the folder when it gives
-- one, else in the database.
CREATE OR REPLACE PROCEDURE up_Archivos_Insert(
  INOUT p_IdArchivo INT, IN p_Documento VARCHAR(500), IN p_Nombre VARCHAR(500), IN p_Tamano INT,
  IN p_FechaCreacionArchivo DATETIME, IN p_FechaModificacionArchivo DATETIME, IN p_IdIdentidad INT,
  IN p_VersionPrincipal INT, IN p_VersionSecundaria INT, IN p_IdArchivoTipo INT, IN p_IdArchivoPadre INT,
  IN p_ModoTrabajo INT, IN p_RutaDestino VARCHAR(500), IN p_ModoGuardado INT, IN p_DireccionWeb VARCHAR(500),
  IN p_ServidorFtp VARCHAR(500), IN p_UsuarioFtp VARCHAR(100), IN p_ContrasenaFtp VARCHAR(100),
  IN p_ArchivoPrincipalPropietario INT, IN p_ConFechaValidez INT, IN p_FechaValidez DATETIME)
BEGIN
  INSERT INTO Archivos (Documento, Nombre, Tamano, FechaCreacionArchivo, FechaModificacionArchivo, IdIdentidad,
                        VersionPrincipal, VersionSecundaria, IdArchivoTipo, IdArchivoPadre, ModoTrabajo, RutaDestino,
                        ModoGuardado, DireccionWeb, ServidorFtp, UsuarioFtp, ContrasenaFtp,
                        ArchivoPrincipalPropietario, ConFechaValidez, FechaValidez)
  VALUES (p_Documento, p_Nombre, p_Tamano, p_FechaCreacionArchivo, p_FechaModificacionArchivo, p_IdIdentidad,
          COALESCE(p_VersionPrincipal, 1), COALESCE(p_VersionSecundaria, 0), p_IdArchivoTipo, p_IdArchivoPadre,
          COALESCE(p_ModoTrabajo, 1), p_RutaDestino,
          COALESCE(p_ModoGuardado, IF(p_RutaDestino IS NULL, 2, 1)), p_DireccionWeb, p_ServidorFtp, p_UsuarioFtp,
          p_ContrasenaFtp, COALESCE(p_ArchivoPrincipalPropietario, 0), COALESCE(p_ConFechaValidez, 0), p_FechaValidez);
  SET p_IdArchivo = LAST_INSERT_ID();
END//

-- A copy of a file (a new copy or version of it): its row, its bytes when CopiamosArchivo is 1
-- and, unless DuplicarPropietarios is 0, its owners. The copy's id comes back in p_IdArchivo.
CREATE OR REPLACE PROCEDURE up_Archivos_Insert_Duplicado(
  INOUT p_IdArchivo INT, IN p_NuevaVersionPrincipal INT, IN p_NuevaVersionSecundaria INT, IN p_CopiamosArchivo INT,
  IN p_IdIdentidad INT, IN p_ModificarUltimaVersion INT, IN p_DuplicarPropietarios INT)
BEGIN
  DECLARE v_Original INT DEFAULT p_IdArchivo;
  INSERT INTO Archivos (Documento, Archivo, Comprimido, IdArchivoTipo, Nombre, Tamano, ModoTrabajo, ModoGuardado,
                        RutaDestino, DireccionWeb, ServidorFtp, UsuarioFtp, ContrasenaFtp, DireccionFtp,
                        VersionPrincipal, VersionSecundaria, FechaCreacionArchivo, FechaModificacionArchivo,
                        IdArchivoPadre, ArchivoPrincipalPropietario, ConFechaValidez, FechaValidez, IdIdentidad)
  SELECT Documento, IF(p_CopiamosArchivo = 1, Archivo, NULL), Comprimido, IdArchivoTipo, Nombre, Tamano, ModoTrabajo,
         ModoGuardado, RutaDestino, DireccionWeb, ServidorFtp, UsuarioFtp, ContrasenaFtp, DireccionFtp,
         COALESCE(p_NuevaVersionPrincipal, VersionPrincipal), COALESCE(p_NuevaVersionSecundaria, VersionSecundaria),
         FechaCreacionArchivo, FechaModificacionArchivo, v_Original, ArchivoPrincipalPropietario, ConFechaValidez,
         FechaValidez, p_IdIdentidad
  FROM Archivos WHERE IdArchivo = v_Original;
  SET p_IdArchivo = LAST_INSERT_ID();
  IF COALESCE(p_DuplicarPropietarios, 1) <> 0 THEN
    INSERT IGNORE INTO ArchivosPropietarios (IdArchivo, IdTipoPropietario, IdPropietario, IdIdentidad)
    SELECT p_IdArchivo, IdTipoPropietario, IdPropietario, p_IdIdentidad FROM ArchivosPropietarios WHERE IdArchivo = v_Original;
  END IF;
END//

CREATE OR REPLACE PROCEDURE up_Archivos_Update(
  IN p_IdArchivo INT, IN p_IdArchivoTipo INT, IN p_Nombre VARCHAR(500), IN p_Documento VARCHAR(500),
  IN p_ModoTrabajo INT, IN p_ModoGuardado INT, IN p_RutaDestino VARCHAR(500), IN p_DireccionWeb VARCHAR(500),
  IN p_ServidorFtp VARCHAR(500), IN p_UsuarioFtp VARCHAR(100), IN p_ContrasenaFtp VARCHAR(100),
  IN p_DireccionFtp VARCHAR(500), IN p_Tamano INT, IN p_VersionPrincipal INT, IN p_VersionSecundaria INT,
  IN p_FechaCreacionArchivo DATETIME, IN p_FechaModificacionArchivo DATETIME, IN p_IdArchivoPadre INT,
  IN p_IdIdentidad INT, IN p_ConFechaValidez INT, IN p_FechaValidez DATETIME)
BEGIN
  UPDATE Archivos
  SET IdArchivoTipo = p_IdArchivoTipo, Nombre = p_Nombre, Documento = p_Documento,
      ModoTrabajo = COALESCE(p_ModoTrabajo, 1), ModoGuardado = p_ModoGuardado, RutaDestino = p_RutaDestino,
      DireccionWeb = p_DireccionWeb, ServidorFtp = p_ServidorFtp, UsuarioFtp = p_UsuarioFtp,
      ContrasenaFtp = p_ContrasenaFtp, DireccionFtp = p_DireccionFtp, Tamano = p_Tamano,
      VersionPrincipal = COALESCE(p_VersionPrincipal, VersionPrincipal),
      VersionSecundaria = COALESCE(p_VersionSecundaria, VersionSecundaria),
      FechaCreacionArchivo = p_FechaCreacionArchivo, FechaModificacionArchivo = p_FechaModificacionArchivo,
      IdArchivoPadre = p_IdArchivoPadre, IdIdentidad = p_IdIdentidad,
      ConFechaValidez = COALESCE(p_ConFechaValidez, 0), FechaValidez = p_FechaValidez
  WHERE IdArchivo = p_IdArchivo;
END//

-- The file chosen anew for an existing record (ControlArchivo).
CREATE OR REPLACE PROCEDURE up_Archivos_Update_Corto(
  IN p_IdArchivo INT, IN p_Documento VARCHAR(500), IN p_Nombre VARCHAR(500), IN p_Tamano INT,
  IN p_FechaCreacionArchivo DATETIME, IN p_FechaModificacionArchivo DATETIME, IN p_IdIdentidad INT)
BEGIN
  UPDATE Archivos
  SET Documento = p_Documento, Nombre = p_Nombre, Tamano = p_Tamano, FechaCreacionArchivo = p_FechaCreacionArchivo,
      FechaModificacionArchivo = p_FechaModificacionArchivo, IdIdentidad = p_IdIdentidad
  WHERE IdArchivo = p_IdArchivo;
END//

CREATE OR REPLACE PROCEDURE up_Archivos_Update_ArchivoVarbinary(IN p_IdArchivo INT, IN p_Archivo LONGBLOB)
BEGIN
  UPDATE Archivos SET Archivo = p_Archivo WHERE IdArchivo = p_IdArchivo;
END//

CREATE OR REPLACE PROCEDURE up_Archivos_Update_RutaDestino(IN p_IdArchivo INT, IN p_RutaDestino VARCHAR(500))
BEGIN
  UPDATE Archivos SET RutaDestino = p_RutaDestino WHERE IdArchivo = p_IdArchivo;
END//

CREATE OR REPLACE PROCEDURE up_Archivos_Update_DireccionWeb(IN p_IdArchivo INT, IN p_DireccionWeb VARCHAR(500))
BEGIN
  UPDATE Archivos SET DireccionWeb = p_DireccionWeb WHERE IdArchivo = p_IdArchivo;
END//

CREATE OR REPLACE PROCEDURE up_Archivos_Update_DireccionFtp(
  IN p_IdArchivo INT, IN p_DireccionFtp VARCHAR(500), IN p_ServidorFtp VARCHAR(500), IN p_UsuarioFtp VARCHAR(100),
  IN p_ContrasenaFtp VARCHAR(100))
BEGIN
  UPDATE Archivos
  SET DireccionFtp = p_DireccionFtp, ServidorFtp = p_ServidorFtp, UsuarioFtp = p_UsuarioFtp, ContrasenaFtp = p_ContrasenaFtp
  WHERE IdArchivo = p_IdArchivo;
END//

-- A file and its owners.
CREATE OR REPLACE PROCEDURE up_Archivos_Delete(IN p_IdArchivo INT)
BEGIN
  DELETE FROM ArchivosPropietarios WHERE IdArchivo = p_IdArchivo;
  DELETE FROM Archivos WHERE IdArchivo = p_IdArchivo;
END//

-- An owner of a file (p_IdArchivoPropietario is sent as 0: a new one); an owner it has already
-- is kept once.
CREATE OR REPLACE PROCEDURE up_Archivos_Propietarios_Insert(
  IN p_IdArchivoPropietario INT, IN p_IdTipoPropietario INT, IN p_IdPropietario INT, IN p_IdArchivo INT,
  IN p_IdIdentidad INT)
BEGIN
  INSERT IGNORE INTO ArchivosPropietarios (IdArchivo, IdTipoPropietario, IdPropietario, IdIdentidad)
  VALUES (p_IdArchivo, p_IdTipoPropietario, p_IdPropietario, p_IdIdentidad);
END//

CREATE OR REPLACE PROCEDURE up_Archivos_Propietarios_Select_Simple(IN p_IdArchivo INT)
BEGIN
  SELECT IdArchivoPropietario, IdArchivo, IdTipoPropietario, IdPropietario
  FROM ArchivosPropietarios WHERE IdArchivo = p_IdArchivo;
END//

-- Takes one owner off a file (the panel of a record), the file stays.
CREATE OR REPLACE PROCEDURE up_Archivos_Propietarios_Delete_Panel(
  IN p_IdArchivo INT, IN p_IdTipoPropietario INT, IN p_IdPropietario INT)
BEGIN
  DELETE FROM ArchivosPropietarios
  WHERE IdArchivo = p_IdArchivo AND IdTipoPropietario = p_IdTipoPropietario AND IdPropietario = p_IdPropietario;
END//

-- The file types (one, or all for the lists).
CREATE OR REPLACE PROCEDURE up_ArchivosTipos_Select(IN p_IdArchivoTipo INT)
BEGIN
  SELECT IdArchivoTipo, Nombre, ActivarAviso
  FROM ArchivosTipos
  WHERE p_IdArchivoTipo IS NULL OR IdArchivoTipo = p_IdArchivoTipo
  ORDER BY Nombre;
END//

CREATE OR REPLACE PROCEDURE up_ArchivosTiposPropietariosConfiguracion_Select(IN p_IdTipoPropietario INT)
BEGIN
  SELECT IdTipoPropietario, TipoAlmacenamientoActual, RutaDestino, DireccionWeb, ServidorFtp, UsuarioFtp,
         ContrasenaFtp, ActivarEtiquetas, ImprimirEtiquetasAlGuardar
  FROM ArchivosTiposPropietariosConfiguracion
  WHERE IdTipoPropietario = p_IdTipoPropietario;
END//

DELIMITER ;
