#!/usr/bin/env bash
# Starts one program of the suite under Mono: bash start.sh NAME [args]  (README lists the names)
set -uo pipefail
cd "$(dirname "$0")"
name="${1:-}"; shift || true
declare -A exe=(
  [net]=033_IXRERIANet/src/bin/Release/IXRERIA.Net.exe
  [localcube]=030_LocalCubeFromText/src/bin/Release/LocalCubeFromText.exe
)
declare -A servers=(
)
. ./stubs/servers.sh
if [ "$name" = sqlserver ]; then seed_settings; run_sqlserver; fi
if [ -z "$name" ] || [ -z "${exe[$name]:-}" ]; then
  echo "usage: bash start.sh NAME [args]; NAME is one of: sqlserver ${!exe[*]}" >&2; exit 2
fi
{ command -v mono && command -v xvfb-run; } >/dev/null 2>&1 || bash test.sh >/dev/null
[ -f "${exe[$name]}" ] || dotnet build IXRERIA.sln -c Release -nologo -v q -clp:ErrorsOnly || exit 1
export MONO_IOMAP=all
if [ -n "${servers[$name]:-}" ]; then seed_settings; start_servers; trap stop_servers EXIT; fi
if [ -z "${DISPLAY:-}" ]; then xvfb-run -a mono "${exe[$name]}" "$@"; else mono "${exe[$name]}" "$@"; fi
