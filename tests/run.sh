#!/usr/bin/env bash
# Builds FE2 and its tests, sets up the stand-ins on a copy of their web content and a new drive
# folder, and runs all tests with Mono.
set -eo pipefail
cd "$(dirname "$0")/.."
rm -rf .state/www .state/drives .state/mail
mkdir -p .state && cp -r stubs/www .state/www
export FE2_WWW=$PWD/.state/www
dotnet build tests/FE2.Tests/FE2.Tests.vbproj -nologo -v q -clp:ErrorsOnly
source stubs/env.sh
# -noappdomain: Mono may hang for good unloading a test domain whose threads it can't abort.
LD_PRELOAD=$FE2_PRELOAD mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe \
  tests/FE2.Tests/bin/Debug/net48/FE2.Tests.dll -noshadow -noappdomain "$@" | tee .state/tests.log
# The summary in the plain form: N passed, N failed.
sed -nE 's/.*Total: ([0-9]+), Errors: ([0-9]+), Failed: ([0-9]+), Skipped: ([0-9]+).*/echo "$((\1-\3-\4)) passed, $((\2+\3)) failed, \4 skipped"/p' .state/tests.log | bash
