#!/usr/bin/env bash
# Builds the program and its tests, starts the stand-ins the tests use on 127.0.0.1, runs the
# tests under Xvfb and stops the stand-ins again.
set -uo pipefail
cd "$(dirname "$0")/.."
# One Xvfb display for the whole run (a machine with a display uses its own); -noreset keeps it
# from resetting between test processes, when a process that connects could not open it.
[ -n "${DISPLAY:-}" ] || exec xvfb-run -a -s "-screen 0 1280x1024x24 -noreset" bash "$0" "$@"
export MONO_IOMAP=all
dotnet build -nologo -v q tests/SelraRix.Tests/SelraRix.Tests.vbproj || exit 1
pids=()
trap 'kill "${pids[@]}" 2>/dev/null' EXIT
# --- stand-ins the tests use (each started in the background, its pid added to pids) ---
# SQL Server stand-in (stubs/SqlServer): fresh catalogs from src/Sql in a temp data folder.
sqlport=${SELRARIX_SQL_PORT:-14330}
sqldata=/tmp/selrarix-sql-$sqlport; rm -rf "$sqldata"
dotnet build -nologo -v q -c Release stubs/SqlServer/SqlServer.vbproj || exit 1
dotnet stubs/SqlServer/bin/Release/net10.0/SqlServer.dll "$sqlport" "$sqldata" src/Sql > "$sqldata.log" 2>&1 &
pids+=($!)
for _ in $(seq 1 100); do (exec 3<>/dev/tcp/127.0.0.1/"$sqlport") 2>/dev/null && break; sleep 0.2; done
# Mail server for the e-mail tests (Debian python3-aiosmtpd) on 127.0.0.1: it keeps each message it
# receives as a file in the Maildir $SELRARIX_CORREO_DIR (new/), which it creates itself.
export SELRARIX_SMTP_PORT=${SELRARIX_SMTP_PORT:-2525}
export SELRARIX_CORREO_DIR=$(mktemp -u /tmp/selrarix-correo.XXXXXX)
/usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:$SELRARIX_SMTP_PORT -c aiosmtpd.handlers.Mailbox "$SELRARIX_CORREO_DIR" & pids+=($!)
# Norretix web service stand-in (stubs/Norretix) at the address src/App.config names
dotnet build -nologo -v q stubs/Norretix/Norretix.vbproj || exit 1
dotnet stubs/Norretix/bin/Debug/net10.0/Norretix.dll --port 14380 & pids+=($!)
# --- end of stand-ins ---
# The runner, copied beside the tests with their configuration (the Norretix endpoint of App.config),
# runs them in its own app domain: Mono could hang unloading a test domain (its timer thread aborted).
bin=tests/SelraRix.Tests/bin/Debug/net48
cp ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/* "$bin"/ && cp "$bin/SelraRix.Tests.dll.config" "$bin/xunit.console.exe.config"
# Each test class runs in a Mono process of its own: the screens share Module1's globals and
# Mono's WinForms state within a process. Arguments (e.g. -method X) go to the runner.
log=$(mktemp /tmp/selrarix-tests.XXXXXX)
classes=$(grep -ho '^Public Class \w*Tests' tests/SelraRix.Tests/*.vb | awk '{print $3}')
[ $# -gt 0 ] && classes=todas
rc=0
for class in $classes; do
  filter=(-class "$class"); [ "$class" = todas ] && filter=("$@")
  mono "$bin/xunit.console.exe" "$bin/SelraRix.Tests.dll" -appdomains denied "${filter[@]}" | tee -a "$log"
  [ "${PIPESTATUS[0]}" = 0 ] || rc=1
done
passed=0; failed=0
while read -r t e f; do passed=$((passed + t - f - e)); failed=$((failed + f + e)); done < <(grep -oP 'Total: \K[0-9]+, Errors: [0-9]+, Failed: [0-9]+' "$log" | tr -d ',' | awk '{print $1, $3, $5}')
echo "$passed passed, $failed failed"
exit $rc
