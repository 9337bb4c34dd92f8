-- The procedures that the framework (007_Recursos) calls and no other db file holds: summaries
-- (Agrupados) and user exports, generated reports, saved filter presets and grid appearances,
-- document and record locks, audits, specific fields, markers (Criterios, Punteos), notes
-- (Observaciones), e-mail templates and the mails sent, send generators, the report module's
-- settings (in_), contacts, the file matrix, and HerramientasServidor's task queue.
-- Same conventions as schema.sql (parameter @X is p_X, flags INT 0/1); loaded after it. Every
-- table is created only when missing and given the columns used here, so the file loads in any
-- order. SQL text that the code hands in (..._SQL, in_Informes_...) runs as it comes, with the
-- other parameters set as user variables of the same name (@IdRegistroAfectado, ...).

-- Summaries of a grid (AgrupadosModiForm, AgrupadosNuevoModiForm): their fields and values are
-- kept in table order, which the IndiceColumna values point into.
CREATE TABLE IF NOT EXISTS Agrupados (
  IdAgrupado INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NULL,
  Formulario VARCHAR(200) NULL
);
ALTER TABLE Agrupados ADD COLUMN IF NOT EXISTS Nombre VARCHAR(200) NULL;
ALTER TABLE Agrupados ADD COLUMN IF NOT EXISTS Formulario VARCHAR(200) NULL;

CREATE TABLE IF NOT EXISTS AgrupadosCampos (
  IdAgrupadoCampo INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdAgrupado INT NOT NULL,
  Campo VARCHAR(200) NULL,
  CampoNombre VARCHAR(200) NULL,
  Fecha VARCHAR(50) NULL
);
ALTER TABLE AgrupadosCampos ADD COLUMN IF NOT EXISTS Campo VARCHAR(200) NULL;
ALTER TABLE AgrupadosCampos ADD COLUMN IF NOT EXISTS CampoNombre VARCHAR(200) NULL;
ALTER TABLE AgrupadosCampos ADD COLUMN IF NOT EXISTS Fecha VARCHAR(50) NULL;

CREATE TABLE IF NOT EXISTS AgrupadosValores (
  IdAgrupadoValor INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdAgrupado INT NOT NULL,
  Funcion VARCHAR(100) NULL,
  CampoValor VARCHAR(200) NULL,
  CampoValor2 VARCHAR(200) NULL,
  CampoValorNombre VARCHAR(200) NULL,
  Porcentaje INT NULL,
  Decimales INT NULL,
  IndiceColumna INT NULL,
  IndiceColumna2 INT NULL,
  Formula TEXT NULL,
  Total DOUBLE NULL
);
ALTER TABLE AgrupadosValores ADD COLUMN IF NOT EXISTS Funcion VARCHAR(100) NULL;
ALTER TABLE AgrupadosValores ADD COLUMN IF NOT EXISTS CampoValor VARCHAR(200) NULL;
ALTER TABLE AgrupadosValores ADD COLUMN IF NOT EXISTS CampoValor2 VARCHAR(200) NULL;
ALTER TABLE AgrupadosValores ADD COLUMN IF NOT EXISTS CampoValorNombre VARCHAR(200) NULL;
ALTER TABLE AgrupadosValores ADD COLUMN IF NOT EXISTS Porcentaje INT NULL;
ALTER TABLE AgrupadosValores ADD COLUMN IF NOT EXISTS Decimales INT NULL;
ALTER TABLE AgrupadosValores ADD COLUMN IF NOT EXISTS IndiceColumna INT NULL;
ALTER TABLE AgrupadosValores ADD COLUMN IF NOT EXISTS IndiceColumna2 INT NULL;
ALTER TABLE AgrupadosValores ADD COLUMN IF NOT EXISTS Formula TEXT NULL;
ALTER TABLE AgrupadosValores ADD COLUMN IF NOT EXISTS Total DOUBLE NULL;

-- User exports (ExportacionesUsuarioModiForm), built like the summaries.
CREATE TABLE IF NOT EXISTS ExportacionesUsuario (
  IdExportacionUsuario INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NULL,
  Formulario VARCHAR(200) NULL,
  IdIdentidad INT NULL
);
ALTER TABLE ExportacionesUsuario ADD COLUMN IF NOT EXISTS Nombre VARCHAR(200) NULL;
ALTER TABLE ExportacionesUsuario ADD COLUMN IF NOT EXISTS Formulario VARCHAR(200) NULL;
ALTER TABLE ExportacionesUsuario ADD COLUMN IF NOT EXISTS IdIdentidad INT NULL;

CREATE TABLE IF NOT EXISTS ExportacionesUsuarioCampos (
  IdExportacionUsuarioCampo INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdExportacionUsuario INT NOT NULL,
  Campo VARCHAR(200) NULL,
  CampoNombre VARCHAR(200) NULL,
  Fecha VARCHAR(50) NULL,
  NombrePropio VARCHAR(200) NULL,
  IdIdentidad INT NULL
);
ALTER TABLE ExportacionesUsuarioCampos ADD COLUMN IF NOT EXISTS Campo VARCHAR(200) NULL;
ALTER TABLE ExportacionesUsuarioCampos ADD COLUMN IF NOT EXISTS CampoNombre VARCHAR(200) NULL;
ALTER TABLE ExportacionesUsuarioCampos ADD COLUMN IF NOT EXISTS Fecha VARCHAR(50) NULL;
ALTER TABLE ExportacionesUsuarioCampos ADD COLUMN IF NOT EXISTS NombrePropio VARCHAR(200) NULL;
ALTER TABLE ExportacionesUsuarioCampos ADD COLUMN IF NOT EXISTS IdIdentidad INT NULL;

CREATE TABLE IF NOT EXISTS ExportacionesUsuarioValores (
  IdExportacionUsuarioValor INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdExportacionUsuario INT NOT NULL,
  Funcion VARCHAR(100) NULL,
  CampoValor VARCHAR(200) NULL,
  CampoValor2 VARCHAR(200) NULL,
  CampoValorNombre VARCHAR(200) NULL,
  Porcentaje INT NULL,
  Decimales INT NULL,
  IndiceColumna INT NULL,
  IndiceColumna2 INT NULL,
  Formula TEXT NULL,
  Total DOUBLE NULL,
  NombrePropio VARCHAR(200) NULL,
  IdIdentidad INT NULL
);
ALTER TABLE ExportacionesUsuarioValores ADD COLUMN IF NOT EXISTS Funcion VARCHAR(100) NULL;
ALTER TABLE ExportacionesUsuarioValores ADD COLUMN IF NOT EXISTS CampoValor VARCHAR(200) NULL;
ALTER TABLE ExportacionesUsuarioValores ADD COLUMN IF NOT EXISTS CampoValor2 VARCHAR(200) NULL;
ALTER TABLE ExportacionesUsuarioValores ADD COLUMN IF NOT EXISTS CampoValorNombre VARCHAR(200) NULL;
ALTER TABLE ExportacionesUsuarioValores ADD COLUMN IF NOT EXISTS Porcentaje INT NULL;
ALTER TABLE ExportacionesUsuarioValores ADD COLUMN IF NOT EXISTS Decimales INT NULL;
ALTER TABLE ExportacionesUsuarioValores ADD COLUMN IF NOT EXISTS IndiceColumna INT NULL;
ALTER TABLE ExportacionesUsuarioValores ADD COLUMN IF NOT EXISTS IndiceColumna2 INT NULL;
ALTER TABLE ExportacionesUsuarioValores ADD COLUMN IF NOT EXISTS Formula TEXT NULL;
ALTER TABLE ExportacionesUsuarioValores ADD COLUMN IF NOT EXISTS Total DOUBLE NULL;
ALTER TABLE ExportacionesUsuarioValores ADD COLUMN IF NOT EXISTS NombrePropio VARCHAR(200) NULL;
ALTER TABLE ExportacionesUsuarioValores ADD COLUMN IF NOT EXISTS IdIdentidad INT NULL;

-- Reports designed on a grid or a summary (InformesGenerados*, GenerarInformePersonalizado).
CREATE TABLE IF NOT EXISTS InformesGenerados (
  IdInformeGenerado INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NULL,
  Formulario VARCHAR(200) NULL,
  IdTipoInforme INT NULL,
  IdAgrupado INT NULL,
  Informe LONGBLOB NULL,
  GuardadoNuevoMetodo INT NOT NULL DEFAULT 0,
  MostrarSoloSeleccionados INT NOT NULL DEFAULT 0
);
ALTER TABLE InformesGenerados ADD COLUMN IF NOT EXISTS Nombre VARCHAR(200) NULL;
ALTER TABLE InformesGenerados ADD COLUMN IF NOT EXISTS Formulario VARCHAR(200) NULL;
ALTER TABLE InformesGenerados ADD COLUMN IF NOT EXISTS IdTipoInforme INT NULL;
ALTER TABLE InformesGenerados ADD COLUMN IF NOT EXISTS IdAgrupado INT NULL;
ALTER TABLE InformesGenerados ADD COLUMN IF NOT EXISTS Informe LONGBLOB NULL;
ALTER TABLE InformesGenerados ADD COLUMN IF NOT EXISTS GuardadoNuevoMetodo INT NOT NULL DEFAULT 0;
ALTER TABLE InformesGenerados ADD COLUMN IF NOT EXISTS MostrarSoloSeleccionados INT NOT NULL DEFAULT 0;

-- Filter presets of a search form (ConfiguracionFiltrosModiForm, MenuGrid): a header per preset
-- and one row per checked filter.
CREATE TABLE IF NOT EXISTS ConfiguracionFiltrosCabecera (
  IdConfiguracionFiltroCabecera INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NULL,
  IdIdentidad INT NULL,
  Formulario VARCHAR(200) NULL,             -- the form's text
  FormularioNombre VARCHAR(200) NULL,       -- the form's Name
  VisualizarFiltro INT NOT NULL DEFAULT 0,
  BuscarAlInicio INT NOT NULL DEFAULT 0,
  Predeterminado INT NOT NULL DEFAULT 0,
  OcultarBarra INT NOT NULL DEFAULT 0,
  OcultarMenus INT NOT NULL DEFAULT 0,
  AjustarGrid INT NOT NULL DEFAULT 0
);
ALTER TABLE ConfiguracionFiltrosCabecera ADD COLUMN IF NOT EXISTS Nombre VARCHAR(200) NULL;
ALTER TABLE ConfiguracionFiltrosCabecera ADD COLUMN IF NOT EXISTS IdIdentidad INT NULL;
ALTER TABLE ConfiguracionFiltrosCabecera ADD COLUMN IF NOT EXISTS Formulario VARCHAR(200) NULL;
ALTER TABLE ConfiguracionFiltrosCabecera ADD COLUMN IF NOT EXISTS FormularioNombre VARCHAR(200) NULL;
ALTER TABLE ConfiguracionFiltrosCabecera ADD COLUMN IF NOT EXISTS VisualizarFiltro INT NOT NULL DEFAULT 0;
ALTER TABLE ConfiguracionFiltrosCabecera ADD COLUMN IF NOT EXISTS BuscarAlInicio INT NOT NULL DEFAULT 0;
ALTER TABLE ConfiguracionFiltrosCabecera ADD COLUMN IF NOT EXISTS Predeterminado INT NOT NULL DEFAULT 0;
ALTER TABLE ConfiguracionFiltrosCabecera ADD COLUMN IF NOT EXISTS OcultarBarra INT NOT NULL DEFAULT 0;
ALTER TABLE ConfiguracionFiltrosCabecera ADD COLUMN IF NOT EXISTS OcultarMenus INT NOT NULL DEFAULT 0;
ALTER TABLE ConfiguracionFiltrosCabecera ADD COLUMN IF NOT EXISTS AjustarGrid INT NOT NULL DEFAULT 0;

CREATE TABLE IF NOT EXISTS ConfiguracionFiltros (
  IdConfiguracionFiltro INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdConfiguracionFiltroCabecera INT NOT NULL,
  Formulario VARCHAR(200) NULL,
  NombreFiltro VARCHAR(200) NULL,           -- Name of the filter control
  IdIdentidad INT NULL,
  ValorId INT NULL,
  ValorTexto VARCHAR(1000) NULL,
  NombreParametro VARCHAR(200) NULL
);
ALTER TABLE ConfiguracionFiltros ADD COLUMN IF NOT EXISTS Formulario VARCHAR(200) NULL;
ALTER TABLE ConfiguracionFiltros ADD COLUMN IF NOT EXISTS NombreFiltro VARCHAR(200) NULL;
ALTER TABLE ConfiguracionFiltros ADD COLUMN IF NOT EXISTS IdIdentidad INT NULL;
ALTER TABLE ConfiguracionFiltros ADD COLUMN IF NOT EXISTS ValorId INT NULL;
ALTER TABLE ConfiguracionFiltros ADD COLUMN IF NOT EXISTS ValorTexto VARCHAR(1000) NULL;
ALTER TABLE ConfiguracionFiltros ADD COLUMN IF NOT EXISTS NombreParametro VARCHAR(200) NULL;

