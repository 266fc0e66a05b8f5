#!/bin/bash
# Builds every part and runs all the tests, starting what the tests need.
set -euo pipefail
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build Enterprise.slnx
bash scripts/start-services.sh
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :97 -screen 0 1024x768x24 >/dev/null 2>&1 &
  export DISPLAY=:97
fi
dotnet test Enterprise.slnx --no-build -m:1
