#!/usr/bin/env bash
# Builds the solution and runs every test assembly under tests/ with xunit's console runner under Mono.
set -uo pipefail
cd "$(dirname "$0")"
need=""
command -v mono >/dev/null 2>&1 || need="$need mono-complete"
command -v xvfb-run >/dev/null 2>&1 || need="$need xvfb"
command -v gcc >/dev/null 2>&1 || need="$need gcc"
if [ -n "$need" ]; then
  apt-get update -q && DEBIAN_FRONTEND=noninteractive apt-get install -y -q $need >/dev/null || exit 1
fi
if ! dotnet build IXRERIA.sln -c Release -nologo -v q -clp:ErrorsOnly; then
  echo "0 passed, 1 failed"; exit 1
fi
export MONO_IOMAP=all
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
. ./stubs/servers.sh 2>/dev/null && start_servers
passed=0; failed=0
for proj in $(grep -oE 'tests[\\/][^"]+\.(vb|cs)proj' IXRERIA.sln | tr '\\' /); do
  dll="$(dirname "$proj")/bin/Release/$(basename "${proj%.*}").dll"
  for try in 1 2; do  # an assembly that hangs under Mono (no summary within the time) is run once more
    # The tests write settings to Mono's registry under $HOME: each assembly starts from an empty one.
    out=$(HOME="$(mktemp -d)" timeout 300 xvfb-run -a timeout 280 mono "$runner" "$dll" -noshadow -parallel none 2>&1); echo "$out"
    line=$(echo "$out" | grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+" | tail -1)
    [ -n "$line" ] && break
  done
  if [ -z "$line" ]; then failed=$((failed+1)); continue; fi
  t=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/'); e=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  f=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/'); s=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  passed=$((passed+t-f-s)); failed=$((failed+f+e))
done
type stop_servers >/dev/null 2>&1 && stop_servers
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$passed" -gt 0 ]
