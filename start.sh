#!/usr/bin/env bash
# Builds garroTia and starts it under Mono with the stand-ins in stubs/: a sample MYOB company
# file for the ODBC stand-in (.store/sample.myo), the MYOB API stand-in's store (.store/myob-api),
# the Autotask web service stand-in and the IT Quoter database stand-in on 127.0.0.1.
set -euo pipefail
root="$(cd "$(dirname "$0")" && pwd)"
cd "$root"
source stubs/env.sh
for p in src stubs/AutotaskService stubs/ITQuoterServer; do dotnet build "$p" -c Release -nologo -v q; done
mkdir -p .store
[ -f .store/sample.myo ] || sh stubs/odbc/make_company_file.sh .store/sample.myo
at_port=${AUTOTASK_PORT:-18080}
it_port=${ITQUOTER_PORT:-14330}
trap 'kill $(jobs -p) 2>/dev/null' EXIT
mono stubs/AutotaskService/bin/Release/net48/AutotaskService.exe "$at_port" "${AUTOTASK_USER:-api@example.com}" \
    "${AUTOTASK_PASSWORD:-secret}" "${AUTOTASK_DATA:-stubs/AutotaskService/AutotaskData.xml}" &
sleep infinity | mono stubs/ITQuoterServer/bin/Release/net48/ITQuoterServer.exe "$it_port" ${ITQUOTER_DATA:-} &
exe=src/bin/Release/net48/garroTia.exe
# The program's own setting names the Autotask service; point it at the stand-in.
sed -i "s#<value>http[^<]*atws.asmx</value>#<value>http://127.0.0.1:$at_port/atservices/1.5/atws.asmx</value>#" "$exe.config"
if [ -n "${DISPLAY:-}" ]; then mono "$exe"; else xvfb-run -a mono "$exe"; fi
