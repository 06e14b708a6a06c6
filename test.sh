#!/usr/bin/env bash
# Builds every part and runs every test. Starts the MariaDB stand-in and reloads its seed first;
# brineTro's tests run its windows under Xvfb with the host stand-ins of stubs/ beside the program.
set -euo pipefail
cd "$(dirname "$0")"
bash .ci/db.sh
dotnet build Backend.sln -v q -nologo
for out in 001_brineTro/src/bin/Debug/net48 001_brineTro/tests/bin/Debug/net48; do
  sh stubs/build.sh "$out" >/dev/null
done
dotnet test 003_part/tests/part.Tests.csproj --no-build -nologo
dotnet test 002_SynchronizerDataCopyLN/tests/SynchronizerDataCopyLN.Tests.vbproj --no-build -nologo
bash .ci/db.sh
rm -rf 001_brineTro/tests/bin/Debug/net48/log 001_brineTro/tests/bin/Debug/net48/JavaServer
timeout -k 20 900 xvfb-run -a -s "-screen 0 1280x900x24" \
  dotnet test 001_brineTro/tests/brineTro.Tests.vbproj --no-build -nologo
