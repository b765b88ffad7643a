#!/usr/bin/env bash
# Starts cymerix under Mono. The run folder ./run (at the repository root) gets the INI and the
# main catalog from 015_cymerix/data on the first start and keeps them, with what the program
# writes into them, for later starts; delete ./run to start afresh.
# The program finds its INI as <folder of HOME>\<last part of winDir>\INNTACT.INI, so HOME and
# winDir are set to run/user\Documents and run/user\Windows (MONO_IOMAP=all maps the backslashes).
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
exe="$top/015_cymerix/src/bin/Debug/net48/cymerix.exe"
run="$top/run"
[ -f "$exe" ] || { echo "$exe is missing: build first (dotnet build cymerix.sln)"; exit 1; }

mkdir -p "$run/user/Windows" "$run/data" "$run/tmp"
[ -f "$run/user/Windows/INNTACT.INI" ] || cp "$top/015_cymerix/data/INNTACT.INI" "$run/user/Windows/INNTACT.INI"
[ -f "$run/data/INNTACT.MDB" ] || cp "$top/015_cymerix/data/INNTACT.MDB" "$run/data/INNTACT.MDB"
sed -i "s|^sMainMDB3=.*|sMainMDB3=$run/data/INNTACT.MDB|" "$run/user/Windows/INNTACT.INI"

export HOME="$run/user\\Documents" winDir="$run/user\\Windows" TMPDIR="$run/tmp" MONO_IOMAP=all
cd "$run"
if [ -n "$DISPLAY" ]; then exec mono "$exe" "$@"; fi
exec xvfb-run -a mono "$exe" "$@"
