#!/usr/bin/env bash
# Builds the solution and runs every test assembly under Mono with the xunit console runner.
# Ends with the line "N passed, N failed"; exits non-zero if anything failed or did not build.
set -u
cd "$(dirname "$0")/.."
# Windows Forms (the GUI, and the Excel export's text measuring) need a display
if [ -z "${DISPLAY:-}" ]; then exec xvfb-run -a -s "-screen 0 1280x1024x24" bash "$0" "$@"; fi
export MONO_IOMAP=all
dotnet build ADInfo.slnx -nologo -v q -clp:ErrorsOnly || { echo "0 passed, 1 failed"; exit 1; }
# The runner, with an unhandled exception on a background thread logged instead of ending the run:
# Mono's LDAP client throws on its reader thread when a connection closes under it
RUNNER_DIR=$(mktemp -d)
cp "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/* "$RUNNER_DIR"
sed -i 's|<runtime>|<runtime><legacyUnhandledExceptionPolicy enabled="1" />|' "$RUNNER_DIR/xunit.console.exe.config"
RUNNER=$RUNNER_DIR/xunit.console.exe
# The test processes get a home and registry of their own, apart from the user's: Mono keeps HKCU under
# $HOME/.mono/registry and HKLM under $MONO_REGISTRY_PATH (else /etc/mono/registry). Its roaming AppData
# folder (~/.config) is there, as in a user's home: ADInfoCmd writes mail attachments there when TEMP and TMP are unset
export XAUTHORITY=${XAUTHORITY:-$HOME/.Xauthority} HOME=$RUNNER_DIR/home MONO_REGISTRY_PATH=$RUNNER_DIR/registry
mkdir -p "$HOME/.config"
passed=0; failed=0
for dll in tests/*/bin/Debug/net48/*Tests.dll; do
  # Mono's LDAP client also aborts its reader threads, which now and then crashes the runtime
  # itself: an assembly whose run ends without a summary (crashed, or stuck past the timeout) is run again
  for attempt in 1 2 3; do
    (cd "$(dirname "$dll")" && timeout 300 mono "$RUNNER" "$(basename "$dll")" -noshadow -parallel none -appdomains denied > "$RUNNER_DIR/out" 2>&1)
    out=$(cat "$RUNNER_DIR/out")
    echo "$out"
    line=$(echo "$out" | grep -a -E "Total: [0-9]+" | tail -1)
    [ -n "$line" ] && break
  done
  if [ -z "$line" ]; then failed=$((failed + 1)); continue; fi
  total=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/')
  bad=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+), Failed: ([0-9]+), Skipped: ([0-9]+).*/\1+\2+\3/')
  f=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+), Failed: ([0-9]+).*/\1+\2/')
  passed=$((passed + total - (bad))); failed=$((failed + (f)))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
