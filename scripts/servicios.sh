#!/usr/bin/env bash
# Starts what the program and the tests talk to, each only when it is not already running:
#   MariaDB (data in .db/, 127.0.0.1:3307, socket .db/mysqld.sock, log .db/mariadb.log), and
#   stubs/SqlServer, the SQL Server stand-in (TDS on 127.0.0.1:1433, log .db/sqlserver.log), and
#   Azurite, the blob storage emulator (npm azurite 3.37.0 in .azurite/, 127.0.0.1:10000, data and
#   log in .db/azurite/).
# db/*.sql are (re)loaded in name order, each with fenrolix as current database, when the database is
# new or db/ changed (the four databases fenrolix, alm, Prov, Control are dropped and made again).
# The stand-in is rebuilt and restarted when its sources changed.
#   bash scripts/servicios.sh
#   mariadb -S .db/mysqld.sock fenrolix     a SQL shell on the database
# Stand-in: SQLBatch, sp_executesql with parameters (inlined as literals), procedures by name with
# OUTPUT parameters (MariaDB CALL; parameters matched by name: @Pedido -> Pedido or p_Pedido),
# transactions, RESETCONNECTION (MariaDB session reset: temp tables go), errors as SqlException
# (1062 -> 2627, 1451/1452 -> 547, 1146 -> 208, 1054 -> 207, 1305 -> 2812), several result sets per batch.
# Rewrite (stubs/SqlServer/Reescritura.vb), only what the project's statements use: [x] "x" -> `x`,
# N'..' -> '..', X.dbo.T -> X.T, dbo.T -> T, TOP n -> LIMIT n, 'a' + b -> CONCAT('a', b),
# STUFF((SELECT 's' + x ... FOR XML PATH('')),1,n,'') -> GROUP_CONCAT(x SEPARATOR 's'),
# "Sum (x)" -> "Sum(x)". Anything else goes to MariaDB as written: write new SQL that both accept.
# Column types as the forms read them: bit -> BIT or BOOLEAN (TINYINT(1) also reads as Boolean, so
# not for numbers), int -> INT, money -> DECIMAL(19,4), decimal(p,s) -> DECIMAL(p,s), float -> DOUBLE,
# datetime -> DATETIME, date -> DATE, nvarchar -> VARCHAR, varbinary -> VARBINARY/LONGBLOB.
# COUNT(*) comes back as Int64 (bigint) and SUM of INT as Decimal.
# Failing statements are logged in .db/sqlserver.log.
set -e
cd "$(dirname "$0")/.."
RAIZ=$PWD
DB=$RAIZ/.db
SOCK=$DB/mysqld.sock
mkdir -p "$DB"
exec 9>"$DB/servicios.lock"
flock 9
cat > "$DB/my.cnf" <<CNF
[mysqld]
datadir=$DB/data
socket=$SOCK
pid-file=$DB/mysqld.pid
log-error=$DB/mariadb.log
port=3307
bind-address=127.0.0.1
skip-name-resolve
user=root
lower_case_table_names=1
character-set-server=utf8mb4
collation-server=utf8mb4_general_ci
sql_mode=NO_BACKSLASH_ESCAPES,SIMULTANEOUS_ASSIGNMENT,NO_ENGINE_SUBSTITUTION
max_connections=1000
innodb_flush_log_at_trx_commit=0
innodb_doublewrite=0
innodb_buffer_pool_size=64M
innodb_lock_wait_timeout=20
CNF
cliente() { mariadb --defaults-file="$DB/my.cnf" -uroot -S "$SOCK" "$@"; }

if ! mariadb-admin -uroot -S "$SOCK" ping >/dev/null 2>&1; then
  if [ ! -d "$DB/data/mysql" ]; then
    rm -rf "$DB/data" "$DB/db.hash"
    mariadb-install-db --defaults-file="$DB/my.cnf" --skip-test-db >"$DB/install.log" 2>&1
  fi
  setsid mariadbd --defaults-file="$DB/my.cnf" >>"$DB/mariadb.log" 2>&1 < /dev/null 9>&- &
  for i in $(seq 1 100); do
    mariadb-admin -uroot -S "$SOCK" ping >/dev/null 2>&1 && break
    sleep 0.2
  done
  cliente -e "CREATE USER IF NOT EXISTS 'fenrolix'@'127.0.0.1' IDENTIFIED BY 'fenrolix';
              GRANT ALL ON *.* TO 'fenrolix'@'127.0.0.1' WITH GRANT OPTION;"
fi

HASH=$(cat db/*.sql | sha256sum | cut -d' ' -f1)
if [ "$(cat "$DB/db.hash" 2>/dev/null)" != "$HASH" ]; then
  cliente -e "DROP DATABASE IF EXISTS fenrolix; DROP DATABASE IF EXISTS alm; DROP DATABASE IF EXISTS Prov;
              DROP DATABASE IF EXISTS Control; CREATE DATABASE fenrolix;"
  for f in db/*.sql; do
    cliente --database=fenrolix < "$f" || { echo "servicios.sh: error loading $f" >&2; exit 1; }
  done
  echo "$HASH" > "$DB/db.hash"
fi

escucha() { (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null; }
SH=$(cat stubs/SqlServer/*.vb stubs/SqlServer/*.vbproj stubs/SqlServer/App.config | sha256sum | cut -d' ' -f1)
if [ "$(cat "$DB/sqlserver.hash" 2>/dev/null)" != "$SH" ] || ! escucha; then
  if [ -f "$DB/sqlserver.pid" ]; then kill "$(cat "$DB/sqlserver.pid")" 2>/dev/null || true; sleep 0.3; fi
  dotnet build stubs/SqlServer/SqlServer.vbproj -nologo -v q >"$DB/sqlserver.build.log" 2>&1 9>&- ||
    { cat "$DB/sqlserver.build.log" >&2; exit 1; }
  setsid mono stubs/SqlServer/bin/Debug/net48/SqlServer.exe >>"$DB/sqlserver.log" 2>&1 < /dev/null 9>&- &
  echo $! > "$DB/sqlserver.pid"
  for i in $(seq 1 100); do escucha && break; sleep 0.1; done
  escucha || { echo "servicios.sh: the stand-in does not answer, see .db/sqlserver.log" >&2; exit 1; }
  echo "$SH" > "$DB/sqlserver.hash"
fi

# Azurite (blob storage of the CFDI XML files): installed into .azurite/ when missing.
azurite() { (exec 3<>/dev/tcp/127.0.0.1/10000) 2>/dev/null; }
if ! azurite; then
  [ -f .azurite/node_modules/azurite/dist/src/blob/main.js ] ||
    npm install --prefix .azurite --no-audit --no-fund azurite@3.37.0 >"$DB/azurite.install.log" 2>&1 9>&- ||
    { cat "$DB/azurite.install.log" >&2; exit 1; }
  mkdir -p "$DB/azurite"
  setsid node .azurite/node_modules/azurite/dist/src/blob/main.js --blobHost 127.0.0.1 --blobPort 10000 \
    --location "$DB/azurite" --skipApiVersionCheck --disableTelemetry >>"$DB/azurite/azurite.log" 2>&1 < /dev/null 9>&- &
  echo $! > "$DB/azurite.pid"
  for i in $(seq 1 100); do azurite && break; sleep 0.1; done
  azurite || { echo "servicios.sh: Azurite does not answer, see .db/azurite/azurite.log" >&2; exit 1; }
fi
