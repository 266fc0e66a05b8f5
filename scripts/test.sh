#!/bin/bash
# Builds every part and runs all the tests, starting what the tests need.
set -euo pipefail
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build Enterprise.slnx
bash scripts/start-services.sh
dotnet test Enterprise.slnx --no-build
