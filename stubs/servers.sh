# Stand-in servers on 127.0.0.1 for the suite's programs and tests; sourced from the repository root by
# test.sh and start.sh.
#   SQL Server: stubs/SqlServer (TDS on 127.0.0.1:${IXRERIA_SQLSERVER_PORT:-1433}, SQL Server Browser on UDP 1434),
#   statement log ${IXRERIA_SQLSERVER_LOG:-/tmp/ixreria-sqlserver.log}, its own output /tmp/ixreria-sqlserver.out,
#   its databases (SQLite files <name>.mdf, listed in master.mdf) in ${IXRERIA_SQLSERVER_DATA:-/tmp/ixreria-sqlserver-data}
#   (exported here and created, so that the stand-in and the tests started after it share the folder; see
#   stubs/SqlServer/SqlServer.vb).
#   SMTP: stubs/Smtp on 127.0.0.1:${IXRERIA_SMTP_PORT:-2525}, mail kept in ${IXRERIA_SMTP_DIR:-/tmp/ixreria-smtp}.
# start_servers: starts each stand-in in the background unless its port already answers, and waits for it.
# stop_servers:  stops the stand-ins that start_servers started.
# run_sqlserver: runs the SQL Server stand-in alone in the foreground (bash start.sh sqlserver).
# create_default_db: creates the database that the settings name (MelvoTixDemo) when the stand-in lists none.

SQLSERVER_EXE=stubs/SqlServer/bin/Release/SqlServer.exe
SQLSERVER_PORT=${IXRERIA_SQLSERVER_PORT:-1433}
_sqlserver_pid=""
export IXRERIA_SQLSERVER_DATA=${IXRERIA_SQLSERVER_DATA:-/tmp/ixreria-sqlserver-data}
mkdir -p "$IXRERIA_SQLSERVER_DATA"
SMTP_EXE=stubs/Smtp/bin/Release/Smtp.exe
SMTP_PORT=${IXRERIA_SMTP_PORT:-2525}
_smtp_pid=""

_port_answers() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }

_build_sqlserver() {
  [ -f "$SQLSERVER_EXE" ] || dotnet build stubs/SqlServer/SqlServer.vbproj -c Release -nologo -v q -clp:ErrorsOnly >&2
}

start_servers() {
  if ! _port_answers "$SMTP_PORT"; then
    [ -f "$SMTP_EXE" ] || dotnet build stubs/Smtp/Smtp.vbproj -c Release -nologo -v q -clp:ErrorsOnly >&2
    mono "$SMTP_EXE" "$SMTP_PORT" "${IXRERIA_SMTP_DIR:-/tmp/ixreria-smtp}" >>/tmp/ixreria-smtp.out 2>&1 &
    _smtp_pid=$!
  fi
  _port_answers "$SQLSERVER_PORT" && return 0
  _build_sqlserver || return 1
  mono "$SQLSERVER_EXE" "$SQLSERVER_PORT" >>/tmp/ixreria-sqlserver.out 2>&1 &
  _sqlserver_pid=$!
  for _ in $(seq 1 150); do
    _port_answers "$SQLSERVER_PORT" && return 0
    kill -0 "$_sqlserver_pid" 2>/dev/null || break
    sleep 0.1
  done
  echo "SQL Server stand-in did not start on 127.0.0.1:$SQLSERVER_PORT (see /tmp/ixreria-sqlserver.out)" >&2
  return 1
}

# start_filetransfer: the file-transfer stand-in (stubs/FileTransferService, 035's Send Logs) on
# 127.0.0.1:${IXRERIA_FILETRANSFER_PORT:-8740}, for start.sh (the tests start their own).
FILETRANSFER_EXE=stubs/FileTransferService/bin/Release/FileTransferService.exe
_filetransfer_pid=""
start_filetransfer() {
  _port_answers "${IXRERIA_FILETRANSFER_PORT:-8740}" && return 0
  [ -f "$FILETRANSFER_EXE" ] || dotnet build stubs/FileTransferService/FileTransferService.vbproj -c Release -nologo -v q -clp:ErrorsOnly >&2
  mono "$FILETRANSFER_EXE" >>/tmp/ixreria-filetransfer.out 2>&1 &
  _filetransfer_pid=$!
}

stop_servers() {
  if [ -n "$_smtp_pid" ]; then kill "$_smtp_pid" 2>/dev/null; wait "$_smtp_pid" 2>/dev/null; _smtp_pid=""; fi
  if [ -n "$_filetransfer_pid" ]; then kill "$_filetransfer_pid" 2>/dev/null; wait "$_filetransfer_pid" 2>/dev/null; _filetransfer_pid=""; fi
  if [ -n "$_sqlserver_pid" ]; then
    kill "$_sqlserver_pid" 2>/dev/null
    wait "$_sqlserver_pid" 2>/dev/null
    _sqlserver_pid=""
  fi
  return 0
}

run_sqlserver() {
  _build_sqlserver || return 1
  ( for _ in $(seq 1 150); do _port_answers "$SQLSERVER_PORT" && { create_default_db; break; }; sleep 0.1; done ) &
  exec mono "$SQLSERVER_EXE" "$SQLSERVER_PORT"
}

