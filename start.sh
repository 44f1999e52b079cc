#!/usr/bin/env bash
# Builds the tool and starts it from its output folder (under Xvfb when there is no display),
# after setup.sh (packages, printer stand-in), linked to the device stand-in: socat makes a
# pseudo-terminal pair (the null-modem cable), the stand-in answers on one end, and the tool opens
# the other with the cable's modem-line library preloaded. The stand-in's EEPROM file and log
# stay in stubs/bin.
set -euo pipefail
cd "$(dirname "$0")"
source ./setup.sh
dotnet build ServTool09.slnx -v q -nologo
run=$PWD/stubs/bin
export LD_PRELOAD=$run/libnullmodem.so
[ -f "$run/eeprom.txt" ] || cp stubs/Geraet/eeprom.txt "$run/eeprom.txt"
rm -f "$run/ttyTool" "$run/ttyGeraet"
socat pty,raw,echo=0,link="$run/ttyTool" pty,raw,echo=0,link="$run/ttyGeraet" &
cable=$!
trap 'kill $cable ${device:-} 2>/dev/null || true' EXIT
while [ ! -e "$run/ttyGeraet" ]; do sleep 0.1; done
mono stubs/Geraet/bin/Debug/net48/Geraet.exe "$run/ttyGeraet" "$run/eeprom.txt" >> "$run/geraet.log" &
device=$!
# The tool opens the port saved in its settings; where none is saved, or the saved one is gone,
# that is the cable's end.
settings="$HOME/.mono/registry/CurrentUser/software/vb and vba program settings/servtool/startup"
xml="$settings/values.xml"
values=$( { tr '\n' ' ' < "$xml" | sed 's|<value |\n<value |g; s|</values>.*||' | grep '^<value '; } 2>/dev/null || true)
saved=$(echo "$values" | sed -n 's|^<value name="Portname" *type="string">\(.*\)</value>.*|\1|p')
if [ -z "$saved" ] || [ ! -e "$saved" ]; then
  mkdir -p "$settings"
  { echo '<values>'
    echo "$values" | grep -v -e 'name="Portname"' -e '^$' || true
    echo "<value name=\"Portname\" type=\"string\">$run/ttyTool</value>"
    echo '</values>'; } > "$xml.new"
  mv "$xml.new" "$xml"
fi
# Mono names another process after its runtime binary: a copy of the runtime under the
# program's name lets a second start see this one as ServTool09 ("Is already running").
cmp -s "$(readlink -f "$(command -v mono)")" "$run/ServTool09" || cp "$(readlink -f "$(command -v mono)")" "$run/ServTool09"
cd src/bin/Debug/net48
if [ -n "${DISPLAY:-}" ]; then
  "$run/ServTool09" ServTool09.exe
else
  xvfb-run -a -s "-screen 0 1280x1024x24" "$run/ServTool09" ServTool09.exe
fi