-- Grid appearances live in schema.sql's ConfiguracionGridsNet (named rows) and their form
-- settings in ConfiguracionFormularios; the columns used here are the ones it defines.
CREATE TABLE IF NOT EXISTS ConfiguracionGridsNet (
  IdConfiguracionGrid INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdIdentidad INT NOT NULL,
  Formulario VARCHAR(100) NOT NULL
);
ALTER TABLE ConfiguracionGridsNet ADD COLUMN IF NOT EXISTS NombreGrid VARCHAR(100) NULL;
ALTER TABLE ConfiguracionGridsNet ADD COLUMN IF NOT EXISTS AnchoColumnas TEXT NULL;
ALTER TABLE ConfiguracionGridsNet ADD COLUMN IF NOT EXISTS OrdenColumnas TEXT NULL;
ALTER TABLE ConfiguracionGridsNet ADD COLUMN IF NOT EXISTS OrdenadoPor TEXT NULL;
ALTER TABLE ConfiguracionGridsNet ADD COLUMN IF NOT EXISTS MultilineaColumnas TEXT NULL;
ALTER TABLE ConfiguracionGridsNet ADD COLUMN IF NOT EXISTS OrdenarAutomaticamente INT NOT NULL DEFAULT 0;
ALTER TABLE ConfiguracionGridsNet ADD COLUMN IF NOT EXISTS Nombre VARCHAR(100) NULL;
ALTER TABLE ConfiguracionGridsNet ADD COLUMN IF NOT EXISTS Predeterminada INT NULL;
ALTER TABLE ConfiguracionGridsNet ADD COLUMN IF NOT EXISTS OcultarBarra INT NULL;
ALTER TABLE ConfiguracionGridsNet ADD COLUMN IF NOT EXISTS OcultarMenus INT NULL;
ALTER TABLE ConfiguracionGridsNet ADD COLUMN IF NOT EXISTS AjustarGrid INT NULL;

CREATE TABLE IF NOT EXISTS ConfiguracionFormularios (
  IdConfiguracionFormulario INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Formulario VARCHAR(100) NOT NULL,
  IdUsuario INT NOT NULL,
  IdTipoUsuario INT NOT NULL,
  Clave VARCHAR(100) NOT NULL,
  Valor VARCHAR(1000) NULL
);
ALTER TABLE ConfiguracionFormularios ADD COLUMN IF NOT EXISTS IdConfiguracionGrid INT NULL;

-- Locks of an open document (GalvaraFormModi20): one row per form opened on a record, valid
-- until FechaValidez (NULL: no end); RegistroActividad 1 only records the activity.
CREATE TABLE IF NOT EXISTS BloqueosDocumentos (
  IdBloqueoDocumento INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdTipoDocumento INT NOT NULL,
  IdRegistro INT NOT NULL,
  IdIdentidad INT NOT NULL,
  Nombre VARCHAR(500) NULL,
  RegistroActividad INT NOT NULL DEFAULT 0,
  FechaHora DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  FechaValidez DATETIME NULL
);
ALTER TABLE BloqueosDocumentos ADD COLUMN IF NOT EXISTS Nombre VARCHAR(500) NULL;
ALTER TABLE BloqueosDocumentos ADD COLUMN IF NOT EXISTS RegistroActividad INT NOT NULL DEFAULT 0;
ALTER TABLE BloqueosDocumentos ADD COLUMN IF NOT EXISTS FechaHora DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP;
ALTER TABLE BloqueosDocumentos ADD COLUMN IF NOT EXISTS FechaValidez DATETIME NULL;

-- Records locked by date: the records of a company (IdSociedad; NULL for all) dated up to
-- FechaFinBloqueo (NULL: locked with no end), for every user or for one (IdUsuario, IdTipoUsuario).
CREATE TABLE IF NOT EXISTS BloqueosRegistros (
  IdBloqueoRegistro INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdSociedad INT NULL,
  IdUsuario INT NULL,
  IdTipoUsuario INT NULL,
  FechaFinBloqueo DATETIME NULL
);
ALTER TABLE BloqueosRegistros ADD COLUMN IF NOT EXISTS IdSociedad INT NULL;
ALTER TABLE BloqueosRegistros ADD COLUMN IF NOT EXISTS IdUsuario INT NULL;
ALTER TABLE BloqueosRegistros ADD COLUMN IF NOT EXISTS IdTipoUsuario INT NULL;
ALTER TABLE BloqueosRegistros ADD COLUMN IF NOT EXISTS FechaFinBloqueo DATETIME NULL;

-- Validation rules of a form's controls (ControlUX ValidacionAuditorias: type 445, a regular
-- expression per control).
CREATE TABLE IF NOT EXISTS Auditorias (
  IdAuditoria INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  NombreFormulario VARCHAR(200) NOT NULL,
  IdTipoAuditoria INT NOT NULL,
  NombreControl VARCHAR(200) NULL,
  ExpresionRegular VARCHAR(1000) NULL
);
ALTER TABLE Auditorias ADD COLUMN IF NOT EXISTS NombreControl VARCHAR(200) NULL;
ALTER TABLE Auditorias ADD COLUMN IF NOT EXISTS ExpresionRegular VARCHAR(1000) NULL;

-- Notices sent on an event (GestorArchivos2: type 64 when a file of a type with ActivarAviso
-- is saved).
CREATE TABLE IF NOT EXISTS Avisos (
  IdAviso INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdTipoAvisoPorEvento INT NOT NULL,
  Descripcion VARCHAR(500) NULL,
  Activo INT NOT NULL DEFAULT 1
);
ALTER TABLE Avisos ADD COLUMN IF NOT EXISTS Descripcion VARCHAR(500) NULL;
ALTER TABLE Avisos ADD COLUMN IF NOT EXISTS Activo INT NOT NULL DEFAULT 1;

-- Specific fields: groups by owner type (with the procedure and columns of the list a field
-- takes its values from), the fields, and each record's values.
CREATE TABLE IF NOT EXISTS CamposEspecificosTiposPropietarios (
  IdCampoEspecificoTipoPropietario INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NULL,
  ProcedimientoTablaPropietarioCampo VARCHAR(200) NULL,
  CampoIdTablaPropietarioCampo VARCHAR(200) NULL,
  CampoMostrarTablaPropietarioCampo VARCHAR(200) NULL
);
ALTER TABLE CamposEspecificosTiposPropietarios ADD COLUMN IF NOT EXISTS Nombre VARCHAR(200) NULL;
ALTER TABLE CamposEspecificosTiposPropietarios ADD COLUMN IF NOT EXISTS ProcedimientoTablaPropietarioCampo VARCHAR(200) NULL;
ALTER TABLE CamposEspecificosTiposPropietarios ADD COLUMN IF NOT EXISTS CampoIdTablaPropietarioCampo VARCHAR(200) NULL;
ALTER TABLE CamposEspecificosTiposPropietarios ADD COLUMN IF NOT EXISTS CampoMostrarTablaPropietarioCampo VARCHAR(200) NULL;

CREATE TABLE IF NOT EXISTS CamposEspecificos (
  IdCampoEspecifico INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdCampoEspecificoTipoPropietario INT NOT NULL,
  Nombre VARCHAR(200) NULL
);
ALTER TABLE CamposEspecificos ADD COLUMN IF NOT EXISTS Nombre VARCHAR(200) NULL;

CREATE TABLE IF NOT EXISTS CamposEspecificosDatos (
  IdCampoEspecificoDato INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdCampoEspecificoTipoPropietario INT NOT NULL,
  IdCampoEspecifico INT NOT NULL,
  IdPropietarioDato INT NOT NULL,
  DatoPosible VARCHAR(1000) NULL
);
ALTER TABLE CamposEspecificosDatos ADD COLUMN IF NOT EXISTS DatoPosible VARCHAR(1000) NULL;

-- Markers (Criterios, Punteos, PunteosAvanzados): a marker of an owner type, its values (with
-- an ARGB colour) and the mark each record has.
CREATE TABLE IF NOT EXISTS Marcadores (
  IdMarcador INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NULL,
  IdTipoMarcador INT NULL,
  IdTipoPropietario INT NULL,
  IdIdentidad INT NULL,                     -- NULL: every identity's
  VerAlInicio INT NOT NULL DEFAULT 0,
  CadenaIdsFiltro VARCHAR(1000) NULL        -- values filtered by default
);
ALTER TABLE Marcadores ADD COLUMN IF NOT EXISTS Nombre VARCHAR(200) NULL;
ALTER TABLE Marcadores ADD COLUMN IF NOT EXISTS IdTipoMarcador INT NULL;
ALTER TABLE Marcadores ADD COLUMN IF NOT EXISTS IdTipoPropietario INT NULL;
ALTER TABLE Marcadores ADD COLUMN IF NOT EXISTS IdIdentidad INT NULL;
ALTER TABLE Marcadores ADD COLUMN IF NOT EXISTS VerAlInicio INT NOT NULL DEFAULT 0;
ALTER TABLE Marcadores ADD COLUMN IF NOT EXISTS CadenaIdsFiltro VARCHAR(1000) NULL;

CREATE TABLE IF NOT EXISTS MarcadoresValores (
  IdMarcadorValor INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdMarcador INT NOT NULL,
  Nombre VARCHAR(200) NULL,
  Color INT NULL
);
ALTER TABLE MarcadoresValores ADD COLUMN IF NOT EXISTS Nombre VARCHAR(200) NULL;
ALTER TABLE MarcadoresValores ADD COLUMN IF NOT EXISTS Color INT NULL;

CREATE TABLE IF NOT EXISTS Marcas (
  IdMarca INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdMarcadorValor INT NULL,
  IdPropietario INT NULL,
  Observaciones VARCHAR(1000) NULL,
  IdIdentidad INT NULL
);
ALTER TABLE Marcas ADD COLUMN IF NOT EXISTS IdMarcadorValor INT NULL;
ALTER TABLE Marcas ADD COLUMN IF NOT EXISTS IdPropietario INT NULL;
ALTER TABLE Marcas ADD COLUMN IF NOT EXISTS Observaciones VARCHAR(1000) NULL;
ALTER TABLE Marcas ADD COLUMN IF NOT EXISTS IdIdentidad INT NULL;

-- Notes of a record (ObservacionesForm, ObservacionesModiForm); IdArchivo, when set, is the
-- picture shown with the note (Archivos).
CREATE TABLE IF NOT EXISTS Observaciones (
  IdObservacion INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdTipoPropietario INT NOT NULL,
  IdPropietario INT NOT NULL,
  IdIdentidad INT NULL,
  Fecha DATETIME NULL,
  Descripcion TEXT NULL,
  IdArchivo INT NULL
);
ALTER TABLE Observaciones ADD COLUMN IF NOT EXISTS IdIdentidad INT NULL;
ALTER TABLE Observaciones ADD COLUMN IF NOT EXISTS Fecha DATETIME NULL;
ALTER TABLE Observaciones ADD COLUMN IF NOT EXISTS Descripcion TEXT NULL;
ALTER TABLE Observaciones ADD COLUMN IF NOT EXISTS IdArchivo INT NULL;

CREATE TABLE IF NOT EXISTS Archivos (
  IdArchivo INT NOT NULL AUTO_INCREMENT PRIMARY KEY
);
ALTER TABLE Archivos ADD COLUMN IF NOT EXISTS Archivo LONGBLOB NULL;

CREATE TABLE IF NOT EXISTS Identidades (
  IdIdentidad INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Usuario VARCHAR(50) NOT NULL UNIQUE
);

-- E-mail: templates by form, the accounts of each identity, and the mails sent.
CREATE TABLE IF NOT EXISTS PlantillasEmails (
  IdPlantillaEmail INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Nombre VARCHAR(200) NULL,
  FormularioPadre VARCHAR(200) NULL,
  Asunto VARCHAR(500) NULL,
  Mensaje TEXT NULL,
  Cc VARCHAR(1000) NULL,
  Cco VARCHAR(1000) NULL,
  Adjunto VARCHAR(1000) NULL,
  ConfirmacionEntrega INT NOT NULL DEFAULT 0
);
ALTER TABLE PlantillasEmails ADD COLUMN IF NOT EXISTS Nombre VARCHAR(200) NULL;
ALTER TABLE PlantillasEmails ADD COLUMN IF NOT EXISTS FormularioPadre VARCHAR(200) NULL;
ALTER TABLE PlantillasEmails ADD COLUMN IF NOT EXISTS Asunto VARCHAR(500) NULL;
ALTER TABLE PlantillasEmails ADD COLUMN IF NOT EXISTS Mensaje TEXT NULL;
ALTER TABLE PlantillasEmails ADD COLUMN IF NOT EXISTS Cc VARCHAR(1000) NULL;
ALTER TABLE PlantillasEmails ADD COLUMN IF NOT EXISTS Cco VARCHAR(1000) NULL;
ALTER TABLE PlantillasEmails ADD COLUMN IF NOT EXISTS Adjunto VARCHAR(1000) NULL;
ALTER TABLE PlantillasEmails ADD COLUMN IF NOT EXISTS ConfirmacionEntrega INT NOT NULL DEFAULT 0;

