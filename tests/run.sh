#!/usr/bin/env bash
# Builds every project of All.sln, then runs each test assembly under Mono with the xunit console
# runner, in Xvfb when there is no display. Prints "N passed, N failed"; exits non-zero on a failure.
set -u
cd "$(dirname "$0")/.."
if [ -z "${DISPLAY:-}" ] && command -v Xvfb >/dev/null; then
    # Xvfb picks a free display itself (-displayfd) and names it when it is ready.
    xfile=$(mktemp)
    Xvfb -displayfd 1 -screen 0 1280x1024x24 -nolisten tcp > "$xfile" 2>/dev/null &
    xpid=$!
    trap 'kill $xpid 2>/dev/null; rm -f "$xfile"' EXIT
    for i in $(seq 100); do [ -s "$xfile" ] && break; sleep 0.1; done
    export DISPLAY=":$(head -1 "$xfile")"
fi
export MONO_IOMAP=all
dotnet build All.sln -c Debug -nologo -v q || { echo "0 passed, 1 failed (build)"; exit 1; }
python3 tests/run.py "$@"
