#!/usr/bin/env bash
# Builds every project, then runs every test assembly in bin/ under Mono (Windows Forms under
# Xvfb when no display is set). Each assembly runs with a throwaway HOME, machine registry and
# temp folder. The last line is "N passed, N failed"; the exit code is non-zero on any failure.
set -u
cd "$(dirname "$0")"
dotnet build Suite.slnx -nologo -v quiet || { echo "0 passed, 1 failed"; exit 1; }

# cleansync asks for its update server by name; the tests serve it on this machine.
grep -q "content.updates.example" /etc/hosts || echo "127.0.0.1 content.updates.example" >> /etc/hosts

if [ -z "${DISPLAY:-}" ]; then
  Xvfb :97 -screen 0 1024x768x24 >/dev/null 2>&1 &
  xvfb=$!
  trap 'kill $xvfb 2>/dev/null' EXIT
  export DISPLAY=:97
  sleep 2
fi
export MONO_IOMAP=all
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"

passed=0 failed=0
for assembly in bin/*.Tests.dll; do
  sandbox=$(mktemp -d)
  mkdir -p "$sandbox/home" "$sandbox/machine" "$sandbox/tmp"
  HOME=$sandbox/home MONO_REGISTRY_PATH=$sandbox/machine TMPDIR=$sandbox/tmp \
    mono "$runner" "$assembly" -noappdomain -xml "$sandbox/result.xml"
  read -r p f < <(python3 -c '
import sys, xml.etree.ElementTree as ET
try:
    a = ET.parse(sys.argv[1]).getroot().find("assembly")
    print(int(a.get("passed")), int(a.get("failed")) + int(a.get("errors")))
except Exception:
    print(0, 1)' "$sandbox/result.xml")
  passed=$((passed + p)) failed=$((failed + f))
  rm -rf "$sandbox"
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
