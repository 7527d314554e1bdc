#!/usr/bin/env bash
# DigiStore setup: what an installer did on Windows, done on this machine. Safe to run again.
#  - writes the client settings into Mono's registry (HKLM\SOFTWARE\Calderia\DigitalStorageSystem\Client):
#    DataSource (1 SQL Server = PostgreSQL, 2 Access = SQLite), DatabaseName, CompanyName,
#    AccessDBPath (root folder of the .fit images and the .mdb) and AccessKey (the access password,
#    empty: none). The licence keys are KeyManager's own and are not written.
#  - starts PostgreSQL if it is not running, creates the admin login digiuser (its password is
#    LOCAL_DATABASE_ADMIN_PASSWORD in 004's ModCommon.vb) and the database with its tables;
#  - creates the SQLite file <AccessDBPath>/<DatabaseName>.mdb with the same tables;
#  - starts CUPS and makes Debian's cups-pdf queue PDF the default printer.
# Usage: setup.sh [sql|access]   (or DIGISTORE_DATASOURCE=1|2; with neither, an existing DataSource
# stays and a new one is 1, SQL Server mode)
# Settings given by argument or environment overwrite the registry; the others are written only
# where missing: DIGISTORE_DATABASE (DigiStore), DIGISTORE_ROOT (/var/lib/digistore/DIGIROOT),
# DIGISTORE_COMPANY (Demo).
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all

mode="${1:-${DIGISTORE_DATASOURCE:-}}"
case "$mode" in
    ""|1|sql|SQL|sqlserver) ds=1 ;;
    2|access|Access) ds=2 ;;
    *) echo "usage: $0 [sql|access]" >&2; exit 2 ;;
esac
sql_dir=DigiStorePersistentAccess/sql
admin=digiuser
admin_pw=$(sed -n 's/.*LOCAL_DATABASE_ADMIN_PASSWORD As String = "\(.*\)".*/\1/p' DigiStoreConsumer/src/ModCommon.vb)
[ -n "$admin_pw" ] || { echo "setup: LOCAL_DATABASE_ADMIN_PASSWORD not found" >&2; exit 1; }

# 1. Registry. Values given now are written; defaults only where the value is missing.
[ -z "$mode" ] || export DS_SET_DataSource="$ds"
export DS_DEF_DataSource="$ds"
[ -z "${DIGISTORE_DATABASE:-}" ] || export DS_SET_DatabaseName="$DIGISTORE_DATABASE"
[ -z "${DIGISTORE_ROOT:-}" ] || export DS_SET_AccessDBPath="$DIGISTORE_ROOT"
[ -z "${DIGISTORE_COMPANY:-}" ] || export DS_SET_CompanyName="$DIGISTORE_COMPANY"
export DS_DEF_DatabaseName=DigiStore DS_DEF_AccessDBPath=/var/lib/digistore/DIGIROOT DS_DEF_CompanyName=Demo DS_DEF_AccessKey=
settings=$(csharp -e '
var key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client");
foreach (var name in new[] { "DataSource", "DatabaseName", "AccessDBPath", "CompanyName", "AccessKey" }) {
    var given = System.Environment.GetEnvironmentVariable("DS_SET_" + name);
    if (given != null) key.SetValue(name, given);
    else if (key.GetValue(name) == null) key.SetValue(name, System.Environment.GetEnvironmentVariable("DS_DEF_" + name) ?? "");
}
print(key.GetValue("DatabaseName") + "\t" + key.GetValue("AccessDBPath") + "\t" + key.GetValue("DataSource"));
key.Close();')
IFS=$'\t' read -r db root ds_now <<<"$settings"
echo "setup: DataSource=$ds_now DatabaseName=$db AccessDBPath=$root"

# 2. PostgreSQL: start it, the admin login, the database and its tables.
if ! pg_isready -q -h localhost; then
    service postgresql start >/dev/null 2>&1 || for c in $(pg_lsclusters -h | awk '{print $1"/"$2}'); do pg_ctlcluster "${c%/*}" "${c#*/}" start || true; done
    for _ in $(seq 30); do pg_isready -q -h localhost && break; sleep 1; done
fi
pg_isready -q -h localhost || { echo "setup: PostgreSQL does not answer" >&2; exit 1; }
pw_sql=${admin_pw//\'/\'\'}
db_sql=${db//\'/\'\'}
su postgres -c "psql -q -v ON_ERROR_STOP=1" <<SQL
DO \$\$ BEGIN
  IF NOT EXISTS (SELECT 1 FROM pg_roles WHERE rolname = '$admin') THEN
    CREATE ROLE $admin LOGIN SUPERUSER;
  END IF;
END \$\$;
ALTER ROLE $admin WITH LOGIN SUPERUSER PASSWORD '$pw_sql';
SELECT 'CREATE DATABASE "${db//\"/\"\"}" OWNER $admin' WHERE NOT EXISTS (SELECT 1 FROM pg_database WHERE datname = '$db_sql') \gexec
SQL
PGOPTIONS=--client-min-messages=warning PGPASSWORD="$admin_pw" psql -q -v ON_ERROR_STOP=1 -h localhost -U "$admin" -d "$db" -f "$sql_dir/schema.postgresql.sql"

# 3. The Access database: a SQLite file in the root folder.
mkdir -p "$root"
DS_MDB="$root/$db.mdb" DS_SCHEMA="$sql_dir/schema.sqlite.sql" csharp -r:/usr/lib/mono/4.5/Mono.Data.Sqlite.dll -e '
var cn = new Mono.Data.Sqlite.SqliteConnection("Data Source=" + System.Environment.GetEnvironmentVariable("DS_MDB"));
cn.Open();
var cmd = cn.CreateCommand();
cmd.CommandText = System.IO.File.ReadAllText(System.Environment.GetEnvironmentVariable("DS_SCHEMA"));
var n = cmd.ExecuteNonQuery();
cn.Close();'
# 4. The printer: CUPS with Debian's cups-pdf queue PDF as the default; each page printed becomes a
#    PDF in the printing user's ~/PDF.
if ! lpstat -r 2>/dev/null | grep -q "is running"; then
    service cups start >/dev/null 2>&1 || /usr/sbin/cupsd
    for _ in $(seq 30); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 1; done
fi
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
lpadmin -d PDF

echo "setup: done (PostgreSQL database $db, $root/$db.mdb)"
