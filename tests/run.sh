#!/bin/bash
# Builds every part, the stand-ins, the examples and the tests, starts the services the tests need
# (PostgreSQL and the SQL Server stand-in, Xvfb where there is no display) and runs all tests under Mono.
# The last line reads "N passed, N failed".
set -u
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
CONF=${CONFIGURATION:-Release}
if [ -z "${BS2_NETNS:-}" ]; then
  dotnet build BusinessSuite2.sln -c "$CONF" -nologo -v q -clp:ErrorsOnly || exit 1
  # Under Mono the computer's own name resolves to its network interface, not to loopback, and the program
  # connects to <ComputerName>\NEBULA08: the services and tests run in a network namespace of their own,
  # where only loopback exists.
  exec unshare -n env BS2_NETNS=1 bash -c 'ip link set lo up && exec bash tests/run.sh'
fi
if [ -f stubs/SqlServer/start.sh ]; then bash stubs/SqlServer/start.sh || exit 1; fi
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :97 -screen 0 1280x1024x24 -nolisten tcp >/dev/null 2>&1 &
  export DISPLAY=:97
  sleep 1
fi
PKGS=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
rm -f tests/results/*.xml
mkdir -p tests/results/runner
# When Mono unloads a test domain it finalizes the forms the tests left behind in no set order; a form's
# finalizer may then meet its owner's disposed font and throw, which would end the runner before it writes
# its results. The runner's own copy runs with the legacy policy, so such a finalizer's error is only printed.
cp "$PKGS/xunit.runner.console/2.9.3/tools/net452/"*.* tests/results/runner/
sed -i 's#<runtime>#<runtime><legacyUnhandledExceptionPolicy enabled="1" />#' tests/results/runner/xunit.console.exe.config
RUNNER=tests/results/runner/xunit.console.exe
rc=0
for t in CSharpTests VBTests; do
  dll="tests/$t/bin/$CONF/net48/$t.dll"
  timeout 1800 mono "$RUNNER" "$dll" -noshadow -parallel none -xml "tests/results/$t.xml" || rc=1
done
python3 - <<'PY'
import glob, xml.etree.ElementTree as ET
p = f = 0
for t in ("CSharpTests", "VBTests"):
    x = "tests/results/%s.xml" % t
    if not glob.glob(x):
        f += 1; print(t + ": no results (the runner ended early)"); continue
    for a in ET.parse(x).getroot().iter("assembly"):
        p += int(a.get("passed", 0)); f += int(a.get("failed", 0)) + int(a.get("errors", 0) or 0)
print(f"{p} passed, {f} failed")
PY
exit $rc
