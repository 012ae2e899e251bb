#!/usr/bin/env bash
# ./run.sh test  : builds everything, starts the stand-ins and runs all tests (more args go to dotnet test)
# ./run.sh start : builds, starts the stand-ins and the program (Form1)
set -uo pipefail
cd "$(dirname "$0")"
ROOT=$PWD
RUN=$ROOT/run
mkdir -p "$RUN/data" "$RUN/work"
PIDS=()
stop() { for p in "${PIDS[@]}"; do kill "$p" 2>/dev/null; done; wait 2>/dev/null; }
trap stop EXIT
wait_port() { for _ in $(seq 1 120); do (echo >/dev/tcp/127.0.0.1/$1) 2>/dev/null && return 0; sleep 0.5; done; echo "port $1 did not open"; return 1; }

build() {
  dotnet build -v q -nologo stubs/SqlServer/SqlServer.vbproj || return 1
  dotnet build -v q -nologo stubs/Licencia/Licencia.vbproj || return 1
  dotnet build -v q -nologo "$@" || return 1
}

services() {
  rm -rf "$RUN/data"/* "$RUN/mail"
  dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll --port 14330 --data "$RUN/data" \
    --login sa --password Telrevex2024 --seed SAINTDB=stubs/SqlServer/saint.sql > "$RUN/sqlserver.log" 2>&1 &
  PIDS+=($!)
  dotnet stubs/Licencia/bin/Debug/net10.0/Licencia.dll --port 8731 > "$RUN/licencia.log" 2>&1 &
  PIDS+=($!)
  /usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:2525 -c aiosmtpd.handlers.Mailbox "$RUN/mail" > "$RUN/smtp.log" 2>&1 &
  PIDS+=($!)
  wait_port 14330 && wait_port 8731 && wait_port 2525
}

case "${1:-}" in
  test)
    build tests/TELREVEX.Tests/TELREVEX.Tests.vbproj || exit 1
    services || exit 1
    export TELREVEX_MAIL="$RUN/mail"
    # Now and then the test host can't open the display xvfb-run made (cause not found); such a
    # run, failed before any test ran, starts again on another display.
    for try in 1 2 3; do
      xvfb-run -a -n $((100 + RANDOM % 800)) -e "$RUN/xvfb.log" dotnet test --no-build -nologo tests/TELREVEX.Tests/TELREVEX.Tests.vbproj \
        --logger "console;verbosity=normal" --logger "trx;LogFileName=$RUN/tests.trx" "${@:2}"
      rc=$?
      grep -q "Could not open display" "$RUN/tests.trx" 2>/dev/null || break
    done
    exit $rc
    ;;
  start)
    build src/TELREVEX.vbproj || exit 1
    services || exit 1
    cd "$RUN/work"
    if [ -n "${DISPLAY:-}" ]; then mono "$ROOT/src/bin/Debug/net48/TELREVEX.exe"
    else xvfb-run -a mono "$ROOT/src/bin/Debug/net48/TELREVEX.exe"; fi
    ;;
  *) echo "usage: ./run.sh test|start"; exit 2 ;;
esac
