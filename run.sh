#!/bin/bash
# Starts RALMETEC.exe (built by ./build-and-test.sh into out/RALMETEC/) under Mono; arguments are passed on
# (/DEBUG, /PROFILE=<name>, /STARTMODE=MINIMIZED|POLLING|FILEPOLLING, /CLOSEAFTERIMPORT=1, /CLOSEAFTERTIMEOUT=<s>).
# - The data folder is %SystemDrive%\my Documents\Device Communicator (profiles in Profiles\ below it);
#   SystemDrive defaults to $HOME/RALMETEC. Default.ini is put there when it holds no profile.
# - The licence server stand-in (stubs/LicenceServer) is started on 127.0.0.1:8731 unless something
#   listens there already, and stopped again when the program ends.
# - Without a DISPLAY the program runs under xvfb-run -a.
set -e
ROOT="$(cd "$(dirname "$0")" && pwd)"
PROG="$ROOT/out/RALMETEC"
if [ ! -f "$PROG/RALMETEC.exe" ]; then
    echo "$PROG/RALMETEC.exe is missing: run ./build-and-test.sh first" >&2
    exit 1
fi

export SystemDrive="${SystemDrive:-$HOME/RALMETEC}"
PROFILES="$SystemDrive/my Documents/Device Communicator/Profiles"
# the installer's folders: profiles, and reports (print layouts, profile export)
mkdir -p "$PROFILES" "$SystemDrive/my Documents/Device Communicator/reports"
if ! ls "$PROFILES"/*.ini >/dev/null 2>&1; then
    cp "$PROG/Profiles/Default.ini" "$PROFILES/"
fi

LICPID=
if [ -f "$ROOT/stubs/LicenceServer/licenceserver.py" ] && ! (exec 3<>/dev/tcp/127.0.0.1/8731) 2>/dev/null; then
    python3 "$ROOT/stubs/LicenceServer/licenceserver.py" --port 8731 >"${TMPDIR:-/tmp}/ralmetec-licenceserver.log" 2>&1 &
    LICPID=$!
    trap 'kill $LICPID 2>/dev/null' EXIT
    for _ in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/8731) 2>/dev/null && break; sleep 0.1; done
fi

cd "$PROG"
export MONO_IOMAP=all
export LANG=de_DE.UTF-8  # the program reads dates (e.g. the CE terminal's bookings) as a German PC does
if [ -n "$DISPLAY" ]; then
    mono RALMETEC.exe "$@"
else
    xvfb-run -a mono RALMETEC.exe "$@"
fi
