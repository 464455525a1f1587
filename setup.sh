#!/usr/bin/env bash
# Installs what a new machine lacks to build, test and run the program (Debian).
# mono-devel brings the netstandard facade that the xunit runner needs under Mono.
set -e
need=""
for p in mono-runtime mono-devel libmono-system-windows-forms4.0-cil libmono-system-data4.0-cil libmono-sqlite4.0-cil xvfb xauth gcc; do
  dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y $need
fi
# The printer: CUPS with the cups-pdf queue PDF, which writes each printed job as a PDF file.
need=""
for p in cups printer-driver-cups-pdf; do
  dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y --no-install-recommends $need
fi
pgrep -x cupsd >/dev/null || cupsd
lpstat -v 2>/dev/null | grep -q 'cups-pdf:' || lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpstat -d 2>/dev/null | grep -q 'destination:' || lpadmin -d PDF