CREATE TABLE IF NOT EXISTS IdentidadesCorreos (
  IdIdentidadCorreo INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdIdentidad INT NOT NULL,
  Cuenta VARCHAR(200) NULL,                 -- the address shown as sender
  Usuario VARCHAR(200) NULL,
  `Contraseña` VARCHAR(200) NULL,
  ServidorSMTP VARCHAR(200) NULL,
  `SSL` INT NOT NULL DEFAULT 0,
  Predeterminado INT NOT NULL DEFAULT 0
);
ALTER TABLE IdentidadesCorreos ADD COLUMN IF NOT EXISTS Cuenta VARCHAR(200) NULL;
ALTER TABLE IdentidadesCorreos ADD COLUMN IF NOT EXISTS Usuario VARCHAR(200) NULL;
ALTER TABLE IdentidadesCorreos ADD COLUMN IF NOT EXISTS `Contraseña` VARCHAR(200) NULL;
ALTER TABLE IdentidadesCorreos ADD COLUMN IF NOT EXISTS ServidorSMTP VARCHAR(200) NULL;
ALTER TABLE IdentidadesCorreos ADD COLUMN IF NOT EXISTS `SSL` INT NOT NULL DEFAULT 0;
ALTER TABLE IdentidadesCorreos ADD COLUMN IF NOT EXISTS Predeterminado INT NOT NULL DEFAULT 0;

CREATE TABLE IF NOT EXISTS RegistrosEmails (
  IdRegistroEmail INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Email VARCHAR(1000) NULL,
  Asunto VARCHAR(500) NULL,
  Adjunto VARCHAR(1000) NULL,
  Remitente VARCHAR(200) NULL,
  Mensaje TEXT NULL,
  CC VARCHAR(1000) NULL,
  CCO VARCHAR(1000) NULL,
  ConfirmacionEntrega INT NULL,
  IdOrigenImpresion INT NULL,
  FormularioPadre VARCHAR(200) NULL,
  Id INT NULL,
  Descripcion VARCHAR(1000) NULL,
  FechaHora DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);
ALTER TABLE RegistrosEmails ADD COLUMN IF NOT EXISTS FormularioPadre VARCHAR(200) NULL;
ALTER TABLE RegistrosEmails ADD COLUMN IF NOT EXISTS Id INT NULL;
ALTER TABLE RegistrosEmails ADD COLUMN IF NOT EXISTS Descripcion VARCHAR(1000) NULL;

-- Send generators of a form (GeneradorEnvios): per type (0 insert, 1 update, 2 delete) a
-- condition, or SQL that up_Envios_SQL runs, and the mail (template, destination) or news item.
CREATE TABLE IF NOT EXISTS GeneradorEnvios (
  IdGeneradorEnvio INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdTipo INT NULL,
  NombreFormulario VARCHAR(200) NULL,
  IdValor INT NULL,
  Condicion TEXT NULL,
  IdTipoComprobacion INT NOT NULL DEFAULT 0,   -- 0 the condition, else SQL
  IdTipoSQL INT NOT NULL DEFAULT 0,
  `SQL` TEXT NULL,
  IdNoticia INT NULL,
  Noticia VARCHAR(500) NULL,
  IdPlantillaEmail INT NULL,
  Destino VARCHAR(1000) NULL,
  IdTipoDestino INT NULL,
  IdIdentidad INT NULL
);
ALTER TABLE GeneradorEnvios ADD COLUMN IF NOT EXISTS IdTipo INT NULL;
ALTER TABLE GeneradorEnvios ADD COLUMN IF NOT EXISTS NombreFormulario VARCHAR(200) NULL;
ALTER TABLE GeneradorEnvios ADD COLUMN IF NOT EXISTS IdValor INT NULL;
ALTER TABLE GeneradorEnvios ADD COLUMN IF NOT EXISTS Condicion TEXT NULL;
ALTER TABLE GeneradorEnvios ADD COLUMN IF NOT EXISTS IdTipoComprobacion INT NOT NULL DEFAULT 0;
ALTER TABLE GeneradorEnvios ADD COLUMN IF NOT EXISTS IdTipoSQL INT NOT NULL DEFAULT 0;
ALTER TABLE GeneradorEnvios ADD COLUMN IF NOT EXISTS `SQL` TEXT NULL;
ALTER TABLE GeneradorEnvios ADD COLUMN IF NOT EXISTS IdNoticia INT NULL;
ALTER TABLE GeneradorEnvios ADD COLUMN IF NOT EXISTS Noticia VARCHAR(500) NULL;
ALTER TABLE GeneradorEnvios ADD COLUMN IF NOT EXISTS IdPlantillaEmail INT NULL;
ALTER TABLE GeneradorEnvios ADD COLUMN IF NOT EXISTS Destino VARCHAR(1000) NULL;
ALTER TABLE GeneradorEnvios ADD COLUMN IF NOT EXISTS IdTipoDestino INT NULL;
ALTER TABLE GeneradorEnvios ADD COLUMN IF NOT EXISTS IdIdentidad INT NULL;

-- Control panel and switchboard settings of this installation.
CREATE TABLE IF NOT EXISTS pnlct_ConfiguracionGeneral (
  IdConfiguracionGeneral INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  URLNavegador VARCHAR(500) NULL,
  IdTipoSolapaPorDefecto INT NULL
);
ALTER TABLE pnlct_ConfiguracionGeneral ADD COLUMN IF NOT EXISTS URLNavegador VARCHAR(500) NULL;
ALTER TABLE pnlct_ConfiguracionGeneral ADD COLUMN IF NOT EXISTS IdTipoSolapaPorDefecto INT NULL;

CREATE TABLE IF NOT EXISTS ExtensionesCentralita (
  IdExtensionCentralita INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  NombreEquipo VARCHAR(200) NOT NULL,
  Extension VARCHAR(50) NULL
);
ALTER TABLE ExtensionesCentralita ADD COLUMN IF NOT EXISTS Extension VARCHAR(50) NULL;

CREATE TABLE IF NOT EXISTS Autores (
  IdAutor INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  NombreCompleto VARCHAR(300) NULL
);
ALTER TABLE Autores ADD COLUMN IF NOT EXISTS NombreCompleto VARCHAR(300) NULL;

-- Contacts (calls) and their owners, which the report module records after sending mail.
CREATE TABLE IF NOT EXISTS Contactos (
  IdContacto INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdContactoClasificacion INT NULL,
  IdTipoContacto INT NULL,
  Fecha DATETIME NULL,
  FechaFin DATETIME NULL,
  Rellamada INT NOT NULL DEFAULT 0,
  Observaciones TEXT NULL,
  PlanificadoRealizado INT NULL,
  IdIdentidad INT NULL,
  IdTipoEstado INT NULL,
  IdContactoTipificacionLlamada INT NULL
);
ALTER TABLE Contactos ADD COLUMN IF NOT EXISTS IdContactoClasificacion INT NULL;
ALTER TABLE Contactos ADD COLUMN IF NOT EXISTS IdTipoContacto INT NULL;
ALTER TABLE Contactos ADD COLUMN IF NOT EXISTS Fecha DATETIME NULL;
ALTER TABLE Contactos ADD COLUMN IF NOT EXISTS FechaFin DATETIME NULL;
ALTER TABLE Contactos ADD COLUMN IF NOT EXISTS Rellamada INT NOT NULL DEFAULT 0;
ALTER TABLE Contactos ADD COLUMN IF NOT EXISTS Observaciones TEXT NULL;
ALTER TABLE Contactos ADD COLUMN IF NOT EXISTS PlanificadoRealizado INT NULL;
ALTER TABLE Contactos ADD COLUMN IF NOT EXISTS IdIdentidad INT NULL;
ALTER TABLE Contactos ADD COLUMN IF NOT EXISTS IdTipoEstado INT NULL;
ALTER TABLE Contactos ADD COLUMN IF NOT EXISTS IdContactoTipificacionLlamada INT NULL;

CREATE TABLE IF NOT EXISTS ContactosPropietarios (
  IdContactoPropietario INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdContacto INT NOT NULL,
  IdPropietario INT NULL,
  IdTipoPropietario INT NULL
);

-- The report module (ImpresionInformes2, EnviosEmail): print origins, send settings of an
-- origin, the mail queries and file types of a setting, the filters that pick a report for a
-- record, a report's data types, parameters and queries.
CREATE TABLE IF NOT EXISTS OrigenesImpresion (
  IdOrigenImpresion INT NOT NULL PRIMARY KEY,
  Nombre VARCHAR(200) NULL,
  IdTipoPropietarioContacto INT NULL
);
ALTER TABLE OrigenesImpresion ADD COLUMN IF NOT EXISTS Nombre VARCHAR(200) NULL;
ALTER TABLE OrigenesImpresion ADD COLUMN IF NOT EXISTS IdTipoPropietarioContacto INT NULL;

CREATE TABLE IF NOT EXISTS ConfiguracionEnvios (
  IdConfiguracionEnvios INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdOrigenImpresion INT NULL,
  Predeterminado INT NOT NULL DEFAULT 0,
  Nombre VARCHAR(200) NULL,
  EnviarConOutlook INT NOT NULL DEFAULT 0,
  EnviarAPartirDeDia DATETIME NULL,
  EnviarAPartirDeHora DATETIME NULL,
  Para VARCHAR(1000) NOT NULL DEFAULT '',
  CC VARCHAR(1000) NOT NULL DEFAULT '',
  CCO VARCHAR(1000) NOT NULL DEFAULT '',
  Asunto VARCHAR(500) NOT NULL DEFAULT '',
  Mensaje TEXT NULL,
  SolicitarConfirmacionLectura INT NOT NULL DEFAULT 0,
  AgruparInformes INT NOT NULL DEFAULT 0,
  AgruparEmail INT NOT NULL DEFAULT 0,
  AgruparEnBlanco INT NOT NULL DEFAULT 0,
  EnviarSinVisualizar INT NOT NULL DEFAULT 0,
  IdArchivoTipoAsignarAlRegistro INT NULL,
  IncluirAdjuntos INT NOT NULL DEFAULT 0,
  GenerarContacto INT NOT NULL DEFAULT 0,
  IdContactoClasificacion INT NULL,
  IdContactoTipificacionLlamada INT NULL
);
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS IdOrigenImpresion INT NULL;
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS Predeterminado INT NOT NULL DEFAULT 0;
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS Nombre VARCHAR(200) NULL;
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS EnviarConOutlook INT NOT NULL DEFAULT 0;
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS EnviarAPartirDeDia DATETIME NULL;
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS EnviarAPartirDeHora DATETIME NULL;
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS Para VARCHAR(1000) NOT NULL DEFAULT '';
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS CC VARCHAR(1000) NOT NULL DEFAULT '';
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS CCO VARCHAR(1000) NOT NULL DEFAULT '';
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS Asunto VARCHAR(500) NOT NULL DEFAULT '';
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS Mensaje TEXT NULL;
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS SolicitarConfirmacionLectura INT NOT NULL DEFAULT 0;
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS AgruparInformes INT NOT NULL DEFAULT 0;
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS AgruparEmail INT NOT NULL DEFAULT 0;
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS AgruparEnBlanco INT NOT NULL DEFAULT 0;
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS EnviarSinVisualizar INT NOT NULL DEFAULT 0;
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS IdArchivoTipoAsignarAlRegistro INT NULL;
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS IncluirAdjuntos INT NOT NULL DEFAULT 0;
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS GenerarContacto INT NOT NULL DEFAULT 0;
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS IdContactoClasificacion INT NULL;
ALTER TABLE ConfiguracionEnvios ADD COLUMN IF NOT EXISTS IdContactoTipificacionLlamada INT NULL;

CREATE TABLE IF NOT EXISTS ConfiguracionEnviosConsultasEmail (
  IdConfiguracionEnviosConsultaEmail INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdConfiguracionEnvios INT NOT NULL,
  Consulta TEXT NULL,
  TipoDestinatarioEmail INT NULL
);

CREATE TABLE IF NOT EXISTS ConfiguracionEnviosTiposArchivos (
  IdConfiguracionEnvios INT NOT NULL,
  IdTipoArchivo INT NOT NULL,
  PRIMARY KEY (IdConfiguracionEnvios, IdTipoArchivo)
);

CREATE TABLE IF NOT EXISTS InformesOrigenesImpresionFiltros (
  IdInformeOrigenImpresionFiltro INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdInforme INT NOT NULL,
  IdOrigenImpresion INT NOT NULL,
  RegistroIdOrigenImpresion VARCHAR(200) NULL,   -- column of the origin's records
  ValorId INT NULL
);

