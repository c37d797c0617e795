#!/usr/bin/env bash
# Builds ObmeRen and starts it on this machine with all it needs: the database made from the shipped
# schema where it is missing, the local info file, the provider keys in Mono's registry, the
# stand-in services (printers, mail server, Sage ODBC source), then the program under Mono
# (in Xvfb when there is no display).
set -euo pipefail
top=$(cd "$(dirname "$0")" && pwd)
app=${VALDAVIA_APP_DIR:-$top/src/bin/Release/net48}

need=()
command -v mono >/dev/null || need+=(mono-complete)
command -v xvfb-run >/dev/null || need+=(xvfb xauth)
command -v sqlite3 >/dev/null || need+=(sqlite3)
if [ ${#need[@]} -gt 0 ]; then
    apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}"
fi

[ -f "$app/ObmeRen.exe" ] && [ "${VALDAVIA_NO_BUILD:-}" ] || dotnet build "$top/src/ObmeRen.vbproj" -c Release -nologo -v q
bash "$top/stubs/prepare.sh" "$app"
for s in printers.sh mailserver.sh sage/odbc.sh aiservice.sh; do
    [ -f "$top/stubs/$s" ] && bash "$top/stubs/$s"
done

cd "$app"
export MONO_IOMAP=all MONO_REGISTRY_PATH="$app/registry"
if [ -z "${DISPLAY:-}" ]; then
    exec xvfb-run -a -s "-screen 0 1600x1000x24" mono ObmeRen.exe "$@"
fi
exec mono ObmeRen.exe "$@"
