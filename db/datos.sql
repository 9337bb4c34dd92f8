-- The rows a first start needs: the application, one user of the program (demo / demo2026),
-- that user's menu rights and the file-store settings. Test data lives under tests/.
USE forcem2001;

INSERT INTO Aplicaciones (IdAplicacion, Nombre) VALUES (33, 'Telrivel Solicitantes')
  ON DUPLICATE KEY UPDATE Nombre = VALUES(Nombre);

INSERT INTO Identidades (IdIdentidad, Usuario, Contrasena, IdUsuario, IdTipoUsuario, AvisoBackup, Activo)
VALUES (1, 'demo', SHA2('demo2026', 256), 1, 1, 0, 1)
  ON DUPLICATE KEY UPDATE IdIdentidad = IdIdentidad;

-- The menu items of the main window (005_FS PrincipalForm), all shown to the user.
INSERT IGNORE INTO Formularios (IdAplicacion, Menu) VALUES
  (33, 'archi'), (33, 'uxMenuComercialesAcademias1'), (33, 'uxMenuAcademias'), (33, 'uxMenuLugaresImparticion'),
  (33, 'uxMenuCambiarContrasena'), (33, 'uxMenuSalir'), (33, 'mnugesplan'), (33, 'uxMenuPlanesFormativos1'),
  (33, 'uxMenuPlanesFormativos'), (33, 'uxMenuAccionesFormativas1'), (33, 'uxMenuAccionesFormativas'),
  (33, 'uxMenuAlumnosElearning'), (33, 'uxMenuConsultaDocumentacion'), (33, 'uxMenuConsultaDocumentacionCursos'),
  (33, 'uxMenuConsultaCursosAccion'), (33, 'uxMenuTareas1'), (33, 'uxMenuTareas'), (33, 'uxMenuProyectos1'),
  (33, 'uxMenuProyectos'), (33, 'uxMenuVentana'), (33, 'uxMenuCambiarFondo'), (33, 'uxMenuCascada'),
  (33, 'uxMenuMosaicoHorizontal'), (33, 'uxMenuMosaicoVertical'), (33, 'uxMenuOrdenar'), (33, 'uxMenuAyuda'),
  (33, 'uxMenuControlErrores'), (33, 'uxMenuConfigurarConexion'), (33, 'uxMenuActualizarPrograma'),
  (33, 'uxMenuAyuda1'), (33, 'uxMenuManualesAplicacion'), (33, 'uxMenuAcercaDe'), (33, 'uxMenuGalvara'),
  (33, 'uxMenuEditorSeguridad');

INSERT IGNORE INTO FormulariosIdentidades (IdFormulario, IdIdentidad, Valor)
SELECT IdFormulario, 1, 1 FROM Formularios WHERE IdAplicacion = 33;

-- Files are kept in the database (TipoModoGuardado.BaseDatos).
INSERT INTO ArchivosConfiguracion (IdArchivoConfiguracion, TipoAlmacenamientoActual, RutaDestino, DireccionWeb,
                                   PaginaWebSubir, ServidorFtp, UsuarioFtp, ContrasenaFtp)
VALUES (1, 2, '', '', '', '', '', '')
  ON DUPLICATE KEY UPDATE IdArchivoConfiguracion = IdArchivoConfiguracion;
