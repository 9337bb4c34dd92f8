#!/bin/bash
# Starts what the program's data needs: MariaDB with the schema of db/, and the SQL Server
# stand-in (stubs/SqlServer) on 127.0.0.1:${SQLSERVER_PORT:-1433}, which it waits for.
# Installs nothing (MariaDB is Debian's mariadb-server, Mono and the .NET SDK build the stand-in).
# Run as root: it starts the database server, creates the accounts and adds a hosts entry for the
# server name that the login window forces.
set -e
ROOT="$(cd "$(dirname "$0")/.." && pwd)"
PORT="${SQLSERVER_PORT:-1433}"
OUT="${SQLSERVER_ARTIFACTS:-/tmp/forcem-sqlserver}"

# MariaDB.
if ! mariadb-admin ping >/dev/null 2>&1; then
  service mariadb start >/dev/null 2>&1 || /etc/init.d/mariadb start >/dev/null 2>&1 || (mysqld_safe >/dev/null 2>&1 &)
  for i in $(seq 1 60); do mariadb-admin ping >/dev/null 2>&1 && break; sleep 1; done
fi
mariadb-admin ping >/dev/null

# The database, its accounts and the first rows.
for f in schema.sql usuarios.sql datos.sql; do
  mariadb < "$ROOT/db/$f"
done
# The procedures and rows of the other jobs, one file each.
for f in "$ROOT"/db/*.sql; do
  case "$(basename "$f")" in schema.sql|usuarios.sql|datos.sql) ;; *) mariadb forcem2001 < "$f" ;; esac
done

# The login window forces this server name.
grep -q "SQL.EMPRESA.EXAMPLE" /etc/hosts || echo "127.0.0.1 SQL.EMPRESA.EXAMPLE" >> /etc/hosts

# The stand-in, unless something answers on the port already.
if ! (exec 3<>/dev/tcp/127.0.0.1/$PORT) 2>/dev/null; then
  dotnet build "$ROOT/stubs/SqlServer/SqlServer.vbproj" --artifacts-path "$OUT" -v:q -nologo >/dev/null
  nohup mono "$OUT/bin/SqlServer/debug/SqlServer.exe" "$PORT" > "$OUT/sqlserver.log" 2>&1 &
  echo $! > "$OUT/sqlserver.pid"
  for i in $(seq 1 60); do (exec 3<>/dev/tcp/127.0.0.1/$PORT) 2>/dev/null && break; sleep 1; done
  (exec 3<>/dev/tcp/127.0.0.1/$PORT) 2>/dev/null || { cat "$OUT/sqlserver.log"; exit 1; }
fi
echo "MariaDB and the SQL Server stand-in are up (127.0.0.1:$PORT)."
