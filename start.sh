#!/usr/bin/env bash
# Starts the program here: the host database stand-in (when it is not running), then the program under Mono
# with stubs/bin first on PATH and MONO_IOMAP=all, on the user's X display or, without one, under Xvfb.
# Build first: dotnet build src
set -euo pipefail
top=$(cd "$(dirname "$0")" && pwd)
app=$top/src/bin
bash "$top/stubs/db/start.sh" "$app"
cd "$app"
export PATH=$top/stubs/bin:$PATH MONO_IOMAP=all
if [ -n "${DISPLAY:-}" ]; then
  exec ./exec_kanri_bat_2017 exec_kanri_bat_2017.exe "$@"
else
  exec xvfb-run -a -s "-screen 0 1280x800x24" ./exec_kanri_bat_2017 exec_kanri_bat_2017.exe "$@"
fi
