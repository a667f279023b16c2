#!/bin/bash
# Installs the Debian packages the program needs (Mono, Xvfb, Firebird 3 embedded and its tools,
# CUPS with its PDF printer), sets Firebird and CUPS up, restores NuGet packages and builds the
# web-portal stand-in, DordeRel and CalmeZo.
set -e
cd "$(dirname "$0")/.."
need=""
for p in mono-complete xvfb xauth firebird3.0-server-core firebird3.0-utils libfbclient2 cups printer-driver-cups-pdf fonts-crosextra-carlito; do
    dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
# Firebird: SuperClassic lets gbak (CBackup) open a database that the program holds open embedded.
conf=/etc/firebird/3.0/firebird.conf
if ! grep -q '^ServerMode *= *SuperClassic' "$conf"; then
    sed -i '/^ServerMode/d' "$conf"
    echo 'ServerMode = SuperClassic' >> "$conf"
fi
# CUPS with the cups-pdf queue "PDF" as the default printer: printing writes ~/PDF/*.pdf.
/etc/init.d/cups status >/dev/null 2>&1 || /etc/init.d/cups start >/dev/null
for i in 1 2 3 4 5 6 7 8 9 10; do lpstat -r >/dev/null 2>&1 && break; sleep 1; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E 2>/dev/null
lpadmin -d PDF
lpoptions -d PDF >/dev/null
dotnet build stubs/portal/Portal.vbproj -nologo -v q
dotnet build 001_DordeRel/src/DordeRel.vbproj -nologo -v q
dotnet build 002_CalmeZo/tests/CalmeZo.Tests.vbproj -nologo -v q
