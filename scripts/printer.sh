#!/bin/bash
# The PDF printer that stands in for the printer: cups with cups-pdf, made the default.
# Its PDFs land in the folder given as $1 (default: ./PDF under the working folder).
out=${1:-$PWD/PDF}
mkdir -p "$out"; chmod 1777 "$out"
sed -i "s#^Out .*#Out $out#; s#^\#\?AnonDirName .*#AnonDirName $out#; s#^\#\?AnonUser .*#AnonUser root#" /etc/cups/cups-pdf.conf
grep -q "^AnonDirName" /etc/cups/cups-pdf.conf || echo "AnonDirName $out" >> /etc/cups/cups-pdf.conf
pgrep -x cupsd >/dev/null || /usr/sbin/cupsd
for i in 1 2 3 4 5 6 7 8 9 10; do lpstat -r >/dev/null 2>&1 && break; sleep 1; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
