#!/usr/bin/env bash
# Builds every part and runs every test. Starts the MariaDB stand-in and reloads its seed first.
set -euo pipefail
cd "$(dirname "$0")"
bash .ci/db.sh
dotnet build Backend.sln -v q -nologo
for t in 003_part/tests/part.Tests.csproj \
         002_SynchronizerDataCopyLN/tests/SynchronizerDataCopyLN.Tests.vbproj; do
  dotnet test "$t" --no-build -nologo
done
