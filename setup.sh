#!/usr/bin/env bash
# Shared by test.sh and start.sh: installs the Debian packages the program, its tests and the
# stand-ins need when missing (as root), builds the cable's modem-line library, and sets up the
# printer stand-in: CUPS with the cups-pdf queue "PDF" as default printer, which writes each job
# as a PDF file into the PDF folder of the printing user's home.
need=
for p in mono-complete xvfb xauth socat gcc cups printer-driver-cups-pdf; do
  dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need
fi
mkdir -p stubs/bin
gcc -shared -fPIC -O2 -o stubs/bin/libnullmodem.so stubs/nullmodem.c -ldl
pgrep -x cupsd >/dev/null || /usr/sbin/cupsd
for i in $(seq 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.2; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
lpadmin -d PDF
