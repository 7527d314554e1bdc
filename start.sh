#!/usr/bin/env bash
# Starts DigiStore under Mono: installs what it needs (install.sh), builds it,
# runs the setup (setup.sh: settings, PostgreSQL, databases; its arguments pass through), then
# starts the program on $DISPLAY, or under Xvfb where there is no display.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
exe=DigiStoreConsumer/src/bin/Debug/net48/DigiStoreConsumer.exe
bash ./install.sh
dotnet build DigiStore.sln -nologo -v q
bash ./setup.sh "$@"
if [ -n "${DISPLAY:-}" ]; then
    exec mono "$exe"
else
    exec xvfb-run -a -s "-screen 0 1280x1024x24" mono "$exe"
fi