-- Data types of a report (TiposDato: NombreTabla empty makes CampoValor a fixed value), tied to
-- a report's print origin (procs_general.sql's InformesOrigenesImpresion, ...TiposDato) or to one
-- of its queries (Consultas, ConsultasTiposDato).
CREATE TABLE IF NOT EXISTS TiposDato (
  IdTipoDato INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  NombreTabla VARCHAR(200) NULL,
  CampoValor VARCHAR(200) NULL,
  NombreParametro VARCHAR(200) NULL
);
ALTER TABLE TiposDato ADD COLUMN IF NOT EXISTS NombreTabla VARCHAR(200) NULL;
ALTER TABLE TiposDato ADD COLUMN IF NOT EXISTS CampoValor VARCHAR(200) NULL;
ALTER TABLE TiposDato ADD COLUMN IF NOT EXISTS NombreParametro VARCHAR(200) NULL;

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

CREATE TABLE IF NOT EXISTS Consultas (
  IdConsulta INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdInforme INT NULL
);
ALTER TABLE Consultas ADD COLUMN IF NOT EXISTS EsProcedimiento INT NOT NULL DEFAULT 0;

CREATE TABLE IF NOT EXISTS ConsultasTiposDato (
  IdConsulta INT NOT NULL,
  IdTipoDato INT NOT NULL,
  PRIMARY KEY (IdConsulta, IdTipoDato)
);

-- The record columns passed, in order, to a report's external function.
CREATE TABLE IF NOT EXISTS InformesParametros (
  IdInformeParametro INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdInforme INT NOT NULL,
  CampoValor VARCHAR(200) NULL
);

-- The file matrix: the file types a matrix member must have and the state of each.
CREATE TABLE IF NOT EXISTS MatrizArchivosTiposArchivos (
  IdMatrizArchivoTipoArchivo INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdTipoArchivo INT NOT NULL
);

CREATE TABLE IF NOT EXISTS MatrizArchivosIntegrantesTiposArchivos (
  IdMatrizArchivoIntegranteTipoArchivo INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdMatrizArchivoIntegrante INT NOT NULL,
  IdMatrizArchivoTipoArchivo INT NOT NULL,
  IdTipoEstadoArchivo INT NULL,
  IdIdentidad INT NULL,
  FechaHora DATETIME NULL
);

-- HerramientasServidor's task queue (Comun/HerramientasServidor.vb connects to that database):
-- the server tool takes pending tasks, and leaves its state and the exchange XML.
CREATE TABLE IF NOT EXISTS HerramientasServidor.Tareas (
  IdTarea INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  IdAplicacion INT NULL,
  IdIdentidad INT NULL,
  IdTipoProceso INT NULL,
  IdTipoEstado INT NULL,
  IdTipoPrioridad INT NULL,
  Tarea LONGTEXT NULL,
  TareaIntercambio LONGTEXT NULL,
  Descripcion VARCHAR(500) NULL,
  Visible INT NOT NULL DEFAULT 1,
  FechaHora DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);
ALTER TABLE HerramientasServidor.Tareas ADD COLUMN IF NOT EXISTS TareaIntercambio LONGTEXT NULL;

DELIMITER //

-- Summaries ------------------------------------------------------------------------------------

-- By id (record, one-row refresh), by form (menus, search) and name (search, the check for a
-- name already used); IdAgrupado and Nombre first for the combos.
CREATE OR REPLACE PROCEDURE up_Agrupados_Select(
  IN p_IdAgrupado INT, IN p_Nombre VARCHAR(200), IN p_Formulario VARCHAR(200))
BEGIN
  SELECT IdAgrupado, Nombre, Formulario
  FROM Agrupados
  WHERE (p_IdAgrupado IS NULL OR IdAgrupado = p_IdAgrupado)
    AND (p_Nombre IS NULL OR Nombre LIKE CONCAT('%', p_Nombre, '%'))
    AND (p_Formulario IS NULL OR Formulario LIKE CONCAT('%', p_Formulario, '%'))
  ORDER BY Nombre;
END//

CREATE OR REPLACE PROCEDURE up_Agrupados_Insert(
  INOUT p_IdAgrupado INT, IN p_Nombre VARCHAR(200), IN p_Formulario VARCHAR(200))
BEGIN
  INSERT INTO Agrupados (Nombre, Formulario) VALUES (p_Nombre, p_Formulario);
  SET p_IdAgrupado = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_Agrupados_Update(
  IN p_IdAgrupado INT, IN p_Nombre VARCHAR(200), IN p_Formulario VARCHAR(200))
BEGIN
  UPDATE Agrupados SET Nombre = p_Nombre, Formulario = COALESCE(p_Formulario, Formulario)
  WHERE IdAgrupado = p_IdAgrupado;
END//

CREATE OR REPLACE PROCEDURE up_Agrupados_Delete(IN p_IdAgrupado INT)
BEGIN
  DELETE FROM AgrupadosCampos WHERE IdAgrupado = p_IdAgrupado;
  DELETE FROM AgrupadosValores WHERE IdAgrupado = p_IdAgrupado;
  DELETE FROM Agrupados WHERE IdAgrupado = p_IdAgrupado;
END//

-- The rows come back in the order they were saved, with the columns of the forms' own tables.
CREATE OR REPLACE PROCEDURE up_Agrupados_Campos_Select(IN p_IdAgrupado INT)
BEGIN
  SELECT Campo, CampoNombre, Fecha
  FROM AgrupadosCampos
  WHERE IdAgrupado = p_IdAgrupado
  ORDER BY IdAgrupadoCampo;
END//

CREATE OR REPLACE PROCEDURE up_Agrupados_Campos_Insert(
  OUT p_IdAgrupadoCampo INT, IN p_IdAgrupado INT, IN p_Campo VARCHAR(200), IN p_CampoNombre VARCHAR(200),
  IN p_Fecha VARCHAR(50))
BEGIN
  INSERT INTO AgrupadosCampos (IdAgrupado, Campo, CampoNombre, Fecha)
  VALUES (p_IdAgrupado, p_Campo, p_CampoNombre, p_Fecha);
  SET p_IdAgrupadoCampo = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_Agrupados_Campos_Delete(IN p_IdAgrupado INT)
BEGIN
  DELETE FROM AgrupadosCampos WHERE IdAgrupado = p_IdAgrupado;
END//

CREATE OR REPLACE PROCEDURE up_Agrupados_Valores_Select(IN p_IdAgrupado INT)
BEGIN
  SELECT Funcion, CampoValor, CampoValor2, CampoValorNombre, Porcentaje, Decimales, IndiceColumna,
         IndiceColumna2, Formula, Total
  FROM AgrupadosValores
  WHERE IdAgrupado = p_IdAgrupado
  ORDER BY IdAgrupadoValor;
END//

CREATE OR REPLACE PROCEDURE up_Agrupados_Valores_Insert(
  OUT p_IdAgrupadoValor INT, IN p_IdAgrupado INT, IN p_Funcion VARCHAR(100), IN p_CampoValor VARCHAR(200),
  IN p_CampoValor2 VARCHAR(200), IN p_CampoValorNombre VARCHAR(200), IN p_Porcentaje INT, IN p_Decimales INT,
  IN p_IndiceColumna INT, IN p_IndiceColumna2 INT, IN p_Total DOUBLE, IN p_Formula TEXT)
BEGIN
  INSERT INTO AgrupadosValores (IdAgrupado, Funcion, CampoValor, CampoValor2, CampoValorNombre, Porcentaje,
                                Decimales, IndiceColumna, IndiceColumna2, Total, Formula)
  VALUES (p_IdAgrupado, p_Funcion, p_CampoValor, p_CampoValor2, p_CampoValorNombre, p_Porcentaje,
          p_Decimales, p_IndiceColumna, p_IndiceColumna2, p_Total, p_Formula);
  SET p_IdAgrupadoValor = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_Agrupados_Valores_Delete(IN p_IdAgrupado INT)
BEGIN
  DELETE FROM AgrupadosValores WHERE IdAgrupado = p_IdAgrupado;
END//

-- User exports ---------------------------------------------------------------------------------

CREATE OR REPLACE PROCEDURE up_ExportacionesUsuario_Select(
  IN p_IdExportacionUsuario INT, IN p_Nombre VARCHAR(200), IN p_Formulario VARCHAR(200))
BEGIN
  SELECT IdExportacionUsuario, Nombre, Formulario
  FROM ExportacionesUsuario
  WHERE (p_IdExportacionUsuario IS NULL OR IdExportacionUsuario = p_IdExportacionUsuario)
    AND (p_Nombre IS NULL OR Nombre LIKE CONCAT('%', p_Nombre, '%'))
    AND (p_Formulario IS NULL OR Formulario LIKE CONCAT('%', p_Formulario, '%'))
  ORDER BY Nombre;
END//

CREATE OR REPLACE PROCEDURE up_ExportacionesUsuario_Insert(
  INOUT p_IdExportacionUsuario INT, IN p_Nombre VARCHAR(200), IN p_Formulario VARCHAR(200), IN p_IdIdentidad INT)
BEGIN
  INSERT INTO ExportacionesUsuario (Nombre, Formulario, IdIdentidad) VALUES (p_Nombre, p_Formulario, p_IdIdentidad);
  SET p_IdExportacionUsuario = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_ExportacionesUsuario_Update(
  IN p_IdExportacionUsuario INT, IN p_Nombre VARCHAR(200), IN p_Formulario VARCHAR(200), IN p_IdIdentidad INT)
BEGIN
  UPDATE ExportacionesUsuario
  SET Nombre = p_Nombre, Formulario = COALESCE(p_Formulario, Formulario), IdIdentidad = COALESCE(p_IdIdentidad, IdIdentidad)
  WHERE IdExportacionUsuario = p_IdExportacionUsuario;
END//

CREATE OR REPLACE PROCEDURE up_ExportacionesUsuario_Delete(IN p_IdExportacionUsuario INT)
BEGIN
  DELETE FROM ExportacionesUsuarioCampos WHERE IdExportacionUsuario = p_IdExportacionUsuario;
  DELETE FROM ExportacionesUsuarioValores WHERE IdExportacionUsuario = p_IdExportacionUsuario;
  DELETE FROM ExportacionesUsuario WHERE IdExportacionUsuario = p_IdExportacionUsuario;
END//

CREATE OR REPLACE PROCEDURE up_ExportacionesUsuario_Campos_Select(IN p_IdExportacionUsuario INT)
BEGIN
  SELECT Campo, CampoNombre, Fecha, NombrePropio
  FROM ExportacionesUsuarioCampos
  WHERE IdExportacionUsuario = p_IdExportacionUsuario
  ORDER BY IdExportacionUsuarioCampo;
END//

CREATE OR REPLACE PROCEDURE up_ExportacionesUsuario_Campos_Insert(
  OUT p_IdExportacionUsuarioCampo INT, IN p_IdExportacionUsuario INT, IN p_Campo VARCHAR(200),
  IN p_CampoNombre VARCHAR(200), IN p_Fecha VARCHAR(50), IN p_NombrePropio VARCHAR(200), IN p_IdIdentidad INT)
BEGIN
  INSERT INTO ExportacionesUsuarioCampos (IdExportacionUsuario, Campo, CampoNombre, Fecha, NombrePropio, IdIdentidad)
  VALUES (p_IdExportacionUsuario, p_Campo, p_CampoNombre, p_Fecha, p_NombrePropio, p_IdIdentidad);
  SET p_IdExportacionUsuarioCampo = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_ExportacionesUsuario_Campos_Delete(IN p_IdExportacionUsuario INT)
BEGIN
  DELETE FROM ExportacionesUsuarioCampos WHERE IdExportacionUsuario = p_IdExportacionUsuario;
END//

CREATE OR REPLACE PROCEDURE up_ExportacionesUsuario_Valores_Select(IN p_IdExportacionUsuario INT)
BEGIN
  SELECT Funcion, CampoValor, CampoValor2, CampoValorNombre, Porcentaje, Decimales, IndiceColumna,
         IndiceColumna2, Formula, Total, NombrePropio
  FROM ExportacionesUsuarioValores
  WHERE IdExportacionUsuario = p_IdExportacionUsuario
  ORDER BY IdExportacionUsuarioValor;
END//

CREATE OR REPLACE PROCEDURE up_ExportacionesUsuario_Valores_Insert(
  OUT p_IdExportacionUsuarioValor INT, IN p_IdExportacionUsuario INT, IN p_Funcion VARCHAR(100),
  IN p_CampoValor VARCHAR(200), IN p_CampoValor2 VARCHAR(200), IN p_CampoValorNombre VARCHAR(200),
  IN p_Porcentaje INT, IN p_Decimales INT, IN p_IndiceColumna INT, IN p_IndiceColumna2 INT, IN p_Total DOUBLE,
  IN p_Formula TEXT, IN p_NombrePropio VARCHAR(200), IN p_IdIdentidad INT)
