#!/usr/bin/env bash
# Builds every project into bin/ and runs every test under Mono, with HOME at a temporary
# folder; exits non-zero when the build or a test fails. Run it with a display (see README).
set -eu
cd "$(dirname "$0")"
dotnet build SecurViewPro.slnx -nologo -v q
home=$(mktemp -d)
trap 'rm -rf "$home"' EXIT
HOME="$home" MONO_IOMAP=all timeout 1800 mono bin/xunit.console.exe bin/Libraries.Tests.dll bin/SecurViewPro.Tests.dll -parallel none -noappdomain
