#!/usr/bin/env bash
# Builds the program and runs its tests under Mono, with an X server for the forms.
set -uo pipefail
cd "$(dirname "$0")"
xvfb-run -a env MONO_IOMAP=all LANG=ja_JP.UTF-8 DOTNET_CLI_UI_LANGUAGE=en dotnet test tests/v12.Tests.vbproj --logger "console;verbosity=normal" 2>&1 | tee /tmp/v12-test.log
status=${PIPESTATUS[0]}
summary=$(grep -oE 'Failed: +[0-9]+, Passed: +[0-9]+' /tmp/v12-test.log | tail -1)
if [ -n "$summary" ]; then
    failed=$(echo "$summary" | grep -oE 'Failed: +[0-9]+' | grep -oE '[0-9]+')
    passed=$(echo "$summary" | grep -oE 'Passed: +[0-9]+' | grep -oE '[0-9]+')
    echo "$passed passed, $failed failed"
fi
exit $status