BEGIN
  INSERT INTO ExportacionesUsuarioValores (IdExportacionUsuario, Funcion, CampoValor, CampoValor2, CampoValorNombre,
                                           Porcentaje, Decimales, IndiceColumna, IndiceColumna2, Total, Formula,
                                           NombrePropio, IdIdentidad)
  VALUES (p_IdExportacionUsuario, p_Funcion, p_CampoValor, p_CampoValor2, p_CampoValorNombre, p_Porcentaje,
          p_Decimales, p_IndiceColumna, p_IndiceColumna2, p_Total, p_Formula, p_NombrePropio, p_IdIdentidad);
  SET p_IdExportacionUsuarioValor = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_ExportacionesUsuario_Valores_Delete(IN p_IdExportacionUsuario INT)
BEGIN
  DELETE FROM ExportacionesUsuarioValores WHERE IdExportacionUsuario = p_IdExportacionUsuario;
END//

-- Generated reports ----------------------------------------------------------------------------

-- Search (Formulario, Nombre contain the text), a summary's reports, one report by id, and the
-- check for a name already used on a form (FormularioExacto) or summary (NombreExacto).
CREATE OR REPLACE PROCEDURE up_InformesGenerados_Select(
  IN p_IdInformeGenerado INT, IN p_IdAgrupado INT, IN p_Nombre VARCHAR(200), IN p_Formulario VARCHAR(200),
  IN p_NombreExacto VARCHAR(200), IN p_FormularioExacto VARCHAR(200))
BEGIN
  SELECT IdInformeGenerado, Nombre, Formulario, IdAgrupado, IdTipoInforme, Informe, GuardadoNuevoMetodo,
         MostrarSoloSeleccionados
  FROM InformesGenerados
  WHERE (p_IdInformeGenerado IS NULL OR IdInformeGenerado = p_IdInformeGenerado)
    AND (p_IdAgrupado IS NULL OR IdAgrupado = p_IdAgrupado)
    AND (p_Nombre IS NULL OR Nombre LIKE CONCAT('%', p_Nombre, '%'))
    AND (p_Formulario IS NULL OR Formulario LIKE CONCAT('%', p_Formulario, '%'))
    AND (p_NombreExacto IS NULL OR Nombre = p_NombreExacto)
    AND (p_FormularioExacto IS NULL OR Formulario = p_FormularioExacto)
  ORDER BY Nombre;
END//

CREATE OR REPLACE PROCEDURE up_InformesGenerados_Insert(
  INOUT p_IdInformeGenerado INT, IN p_Nombre VARCHAR(200), IN p_Formulario VARCHAR(200), IN p_IdTipoInforme INT,
  IN p_Informe LONGBLOB, IN p_IdAgrupado INT, IN p_GuardadoNuevoMetodo INT, IN p_MostrarSoloSeleccionados INT)
BEGIN
  INSERT INTO InformesGenerados (Nombre, Formulario, IdTipoInforme, Informe, IdAgrupado, GuardadoNuevoMetodo,
                                 MostrarSoloSeleccionados)
  VALUES (p_Nombre, p_Formulario, p_IdTipoInforme, p_Informe, p_IdAgrupado, COALESCE(p_GuardadoNuevoMetodo, 0),
          COALESCE(p_MostrarSoloSeleccionados, 0));
  SET p_IdInformeGenerado = LAST_INSERT_ID();
END//

-- The forms send GuardadoNuevoMetodo and MostrarSoloSeleccionados only when set.
CREATE OR REPLACE PROCEDURE up_InformesGenerados_Update(
  IN p_IdInformeGenerado INT, IN p_Nombre VARCHAR(200), IN p_Formulario VARCHAR(200), IN p_IdAgrupado INT,
  IN p_Informe LONGBLOB, IN p_GuardadoNuevoMetodo INT, IN p_MostrarSoloSeleccionados INT)
BEGIN
  UPDATE InformesGenerados
  SET Nombre = p_Nombre, Formulario = p_Formulario, IdAgrupado = p_IdAgrupado, Informe = p_Informe,
      GuardadoNuevoMetodo = COALESCE(p_GuardadoNuevoMetodo, 0),
      MostrarSoloSeleccionados = COALESCE(p_MostrarSoloSeleccionados, 0)
  WHERE IdInformeGenerado = p_IdInformeGenerado;
END//

CREATE OR REPLACE PROCEDURE up_InformesGenerados_Delete(IN p_IdInformeGenerado INT)
BEGIN
  DELETE FROM InformesGenerados WHERE IdInformeGenerado = p_IdInformeGenerado;
END//

-- Filter presets -------------------------------------------------------------------------------

-- A preset's filters with the display options of its header.
CREATE OR REPLACE PROCEDURE up_ConfiguracionFiltros_Select(IN p_IdConfiguracionFiltroCabecera INT)
BEGIN
  SELECT f.IdConfiguracionFiltro, f.IdConfiguracionFiltroCabecera, f.Formulario, f.NombreFiltro, f.IdIdentidad,
         f.ValorId, f.ValorTexto, f.NombreParametro, c.VisualizarFiltro, c.BuscarAlInicio, c.OcultarBarra,
         c.OcultarMenus, c.AjustarGrid
  FROM ConfiguracionFiltros f
  LEFT JOIN ConfiguracionFiltrosCabecera c ON c.IdConfiguracionFiltroCabecera = f.IdConfiguracionFiltroCabecera
  WHERE f.IdConfiguracionFiltroCabecera = p_IdConfiguracionFiltroCabecera
  ORDER BY f.IdConfiguracionFiltro;
END//

CREATE OR REPLACE PROCEDURE up_ConfiguracionFiltros_Insert(
  IN p_Formulario VARCHAR(200), IN p_NombreFiltro VARCHAR(200), IN p_IdIdentidad INT,
  IN p_IdConfiguracionFiltroCabecera INT, IN p_ValorId INT, IN p_ValorTexto VARCHAR(1000),
  IN p_NombreParametro VARCHAR(200))
BEGIN
  INSERT INTO ConfiguracionFiltros (IdConfiguracionFiltroCabecera, Formulario, NombreFiltro, IdIdentidad, ValorId,
                                    ValorTexto, NombreParametro)
  VALUES (p_IdConfiguracionFiltroCabecera, p_Formulario, p_NombreFiltro, p_IdIdentidad, p_ValorId, p_ValorTexto,
          p_NombreParametro);
END//

CREATE OR REPLACE PROCEDURE up_ConfiguracionFiltros_Delete(IN p_IdConfiguracionFiltroCabecera INT)
BEGIN
  DELETE FROM ConfiguracionFiltros WHERE IdConfiguracionFiltroCabecera = p_IdConfiguracionFiltroCabecera;
END//

-- One header by id, or the presets of a form (its Name) for an identity; the menu shows
-- NombrePredeterminado, the default preset marked.
CREATE OR REPLACE PROCEDURE up_ConfiguracionFiltrosCabecera_Select(
  IN p_IdConfiguracionFiltroCabecera INT, IN p_FormularioNombre VARCHAR(200), IN p_IdIdentidad INT)
BEGIN
  SELECT IdConfiguracionFiltroCabecera, Nombre,
         CONCAT(COALESCE(Nombre, ''), IF(Predeterminado = 1, ' (Predeterminado)', '')) AS NombrePredeterminado,
         IdIdentidad, Formulario, FormularioNombre, VisualizarFiltro, BuscarAlInicio, Predeterminado, OcultarBarra,
         OcultarMenus, AjustarGrid
  FROM ConfiguracionFiltrosCabecera
  WHERE (p_IdConfiguracionFiltroCabecera IS NULL OR IdConfiguracionFiltroCabecera = p_IdConfiguracionFiltroCabecera)
    AND (p_FormularioNombre IS NULL OR FormularioNombre = p_FormularioNombre)
    AND (p_IdIdentidad IS NULL OR IdIdentidad = p_IdIdentidad)
  ORDER BY Predeterminado DESC, Nombre;
END//

CREATE OR REPLACE PROCEDURE up_ConfiguracionFiltrosCabecera_Insert(
  INOUT p_IdConfiguracionFiltroCabecera INT, IN p_Nombre VARCHAR(200), IN p_IdIdentidad INT,
  IN p_VisualizarFiltro INT, IN p_BuscarAlInicio INT, IN p_Predeterminado INT, IN p_OcultarBarra INT,
  IN p_OcultarMenus INT, IN p_AjustarGrid INT, IN p_FormularioNombre VARCHAR(200), IN p_Formulario VARCHAR(200))
BEGIN
  INSERT INTO ConfiguracionFiltrosCabecera (Nombre, IdIdentidad, VisualizarFiltro, BuscarAlInicio, Predeterminado,
                                            OcultarBarra, OcultarMenus, AjustarGrid, FormularioNombre, Formulario)
  VALUES (p_Nombre, p_IdIdentidad, COALESCE(p_VisualizarFiltro, 0), COALESCE(p_BuscarAlInicio, 0),
          COALESCE(p_Predeterminado, 0), COALESCE(p_OcultarBarra, 0), COALESCE(p_OcultarMenus, 0),
          COALESCE(p_AjustarGrid, 0), p_FormularioNombre, p_Formulario);
  SET p_IdConfiguracionFiltroCabecera = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_ConfiguracionFiltrosCabecera_Update(
  IN p_IdConfiguracionFiltroCabecera INT, IN p_Nombre VARCHAR(200), IN p_IdIdentidad INT,
  IN p_VisualizarFiltro INT, IN p_BuscarAlInicio INT, IN p_Predeterminado INT, IN p_OcultarBarra INT,
  IN p_OcultarMenus INT, IN p_AjustarGrid INT, IN p_FormularioNombre VARCHAR(200), IN p_Formulario VARCHAR(200))
BEGIN
  UPDATE ConfiguracionFiltrosCabecera
  SET Nombre = p_Nombre, IdIdentidad = COALESCE(p_IdIdentidad, IdIdentidad),
      VisualizarFiltro = COALESCE(p_VisualizarFiltro, 0), BuscarAlInicio = COALESCE(p_BuscarAlInicio, 0),
      Predeterminado = COALESCE(p_Predeterminado, 0), OcultarBarra = COALESCE(p_OcultarBarra, 0),
      OcultarMenus = COALESCE(p_OcultarMenus, 0), AjustarGrid = COALESCE(p_AjustarGrid, 0),
      FormularioNombre = COALESCE(p_FormularioNombre, FormularioNombre), Formulario = COALESCE(p_Formulario, Formulario)
  WHERE IdConfiguracionFiltroCabecera = p_IdConfiguracionFiltroCabecera;
END//

CREATE OR REPLACE PROCEDURE up_ConfiguracionFiltrosCabecera_Delete(IN p_IdConfiguracionFiltroCabecera INT)
BEGIN
  DELETE FROM ConfiguracionFiltros WHERE IdConfiguracionFiltroCabecera = p_IdConfiguracionFiltroCabecera;
  DELETE FROM ConfiguracionFiltrosCabecera WHERE IdConfiguracionFiltroCabecera = p_IdConfiguracionFiltroCabecera;
END//

-- Grid appearances (named rows of ConfiguracionGridsNet) -----------------------------------------

CREATE OR REPLACE PROCEDURE up_ConfiguracionGridsNet_Select_Apariencia(IN p_IdConfiguracionGrid INT)
BEGIN
  SELECT IdConfiguracionGrid, Nombre, Predeterminada, OcultarBarra, OcultarMenus, AjustarGrid, Formulario, NombreGrid
  FROM ConfiguracionGridsNet
  WHERE IdConfiguracionGrid = p_IdConfiguracionGrid;
END//

CREATE OR REPLACE PROCEDURE up_ConfiguracionGridsNet_Insert_Apariencia(
  INOUT p_IdConfiguracionGrid INT, IN p_Nombre VARCHAR(100), IN p_Predeterminada INT, IN p_IdIdentidad INT,
  IN p_Formulario VARCHAR(100), IN p_NombreGrid VARCHAR(100), IN p_OcultarBarra INT, IN p_OcultarMenus INT,
  IN p_AjustarGrid INT)
BEGIN
  INSERT INTO ConfiguracionGridsNet (IdIdentidad, Formulario, NombreGrid, Nombre, Predeterminada, OcultarBarra,
                                     OcultarMenus, AjustarGrid)
  VALUES (p_IdIdentidad, p_Formulario, p_NombreGrid, p_Nombre, COALESCE(p_Predeterminada, 0),
          COALESCE(p_OcultarBarra, 0), COALESCE(p_OcultarMenus, 0), COALESCE(p_AjustarGrid, 0));
  SET p_IdConfiguracionGrid = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_ConfiguracionGridsNet_Update_Apariencia(
  IN p_IdConfiguracionGrid INT, IN p_Nombre VARCHAR(100), IN p_Predeterminada INT, IN p_IdIdentidad INT,
  IN p_Formulario VARCHAR(100), IN p_NombreGrid VARCHAR(100), IN p_OcultarBarra INT, IN p_OcultarMenus INT,
  IN p_AjustarGrid INT)
