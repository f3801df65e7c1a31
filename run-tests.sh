#!/usr/bin/env bash
# Builds both programs, the stand-ins and the tests, then runs every test against the stand-in
# device under Xvfb. Prints "P passed, F failed"; exits non-zero if a test fails or none ran.
set -u
top=$(cd "$(dirname "$0")" && pwd)
cd "$top"
gcc -shared -fPIC -o stubs/ptyioctl/ptyioctl.so stubs/ptyioctl/ptyioctl.c -ldl || exit 1
for p in 001_TorroRa/tests/TorroRa.Tests.vbproj 002_BriraVel/tests/BriraVel.Tests.vbproj; do
    dotnet build "$p" -nologo -v q || exit 1
done
runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net462/xunit.console.exe
export LD_PRELOAD=$top/stubs/ptyioctl/ptyioctl.so
log=$(mktemp)
# Runs one test assembly. Mono now and then crashes in libgdiplus as a run ends and then hangs; a
# run that ends without its summary line is stopped and run once more.
suite() {
    for n in 1 2; do
        xvfb-run -a -s "-screen 0 1280x1024x24" timeout -k 10 900 mono "$runner" "$1" -noshadow 2>&1 | tee "$log.run"
        grep -q "Total:" "$log.run" && break
    done
    cat "$log.run" >> "$log"
}
suite 001_TorroRa/tests/bin/Debug/net48/TorroRa.Tests.dll
# BriraVel's users run it under a Russian locale (decimal comma), and so do its tests.
LANG=ru_RU.UTF-8 suite 002_BriraVel/tests/bin/Debug/net48/BriraVel.Tests.dll
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$log" |
    awk '{t += $1; f += $2 + $3; s += $4; n++} END {p = t - f - s; print p " passed, " f " failed"; exit (n < 2 || f > 0 || p == 0)}'
rc=$?
rm -f "$log" "$log.run"
exit $rc
