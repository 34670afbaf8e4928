#!/usr/bin/env bash
# Builds and starts FSCollectorAdmin under Mono with the web service stand-in on localhost:10269.
#   ./start.sh            the program alone
#   ./start.sh --bundle   the program with the FSCollector.exe and DShuttle.exe stand-ins beside it
set -euo pipefail
cd "$(dirname "$0")"
for project in src/FSCollectorAdmin.vbproj stubs/webservice/dbquery.vbproj stubs/FSCollector/FSCollector.vbproj stubs/DShuttle/DShuttle.vbproj; do
  dotnet build "$project" -nologo -v q
done
if [ "${1:-}" = "--bundle" ]; then
  cp stubs/FSCollector/bin/Debug/FSCollector.exe stubs/DShuttle/bin/Debug/DShuttle.exe src/bin/Debug/
  chmod +x src/bin/Debug/FSCollector.exe src/bin/Debug/DShuttle.exe  # Mono starts a program only when it is executable
else
  rm -f src/bin/Debug/FSCollector.exe src/bin/Debug/DShuttle.exe
fi
mono stubs/webservice/bin/Debug/dbquery.exe &
service=$!
trap 'kill $service' EXIT
sleep 2
export FSCA_WEBDATA_URL=${FSCA_WEBDATA_URL:-http://localhost:10269/dbquery/dbquery_mdp.aspx}
export MONO_IOMAP=all
cd src/bin/Debug
if [ -n "${DISPLAY:-}" ]; then mono FSCollectorAdmin.exe; else xvfb-run -a mono FSCollectorAdmin.exe; fi