BEGIN
  UPDATE ConfiguracionGridsNet
  SET Nombre = p_Nombre, Predeterminada = COALESCE(p_Predeterminada, 0), IdIdentidad = p_IdIdentidad,
      Formulario = p_Formulario, NombreGrid = p_NombreGrid, OcultarBarra = COALESCE(p_OcultarBarra, 0),
      OcultarMenus = COALESCE(p_OcultarMenus, 0), AjustarGrid = COALESCE(p_AjustarGrid, 0)
  WHERE IdConfiguracionGrid = p_IdConfiguracionGrid;
END//

-- The column layout saved under an appearance.
CREATE OR REPLACE PROCEDURE up_ConfiguracionGridsNet_Update(
  IN p_IdIdentidad INT, IN p_Formulario VARCHAR(100), IN p_NombreGrid VARCHAR(100), IN p_AnchoColumnas TEXT,
  IN p_OrdenColumnas TEXT, IN p_OrdenadoPor TEXT, IN p_MultilineaColumnas TEXT, IN p_OrdenarAutomaticamente INT,
  IN p_IdConfiguracionGrid INT)
BEGIN
  UPDATE ConfiguracionGridsNet
  SET IdIdentidad = p_IdIdentidad, Formulario = p_Formulario, NombreGrid = p_NombreGrid,
      AnchoColumnas = p_AnchoColumnas, OrdenColumnas = p_OrdenColumnas, OrdenadoPor = p_OrdenadoPor,
      MultilineaColumnas = p_MultilineaColumnas, OrdenarAutomaticamente = COALESCE(p_OrdenarAutomaticamente, 0)
  WHERE IdConfiguracionGrid = p_IdConfiguracionGrid;
END//

-- An appearance goes with the form settings saved under it.
CREATE OR REPLACE PROCEDURE up_ConfiguracionGridsNet_Delete_Apariencia(IN p_IdConfiguracionGrid INT)
BEGIN
  DELETE FROM ConfiguracionFormularios WHERE IdConfiguracionGrid = p_IdConfiguracionGrid;
  DELETE FROM ConfiguracionGridsNet WHERE IdConfiguracionGrid = p_IdConfiguracionGrid;
END//

-- Document locks -------------------------------------------------------------------------------

-- A record open in a form: locked (p_Bloqueado 1, no lock of its own) while another identity
-- holds a valid lock on it; otherwise this form's lock is taken for p_Minutos.
CREATE OR REPLACE PROCEDURE up_BloqueoDocumentos_ComprobarBloqueos(
  INOUT p_IdBloqueoDocumento INT, IN p_IdTipoDocumento INT, IN p_IdRegistro INT, IN p_IdIdentidad INT,
  IN p_Nombre VARCHAR(500), INOUT p_Bloqueado INT, IN p_RegistroActividad INT, IN p_Minutos DECIMAL(18, 4))
BEGIN
  IF COALESCE(p_RegistroActividad, 0) = 0 AND EXISTS (
       SELECT 1 FROM BloqueosDocumentos
       WHERE IdTipoDocumento = p_IdTipoDocumento AND IdRegistro = p_IdRegistro AND IdIdentidad <> p_IdIdentidad
         AND RegistroActividad = 0 AND (FechaValidez IS NULL OR FechaValidez > NOW())) THEN
    SET p_Bloqueado = 1;
    SET p_IdBloqueoDocumento = 0;
  ELSE
    INSERT INTO BloqueosDocumentos (IdTipoDocumento, IdRegistro, IdIdentidad, Nombre, RegistroActividad, FechaValidez)
    VALUES (p_IdTipoDocumento, p_IdRegistro, p_IdIdentidad, p_Nombre, COALESCE(p_RegistroActividad, 0),
            IF(p_Minutos IS NULL, NULL, NOW() + INTERVAL ROUND(p_Minutos * 60) SECOND));
    SET p_Bloqueado = 0;
    SET p_IdBloqueoDocumento = LAST_INSERT_ID();
  END IF;
END//

CREATE OR REPLACE PROCEDURE up_BloqueoDocumentos_Update_FechaValidez(
  IN p_IdBloqueoDocumento INT, IN p_Minutos DECIMAL(18, 4))
BEGIN
  UPDATE BloqueosDocumentos
  SET FechaValidez = IF(p_Minutos IS NULL, NULL, NOW() + INTERVAL ROUND(p_Minutos * 60) SECOND)
  WHERE IdBloqueoDocumento = p_IdBloqueoDocumento;
END//

-- One lock by its id, or the locks of an identity on a record.
CREATE OR REPLACE PROCEDURE up_BloqueosDocumentos_Delete(
  IN p_IdBloqueoDocumento INT, IN p_IdTipoDocumento INT, IN p_IdIdentidad INT, IN p_IdRegistro INT)
BEGIN
  DELETE FROM BloqueosDocumentos
  WHERE (p_IdBloqueoDocumento IS NULL OR IdBloqueoDocumento = p_IdBloqueoDocumento)
    AND (p_IdTipoDocumento IS NULL OR IdTipoDocumento = p_IdTipoDocumento)
    AND (p_IdIdentidad IS NULL OR IdIdentidad = p_IdIdentidad)
    AND (p_IdRegistro IS NULL OR IdRegistro = p_IdRegistro);
END//

CREATE OR REPLACE PROCEDURE up_BloqueosDocumentos_Select(IN p_IdTipoDocumento INT, IN p_IdRegistro INT)
BEGIN
  SELECT IdBloqueoDocumento, IdIdentidad, Nombre, FechaHora, FechaValidez
  FROM BloqueosDocumentos
  WHERE IdTipoDocumento = p_IdTipoDocumento AND IdRegistro = p_IdRegistro AND RegistroActividad = 0
    AND (FechaValidez IS NULL OR FechaValidez > NOW());
END//

-- Record locks by date -------------------------------------------------------------------------

-- The lock that applies to a company for a user: the user's own first, then the general one.
CREATE OR REPLACE PROCEDURE up_BloqueosRegistros_Select(IN p_IdSociedad INT, IN p_IdUsuario INT, IN p_IdTipoUsuario INT)
BEGIN
  SELECT IdBloqueoRegistro, IdSociedad, FechaFinBloqueo
  FROM BloqueosRegistros
  WHERE (IdSociedad IS NULL OR IdSociedad = p_IdSociedad)
    AND (IdUsuario IS NULL OR (IdUsuario = p_IdUsuario AND IdTipoUsuario = p_IdTipoUsuario))
  ORDER BY IdUsuario IS NULL, IdSociedad IS NULL
  LIMIT 1;
END//

-- Always one row: Bloqueado 1 when the record's date falls within a lock of its company.
CREATE OR REPLACE PROCEDURE up_BloqueosRegistros_Comprobar(
  IN p_IdSociedad INT, IN p_Fecha DATETIME, IN p_IdUsuario INT, IN p_IdTipoUsuario INT, IN p_TipoAccion INT)
BEGIN
  DECLARE v_Id INT DEFAULT NULL;
  DECLARE v_Fin DATETIME DEFAULT NULL;
  SET v_Id = (SELECT IdBloqueoRegistro FROM BloqueosRegistros
              WHERE (IdSociedad IS NULL OR p_IdSociedad IS NULL OR IdSociedad = p_IdSociedad)
                AND (IdUsuario IS NULL OR (IdUsuario = p_IdUsuario AND IdTipoUsuario = p_IdTipoUsuario))
              ORDER BY IdUsuario IS NULL, IdSociedad IS NULL
              LIMIT 1);
  SET v_Fin = (SELECT FechaFinBloqueo FROM BloqueosRegistros WHERE IdBloqueoRegistro = v_Id);
  IF v_Id IS NOT NULL AND p_Fecha IS NOT NULL AND (v_Fin IS NULL OR p_Fecha <= v_Fin) THEN
    SELECT 1 AS Bloqueado,
           IF(v_Fin IS NULL, 'Los registros de esta fecha están bloqueados.',
              CONCAT('Los registros están bloqueados hasta el ', DATE_FORMAT(v_Fin, '%d/%m/%Y'), '.')) AS Descripcion;
  ELSE
    SELECT 0 AS Bloqueado, '' AS Descripcion;
  END IF;
END//

-- Audits, notices ------------------------------------------------------------------------------

CREATE OR REPLACE PROCEDURE up_Auditorias_Select(IN p_NombreFormulario VARCHAR(200), IN p_IdTipoAuditoria INT)
BEGIN
  SELECT IdAuditoria, NombreControl, ExpresionRegular
  FROM Auditorias
  WHERE NombreFormulario = p_NombreFormulario AND IdTipoAuditoria = p_IdTipoAuditoria;
END//

CREATE OR REPLACE PROCEDURE up_av_Avisos_Select(IN p_IdTipoAvisoPorEvento INT)
BEGIN
  SELECT IdAviso, IdTipoAvisoPorEvento, Descripcion
  FROM Avisos
  WHERE IdTipoAvisoPorEvento = p_IdTipoAvisoPorEvento AND Activo = 1;
END//

-- Specific fields ------------------------------------------------------------------------------

CREATE OR REPLACE PROCEDURE up_CamposEspecificosTiposPropietarios_Select(
  IN p_CadenaIdsCampoEspecificoTipoPropietario VARCHAR(4000))
BEGIN
  SELECT IdCampoEspecificoTipoPropietario, Nombre, ProcedimientoTablaPropietarioCampo, CampoIdTablaPropietarioCampo,
         CampoMostrarTablaPropietarioCampo
  FROM CamposEspecificosTiposPropietarios
  WHERE FIND_IN_SET(IdCampoEspecificoTipoPropietario, REPLACE(p_CadenaIdsCampoEspecificoTipoPropietario, ' ', '')) > 0
  ORDER BY Nombre;
END//

CREATE OR REPLACE PROCEDURE up_CamposEspecificosDatos_Select(
  IN p_IdPropietario INT, IN p_CadenaIdsCampoEspecificoTipoPropietario VARCHAR(4000))
BEGIN
  SELECT d.IdCampoEspecifico, c.Nombre, d.DatoPosible
  FROM CamposEspecificosDatos d
  LEFT JOIN CamposEspecificos c ON c.IdCampoEspecifico = d.IdCampoEspecifico
  WHERE d.IdPropietarioDato = p_IdPropietario
    AND FIND_IN_SET(d.IdCampoEspecificoTipoPropietario, REPLACE(p_CadenaIdsCampoEspecificoTipoPropietario, ' ', '')) > 0;
END//

CREATE OR REPLACE PROCEDURE up_CamposEspecificosDatos_Delete(
  IN p_IdCampoEspecificoTipoPropietario INT, IN p_IdPropietarioDato INT)
BEGIN
  DELETE FROM CamposEspecificosDatos
  WHERE IdCampoEspecificoTipoPropietario = p_IdCampoEspecificoTipoPropietario AND IdPropietarioDato = p_IdPropietarioDato;
END//

-- Markers --------------------------------------------------------------------------------------

CREATE OR REPLACE PROCEDURE up_mc_Marcador_Select(IN p_IdTipoMarcador INT, IN p_IdTipoPropietario INT, IN p_IdIdentidad INT)
BEGIN
  SELECT IdMarcador, Nombre, VerAlInicio
  FROM Marcadores
  WHERE (p_IdTipoMarcador IS NULL OR IdTipoMarcador = p_IdTipoMarcador)
    AND (p_IdTipoPropietario IS NULL OR IdTipoPropietario = p_IdTipoPropietario)
    AND (p_IdIdentidad IS NULL OR IdIdentidad IS NULL OR IdIdentidad = p_IdIdentidad)
  ORDER BY Nombre;
END//

CREATE OR REPLACE PROCEDURE up_mc_Marcador_FiltroPorDefecto_Select(IN p_IdMarcador INT)
BEGIN
  SELECT CadenaIdsFiltro
  FROM Marcadores
  WHERE IdMarcador = p_IdMarcador AND CadenaIdsFiltro IS NOT NULL;
END//

