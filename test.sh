#!/usr/bin/env bash
# Builds everything and runs the tests under Mono (under Xvfb when no display is set).
# Ends with the line "N passed, N failed"; exits non-zero when a test fails.
set -euo pipefail
cd "$(dirname "$0")"
source stubs/env.sh
# The tests write Mono's registry and the stand-ins' stores: each run gets fresh ones.
scratch=$(mktemp -d)
trap 'rm -rf "$scratch"' EXIT
export MONO_REGISTRY_PATH="$scratch/registry" STUBS_DATA="$scratch/stubs"
dotnet build BRIGHT-Support.slnx -nologo -clp:ErrorsOnly
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
result="$scratch/result.xml"
run=(mono "$runner" tests/FenvaLio.Tests/bin/Debug/net48/FenvaLio.Tests.dll -noshadow -xml "$result" "$@")
[ -z "${DISPLAY:-}" ] && run=(xvfb-run -a "${run[@]}")
# A run that is stopped midway (Ctrl+C, kill, timeout) stops the runner and all that it started (Xvfb,
# stand-ins, programs) along with it. What a run that was killed outright left behind is stopped by the
# tests themselves before they take its ports.
"${run[@]}" &
trap 'trap "" TERM; kill 0; exit 130' INT TERM HUP
set +e
wait $!
status=$?
set -e
passed=$(grep -o '<assembly [^>]*' "$result" | grep -o ' passed="[0-9]*"' | grep -o '[0-9]*' || echo 0)
failed=$(grep -o '<assembly [^>]*' "$result" | grep -o ' failed="[0-9]*"' | grep -o '[0-9]*' || echo 0)
echo "${passed:-0} passed, ${failed:-0} failed"
[ "$status" -eq 0 ] && [ "${failed:-0}" -eq 0 ] && [ "${passed:-0}" -gt 0 ]
