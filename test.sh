#!/usr/bin/env bash
# Builds the tool and runs all tests on a clean checkout. Installs what they need when missing
# (setup.sh), and runs the tests under Xvfb when there is no display.
set -euo pipefail
cd "$(dirname "$0")"
source ./setup.sh
dotnet build ServTool09.slnx
# The serial tests link the tool and the device stand-in through socat pseudo-terminal pairs,
# with the cable's modem-line library preloaded (see stubs/nullmodem.c).
export LD_PRELOAD=$PWD/stubs/bin/libnullmodem.so
# The tests keep the tool's saved settings (Mono's registry folder) in a home of their own.
export DOTNET_CLI_HOME="$HOME" NUGET_PACKAGES="${NUGET_PACKAGES:-$HOME/.nuget/packages}"
export HOME=$(mktemp -d)
if [ -n "${DISPLAY:-}" ]; then
  dotnet test ServTool09.slnx --no-build
else
  xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test ServTool09.slnx --no-build
fi
