-- The SQL logins the program uses, as MariaDB accounts (the SqlServer stand-in hands the login
-- to MariaDB, so a wrong password is refused): the limited user of the login window
-- (005_FS LoginForm.InicializarVariablesGlobalesConexionLimitada), the program user
-- (InicializarVariablesGlobalesConexionFinal) and HerramientasServidor's own user
-- (007_Recursos Comun/HerramientasServidor.vb).
CREATE USER IF NOT EXISTS '<USUARIO_LIMITADO>'@'localhost';
CREATE USER IF NOT EXISTS '<USUARIO_LIMITADO>'@'127.0.0.1';
ALTER USER '<USUARIO_LIMITADO>'@'localhost' IDENTIFIED BY '<CONTRASENA_LIMITADO>';
ALTER USER '<USUARIO_LIMITADO>'@'127.0.0.1' IDENTIFIED BY '<CONTRASENA_LIMITADO>';
GRANT EXECUTE ON PROCEDURE forcem2001.SeguridadUnificada_Identidad_Select TO '<USUARIO_LIMITADO>'@'localhost', '<USUARIO_LIMITADO>'@'127.0.0.1';
GRANT EXECUTE ON PROCEDURE forcem2001.SeguridadUnificada_ConexionPrueba TO '<USUARIO_LIMITADO>'@'localhost', '<USUARIO_LIMITADO>'@'127.0.0.1';

CREATE USER IF NOT EXISTS 'UsuarioPrograma'@'localhost';
CREATE USER IF NOT EXISTS 'UsuarioPrograma'@'127.0.0.1';
ALTER USER 'UsuarioPrograma'@'localhost' IDENTIFIED BY '<CONTRASENA_PROGRAMA>';
ALTER USER 'UsuarioPrograma'@'127.0.0.1' IDENTIFIED BY '<CONTRASENA_PROGRAMA>';
GRANT SELECT, INSERT, UPDATE, DELETE, EXECUTE ON forcem2001.* TO 'UsuarioPrograma'@'localhost', 'UsuarioPrograma'@'127.0.0.1';

CREATE USER IF NOT EXISTS 'Usuario_HS'@'localhost';
CREATE USER IF NOT EXISTS 'Usuario_HS'@'127.0.0.1';
ALTER USER 'Usuario_HS'@'localhost' IDENTIFIED BY '<PASSWORD>';
ALTER USER 'Usuario_HS'@'127.0.0.1' IDENTIFIED BY '<PASSWORD>';
GRANT SELECT, INSERT, UPDATE, DELETE, EXECUTE ON HerramientasServidor.* TO 'Usuario_HS'@'localhost', 'Usuario_HS'@'127.0.0.1';
