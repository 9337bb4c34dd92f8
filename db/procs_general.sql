-- The procedures of 004_General's jobs that no other file holds: the configuration values
-- (up_Configuracion_Select), towns and districts (ComarcasModiForm, LocalidadesForm), the local
-- copy of the reports catalogue and its queries (ImpresionInformes, Recursos' ImpresionInformes2)
-- and the e-learning platforms (ModuloPlataformasElearning and the PlataformasElearning* forms).
-- Same conventions as schema.sql (parameter @X is p_X, long names shortened by its rule); every
-- table is created if missing and widened with the columns used here, so the file loads in any
-- order after schema.sql.

USE forcem2001;

-- Configuration values by name (IdClienteAplicacionDistribucion, InformesFuncionalidadPrueba...).
CREATE TABLE IF NOT EXISTS Configuracion (
  Nombre VARCHAR(100) NOT NULL PRIMARY KEY,
  Valor VARCHAR(1000) NULL
);

-- Towns with their province and region, and districts (comarcas) made of towns.
CREATE TABLE IF NOT EXISTS Comunidades (
  IdComunidad INT NOT NULL PRIMARY KEY,
  NombreComunidad VARCHAR(100) NOT NULL
);
ALTER TABLE Comunidades ADD COLUMN IF NOT EXISTS NombreComunidad VARCHAR(100) NULL;

CREATE TABLE IF NOT EXISTS Provincias (
  IdProvincia INT NOT NULL PRIMARY KEY,
  IdComunidad INT NULL,
  Nombre VARCHAR(100) NOT NULL
);
ALTER TABLE Provincias ADD COLUMN IF NOT EXISTS IdComunidad INT NULL;

CREATE TABLE IF NOT EXISTS Localidades (
  IdLocalidad INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdProvincia INT NULL,
  Nombre VARCHAR(200) NOT NULL
);
ALTER TABLE Localidades ADD COLUMN IF NOT EXISTS IdProvincia INT NULL;

CREATE TABLE IF NOT EXISTS Comarcas (
  IdComarca INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Codigo VARCHAR(50) NULL,
  Nombre VARCHAR(200) NOT NULL,
  IdLocalidad INT NULL                      -- its main town
);
ALTER TABLE Comarcas ADD COLUMN IF NOT EXISTS Codigo VARCHAR(50) NULL;
ALTER TABLE Comarcas ADD COLUMN IF NOT EXISTS IdLocalidad INT NULL;

CREATE TABLE IF NOT EXISTS ComarcasLocalidades (
  IdComarcaLocalidad INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdComarca INT NOT NULL,
  IdLocalidad INT NOT NULL
);

-- The local copy of the reports catalogue (Informes, as menus.sql starts it), the print origins
-- and data types each report is linked to, with the ids the catalogue service gave them.
CREATE TABLE IF NOT EXISTS Informes (
  IdInforme INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdOrigenImpresion INT NOT NULL DEFAULT 0,
  Nombre VARCHAR(200) NOT NULL,
  Descripcion VARCHAR(500) NULL,
  Publicado INT NOT NULL DEFAULT 1,
  Predeterminado INT NOT NULL DEFAULT 0,
  ImprimirPorDefecto INT NOT NULL DEFAULT 0,
  Informe LONGBLOB NULL
);
ALTER TABLE Informes ADD COLUMN IF NOT EXISTS IdAplicacion INT NULL;
ALTER TABLE Informes ADD COLUMN IF NOT EXISTS IdClienteAplicacion INT NULL;
ALTER TABLE Informes ADD COLUMN IF NOT EXISTS FechaActualizacion DATETIME NULL;
ALTER TABLE Informes ADD COLUMN IF NOT EXISTS Version INT NOT NULL DEFAULT 1;
ALTER TABLE Informes ADD COLUMN IF NOT EXISTS Personalizado INT NOT NULL DEFAULT 0;
ALTER TABLE Informes ADD COLUMN IF NOT EXISTS FormularioConfiguracion VARCHAR(500) NULL;
ALTER TABLE Informes ADD COLUMN IF NOT EXISTS PermitePaginacion INT NOT NULL DEFAULT 0;
ALTER TABLE Informes ADD COLUMN IF NOT EXISTS Comprimido INT NOT NULL DEFAULT 0;
ALTER TABLE Informes ADD COLUMN IF NOT EXISTS FuncionExterna INT NOT NULL DEFAULT 0;
ALTER TABLE Informes ADD COLUMN IF NOT EXISTS Ensamblado VARCHAR(500) NULL;
ALTER TABLE Informes ADD COLUMN IF NOT EXISTS Clase VARCHAR(500) NULL;
ALTER TABLE Informes ADD COLUMN IF NOT EXISTS Funcion VARCHAR(500) NULL;
ALTER TABLE Informes ADD COLUMN IF NOT EXISTS EjecucionPosteriorGeneracion TEXT NULL;
ALTER TABLE Informes ADD COLUMN IF NOT EXISTS GeneracionDatosEnvioCorreo TEXT NULL;
ALTER TABLE Informes ADD COLUMN IF NOT EXISTS ReferenciasFuncionExterna TEXT NULL;
ALTER TABLE Informes ADD COLUMN IF NOT EXISTS CodigoFuncionExterna LONGTEXT NULL;

CREATE TABLE IF NOT EXISTS InformesOrigenesImpresion (
  IdInformeOrigenImpresion INT NOT NULL PRIMARY KEY,
  IdInforme INT NOT NULL,
  IdOrigenImpresion INT NOT NULL
);

CREATE TABLE IF NOT EXISTS InformesOrigenesImpresionTiposDato (
  IdInformeOrigenImpresionTipoDato INT NOT NULL PRIMARY KEY,
  IdInformeOrigenImpresion INT NOT NULL,
  IdTipoDato INT NOT NULL
);

-- The queries of Word/XML reports: the SQL text (or, with EsProcedimiento 1, the name of the
-- procedure) and what fills the document: texts to replace, tables and images.
CREATE TABLE IF NOT EXISTS Consultas (
  IdConsulta INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdInforme INT NULL,
  Consulta TEXT NULL
);
ALTER TABLE Consultas ADD COLUMN IF NOT EXISTS Consulta TEXT NULL;
ALTER TABLE Consultas ADD COLUMN IF NOT EXISTS EsProcedimiento INT NOT NULL DEFAULT 0;

CREATE TABLE IF NOT EXISTS ConsultasSustituciones (
  IdConsultaSustitucion INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdConsulta INT NOT NULL,
  CampoValor VARCHAR(200) NOT NULL,
  TextoBuscado VARCHAR(500) NOT NULL
);

CREATE TABLE IF NOT EXISTS TablasWord (
  IdTablaWord INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdConsulta INT NOT NULL,
  Indice INT NOT NULL DEFAULT 1,
  RegistroInicio INT NOT NULL DEFAULT 1,
  Personalizado INT NOT NULL DEFAULT 0,
  `AñadirFilasAlFinal` INT NOT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS TablasWordPersonalizado (
  IdTablaWordPersonalizado INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdTablaWord INT NOT NULL,
  IndiceColumna INT NOT NULL,
  CampoValor VARCHAR(200) NOT NULL
);

CREATE TABLE IF NOT EXISTS ConsultasImagenes (
  IdConsultaImagen INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdConsulta INT NOT NULL,
  Nombre VARCHAR(200) NULL,
  IdTipoUbicacion INT NOT NULL DEFAULT 3,   -- 1 header, 2 footer, 3 body
  IndiceTabla INT NOT NULL DEFAULT 1,
  ColumnaTabla INT NULL,
  FilaTabla INT NULL,
  OrigenBaseDatos INT NOT NULL DEFAULT 0,   -- 1: the images are the binary columns of the query
  CampoValor VARCHAR(200) NULL,             -- else the query column holding the file path
  AgregarVerticalmente INT NOT NULL DEFAULT 0,
  Ancho DOUBLE NOT NULL DEFAULT 0,
  Alto DOUBLE NOT NULL DEFAULT 0,
  PorcentajeAlto DOUBLE NOT NULL DEFAULT 100,
  PorcentajeAncho DOUBLE NOT NULL DEFAULT 100
);

-- E-learning platforms: the instances (IdProveedorPlataforma: General.PlataformasElearning.
-- ProveedorPlataforma), the owner types (TiposPropietarios) with the procedure that reads an
-- owner, the instance and campus of a training action or course with their contents (the
-- platform's courses, each with its group), the users created on an instance and the
-- enrolments in a content.
CREATE TABLE IF NOT EXISTS PlataformasElearningInstancias (
  IdPlataformaElearningInstancia INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NOT NULL,
  IdProveedorPlataforma INT NOT NULL,
  Url VARCHAR(500) NULL,
  Usuario VARCHAR(100) NULL,
  `Contraseña` VARCHAR(100) NULL,
  Token VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS PlataformasElearningTiposPropietarios (
  IdTipoPropietario INT NOT NULL PRIMARY KEY,
  Nombre VARCHAR(100) NOT NULL,
  ProcedimientoSelect VARCHAR(128) NULL,
  ParametroId VARCHAR(128) NULL,
  ProcedimientoSelectAsignacionInstancias VARCHAR(128) NULL
);

CREATE TABLE IF NOT EXISTS PlataformasElearningInstanciasAccionesFormativas (
  IdPlataformaElearningInstanciaAccionFormativa INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdPlataformaElearningInstancia INT NOT NULL,
  IdAccionFormativa INT NOT NULL,
  IdTipoPropietario INT NOT NULL,
  IdEmpresaCampus VARCHAR(50) NULL,
  NombreCampus VARCHAR(200) NULL,
  Asistido INT NOT NULL DEFAULT 1
);

CREATE TABLE IF NOT EXISTS PlataformasElearningInstanciasAccionesFormativasContenidos (
  IdPlataformaElearningInstanciaAccionFormativaContenido INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdPlataformaElearningInstanciaAccionFormativa INT NOT NULL,
  IdExternoContenido INT NOT NULL,
  NombreContenido VARCHAR(300) NULL,
  Orden INT NOT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS PlataformasElearningInstanciasCursos (
  IdPlataformaElearningInstanciaCurso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdPlataformaElearningInstancia INT NOT NULL,
  IdCurso INT NOT NULL,
  IdTipoPropietario INT NOT NULL,
  IdEmpresaCampus VARCHAR(50) NULL,
  NombreCampus VARCHAR(200) NULL
);

CREATE TABLE IF NOT EXISTS PlataformasElearningInstanciasCursosContenidos (
  IdPlataformaElearningInstanciaCursoContenido INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdPlataformaElearningInstanciaCurso INT NOT NULL,
  IdExternoContenido INT NOT NULL,
  NombreContenido VARCHAR(300) NULL,
  Orden INT NOT NULL DEFAULT 0,
  IdExternoGrupo INT NULL,
  NombreGrupo VARCHAR(300) NULL,
  FechaCreacionGrupo DATETIME NULL
);

CREATE TABLE IF NOT EXISTS PlataformasElearningInstanciasCursosContenidosMatriculaciones (
  IdPlataformaElearningInstanciaCursoContenidoMatriculacion INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdPlataformaElearningInstanciaCursoContenido INT NOT NULL,
  IdPropietario INT NOT NULL,
  IdTipoPropietario INT NOT NULL,
  FechaMatriculacion DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  FechaBaja DATETIME NULL
);

CREATE TABLE IF NOT EXISTS PlataformasElearningInstanciasUsuarios (
  IdPlataformaElearningInstanciaUsuario INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdPlataformaElearningInstancia INT NOT NULL,
  IdPropietario INT NOT NULL,
  IdTipoPropietario INT NOT NULL,
  Usuario VARCHAR(100) NOT NULL,
  IdExternoUsuario INT NULL
);

DELIMITER //

CREATE OR REPLACE PROCEDURE up_Configuracion_Select(IN p_Nombre VARCHAR(100))
BEGIN
  SELECT Nombre, Valor FROM Configuracion WHERE Nombre = p_Nombre;
END//

-- Towns: by id, by the text typed in a finder (town, province or region) or by name.
CREATE OR REPLACE PROCEDURE up_Localidades_Select(
  IN p_IdLocalidad INT, IN p_NombreLocalidadProvinciaComunidad VARCHAR(200), IN p_Nombre VARCHAR(200))
BEGIN
  SELECT l.IdLocalidad, l.Nombre, p.Nombre AS NombreProvincia, c.NombreComunidad,
         CONCAT_WS(' - ', l.Nombre, p.Nombre, c.NombreComunidad) AS NombreLocalidadProvinciaComunidad
  FROM Localidades l
  LEFT JOIN Provincias p ON p.IdProvincia = l.IdProvincia
  LEFT JOIN Comunidades c ON c.IdComunidad = p.IdComunidad
  WHERE (p_IdLocalidad IS NULL OR l.IdLocalidad = p_IdLocalidad)
    AND (p_NombreLocalidadProvinciaComunidad IS NULL
         OR CONCAT_WS(' - ', l.Nombre, p.Nombre, c.NombreComunidad) LIKE CONCAT('%', p_NombreLocalidadProvinciaComunidad, '%'))
    AND (p_Nombre IS NULL OR l.Nombre LIKE CONCAT('%', p_Nombre, '%'))
  ORDER BY l.Nombre;
END//

CREATE OR REPLACE PROCEDURE up_Comarcas_Select(IN p_IdComarca INT)
BEGIN
  SELECT co.IdComarca, co.Codigo, co.Nombre, co.IdLocalidad, l.Nombre AS NombreLocalidad
  FROM Comarcas co
  LEFT JOIN Localidades l ON l.IdLocalidad = co.IdLocalidad
  WHERE co.IdComarca = p_IdComarca;
END//

CREATE OR REPLACE PROCEDURE up_Comarcas_Insert(
  INOUT p_IdComarca INT, IN p_Codigo VARCHAR(50), IN p_Nombre VARCHAR(200), IN p_IdLocalidad INT, IN p_IdIdentidad INT)
BEGIN
  INSERT INTO Comarcas (Codigo, Nombre, IdLocalidad) VALUES (p_Codigo, p_Nombre, NULLIF(p_IdLocalidad, 0));
  SET p_IdComarca = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_Comarcas_Update(
  INOUT p_IdComarca INT, IN p_Codigo VARCHAR(50), IN p_Nombre VARCHAR(200), IN p_IdLocalidad INT, IN p_IdIdentidad INT)
BEGIN
  UPDATE Comarcas SET Codigo = p_Codigo, Nombre = p_Nombre, IdLocalidad = NULLIF(p_IdLocalidad, 0)
  WHERE IdComarca = p_IdComarca;
END//

CREATE OR REPLACE PROCEDURE up_Comarcas_Localidades_Select(IN p_IdComarca INT)
BEGIN
  SELECT cl.IdComarcaLocalidad, cl.IdComarca, cl.IdLocalidad, l.Nombre AS NombreLocalidad,
         p.Nombre AS NombreProvincia, c.NombreComunidad
  FROM ComarcasLocalidades cl
  JOIN Localidades l ON l.IdLocalidad = cl.IdLocalidad
  LEFT JOIN Provincias p ON p.IdProvincia = l.IdProvincia
  LEFT JOIN Comunidades c ON c.IdComunidad = p.IdComunidad
  WHERE cl.IdComarca = p_IdComarca
  ORDER BY l.Nombre;
END//

CREATE OR REPLACE PROCEDURE up_Comarcas_Localidades_Insert(
  INOUT p_IdComarcaLocalidad INT, IN p_IdLocalidad INT, IN p_IdComarca INT, IN p_IdIdentidad INT)
BEGIN
  INSERT INTO ComarcasLocalidades (IdComarca, IdLocalidad) VALUES (p_IdComarca, p_IdLocalidad);
  SET p_IdComarcaLocalidad = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_Comarcas_Localidades_Delete(
  INOUT p_IdComarcaLocalidad INT, IN p_IdLocalidad INT, IN p_IdComarca INT, IN p_IdIdentidad INT)
BEGIN
  DELETE FROM ComarcasLocalidades WHERE IdComarcaLocalidad = p_IdComarcaLocalidad;
END//

-- Reports of an origin together with the installation's own (Personalizado 1), grouped under
-- the heading in Tipo. @IdsInformes is a comma list.
CREATE OR REPLACE PROCEDURE up_in_Informes_Select_ConInformesPropios(
  IN p_IdOrigenImpresion INT, IN p_IdSociedad INT, IN p_IdsInformes VARCHAR(8000), IN p_Publicado INT)
BEGIN
  SELECT i.IdInforme, i.IdOrigenImpresion, i.Nombre, i.Descripcion, i.Publicado, i.Predeterminado,
         i.ImprimirPorDefecto, i.Personalizado, i.Version, i.Comprimido, i.FuncionExterna,
         CASE WHEN i.Personalizado = 1 THEN 'Informes propios' ELSE 'Informes' END AS Tipo
  FROM Informes i
  WHERE (p_IdOrigenImpresion IS NULL OR i.IdOrigenImpresion = p_IdOrigenImpresion
         OR EXISTS (SELECT 1 FROM InformesOrigenesImpresion io
                    WHERE io.IdInforme = i.IdInforme AND io.IdOrigenImpresion = p_IdOrigenImpresion))
    AND (p_IdsInformes IS NULL OR FIND_IN_SET(i.IdInforme, REPLACE(p_IdsInformes, ' ', '')) > 0)
    AND (p_Publicado IS NULL OR i.Publicado = p_Publicado)
  ORDER BY i.Personalizado, i.Descripcion;
END//

-- A report of the catalogue, stored under the id the catalogue service gave it.
CREATE OR REPLACE PROCEDURE up_in_Informes_Insert(
  IN p_IdInforme INT, IN p_Informe LONGBLOB, IN p_Nombre VARCHAR(200), IN p_Descripcion VARCHAR(500),
  IN p_IdAplicacion INT, IN p_IdClienteAplicacion INT, IN p_FechaActualizacion DATETIME, IN p_Version INT,
  IN p_Publicado INT, IN p_Personalizado INT, IN p_FormularioConfiguracion VARCHAR(500), IN p_PermitePaginacion INT)
BEGIN
  INSERT INTO Informes (IdInforme, IdOrigenImpresion, Informe, Nombre, Descripcion, IdAplicacion, IdClienteAplicacion,
                        FechaActualizacion, Version, Publicado, Personalizado, FormularioConfiguracion, PermitePaginacion)
  VALUES (p_IdInforme, 0, p_Informe, p_Nombre, p_Descripcion, p_IdAplicacion, p_IdClienteAplicacion,
          p_FechaActualizacion, COALESCE(p_Version, 1), COALESCE(p_Publicado, 1), COALESCE(p_Personalizado, 0),
          p_FormularioConfiguracion, COALESCE(p_PermitePaginacion, 0));
END//

-- The link of a report to a print origin; a report without an origin yet takes this one.
CREATE OR REPLACE PROCEDURE up_in_Informes_OrigenesImpresion_Insert(
  IN p_IdInformeOrigenImpresion INT, IN p_IdInforme INT, IN p_IdOrigenImpresion INT)
BEGIN
  INSERT INTO InformesOrigenesImpresion (IdInformeOrigenImpresion, IdInforme, IdOrigenImpresion)
  VALUES (p_IdInformeOrigenImpresion, p_IdInforme, p_IdOrigenImpresion);
  UPDATE Informes SET IdOrigenImpresion = p_IdOrigenImpresion WHERE IdInforme = p_IdInforme AND IdOrigenImpresion = 0;
END//

-- up_in_Informes_OrigenesImpresion_TiposDato_Insert
CREATE OR REPLACE PROCEDURE up_in_Informes_OrigenesImpresion_TiposDato_Insert(
  IN p_IdInformeOrigenImpresionTipoDato INT, IN p_IdInformeOrigenImpresion INT, IN p_IdTipoDato INT)
BEGIN
  INSERT INTO InformesOrigenesImpresionTiposDato (IdInformeOrigenImpresionTipoDato, IdInformeOrigenImpresion, IdTipoDato)
  VALUES (p_IdInformeOrigenImpresionTipoDato, p_IdInformeOrigenImpresion, p_IdTipoDato);
END//

CREATE OR REPLACE PROCEDURE up_in_Informes_Update(
  IN p_IdAplicacion INT, IN p_IdInforme INT, IN p_Informe LONGBLOB, IN p_Nombre VARCHAR(200),
  IN p_Descripcion VARCHAR(500), IN p_FechaActualizacion DATETIME, IN p_Version INT, IN p_IdClienteAplicacion INT,
  IN p_Publicado INT, IN p_PermitePaginacion INT, IN p_Comprimido INT, IN p_FuncionExterna INT,
  IN p_Ensamblado VARCHAR(500), IN p_Clase VARCHAR(500), IN p_Funcion VARCHAR(500),
  IN p_EjecucionPosteriorGeneracion TEXT, IN p_GeneracionDatosEnvioCorreo TEXT, IN p_Personalizado INT,
  IN p_ReferenciasFuncionExterna TEXT, IN p_CodigoFuncionExterna LONGTEXT, IN p_FormularioConfiguracion VARCHAR(500))
BEGIN
  UPDATE Informes
  SET IdAplicacion = p_IdAplicacion, Informe = p_Informe, Nombre = p_Nombre, Descripcion = p_Descripcion,
      FechaActualizacion = p_FechaActualizacion, Version = COALESCE(p_Version, Version),
      IdClienteAplicacion = p_IdClienteAplicacion, Publicado = COALESCE(p_Publicado, Publicado),
      PermitePaginacion = COALESCE(p_PermitePaginacion, PermitePaginacion),
      Comprimido = COALESCE(p_Comprimido, Comprimido), FuncionExterna = COALESCE(p_FuncionExterna, FuncionExterna),
      Ensamblado = p_Ensamblado, Clase = p_Clase, Funcion = p_Funcion,
      EjecucionPosteriorGeneracion = p_EjecucionPosteriorGeneracion,
      GeneracionDatosEnvioCorreo = p_GeneracionDatosEnvioCorreo,
      Personalizado = COALESCE(p_Personalizado, Personalizado),
      ReferenciasFuncionExterna = p_ReferenciasFuncionExterna, CodigoFuncionExterna = p_CodigoFuncionExterna,
      FormularioConfiguracion = p_FormularioConfiguracion
  WHERE IdInforme = p_IdInforme;
END//

-- The external function and scripts of a report, copied from another one.
CREATE OR REPLACE PROCEDURE up_in_Informes_Update_Scripts(
  IN p_IdInforme INT, IN p_FuncionExterna INT, IN p_Ensamblado VARCHAR(500), IN p_Clase VARCHAR(500),
  IN p_Funcion VARCHAR(500), IN p_EjecucionPosteriorGeneracion TEXT, IN p_GeneracionDatosEnvioCorreo TEXT,
  IN p_ReferenciasFuncionExterna TEXT, IN p_CodigoFuncionExterna LONGTEXT)
BEGIN
  UPDATE Informes
  SET FuncionExterna = COALESCE(p_FuncionExterna, 0), Ensamblado = p_Ensamblado, Clase = p_Clase, Funcion = p_Funcion,
      EjecucionPosteriorGeneracion = p_EjecucionPosteriorGeneracion,
      GeneracionDatosEnvioCorreo = p_GeneracionDatosEnvioCorreo,
      ReferenciasFuncionExterna = p_ReferenciasFuncionExterna, CodigoFuncionExterna = p_CodigoFuncionExterna
  WHERE IdInforme = p_IdInforme;
END//

CREATE OR REPLACE PROCEDURE up_in_Informes_Delete(IN p_IdInforme INT)
BEGIN
  DELETE FROM InformesOrigenesImpresionTiposDato
  WHERE IdInformeOrigenImpresion IN (SELECT IdInformeOrigenImpresion FROM InformesOrigenesImpresion WHERE IdInforme = p_IdInforme);
  DELETE FROM InformesOrigenesImpresion WHERE IdInforme = p_IdInforme;
  DELETE FROM Informes WHERE IdInforme = p_IdInforme;
END//

-- Runs a report's query and returns, in this order, its rows (Consulta), the texts to replace
-- (Sustituciones), the Word tables (TablasWord) and the images (Imagenes). @CadenaWhere is the
-- filter the caller built: a WHERE condition for a query, or "Parametro = valor, ..." for a
-- procedure, whose values are passed in that order. Each ? in it stands for the next value of
-- @Valores (a JSON array of the records' values), which the query reads as a value, never as SQL.
CREATE OR REPLACE PROCEDURE up_in_Consultas_EjecucionConsulta(IN p_IdConsulta INT, IN p_CadenaWhere TEXT, IN p_Valores TEXT)
BEGIN
  DECLARE v_Consulta TEXT;
  DECLARE v_EsProcedimiento INT;
  DECLARE v_Indice INT DEFAULT 0;
  SELECT Consulta, EsProcedimiento INTO v_Consulta, v_EsProcedimiento FROM Consultas WHERE IdConsulta = p_IdConsulta;
  SET @ValoresConsulta = p_Valores;
  WHILE LOCATE('?', p_CadenaWhere) > 0 DO
    SET p_CadenaWhere = INSERT(p_CadenaWhere, LOCATE('?', p_CadenaWhere), 1, CONCAT('JSON_VALUE(@ValoresConsulta, ''$[', v_Indice, ']'')'));
    SET v_Indice = v_Indice + 1;
  END WHILE;
  IF v_EsProcedimiento = 1 THEN
    SET @sqlConsulta = CONCAT('CALL ', v_Consulta, '(',
                              COALESCE(REGEXP_REPLACE(p_CadenaWhere, '@?[A-Za-z0-9_]+[[:space:]]*=[[:space:]]*', ''), ''), ')');
  ELSEIF p_CadenaWhere IS NOT NULL AND p_CadenaWhere <> '' THEN
    SET @sqlConsulta = CONCAT(v_Consulta, ' WHERE ', p_CadenaWhere);
  ELSE
    SET @sqlConsulta = v_Consulta;
  END IF;
  PREPARE stConsulta FROM @sqlConsulta;
  EXECUTE stConsulta;
  DEALLOCATE PREPARE stConsulta;
  SELECT CampoValor, TextoBuscado FROM ConsultasSustituciones WHERE IdConsulta = p_IdConsulta ORDER BY IdConsultaSustitucion;
  SELECT IdTablaWord, Indice, RegistroInicio, Personalizado, `AñadirFilasAlFinal`
  FROM TablasWord WHERE IdConsulta = p_IdConsulta ORDER BY IdTablaWord;
  SELECT Nombre, IdTipoUbicacion, IndiceTabla, ColumnaTabla, FilaTabla, OrigenBaseDatos, CampoValor,
         AgregarVerticalmente, Ancho, Alto, PorcentajeAlto, PorcentajeAncho
  FROM ConsultasImagenes WHERE IdConsulta = p_IdConsulta ORDER BY IdConsultaImagen;
END//

CREATE OR REPLACE PROCEDURE up_in_TablasWordPersonalizado_Select(IN p_IdTablaWord INT)
BEGIN
  SELECT IndiceColumna, CampoValor FROM TablasWordPersonalizado WHERE IdTablaWord = p_IdTablaWord ORDER BY IndiceColumna;
END//

-- Instances: all, by id (PoolInstancias) or by name (the finder list).
CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstancias_Select(
  IN p_IdPlataformaElearningInstancia INT, IN p_Nombre VARCHAR(200))
BEGIN
  SELECT IdPlataformaElearningInstancia, Nombre, CONCAT_WS(' - ', Nombre, Url) AS NombreLargo,
         IdProveedorPlataforma, Url, Usuario, `Contraseña`, Token
  FROM PlataformasElearningInstancias
  WHERE (p_IdPlataformaElearningInstancia IS NULL OR IdPlataformaElearningInstancia = p_IdPlataformaElearningInstancia)
    AND (p_Nombre IS NULL OR Nombre LIKE CONCAT('%', p_Nombre, '%'))
  ORDER BY Nombre;
END//

CREATE OR REPLACE PROCEDURE up_pe_TiposPropietarios_Select(IN p_IdTipoPropietario INT)
BEGIN
  SELECT IdTipoPropietario, Nombre, ProcedimientoSelect, ParametroId, ProcedimientoSelectAsignacionInstancias
  FROM PlataformasElearningTiposPropietarios
  WHERE p_IdTipoPropietario IS NULL OR IdTipoPropietario = p_IdTipoPropietario
  ORDER BY IdTipoPropietario;
END//

-- The instance and campus of a training action: one by its id, or those of an action.
CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstancias_AccionesFormativas_Select(
  IN p_IdPlataformaElearningInstanciaAccionFormativa INT, IN p_IdAccionFormativa INT, IN p_IdTipoPropietario INT)
BEGIN
  SELECT a.IdPlataformaElearningInstanciaAccionFormativa, a.IdPlataformaElearningInstancia, a.IdAccionFormativa,
         a.IdTipoPropietario, a.IdEmpresaCampus, a.NombreCampus, a.Asistido, i.Nombre AS PlataformaElearningInstancia,
         CONCAT_WS(' - ', i.Nombre, a.NombreCampus) AS NombreInstanciaCampus
  FROM PlataformasElearningInstanciasAccionesFormativas a
  JOIN PlataformasElearningInstancias i ON i.IdPlataformaElearningInstancia = a.IdPlataformaElearningInstancia
  WHERE (p_IdPlataformaElearningInstanciaAccionFormativa IS NOT NULL OR p_IdAccionFormativa IS NOT NULL)
    AND (p_IdPlataformaElearningInstanciaAccionFormativa IS NULL
         OR a.IdPlataformaElearningInstanciaAccionFormativa = p_IdPlataformaElearningInstanciaAccionFormativa)
    AND (p_IdAccionFormativa IS NULL OR a.IdAccionFormativa = p_IdAccionFormativa)
    AND (p_IdTipoPropietario IS NULL OR a.IdTipoPropietario = p_IdTipoPropietario)
  ORDER BY i.Nombre, a.NombreCampus;
END//

CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstancias_AccionesFormativas_Insert(
  INOUT p_IdPlataformaElearningInstanciaAccionFormativa INT, IN p_IdEmpresaCampus VARCHAR(50), IN p_Asistido INT,
  IN p_IdPlataformaElearningInstancia INT, IN p_IdAccionFormativa INT, IN p_IdTipoPropietario INT,
  IN p_NombreCampus VARCHAR(200), IN p_IdIdentidad INT)
BEGIN
  INSERT INTO PlataformasElearningInstanciasAccionesFormativas
    (IdPlataformaElearningInstancia, IdAccionFormativa, IdTipoPropietario, IdEmpresaCampus, NombreCampus, Asistido)
  VALUES (p_IdPlataformaElearningInstancia, p_IdAccionFormativa, p_IdTipoPropietario, p_IdEmpresaCampus,
          p_NombreCampus, COALESCE(p_Asistido, 1));
  SET p_IdPlataformaElearningInstanciaAccionFormativa = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstancias_AccionesFormativas_Update(
  INOUT p_IdPlataformaElearningInstanciaAccionFormativa INT, IN p_IdEmpresaCampus VARCHAR(50), IN p_Asistido INT,
  IN p_IdPlataformaElearningInstancia INT, IN p_IdAccionFormativa INT, IN p_IdTipoPropietario INT,
  IN p_NombreCampus VARCHAR(200), IN p_IdIdentidad INT)
BEGIN
  UPDATE PlataformasElearningInstanciasAccionesFormativas
  SET IdPlataformaElearningInstancia = p_IdPlataformaElearningInstancia, IdEmpresaCampus = p_IdEmpresaCampus,
      NombreCampus = p_NombreCampus, Asistido = COALESCE(p_Asistido, Asistido)
  WHERE IdPlataformaElearningInstanciaAccionFormativa = p_IdPlataformaElearningInstanciaAccionFormativa;
END//

-- up_pe_PlataformasElearningInstanciasAccionesFormativasContenidos_Select
CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstanciasAccionesFormativasC_ea741c40(
  IN p_IdPlataformaElearningInstanciaAccionFormativa INT)
BEGIN
  SELECT IdPlataformaElearningInstanciaAccionFormativaContenido, IdPlataformaElearningInstanciaAccionFormativa,
         IdExternoContenido, NombreContenido, Orden
  FROM PlataformasElearningInstanciasAccionesFormativasContenidos
  WHERE IdPlataformaElearningInstanciaAccionFormativa = p_IdPlataformaElearningInstanciaAccionFormativa
  ORDER BY Orden;
END//

-- up_pe_PlataformasElearningInstanciasAccionesFormativasContenidos_Insert
CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstanciasAccionesFormativasC_80e39e14(
  INOUT p_IdPlataformaElearningInstanciaAccionFormativaContenido INT, IN p_IdExternoContenido INT,
  IN p_NombreContenido VARCHAR(300), IN p_Orden INT, IN p_IdPlataformaElearningInstanciaAccionFormativa INT,
  IN p_IdIdentidad INT)
BEGIN
  INSERT INTO PlataformasElearningInstanciasAccionesFormativasContenidos
    (IdPlataformaElearningInstanciaAccionFormativa, IdExternoContenido, NombreContenido, Orden)
  VALUES (p_IdPlataformaElearningInstanciaAccionFormativa, p_IdExternoContenido, p_NombreContenido, COALESCE(p_Orden, 0));
  SET p_IdPlataformaElearningInstanciaAccionFormativaContenido = LAST_INSERT_ID();
END//

-- up_pe_PlataformasElearningInstanciasAccionesFormativasContenidos_Update
CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstanciasAccionesFormativasC_149ca3f6(
  INOUT p_IdPlataformaElearningInstanciaAccionFormativaContenido INT, IN p_IdExternoContenido INT,
  IN p_NombreContenido VARCHAR(300), IN p_Orden INT, IN p_IdPlataformaElearningInstanciaAccionFormativa INT,
  IN p_IdIdentidad INT)
BEGIN
  UPDATE PlataformasElearningInstanciasAccionesFormativasContenidos
  SET IdPlataformaElearningInstanciaAccionFormativa = p_IdPlataformaElearningInstanciaAccionFormativa,
      IdExternoContenido = p_IdExternoContenido, NombreContenido = p_NombreContenido, Orden = COALESCE(p_Orden, Orden)
  WHERE IdPlataformaElearningInstanciaAccionFormativaContenido = p_IdPlataformaElearningInstanciaAccionFormativaContenido;
END//

-- up_pe_PlataformasElearningInstanciasAccionesFormativasContenidos_Delete
CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstanciasAccionesFormativasC_5e3408fd(
  INOUT p_IdPlataformaElearningInstanciaAccionFormativaContenido INT, IN p_IdIdentidad INT)
BEGIN
  DELETE FROM PlataformasElearningInstanciasAccionesFormativasContenidos
  WHERE IdPlataformaElearningInstanciaAccionFormativaContenido = p_IdPlataformaElearningInstanciaAccionFormativaContenido;
END//

CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstancias_Cursos_Select(IN p_IdPlataformaElearningInstanciaCurso INT)
BEGIN
  SELECT IdPlataformaElearningInstanciaCurso, IdPlataformaElearningInstancia, IdCurso, IdTipoPropietario,
         IdEmpresaCampus, NombreCampus
  FROM PlataformasElearningInstanciasCursos
  WHERE IdPlataformaElearningInstanciaCurso = p_IdPlataformaElearningInstanciaCurso;
END//

CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstancias_Cursos_Insert(
  INOUT p_IdPlataformaElearningInstanciaCurso INT, IN p_IdEmpresaCampus VARCHAR(50),
  IN p_IdPlataformaElearningInstancia INT, IN p_IdCurso INT, IN p_IdTipoPropietario INT,
  IN p_NombreCampus VARCHAR(200), IN p_IdIdentidad INT)
BEGIN
  INSERT INTO PlataformasElearningInstanciasCursos
    (IdPlataformaElearningInstancia, IdCurso, IdTipoPropietario, IdEmpresaCampus, NombreCampus)
  VALUES (p_IdPlataformaElearningInstancia, p_IdCurso, p_IdTipoPropietario, p_IdEmpresaCampus, p_NombreCampus);
  SET p_IdPlataformaElearningInstanciaCurso = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstancias_Cursos_Update(
  INOUT p_IdPlataformaElearningInstanciaCurso INT, IN p_IdEmpresaCampus VARCHAR(50),
  IN p_IdPlataformaElearningInstancia INT, IN p_IdCurso INT, IN p_IdTipoPropietario INT,
  IN p_NombreCampus VARCHAR(200), IN p_IdIdentidad INT)
BEGIN
  UPDATE PlataformasElearningInstanciasCursos
  SET IdPlataformaElearningInstancia = p_IdPlataformaElearningInstancia, IdEmpresaCampus = p_IdEmpresaCampus,
      NombreCampus = p_NombreCampus
  WHERE IdPlataformaElearningInstanciaCurso = p_IdPlataformaElearningInstanciaCurso;
END//

-- The courses of a comma list that have no instance yet for that owner type.
CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstancias_CursosSinInstancia_Select(
  IN p_CadenaIdsCursos VARCHAR(8000), IN p_IdTipoPropietario INT)
BEGIN
  WITH RECURSIVE Ids (IdCurso, Resto) AS (
    SELECT CAST(NULL AS CHAR(20)), CONCAT(REPLACE(COALESCE(p_CadenaIdsCursos, ''), ' ', ''), ',')
    UNION ALL
    SELECT SUBSTRING_INDEX(Resto, ',', 1), SUBSTRING(Resto, LOCATE(',', Resto) + 1)
    FROM Ids WHERE Resto <> ''
  )
  SELECT DISTINCT CAST(Ids.IdCurso AS SIGNED) AS IdCurso
  FROM Ids
  WHERE Ids.IdCurso IS NOT NULL AND Ids.IdCurso <> ''
    AND NOT EXISTS (SELECT 1 FROM PlataformasElearningInstanciasCursos c
                    WHERE c.IdCurso = CAST(Ids.IdCurso AS SIGNED) AND c.IdTipoPropietario = p_IdTipoPropietario);
END//

-- up_pe_PlataformasElearningInstancias_CursosYContenidos_CopiarDeAccionFormativa: gives a course
-- the instance and campus of its action and a copy of the action's contents.
CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstancias_CursosYContenidos__e8d3185f(
  OUT p_IdPlataformaElearningInstanciaCurso INT, IN p_IdPlataformaElearningInstanciaAccionFormativa INT,
  IN p_IdCurso INT, IN p_IdTipoPropietario INT, IN p_IdIdentidad INT)
BEGIN
  INSERT INTO PlataformasElearningInstanciasCursos
    (IdPlataformaElearningInstancia, IdCurso, IdTipoPropietario, IdEmpresaCampus, NombreCampus)
  SELECT IdPlataformaElearningInstancia, p_IdCurso, p_IdTipoPropietario, IdEmpresaCampus, NombreCampus
  FROM PlataformasElearningInstanciasAccionesFormativas
  WHERE IdPlataformaElearningInstanciaAccionFormativa = p_IdPlataformaElearningInstanciaAccionFormativa;
  IF ROW_COUNT() > 0 THEN
    SET p_IdPlataformaElearningInstanciaCurso = LAST_INSERT_ID();
    INSERT INTO PlataformasElearningInstanciasCursosContenidos
      (IdPlataformaElearningInstanciaCurso, IdExternoContenido, NombreContenido, Orden)
    SELECT p_IdPlataformaElearningInstanciaCurso, IdExternoContenido, NombreContenido, Orden
    FROM PlataformasElearningInstanciasAccionesFormativasContenidos
    WHERE IdPlataformaElearningInstanciaAccionFormativa = p_IdPlataformaElearningInstanciaAccionFormativa
    ORDER BY Orden;
  ELSE
    SET p_IdPlataformaElearningInstanciaCurso = 0;
  END IF;
END//

-- The contents of a course, one content, or a comma list of them, with the course's instance.
CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstanciasCursosContenidos_Select(
  IN p_IdPlataformaElearningInstanciaCurso INT, IN p_IdPlataformaElearningInstanciaCursoContenido INT,
  IN p_CadenaIdsPlataformaElearningInstanciaCursoContenido VARCHAR(8000))
BEGIN
  SELECT cc.IdPlataformaElearningInstanciaCursoContenido, cc.IdPlataformaElearningInstanciaCurso,
         c.IdPlataformaElearningInstancia, cc.IdExternoContenido, cc.NombreContenido, cc.Orden,
         cc.IdExternoGrupo, cc.NombreGrupo, cc.FechaCreacionGrupo
  FROM PlataformasElearningInstanciasCursosContenidos cc
  JOIN PlataformasElearningInstanciasCursos c ON c.IdPlataformaElearningInstanciaCurso = cc.IdPlataformaElearningInstanciaCurso
  WHERE (p_IdPlataformaElearningInstanciaCurso IS NOT NULL OR p_IdPlataformaElearningInstanciaCursoContenido IS NOT NULL
         OR p_CadenaIdsPlataformaElearningInstanciaCursoContenido IS NOT NULL)
    AND (p_IdPlataformaElearningInstanciaCurso IS NULL
         OR cc.IdPlataformaElearningInstanciaCurso = p_IdPlataformaElearningInstanciaCurso)
    AND (p_IdPlataformaElearningInstanciaCursoContenido IS NULL
         OR cc.IdPlataformaElearningInstanciaCursoContenido = p_IdPlataformaElearningInstanciaCursoContenido)
    AND (p_CadenaIdsPlataformaElearningInstanciaCursoContenido IS NULL
         OR FIND_IN_SET(cc.IdPlataformaElearningInstanciaCursoContenido,
                        REPLACE(p_CadenaIdsPlataformaElearningInstanciaCursoContenido, ' ', '')) > 0)
  ORDER BY cc.IdPlataformaElearningInstanciaCurso, cc.Orden;
END//

-- up_pe_PlataformasElearningInstanciasCursosContenidos_InsertyUpdate: a new content (no id)
-- is inserted, an existing one updated.
CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstanciasCursosContenidos_In_ef649966(
  IN p_IdPlataformaElearningInstanciaCursoContenido INT, IN p_IdPlataformaElearningInstanciaCurso INT,
  IN p_IdExternoContenido INT, IN p_NombreContenido VARCHAR(300), IN p_Orden INT, IN p_IdIdentidad INT)
BEGIN
  IF COALESCE(p_IdPlataformaElearningInstanciaCursoContenido, 0) = 0 THEN
    INSERT INTO PlataformasElearningInstanciasCursosContenidos
      (IdPlataformaElearningInstanciaCurso, IdExternoContenido, NombreContenido, Orden)
    VALUES (p_IdPlataformaElearningInstanciaCurso, p_IdExternoContenido, p_NombreContenido, COALESCE(p_Orden, 0));
  ELSE
    UPDATE PlataformasElearningInstanciasCursosContenidos
    SET IdPlataformaElearningInstanciaCurso = p_IdPlataformaElearningInstanciaCurso,
        IdExternoContenido = p_IdExternoContenido, NombreContenido = p_NombreContenido, Orden = COALESCE(p_Orden, Orden)
    WHERE IdPlataformaElearningInstanciaCursoContenido = p_IdPlataformaElearningInstanciaCursoContenido;
  END IF;
END//

CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstanciasCursosContenidos_Delete(
  IN p_IdPlataformaElearningInstanciaCursoContenido INT)
BEGIN
  DELETE FROM PlataformasElearningInstanciasCursosContenidos
  WHERE IdPlataformaElearningInstanciaCursoContenido = p_IdPlataformaElearningInstanciaCursoContenido;
END//

-- up_pe_PlataformasElearningInstanciasCursosContenidos_Update_DatosGrupo
CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstanciasCursosContenidos_Up_ab19147c(
  IN p_IdPlataformaElearningInstanciaCursoContenido INT, IN p_IdExternoGrupo INT, IN p_NombreGrupo VARCHAR(300),
  IN p_FechaCreacionGrupo DATETIME, IN p_IdIdentidad INT)
BEGIN
  UPDATE PlataformasElearningInstanciasCursosContenidos
  SET IdExternoGrupo = p_IdExternoGrupo, NombreGrupo = p_NombreGrupo, FechaCreacionGrupo = p_FechaCreacionGrupo
  WHERE IdPlataformaElearningInstanciaCursoContenido = p_IdPlataformaElearningInstanciaCursoContenido;
END//

-- up_pe_PlataformasElearningInstanciasCursosContenidosMatriculaciones_Select: the enrolments in
-- a content; @Baja 0 only the active ones, 1 only the withdrawn ones.
CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstanciasCursosContenidosMat_46006582(
  IN p_IdPlataformaElearningInstanciaCursoContenido INT, IN p_IdPropietario INT, IN p_IdTipoPropietario INT,
  IN p_Baja INT)
BEGIN
  SELECT IdPlataformaElearningInstanciaCursoContenidoMatriculacion, IdPlataformaElearningInstanciaCursoContenido,
         IdPropietario, IdTipoPropietario, FechaMatriculacion, FechaBaja
  FROM PlataformasElearningInstanciasCursosContenidosMatriculaciones
  WHERE IdPlataformaElearningInstanciaCursoContenido = p_IdPlataformaElearningInstanciaCursoContenido
    AND (p_IdPropietario IS NULL OR IdPropietario = p_IdPropietario)
    AND (p_IdTipoPropietario IS NULL OR IdTipoPropietario = p_IdTipoPropietario)
    AND (p_Baja IS NULL OR (p_Baja = 1) = (FechaBaja IS NOT NULL))
  ORDER BY FechaMatriculacion;
END//

-- up_pe_PlataformasElearningInstanciasCursosContenidosMatriculaciones_InsertYUpdate: enrols the
-- owner again if it had been withdrawn, else records a new enrolment.
CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstanciasCursosContenidosMat_9e082d8f(
  OUT p_IdPlataformaElearningInstanciaCursoContenidoMatriculacion INT,
  IN p_IdPlataformaElearningInstanciaCursoContenido INT, IN p_IdPropietario INT, IN p_IdTipoPropietario INT,
  IN p_IdIdentidad INT)
BEGIN
  SET p_IdPlataformaElearningInstanciaCursoContenidoMatriculacion = (
    SELECT MAX(IdPlataformaElearningInstanciaCursoContenidoMatriculacion)
    FROM PlataformasElearningInstanciasCursosContenidosMatriculaciones
    WHERE IdPlataformaElearningInstanciaCursoContenido = p_IdPlataformaElearningInstanciaCursoContenido
      AND IdPropietario = p_IdPropietario AND IdTipoPropietario = p_IdTipoPropietario);
  IF p_IdPlataformaElearningInstanciaCursoContenidoMatriculacion IS NULL THEN
    INSERT INTO PlataformasElearningInstanciasCursosContenidosMatriculaciones
      (IdPlataformaElearningInstanciaCursoContenido, IdPropietario, IdTipoPropietario, FechaMatriculacion)
    VALUES (p_IdPlataformaElearningInstanciaCursoContenido, p_IdPropietario, p_IdTipoPropietario, NOW());
    SET p_IdPlataformaElearningInstanciaCursoContenidoMatriculacion = LAST_INSERT_ID();
  ELSE
    UPDATE PlataformasElearningInstanciasCursosContenidosMatriculaciones
    SET FechaMatriculacion = NOW(), FechaBaja = NULL
    WHERE IdPlataformaElearningInstanciaCursoContenidoMatriculacion = p_IdPlataformaElearningInstanciaCursoContenidoMatriculacion;
  END IF;
END//

-- up_pe_PlataformasElearningInstanciasCursosContenidosMatriculaciones_Update_FechaBaja
CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstanciasCursosContenidosMat_aaeece36(
  IN p_IdPlataformaElearningInstanciaCursoContenido INT, IN p_IdPropietario INT, IN p_IdTipoPropietario INT,
  IN p_IdIdentidad INT)
BEGIN
  UPDATE PlataformasElearningInstanciasCursosContenidosMatriculaciones
  SET FechaBaja = NOW()
  WHERE IdPlataformaElearningInstanciaCursoContenido = p_IdPlataformaElearningInstanciaCursoContenido
    AND IdPropietario = p_IdPropietario AND IdTipoPropietario = p_IdTipoPropietario AND FechaBaja IS NULL;
END//

-- The users of an owner, or one by its id; the password is not kept here (Contraseña is empty).
CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstancias_Usuarios_Select(
  IN p_IdPropietario INT, IN p_IdPlataformaElearningInstanciaUsuario INT)
BEGIN
  SELECT u.IdPlataformaElearningInstanciaUsuario, u.IdPlataformaElearningInstancia, u.IdPropietario,
         u.IdTipoPropietario, u.Usuario, CAST(NULL AS CHAR(100)) AS `Contraseña`, u.IdExternoUsuario,
         i.Nombre AS PlataformaElearningInstancia
  FROM PlataformasElearningInstanciasUsuarios u
  JOIN PlataformasElearningInstancias i ON i.IdPlataformaElearningInstancia = u.IdPlataformaElearningInstancia
  WHERE (p_IdPropietario IS NOT NULL OR p_IdPlataformaElearningInstanciaUsuario IS NOT NULL)
    AND (p_IdPropietario IS NULL OR u.IdPropietario = p_IdPropietario)
    AND (p_IdPlataformaElearningInstanciaUsuario IS NULL
         OR u.IdPlataformaElearningInstanciaUsuario = p_IdPlataformaElearningInstanciaUsuario);
END//

CREATE OR REPLACE PROCEDURE up_pe_PlataformasElearningInstancias_Usuarios_Insert(
  IN p_IdPlataformaElearningInstancia INT, IN p_IdPropietario INT, IN p_IdTipoPropietario INT,
  IN p_Usuario VARCHAR(100), IN p_IdExternoUsuario INT, IN p_IdIdentidad INT)
BEGIN
  INSERT INTO PlataformasElearningInstanciasUsuarios
    (IdPlataformaElearningInstancia, IdPropietario, IdTipoPropietario, Usuario, IdExternoUsuario)
  VALUES (p_IdPlataformaElearningInstancia, p_IdPropietario, p_IdTipoPropietario, p_Usuario, p_IdExternoUsuario);
END//

DELIMITER ;

-- The owner types the code maps to General.PlataformasElearning.TiposPropietarios. The procedure
-- that reads an owner of each type (ProcedimientoSelect, ParametroId,
-- ProcedimientoSelectAsignacionInstancias) belongs to the installation that holds those owners.
INSERT IGNORE INTO PlataformasElearningTiposPropietarios (IdTipoPropietario, Nombre) VALUES
  (1, 'Alumnos Telrivel'), (2, 'Alumnos DrabeTo'), (3, 'Docentes Telrivel'), (4, 'Docentes DrabeTo'),
  (5, 'Alumnos curso Telrivel'), (6, 'Alumnos curso DrabeTo'), (7, 'Alumnos curso Sydeza'),
  (8, 'Docentes curso Telrivel'), (9, 'Docentes curso DrabeTo'), (10, 'Docentes curso Sydeza');

-- The installation's client at the reports catalogue (ImpresionInformes.Inicializar stops
-- without it).
INSERT IGNORE INTO Configuracion (Nombre, Valor) VALUES ('IdClienteAplicacionDistribucion', '1');
