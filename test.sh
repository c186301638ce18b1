#!/usr/bin/env bash
# Builds the program and its tests, then runs each test class in its own test host under Mono,
# with an X server for the forms. Each class starts the program afresh, on a data root of its own.
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all DOTNET_CLI_UI_LANGUAGE=en
dotnet build tests/v12.Tests.vbproj -v q -nologo || exit 1
passed=0; failed=0; status=0
for file in tests/*Tests.vb; do
    class=$(basename "$file" .vb)
    LANG=ja_JP.SJIS xvfb-run -a dotnet test tests/v12.Tests.vbproj --no-build --filter "FullyQualifiedName~.$class." \
        --logger "console;verbosity=normal" 2>&1 | tee /tmp/v12-test.log
    [ "${PIPESTATUS[0]}" -eq 0 ] || status=1
    summary=$(grep -E '^ +(Passed|Failed): +[0-9]+' /tmp/v12-test.log)
    passed=$((passed + $(echo "$summary" | grep -oP 'Passed: +\K[0-9]+' || echo 0)))
    failed=$((failed + $(echo "$summary" | grep -oP 'Failed: +\K[0-9]+' || echo 0)))
done
echo "$passed passed, $failed failed"
exit $status
