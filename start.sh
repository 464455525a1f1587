#!/usr/bin/env bash
# Starts the program under Mono (after a build). Windir names the folder of its INI file,
# MIVELOR.INI, whose [General] sMainMDB3 names the main catalog; both are made in run/win on the
# first start, the catalog copied from run/MIVELOR.MDB. MONO_IOMAP=all lets the program's \ paths work.
set -e
cd "$(dirname "$0")"
mkdir -p run/win
[ -f run/win/MIVELOR.MDB ] || cp run/MIVELOR.MDB run/win/
grep -qs '^sMainMDB3=' run/win/MIVELOR.INI || printf '[General]\nsMainMDB3=%s\n' "$PWD/run/win/MIVELOR.MDB" >> run/win/MIVELOR.INI
MONO_IOMAP=all Windir="$PWD/run/win" exec mono 003_QUARETRO/src/bin/Debug/QUARETRO.exe "$@"
