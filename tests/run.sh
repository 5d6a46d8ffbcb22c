#!/usr/bin/env bash
# Builds every project of All.sln, then runs each test assembly under Mono with the xunit console
# runner, in Xvfb when there is no display. Prints "N passed, N failed"; exits non-zero on a failure.
set -u
cd "$(dirname "$0")/.."
if [ -z "${DISPLAY:-}" ] && [ -z "${IN_XVFB:-}" ] && command -v xvfb-run >/dev/null; then
    IN_XVFB=1 exec xvfb-run -a -s "-screen 0 1280x1024x24" bash "$0" "$@"
fi
export MONO_IOMAP=all
dotnet build All.sln -c Debug -nologo -v q || { echo "0 passed, 1 failed (build)"; exit 1; }
exec python3 tests/run.py "$@"
