#!/bin/bash
# Starts CalmeZo: makes the databases in the DBPath folder of App.config when missing, starts the
# web-portal stand-in on localhost and CUPS, and runs the program under the current display (or Xvfb).
set -e
cd "$(dirname "$0")/.."
bin=002_CalmeZo/src/bin/Debug/net48
[ -f "$bin/CalmeZo.exe" ] || bash scripts/setup.sh
dbpath=$(grep -A1 '"DBPath"' "$bin/CalmeZo.exe.config" | grep -o '<value>[^<]*' | cut -c8-)
sh 002_CalmeZo/db/make-db.sh "$dbpath"
# The web-portal stand-in (stubs/portal) on localhost:8001, the AppPortal of App.config, unless it
# answers already; its log goes beside the databases.
portal=stubs/portal
[ "$portal/bin/Portal.exe" -nt "$portal/Portal.vb" ] || dotnet build "$portal/Portal.vbproj" -nologo -v q
if ! (exec 3<>/dev/tcp/localhost/8001) 2>/dev/null; then
    nohup mono "$portal/bin/Portal.exe" >> "$dbpath/portal.log" 2>&1 &
    for i in 1 2 3 4 5 6 7 8 9 10; do (exec 3<>/dev/tcp/localhost/8001) 2>/dev/null && break; sleep 1; done
fi
# CUPS (set up by setup.sh) for printing.
/etc/init.d/cups status >/dev/null 2>&1 || /etc/init.d/cups start >/dev/null
# CRegInfo.SetDateFormat asks Windows for dd/MM/yyyy dates; en_GB gives them here.
export MONO_IOMAP=all LANG=en_GB.UTF-8
cd "$bin"
if [ -n "${DISPLAY:-}" ]; then exec mono CalmeZo.exe; else exec xvfb-run -a mono CalmeZo.exe; fi
