#!/usr/bin/env bash
# Starts the Wallpapers Manager under Mono: `stubs/start.sh` (normal) or `stubs/start.sh mini`.
# Builds when needed, and makes the registry key HKEY_CURRENT_USER\Control Panel\Desktop that
# Windows has and Mono's registry lacks (SetWallpaper writes the style there).
set -e
cd "$(dirname "$0")/.."
exe=src/bin/Debug/net48/changeWallpaper.exe
if [ ! -f "$exe" ] || [ -n "$(find src stubs -type f -newer "$exe" -not -path '*/bin/*' -not -path '*/obj/*' | head -n 1)" ]; then
    dotnet build src -nologo -v quiet
fi
mkdir -p "$HOME/.mono/registry/CurrentUser/control panel/desktop"
# Mono names every other Mono process after the runtime's file ("mono-sgen"), so the program's
# single-copy check (OnHandleCreated) finds a running copy only when that file bears the
# program's name: a copy of the runtime beside the exe runs it.
runtime=src/bin/Debug/net48/changeWallpaper
[ -f "$runtime" ] || cp "$(readlink -f "$(command -v mono)")" "$runtime"
MONO_IOMAP=all exec "$runtime" "$exe" "$@"
