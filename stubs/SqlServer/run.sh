#!/usr/bin/env bash
# SQL Server stand-in. Starts MariaDB on 127.0.0.1:3306 (as root, also on a fresh machine), makes the database
# "milaria" and its user, loads db/*.sql, tests/db/*.sql and this folder's sample.sql in that order, puts
# settings/czz_SystemCode.Config into /MILARIA/CZZ/, then starts the TDS server (TdsServer.cs) on 127.0.0.1:1433
# in the background (log: /tmp/milaria-sqlserver.log) and waits until it answers. Idempotent.
set -euo pipefail
cd "$(dirname "$0")/../.."

if ! mariadb-admin ping --silent >/dev/null 2>&1; then
  mkdir -p /run/mysqld && chown mysql: /run/mysqld
  [ -d /var/lib/mysql/mysql ] || mariadb-install-db --user=mysql --datadir=/var/lib/mysql >/dev/null
  setsid nohup mariadbd-safe --user=mysql --bind-address=127.0.0.1 --port=3306 >/tmp/milaria-mariadb.log 2>&1 < /dev/null &
  for i in $(seq 60); do mariadb-admin ping --silent >/dev/null 2>&1 && break; sleep 1; done
fi
mariadb-admin ping --silent >/dev/null

mariadb -uroot <<'SQL'
CREATE DATABASE IF NOT EXISTS milaria CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE USER IF NOT EXISTS 'milaria'@'127.0.0.1' IDENTIFIED BY 'milaria';
CREATE USER IF NOT EXISTS 'milaria'@'localhost' IDENTIFIED BY 'milaria';
GRANT ALL ON milaria.* TO 'milaria'@'127.0.0.1';
GRANT ALL ON milaria.* TO 'milaria'@'localhost';
SQL
for f in db/*.sql tests/db/*.sql stubs/SqlServer/sample.sql; do
  [ -f "$f" ] || continue
  mariadb -uroot --default-character-set=utf8mb4 milaria < "$f" || { echo "run.sh: $f failed" >&2; exit 1; }
done

mkdir -p /MILARIA/CZZ
cp settings/czz_SystemCode.Config /MILARIA/CZZ/czz_SystemCode.Config

up() { (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null; }
if ! up; then
  dll=stubs/SqlServer/bin/Debug/SqlServer.dll
  [ -f "$dll" ] || dotnet build stubs/SqlServer/SqlServer.csproj -nologo -v q -clp:ErrorsOnly
  setsid nohup dotnet "$dll" >/tmp/milaria-sqlserver.log 2>&1 < /dev/null &
  for i in $(seq 60); do up && break; sleep 0.5; done
  up || { echo "run.sh: the TDS server did not start, see /tmp/milaria-sqlserver.log" >&2; exit 1; }
fi
