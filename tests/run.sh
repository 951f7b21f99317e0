#!/usr/bin/env bash
# Builds everything and runs the tests: on the X display in DISPLAY, or on a new Xvfb where there
# is none, with a system tray (trayer) for the tray tool, the stand-ins laid out, and a registry
# of the run's own (Mono keeps it under HOME and MONO_REGISTRY_PATH).
set -eu
if [ -z "${DISPLAY:-}" ]; then
  exec xvfb-run -a -s "-noreset -screen 0 1024x768x24" bash "$0" "$@"
fi
cd "$(dirname "$0")/.."
dotnet build IrisTools.sln -nologo -v quiet
bash stubs/layout.sh tests/bin/Debug/net48
if ! xdotool search --name '^panel$' >/dev/null; then
  trayer --edge top --align right --widthtype request --height 32 >/dev/null 2>&1 &
  trap "kill $!" EXIT
  sleep 1
fi
run=$(mktemp -d)
mkdir "$run/home" "$run/registry"
NUGET_PACKAGES="${NUGET_PACKAGES:-$HOME/.nuget/packages}" DOTNET_CLI_HOME="$HOME" HOME="$run/home" \
  MONO_REGISTRY_PATH="$run/registry" MONO_IOMAP=all dotnet test IrisTools.sln --no-build "$@"
