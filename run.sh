#!/usr/bin/env bash
# Prepares a Debian machine for the program and then runs the tests (./run.sh test) or starts
# the program (./run.sh start): Mono, a virtual display (Xvfb), a PDF printer (CUPS with
# cups-pdf, output in ~/PDF) and fonts with the designer's metrics.
set -euo pipefail
cd "$(dirname "$0")"
pacchetti="mono-complete xvfb cups printer-driver-cups-pdf fonts-liberation2"
if ! dpkg -s $pacchetti >/dev/null 2>&1; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $pacchetti >/dev/null
fi
pgrep -x cupsd >/dev/null || cupsd
for i in $(seq 1 20); do lpstat -r >/dev/null 2>&1 && break; sleep 0.5; done
if ! lpstat -p PDF >/dev/null 2>&1; then
    lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
    lpadmin -d PDF
fi
# Without a display of its own the program gets Xvfb on :99.
if [ -z "${DISPLAY:-}" ]; then
    export DISPLAY=:99
    if ! pgrep -f "Xvfb :99" >/dev/null; then
        rm -f /tmp/.X99-lock /tmp/.X11-unix/X99
        Xvfb :99 -screen 0 1600x1000x24 >/dev/null 2>&1 &
        sleep 2
    fi
fi
# MONO_IOMAP: the program names init.txt with a backslash.
export MONO_IOMAP=all FONTCONFIG_FILE="$PWD/fonts.conf"
case "${1:-}" in
    test)
        esito=0
        dotnet test tests 2>&1 | tee /tmp/run-test.log || esito=$?
        riga=$(grep -E "^(Passed|Failed)!" /tmp/run-test.log | tail -1)
        echo "$(sed -E 's/.*Passed: *([0-9]+).*/\1/' <<<"$riga") passed, $(sed -E 's/.*Failed: *([0-9]+).*/\1/' <<<"$riga") failed"
        exit $esito ;;
    start)
        dotnet build src -v q -nologo
        exec mono src/bin/Debug/net48/Quasano.exe ;;
    *)
        echo "usage: $0 test|start" >&2; exit 2 ;;
esac
