#!/usr/bin/env bash
# Builds the solution and runs every tests project's net48 assembly with xunit's console runner under Mono.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
# The tests write registry keys: keep them in a store of their own.
export MONO_REGISTRY_PATH="${MONO_REGISTRY_PATH:-$(mktemp -d)}"
dotnet build Solution.slnx -nologo -v q
runner=$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
status=0
log=$(mktemp)
for dll in tests/*/bin/Debug/net48/*.Tests.dll; do
  case "$dll" in
    *Editor*) run=(xvfb-run -a mono) ;;
    *) run=(mono) ;;
  esac
  timeout 900 "${run[@]}" "$runner" "$dll" -parallel none -noshadow 2>&1 | tee -a "$log" || status=1
done
# One closing line over every tests assembly.
awk '/Total: /{for(i=1;i<=NF;i++){v=$(i+1); gsub(/,/,"",v); if($i=="Total:")t+=v; if($i=="Errors:")e+=v; if($i=="Failed:")f+=v; if($i=="Skipped:")s+=v}} END{printf "%d passed, %d failed, %d skipped\n", t-e-f-s, e+f, s}' "$log"
rm -f "$log"
exit $status
