#!/usr/bin/env bash
# Starts the site (start.sh), runs the tests against it and stops what it started.
cd "$(dirname "$0")"
bash start.sh || { bash stop.sh; exit 1; }
dotnet test tests/Security.Tests.vbproj -nologo
rc=$?
bash stop.sh
exit $rc