# create_default_db: when the server lists no database of the name that the settings hold, creates it through 007's
# own CreateNewDb from the script that 003 installs in <InstallPath>/Scripts/CreateDB (run by Mono's C# shell).
create_default_db() {
  local bin=003_IXRERIAMelvoTix/src/bin/Release
  [ -f "$bin/IXRERIAData.dll" ] || return 0
  # The suite's message box class needs a display even when it is silent.
  local x=""; [ -n "${DISPLAY:-}" ] || x="xvfb-run -a"
  MONO_IOMAP=all $x csharp -lib:"$bin" -r:IXRERIAData.dll -r:IXRERIAMelvotix.dll -r:IXRERIALogs.dll -r:System.Data.dll -e '
    IXRERIA.Logs.Msg.MsgLogBox.LogSilent = true;
    string server = IXRERIA.Melvotix.Registration.SQLServerName, db = IXRERIA.Melvotix.Registration.SQLDBName;
    var con = new System.Data.SqlClient.SqlConnection(
      IXRERIA.Melvotix.Registration.ConnectionString(IXRERIA.Melvotix.Registration.TimeOut.Normal, server, "master"));
    var cmd = new System.Data.SqlClient.SqlCommand("SELECT COUNT(*) FROM sys.databases WHERE name = @db", con);
    var p = cmd.Parameters.AddWithValue("@db", db);
    con.Open();
    if (System.Convert.ToInt32(cmd.ExecuteScalar()) == 0 && IXRERIA.Data.SqlServer.CreateDB.CreateNewDb(server, db,
        IXRERIA.Melvotix.Registration.GetInstallPath + "Scripts/CreateDB/CreateMelvoTixDB.sql", 120))
      System.Console.WriteLine("Created database " + db + " from the CreateDB script");
    con.Close();'
}


# seed_settings: points the suite's own SQL Server settings (029's Registration, Mono's registry under
# HKCU\Software\IXRERIA\MelvoTix 17\SqlServer) at the stand-in, with a SQL login, and gives the TIK add-in its work
# folder (HKCU\Software\IXRERIA\MelvoTix 17\MDBPath, ~/IXRERIA/Tik; without it the add-in takes its own folder), for
# each value that is empty. Beside them go the values that an installer writes: InstallPath (the programs' folder, 003's
# output), InstallVersion (Major.Minor.Build of 003's assembly), xlTargetVersion (the Excel stand-in's major version)
# and LocaleXlApp (the machine's culture, as Mono takes it from LC_ALL or LANG: C and POSIX give the invariant culture),
# and the key that an installed Excel leaves, HKCU\Software\Microsoft\Office\<version>\Excel\Options (012 writes OPEN there).
seed_settings() {
  local server=127.0.0.1 key="$HOME/.mono/registry/CurrentUser/software/ixreria/melvotix 17"
  local programs="$PWD/003_IXRERIAMelvoTix/src/bin/Release/" version excel locale="${LC_ALL:-${LANG:-}}"
  [ "$SQLSERVER_PORT" = 1433 ] || server="127.0.0.1,$SQLSERVER_PORT"
  version=$(monodis --assembly "$programs/IXRERIA.MelvoTix.17.exe" 2>/dev/null | awk '/^Version:/ { split($2, v, "."); print v[1] "." v[2] "." v[3] }')
  excel=$(sed -n 's/.* Version As String = "\([0-9]*\)\..*/\1/p' stubs/Microsoft.Office.Interop.Excel/Application.vb)
  locale=${locale%%[.@]*}; [ "$locale" = C ] || [ "$locale" = POSIX ] && locale=
  mkdir -p "$HOME/IXRERIA/Tik"
  _seed_values "$key/values.xml" MDBPath="$HOME/IXRERIA/Tik"
  _seed_values "$key/values.xml" InstallPath="$programs" InstallVersion="$version" xlTargetVersion="$excel" \
    LocaleXlApp="${locale/_/-}"
  _seed_values "$HOME/.mono/registry/CurrentUser/software/microsoft/office/$excel.0/excel/options/values.xml"
  _seed_values "$key/sqlserver/values.xml" DefaultServer="$server" DefaultDB=MelvoTixDemo NTAuthentication=False \
    SSPIMode=False SSPI= User=sa SQLPwd=stand-in \
    ConnectionString="Persist Security Info=False;Initial Catalog=MelvoTixDemo;User ID=sa;Password=stand-in;Data Source=$server;Pooling='True'"
}

# _seed_values FILE NAME=VALUE...: sets each string value of Mono's registry file FILE that is missing or empty.
_seed_values() {
  python3 - "$@" <<'PY'
import os, sys, xml.etree.ElementTree as ET
path = sys.argv[1]
want = dict(a.split("=", 1) for a in sys.argv[2:])
os.makedirs(os.path.dirname(path), exist_ok=True)
root = ET.parse(path).getroot() if os.path.exists(path) else ET.Element("values")
have = {v.get("name"): (v.text or "") for v in root.findall("value")}
for name, value in want.items():
    if not have.get(name) and (name not in have or value):
        for v in root.findall("value"):
            if v.get("name") == name: root.remove(v)
        e = ET.SubElement(root, "value", name=name, type="string"); e.text = value
ET.ElementTree(root).write(path)
PY
}
