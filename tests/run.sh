#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, starts the loopback stand-ins, runs the tests.
set -u
cd "$(dirname "$0")/.."
export HOSTS_DATA=${HOSTS_DATA:-$(mktemp -d)}
dotnet build tests/Boomerang.Tests.vbproj -nologo -v q -clp:ErrorsOnly || { echo "0 passed, 1 failed"; exit 1; }
bash stubs/hosts.sh start || { echo "0 passed, 1 failed"; exit 1; }
LANG=en_US.UTF-8 MONO_IOMAP=all MONO_BROWSER_ENGINE=webkit xvfb-run -a mono tests/bin/Debug/net48/Boomerang.Tests.exe "$@"
rc=$?
bash stubs/hosts.sh stop
exit $rc
