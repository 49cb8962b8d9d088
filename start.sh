#!/bin/bash
# Starts BusinessSuite2 the way its users start it: PostgreSQL and the SQL Server stand-in (stubs/SqlServer),
# Xvfb where there is no display, then the program under Mono.
set -u
cd "$(dirname "$0")"
CONF=${CONFIGURATION:-Release}
EXE=001_BusinessSuite2/src/bin/$CONF/net48/BusinessSuite2.exe
[ -f "$EXE" ] || dotnet build BusinessSuite2.sln -c "$CONF" -nologo -v q -clp:ErrorsOnly || exit 1
if [ -z "${BS2_NETNS:-}" ]; then
  # Under Mono the computer's own name resolves to its network interface, not to loopback, and the program
  # connects to <ComputerName>\NEBULA08: the services and the program run in a network namespace of their
  # own, where only loopback exists.
  exec unshare -n env BS2_NETNS=1 bash -c 'ip link set lo up && exec bash start.sh "$@"' start.sh "$@"
fi
bash stubs/SqlServer/start.sh || exit 1
export MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :98 -screen 0 1280x1024x24 -nolisten tcp >/dev/null 2>&1 &
  export DISPLAY=:98
  sleep 1
fi
cd "$(dirname "$EXE")" && exec mono BusinessSuite2.exe "$@"
