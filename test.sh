#!/usr/bin/env bash
# Builds every project into bin/ and runs every test under Mono; exits non-zero when the build
# or a test fails. Run it with a display (see README).
set -eu
cd "$(dirname "$0")"
dotnet build SecurViewPro.slnx -nologo -v q
export MONO_IOMAP=all
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
mono "$runner" bin/Libraries.Tests.dll bin/SecurViewPro.Tests.dll -parallel none -noshadow
