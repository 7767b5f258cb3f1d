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
# The tests get a virtual display (Xvfb) of their own, and so does the program without one. Xvfb
# takes the first free number and writes it once it takes connections.
if [ "${1:-}" = test ] || [ -z "${DISPLAY:-}" ]; then
    exec 3< <(Xvfb -displayfd 1 -screen 0 1600x1000x24 2>/tmp/xvfb.log)
    xvfb=$!
    read -t 30 -u 3 numero || { echo "Xvfb did not start:" >&2; cat /tmp/xvfb.log >&2; exit 1; }
    export DISPLAY=:$numero
fi
# MONO_IOMAP: the program names init.txt with a backslash.
export MONO_IOMAP=all FONTCONFIG_FILE="$PWD/fonts.conf"
case "${1:-}" in
    test)
        esito=0
        dotnet test tests 2>&1 | tee /tmp/run-test.log || esito=$?
        kill "$xvfb" 2>/dev/null || true
        riga=$(grep -E "^(Passed|Failed)!" /tmp/run-test.log | tail -1)
        echo "$(sed -E 's/.*Passed: *([0-9]+).*/\1/' <<<"$riga") passed, $(sed -E 's/.*Failed: *([0-9]+).*/\1/' <<<"$riga") failed"
        exit $esito ;;
    start)
        dotnet build src -v q -nologo
        exec mono src/bin/Debug/net48/Quasano.exe ;;
    *)
        echo "usage: $0 test|start" >&2; exit 2 ;;
esac
