#!/bin/bash
# Builds all projects and runs the tests; the stand-ins and the SMTP server must be started first (README.md).
cd "$(dirname "$0")"
dotnet build JK_OPT_E_Faktura.sln || exit 1
RUNNER=$HOME/.nuget/packages/nunit.consolerunner/3.22.0/tools/nunit3-console.exe
WYNIK=$(mktemp)
# A HOME of its own keeps the tests' registry settings apart from the user's.
DISPLAY=${DISPLAY:-:99} MONO_IOMAP=all HOME=$(mktemp -d) mono "$RUNNER" \
  JKOPTEFaktura/Tests/bin/Debug/net48/JKOPTEFaktura.Tests.dll --inprocess --noresult | tee "$WYNIK"
kod=${PIPESTATUS[0]}
grep -m1 "Test Count:" "$WYNIK" | sed -E 's/.*Passed: ([0-9]+), Failed: ([0-9]+).*/\1 passed, \2 failed/'
exit $kod
