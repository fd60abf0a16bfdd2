#!/usr/bin/env bash
# Starts one program of the suite under Mono: bash start.sh NAME [args]  (README lists the names)
set -uo pipefail
cd "$(dirname "$0")"
name="${1:-}"; shift || true
declare -A exe=(
  [melvotix]=003_IXRERIAMelvoTix/src/bin/Release/IXRERIA.MelvoTix.17.exe
  [zalralor]=021_ZalraLor/src/bin/Release/ZalraLor.exe
  [excel]=stubs/ExcelHost/bin/Release/ExcelHost.exe
  [measures]=003_IXRERIAMelvoTix/src/bin/Release/IXRERIA.Measures.exe
  [registeraddin]=012_IXRERIARegisterAddIn/src/bin/Release/IXRERIA.RegisterAddIn.exe
  [patchxls2xlsx]=037_IXRERIAPatchXls2XlsX/src/bin/Release/IXRERIAPatchXls2XlsX.exe
  [excelmanager]=038_IXRERIA/src/bin/Release/IXRERIA.ExcelManager.exe
  [net]=033_IXRERIANet/src/bin/Release/IXRERIA.Net.exe
  [localcube]=030_LocalCubeFromText/src/bin/Release/LocalCubeFromText.exe
)
declare -A servers=(
  [melvotix]=1 [excel]=1 [patchxls2xlsx]=1 [zalralor]=1
)
. ./stubs/servers.sh
if [ "$name" = sqlserver ]; then seed_settings; run_sqlserver; fi
if [ -z "$name" ] || [ -z "${exe[$name]:-}" ]; then
  echo "usage: bash start.sh NAME [args]; NAME is one of: sqlserver ${!exe[*]}" >&2; exit 2
fi
{ command -v mono && command -v xvfb-run; } >/dev/null 2>&1 || bash test.sh >/dev/null
[ -f "${exe[$name]}" ] || dotnet build IXRERIA.sln -c Release -nologo -v q -clp:ErrorsOnly || exit 1
export MONO_IOMAP=all
# The Excel host finds the add-ins by their ProgId in these folders.
export EXCEL_ADDINS_PATH="${EXCEL_ADDINS_PATH:-$PWD/001_IXRERIACOMtools17/src/bin/Release:$PWD/015_IXRERIAxlTIKaddin12/src/bin/Release}"
seed_settings
if [ -n "${servers[$name]:-}" ]; then start_servers; start_filetransfer; trap stop_servers EXIT; create_default_db; fi
if [ -z "${DISPLAY:-}" ]; then xvfb-run -a mono "${exe[$name]}" "$@"; else mono "${exe[$name]}" "$@"; fi
