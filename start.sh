#!/usr/bin/env bash
# Builds the tool and starts it from its output folder (under Xvfb when there is no display).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/ServTool09.vbproj -v q -nologo
cd src/bin/Debug/net48
if [ -n "${DISPLAY:-}" ]; then
  mono ServTool09.exe
else
  xvfb-run -a -s "-screen 0 1280x1024x24" mono ServTool09.exe
fi