-- A marker's values, or every marker's (the grid's colours).
CREATE OR REPLACE PROCEDURE up_mc_MarcadorValor_Select(IN p_IdMarcador INT)
BEGIN
  SELECT v.IdMarcadorValor, v.Nombre, v.Color, m.Nombre AS Marcador
  FROM MarcadoresValores v
  LEFT JOIN Marcadores m ON m.IdMarcador = v.IdMarcador
  WHERE p_IdMarcador IS NULL OR v.IdMarcador = p_IdMarcador
  ORDER BY v.IdMarcadorValor;
END//

-- The marks of a marker's values; joined to the grid by IdPropietario.
CREATE OR REPLACE PROCEDURE up_mc_Marca_Select(IN p_IdMarcador INT)
BEGIN
  SELECT ma.IdMarca, ma.IdMarcadorValor, ma.IdPropietario, ma.Observaciones
  FROM Marcas ma
  JOIN MarcadoresValores v ON v.IdMarcadorValor = ma.IdMarcadorValor
  WHERE v.IdMarcador = p_IdMarcador;
END//

CREATE OR REPLACE PROCEDURE up_mc_Marca_Insert(
  INOUT p_IdMarca INT, IN p_IdMarcadorValor INT, IN p_IdPropietario INT, IN p_Observaciones VARCHAR(1000),
  IN p_IdIdentidad INT)
BEGIN
  INSERT INTO Marcas (IdMarcadorValor, IdPropietario, Observaciones, IdIdentidad)
  VALUES (p_IdMarcadorValor, p_IdPropietario, p_Observaciones, p_IdIdentidad);
  SET p_IdMarca = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_mc_Marca_Update(
  IN p_IdMarca INT, IN p_IdMarcadorValor INT, IN p_IdPropietario INT, IN p_Observaciones VARCHAR(1000),
  IN p_IdIdentidad INT)
BEGIN
  UPDATE Marcas
  SET IdMarcadorValor = p_IdMarcadorValor, IdPropietario = p_IdPropietario, Observaciones = p_Observaciones,
      IdIdentidad = p_IdIdentidad
  WHERE IdMarca = p_IdMarca;
END//

CREATE OR REPLACE PROCEDURE up_mc_Marca_Delete(
  IN p_IdMarca INT, IN p_IdMarcadorValor INT, IN p_IdPropietario INT, IN p_Observaciones VARCHAR(1000),
  IN p_IdIdentidad INT)
BEGIN
  DELETE FROM Marcas WHERE IdMarca = p_IdMarca;
END//

-- Notes ----------------------------------------------------------------------------------------

CREATE OR REPLACE PROCEDURE up_Observaciones_Select(IN p_IdTipoPropietario INT, IN p_IdPropietario INT)
BEGIN
  SELECT o.IdObservacion, o.Fecha, o.Descripcion, o.IdIdentidad, i.Usuario, o.IdTipoPropietario, o.IdPropietario
  FROM Observaciones o
  LEFT JOIN Identidades i ON i.IdIdentidad = o.IdIdentidad
  WHERE o.IdTipoPropietario = p_IdTipoPropietario AND o.IdPropietario = p_IdPropietario
  ORDER BY o.Fecha, o.IdObservacion;
END//

-- A record's notes, or one note by id, with the writer's user name and picture.
CREATE OR REPLACE PROCEDURE up_Observaciones_Select_ConArchivo(
  IN p_IdTipoPropietario INT, IN p_IdPropietario INT, IN p_IdObservacion INT)
BEGIN
  SELECT o.IdObservacion, o.IdTipoPropietario, o.IdPropietario, o.IdIdentidad, i.Usuario, o.Fecha, o.Descripcion,
         a.Archivo
  FROM Observaciones o
  LEFT JOIN Identidades i ON i.IdIdentidad = o.IdIdentidad
  LEFT JOIN Archivos a ON a.IdArchivo = o.IdArchivo
  WHERE (p_IdObservacion IS NULL OR o.IdObservacion = p_IdObservacion)
    AND (p_IdTipoPropietario IS NULL OR o.IdTipoPropietario = p_IdTipoPropietario)
    AND (p_IdPropietario IS NULL OR o.IdPropietario = p_IdPropietario)
  ORDER BY o.Fecha, o.IdObservacion;
END//

-- The number of notes of the records in the list.
CREATE OR REPLACE PROCEDURE up_Observaciones_Select_NumeroArchivos(
  IN p_IdTipoPropietario INT, IN p_CadenaIdsPropietario VARCHAR(4000))
BEGIN
  SELECT COUNT(*) AS NumeroObservaciones
  FROM Observaciones
  WHERE IdTipoPropietario = p_IdTipoPropietario
    AND FIND_IN_SET(IdPropietario, REPLACE(p_CadenaIdsPropietario, ' ', '')) > 0;
END//

CREATE OR REPLACE PROCEDURE up_Observaciones_Insert(
  INOUT p_IdObservacion INT, IN p_Descripcion TEXT, IN p_IdTipoPropietario INT, IN p_IdPropietario INT,
  IN p_IdIdentidad INT, IN p_Fecha DATETIME)
BEGIN
  INSERT INTO Observaciones (IdTipoPropietario, IdPropietario, IdIdentidad, Fecha, Descripcion)
  VALUES (p_IdTipoPropietario, p_IdPropietario, p_IdIdentidad, COALESCE(p_Fecha, NOW()), p_Descripcion);
  SET p_IdObservacion = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_Observaciones_Update(
  INOUT p_IdObservacion INT, IN p_Descripcion TEXT, IN p_IdTipoPropietario INT, IN p_IdPropietario INT,
  IN p_IdIdentidad INT, IN p_Fecha DATETIME)
BEGIN
  UPDATE Observaciones
  SET Descripcion = p_Descripcion, Fecha = COALESCE(p_Fecha, Fecha), IdIdentidad = COALESCE(p_IdIdentidad, IdIdentidad)
  WHERE IdObservacion = p_IdObservacion;
END//

CREATE OR REPLACE PROCEDURE up_Observaciones_Delete(
  IN p_IdObservacion INT, IN p_Descripcion TEXT, IN p_Fecha DATETIME, IN p_IdTipoPropietario INT,
  IN p_IdPropietario INT, IN p_IdIdentidad INT)
BEGIN
  DELETE FROM Observaciones WHERE IdObservacion = p_IdObservacion;
END//

-- E-mail ---------------------------------------------------------------------------------------

-- One template, or the templates of a form; IdPlantillaEmail and Nombre first for the combo.
CREATE OR REPLACE PROCEDURE up_PlantillasEmails_Select(IN p_IdPlantillaEmail INT, IN p_FormularioPadre VARCHAR(200))
BEGIN
  SELECT IdPlantillaEmail, Nombre, Asunto, Mensaje, Cc, Cco, Adjunto, ConfirmacionEntrega, FormularioPadre
  FROM PlantillasEmails
  WHERE (p_IdPlantillaEmail IS NULL OR IdPlantillaEmail = p_IdPlantillaEmail)
    AND (p_FormularioPadre IS NULL OR FormularioPadre = p_FormularioPadre)
  ORDER BY Nombre;
END//

CREATE OR REPLACE PROCEDURE up_SeguridadUnificada_Identidad_Correos_Select(IN p_IdIdentidad INT, IN p_Predeterminado INT)
BEGIN
  SELECT IdIdentidadCorreo, Cuenta, Usuario, `Contraseña`, ServidorSMTP, `SSL`, Predeterminado
  FROM IdentidadesCorreos
  WHERE IdIdentidad = p_IdIdentidad AND (p_Predeterminado IS NULL OR Predeterminado = p_Predeterminado);
END//

CREATE OR REPLACE PROCEDURE up_RegistrosEmails_Insert(
  INOUT p_IdRegistroEmail INT, IN p_Email VARCHAR(1000), IN p_Asunto VARCHAR(500), IN p_Adjunto VARCHAR(1000),
  IN p_Remitente VARCHAR(200), IN p_Mensaje TEXT, IN p_CC VARCHAR(1000), IN p_CCO VARCHAR(1000),
  IN p_ConfirmacionEntrega INT, IN p_IdOrigenImpresion INT, IN p_FormularioPadre VARCHAR(200), IN p_Id INT,
  IN p_Descripcion VARCHAR(1000))
BEGIN
  INSERT INTO RegistrosEmails (Email, Asunto, Adjunto, Remitente, Mensaje, CC, CCO, ConfirmacionEntrega,
                               IdOrigenImpresion, FormularioPadre, Id, Descripcion)
  VALUES (p_Email, p_Asunto, p_Adjunto, p_Remitente, p_Mensaje, p_CC, p_CCO, p_ConfirmacionEntrega,
          p_IdOrigenImpresion, p_FormularioPadre, p_Id, p_Descripcion);
  SET p_IdRegistroEmail = LAST_INSERT_ID();
END//

-- Send generators ------------------------------------------------------------------------------

-- The generator form keys its rows by IdGeneradorEnvios (the link it saves through) and seeds
-- new ones with IdGeneradorAviso; both carry the id.
CREATE OR REPLACE PROCEDURE up_GeneradorEnvios_Select(IN p_NombreFormulario VARCHAR(200))
BEGIN
  SELECT IdGeneradorEnvio AS IdGeneradorEnvios, IdGeneradorEnvio AS IdGeneradorAviso, IdGeneradorEnvio, IdTipo,
         NombreFormulario, IdValor, Condicion, IdTipoComprobacion, IdTipoSQL, IdNoticia, Noticia, IdPlantillaEmail,
         Destino, IdTipoDestino, IdIdentidad
  FROM GeneradorEnvios
  WHERE NombreFormulario = p_NombreFormulario
  ORDER BY IdTipo;
END//

CREATE OR REPLACE PROCEDURE up_GeneradorEnvios_Insert(
  INOUT p_IdGeneradorEnvio INT, IN p_IdTipo INT, IN p_NombreFormulario VARCHAR(200), IN p_IdValor INT,
  IN p_Condicion TEXT, IN p_IdNoticia INT, IN p_IdPlantillaEmail INT, IN p_Destino VARCHAR(1000),
  IN p_IdTipoDestino INT, IN p_IdIdentidad INT)
BEGIN
  INSERT INTO GeneradorEnvios (IdTipo, NombreFormulario, IdValor, Condicion, IdNoticia, IdPlantillaEmail, Destino,
                               IdTipoDestino, IdIdentidad)
  VALUES (p_IdTipo, p_NombreFormulario, p_IdValor, p_Condicion, p_IdNoticia, p_IdPlantillaEmail, p_Destino,
          p_IdTipoDestino, p_IdIdentidad);
  SET p_IdGeneradorEnvio = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_GeneradorEnvios_Update(
  IN p_IdGeneradorEnvio INT, IN p_IdTipo INT, IN p_NombreFormulario VARCHAR(200), IN p_IdValor INT,
  IN p_Condicion TEXT, IN p_IdNoticia INT, IN p_IdPlantillaEmail INT, IN p_Destino VARCHAR(1000),
  IN p_IdTipoDestino INT, IN p_IdIdentidad INT)
BEGIN
  UPDATE GeneradorEnvios
  SET IdTipo = p_IdTipo, NombreFormulario = p_NombreFormulario, IdValor = p_IdValor, Condicion = p_Condicion,
      IdNoticia = p_IdNoticia, IdPlantillaEmail = p_IdPlantillaEmail, Destino = p_Destino,
      IdTipoDestino = p_IdTipoDestino, IdIdentidad = p_IdIdentidad
  WHERE IdGeneradorEnvio = p_IdGeneradorEnvio;
END//

CREATE OR REPLACE PROCEDURE up_GeneradorEnvios_Delete(
  IN p_IdGeneradorEnvio INT, IN p_IdTipo INT, IN p_NombreFormulario VARCHAR(200), IN p_IdValor INT,
  IN p_Condicion TEXT, IN p_IdNoticia INT, IN p_IdPlantillaEmail INT, IN p_Destino VARCHAR(1000),
  IN p_IdTipoDestino INT, IN p_IdIdentidad INT)
BEGIN
  DELETE FROM GeneradorEnvios WHERE IdGeneradorEnvio = p_IdGeneradorEnvio;
END//

-- Runs the generator's SQL for the modified record (@IdRegistroModificado in the text).
CREATE OR REPLACE PROCEDURE up_Envios_SQL(IN p_IdGeneradorEnvio INT, IN p_IdRegistroModificado INT)
BEGIN
  DECLARE v_SQL TEXT DEFAULT NULL;
  SET v_SQL = (SELECT `SQL` FROM GeneradorEnvios WHERE IdGeneradorEnvio = p_IdGeneradorEnvio);
  IF COALESCE(v_SQL, '') <> '' THEN
    SET @IdGeneradorEnvio = p_IdGeneradorEnvio;
    SET @IdRegistroModificado = p_IdRegistroModificado;
    EXECUTE IMMEDIATE v_SQL;
  END IF;
END//

-- Settings, lists ------------------------------------------------------------------------------

CREATE OR REPLACE PROCEDURE up_pnlct_ConfiguracionGeneral_Select()
BEGIN
  SELECT URLNavegador, IdTipoSolapaPorDefecto
  FROM pnlct_ConfiguracionGeneral
  ORDER BY IdConfiguracionGeneral
  LIMIT 1;
END//

CREATE OR REPLACE PROCEDURE up_ExtensionesCentralita_Select(IN p_NombreEquipo VARCHAR(200))
BEGIN
  SELECT NombreEquipo, Extension FROM ExtensionesCentralita WHERE NombreEquipo = p_NombreEquipo;
END//

CREATE OR REPLACE PROCEDURE up_fx_Autores_Select(IN p_NombreCompleto VARCHAR(300), IN p_IdAutor INT)
BEGIN
  SELECT IdAutor, NombreCompleto
  FROM Autores
  WHERE (p_IdAutor IS NULL OR IdAutor = p_IdAutor)
    AND (p_NombreCompleto IS NULL OR NombreCompleto LIKE CONCAT('%', p_NombreCompleto, '%'))
  ORDER BY NombreCompleto;
END//

-- Contacts -------------------------------------------------------------------------------------

CREATE OR REPLACE PROCEDURE up_Contactos_Insert(
  OUT p_IdContacto INT, IN p_IdContactoClasificacion INT, IN p_IdTipoContacto INT, IN p_Fecha DATETIME,
  IN p_FechaFin DATETIME, IN p_Rellamada INT, IN p_Observaciones TEXT, IN p_PlanificadoRealizado INT,
  IN p_IdIdentidad INT, IN p_IdTipoEstado INT, IN p_IdContactoTipificacionLlamada INT)
BEGIN
  INSERT INTO Contactos (IdContactoClasificacion, IdTipoContacto, Fecha, FechaFin, Rellamada, Observaciones,
                         PlanificadoRealizado, IdIdentidad, IdTipoEstado, IdContactoTipificacionLlamada)
  VALUES (p_IdContactoClasificacion, p_IdTipoContacto, p_Fecha, p_FechaFin, COALESCE(p_Rellamada, 0), p_Observaciones,
          p_PlanificadoRealizado, p_IdIdentidad, p_IdTipoEstado, p_IdContactoTipificacionLlamada);
  SET p_IdContacto = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE up_Contactos_Propietarios_Insert(
  OUT p_IdContactoPropietario INT, IN p_IdContacto INT, IN p_IdPropietario INT, IN p_IdTipoPropietario INT)
BEGIN
  INSERT INTO ContactosPropietarios (IdContacto, IdPropietario, IdTipoPropietario)
  VALUES (p_IdContacto, p_IdPropietario, p_IdTipoPropietario);
  SET p_IdContactoPropietario = LAST_INSERT_ID();
END//

-- Report module --------------------------------------------------------------------------------

CREATE OR REPLACE PROCEDURE up_in_OrigenesImpresion_Select(IN p_IdOrigenImpresion INT)
BEGIN
  SELECT IdOrigenImpresion, Nombre, IdTipoPropietarioContacto
  FROM OrigenesImpresion
  WHERE IdOrigenImpresion = p_IdOrigenImpresion;
END//

-- One send setting, or the (default) settings of a print origin.
CREATE OR REPLACE PROCEDURE up_in_ConfiguracionEnvios_Select(
  IN p_IdConfiguracionEnvios INT, IN p_IdOrigenImpresion INT, IN p_Predeterminado INT)
BEGIN
  SELECT c.IdConfiguracionEnvios, c.IdOrigenImpresion, o.Nombre AS OrigenImpresion, c.Nombre, c.Predeterminado,
         c.EnviarConOutlook, c.EnviarAPartirDeDia, c.EnviarAPartirDeHora, c.Para, c.CC, c.CCO, c.Asunto,
         COALESCE(c.Mensaje, '') AS Mensaje, c.SolicitarConfirmacionLectura, c.AgruparInformes, c.AgruparEmail,
         c.AgruparEnBlanco, c.EnviarSinVisualizar, c.IdArchivoTipoAsignarAlRegistro, c.IncluirAdjuntos,
         c.GenerarContacto, c.IdContactoClasificacion, c.IdContactoTipificacionLlamada
  FROM ConfiguracionEnvios c
  LEFT JOIN OrigenesImpresion o ON o.IdOrigenImpresion = c.IdOrigenImpresion
  WHERE (p_IdConfiguracionEnvios IS NULL OR c.IdConfiguracionEnvios = p_IdConfiguracionEnvios)
    AND (p_IdOrigenImpresion IS NULL OR c.IdOrigenImpresion = p_IdOrigenImpresion)
    AND (p_Predeterminado IS NULL OR c.Predeterminado = p_Predeterminado)
  ORDER BY c.IdConfiguracionEnvios;
END//

CREATE OR REPLACE PROCEDURE up_in_ConfiguracionEnvios_OrigenesImpresionConsultasEmail_Select(IN p_IdConfiguracionEnvios INT)
BEGIN
  SELECT Consulta, TipoDestinatarioEmail
  FROM ConfiguracionEnviosConsultasEmail
  WHERE IdConfiguracionEnvios = p_IdConfiguracionEnvios
  ORDER BY IdConfiguracionEnviosConsultaEmail;
END//

CREATE OR REPLACE PROCEDURE up_in_ConfiguracionEnvios_TiposArchivos_Select(IN p_IdConfiguracionEnvios INT)
BEGIN
  SELECT IdTipoArchivo FROM ConfiguracionEnviosTiposArchivos WHERE IdConfiguracionEnvios = p_IdConfiguracionEnvios;
END//

CREATE OR REPLACE PROCEDURE up_in_Informes_OrigenesImpresion_Filtros_Select(IN p_IdOrigenImpresion INT)
BEGIN
  SELECT IdInforme, RegistroIdOrigenImpresion, ValorId
  FROM InformesOrigenesImpresionFiltros
  WHERE IdOrigenImpresion = p_IdOrigenImpresion;
END//

CREATE OR REPLACE PROCEDURE up_in_TiposDato_Select_OrigenImpresion(IN p_IdInforme INT, IN p_IdOrigenImpresion INT)
BEGIN
  SELECT td.IdTipoDato, td.NombreTabla, td.CampoValor, td.NombreParametro
  FROM InformesOrigenesImpresion io
  JOIN InformesOrigenesImpresionTiposDato iotd ON iotd.IdInformeOrigenImpresion = io.IdInformeOrigenImpresion
  JOIN TiposDato td ON td.IdTipoDato = iotd.IdTipoDato
  WHERE io.IdInforme = p_IdInforme AND io.IdOrigenImpresion = p_IdOrigenImpresion
  ORDER BY iotd.IdInformeOrigenImpresionTipoDato;
END//

-- A query's data types; EsProcedimiento is the query's (its text is a procedure's name).
CREATE OR REPLACE PROCEDURE up_in_TiposDato_Select_Consulta(IN p_IdConsulta INT)
BEGIN
  SELECT td.IdTipoDato, td.NombreTabla, td.CampoValor, td.NombreParametro, c.EsProcedimiento
  FROM ConsultasTiposDato ctd
  JOIN Consultas c ON c.IdConsulta = ctd.IdConsulta
  JOIN TiposDato td ON td.IdTipoDato = ctd.IdTipoDato
  WHERE ctd.IdConsulta = p_IdConsulta
  ORDER BY td.IdTipoDato;
END//

CREATE OR REPLACE PROCEDURE up_in_Parametros_Select(IN p_IdInforme INT)
BEGIN
  SELECT CampoValor FROM InformesParametros WHERE IdInforme = p_IdInforme ORDER BY IdInformeParametro;
END//

CREATE OR REPLACE PROCEDURE up_in_Consultas_Select(IN p_IdInforme INT)
BEGIN
  SELECT IdConsulta FROM Consultas WHERE IdInforme = p_IdInforme ORDER BY IdConsulta;
END//

-- The mail query of a send setting, for the records in @IdsRegistrosAfectados.
CREATE OR REPLACE PROCEDURE up_in_Informes_ConsultaEmail(IN p_IdsRegistrosAfectados TEXT, IN p_SQL TEXT)
BEGIN
  SET @IdsRegistrosAfectados = p_IdsRegistrosAfectados;
  EXECUTE IMMEDIATE p_SQL;
END//

-- A report's SQL to run once it has been generated for a record.
CREATE OR REPLACE PROCEDURE up_in_Informes_EjecucionPosteriorGeneracion(
  IN p_IdTipoAccion INT, IN p_IdRegistroAfectado INT, IN p_SQL TEXT)
BEGIN
  SET @IdTipoAccion = p_IdTipoAccion;
  SET @IdRegistroAfectado = p_IdRegistroAfectado;
  EXECUTE IMMEDIATE p_SQL;
END//

-- A report's SQL that fills in the mail's subject and message (@Asunto, @Mensaje) for a record.
CREATE OR REPLACE PROCEDURE up_in_Informes_GeneracionDatosEnvioCorreo(
  INOUT p_Asunto VARCHAR(8000), INOUT p_Mensaje VARCHAR(8000), IN p_IdRegistroAfectado INT, IN p_SQL TEXT)
BEGIN
  SET @Asunto = p_Asunto;
  SET @Mensaje = p_Mensaje;
  SET @IdRegistroAfectado = p_IdRegistroAfectado;
  EXECUTE IMMEDIATE p_SQL;
  SET p_Asunto = @Asunto;
  SET p_Mensaje = @Mensaje;
END//

-- File matrix ----------------------------------------------------------------------------------

-- The states of a file type for one matrix member or a list of them.
CREATE OR REPLACE PROCEDURE up_MatrizArchivosIntegrantes_TiposArchivos_Select(
  IN p_CadenaIdsMatrizArchivoIntegrante VARCHAR(4000), IN p_IdMatrizArchivoIntegrante INT, IN p_IdTipoArchivo INT)
BEGIN
  SELECT it.IdMatrizArchivoIntegranteTipoArchivo, it.IdMatrizArchivoIntegrante, it.IdMatrizArchivoTipoArchivo,
         it.IdTipoEstadoArchivo
  FROM MatrizArchivosIntegrantesTiposArchivos it
  JOIN MatrizArchivosTiposArchivos t ON t.IdMatrizArchivoTipoArchivo = it.IdMatrizArchivoTipoArchivo
  WHERE (p_IdTipoArchivo IS NULL OR t.IdTipoArchivo = p_IdTipoArchivo)
    AND (p_IdMatrizArchivoIntegrante IS NULL OR it.IdMatrizArchivoIntegrante = p_IdMatrizArchivoIntegrante)
    AND (p_CadenaIdsMatrizArchivoIntegrante IS NULL
         OR FIND_IN_SET(it.IdMatrizArchivoIntegrante, REPLACE(p_CadenaIdsMatrizArchivoIntegrante, ' ', '')) > 0);
END//

CREATE OR REPLACE PROCEDURE up_MatrizArchivosIntegrantes_TiposArchivos_InsertYUpdate(
  IN p_IdMatrizArchivoIntegranteTipoArchivo INT, IN p_IdMatrizArchivoIntegrante INT,
  IN p_IdMatrizArchivoTipoArchivo INT, IN p_IdTipoEstadoArchivo INT, IN p_IdIdentidad INT)
BEGIN
  IF EXISTS (SELECT 1 FROM MatrizArchivosIntegrantesTiposArchivos
             WHERE IdMatrizArchivoIntegranteTipoArchivo = p_IdMatrizArchivoIntegranteTipoArchivo) THEN
    UPDATE MatrizArchivosIntegrantesTiposArchivos
    SET IdTipoEstadoArchivo = p_IdTipoEstadoArchivo, IdIdentidad = p_IdIdentidad, FechaHora = NOW()
    WHERE IdMatrizArchivoIntegranteTipoArchivo = p_IdMatrizArchivoIntegranteTipoArchivo;
  ELSE
    INSERT INTO MatrizArchivosIntegrantesTiposArchivos (IdMatrizArchivoIntegrante, IdMatrizArchivoTipoArchivo,
                                                        IdTipoEstadoArchivo, IdIdentidad, FechaHora)
    VALUES (p_IdMatrizArchivoIntegrante, p_IdMatrizArchivoTipoArchivo, p_IdTipoEstadoArchivo, p_IdIdentidad, NOW());
  END IF;
END//

-- HerramientasServidor -------------------------------------------------------------------------

CREATE OR REPLACE PROCEDURE HerramientasServidor.up_hs_Tareas_Insert(
  INOUT p_IdTarea INT, IN p_IdAplicacion INT, IN p_IdIdentidad INT, IN p_IdTipoProceso INT, IN p_IdTipoEstado INT,
  IN p_Tarea LONGTEXT, IN p_IdTipoPrioridad INT, IN p_Descripcion VARCHAR(500), IN p_Visible INT)
BEGIN
  INSERT INTO HerramientasServidor.Tareas (IdAplicacion, IdIdentidad, IdTipoProceso, IdTipoEstado, Tarea,
                                           IdTipoPrioridad, Descripcion, Visible)
  VALUES (p_IdAplicacion, p_IdIdentidad, p_IdTipoProceso, p_IdTipoEstado, p_Tarea, p_IdTipoPrioridad, p_Descripcion,
          COALESCE(p_Visible, 1));
  SET p_IdTarea = LAST_INSERT_ID();
END//

CREATE OR REPLACE PROCEDURE HerramientasServidor.up_hs_Tareas_Select_TareaIntercambio(IN p_IdTarea INT)
BEGIN
  SELECT IdTarea, IdTipoEstado, TareaIntercambio FROM HerramientasServidor.Tareas WHERE IdTarea = p_IdTarea;
END//

DELIMITER ;
