#!/usr/bin/env bash
# Starts the built updater under Mono: ./run.sh [FOLDER]. FOLDER (default: the current folder) is its
# working folder and stands for drive C:. The runtime runs under a copy named QSSUpdater, so that the
# one-at-a-time check sees other updaters by that name, as on Windows.
here=$(cd "$(dirname "$0")" && pwd)
[ -n "$DISPLAY" ] || exec xvfb-run -a "$here/run.sh" "$@"
cd "${1:-.}" || exit 1
export PATH="$here/stubs:$PATH"
runtime="$here/src/bin/QSSUpdater"
[ -x "$runtime" ] || cp "$(readlink -f "$(command -v mono)")" "$runtime"
exec "$runtime" "$here/src/bin/Debug/net48/QSSUpdater.exe"
