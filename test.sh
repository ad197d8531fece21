#!/usr/bin/env bash
# Builds every part and runs every test project under Xvfb; ends with "N passed, N failed".
set -u
cd "$(dirname "$0")"
dotnet build Suite.slnx -nologo -v:q || { echo "0 passed, 1 failed (build)"; exit 1; }
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472
passed=0
failed=0
for dll in tests/*.Tests/bin/Debug/net48/*.Tests.dll; do
    # The runner sits beside the tests, so that the programs' folder (Application.StartupPath) is theirs.
    cp "$runner"/* "$(dirname "$dll")"/
    log=$(cd "$(dirname "$dll")" && timeout 900 xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe "$(basename "$dll")" -noshadow 2>&1)
    echo "$log" | grep -E "\[FAIL\]|Total:" 
    summary=$(echo "$log" | grep -oE "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+" | tail -1)
    if [ -z "$summary" ]; then
        echo "$log" | tail -20
        failed=$((failed + 1))
        continue
    fi
    read -r total errors fails <<<"$(echo "$summary" | grep -oE "[0-9]+" | tr '\n' ' ')"
    passed=$((passed + total - fails))
    failed=$((failed + fails + errors))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
