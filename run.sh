#!/usr/bin/env bash
# Builds PrjMng and starts it (./run.sh), or builds and runs the tests (./run.sh test).
# Without a display it starts Xvfb; without a default printer it starts cupsd with cups-pdf as PDF.
set -e
cd "$(dirname "$0")"
export MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:99
  pgrep -x Xvfb >/dev/null || { Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 & sleep 2; }
fi
if ! lpstat -d 2>/dev/null | grep -q '^system default destination'; then
  pgrep -x cupsd >/dev/null || { cupsd; sleep 2; }
  lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
  lpadmin -d PDF
fi
# The stand-ins (stubs/): the shell's installed-programs folder lists the subfolders of
# PRJMNG_PROGRAMS, its DLL lies beside PrjMng.exe; the estimating program and its viewer are
# installed there, one folder a version, named as ProjectSetting.IsPfeInstalled looks for them.
export PRJMNG_PROGRAMS="${PRJMNG_PROGRAMS:-$PWD/stubs/bin/programs}"
dotnet build stubs/Shell -v q -nologo >/dev/null
dotnet build stubs/Pw -v q -nologo >/dev/null
for name in $(grep -o 'IsInstalledApplication("[^"]*")' src/ProjectSetting.vb | cut -d'"' -f2); do
  mkdir -p "$PRJMNG_PROGRAMS/$name"
  cp stubs/Pw/bin/Debug/Pw.exe "$PRJMNG_PROGRAMS/$name/Pw${name: -2}.exe"
  cp stubs/Pw/bin/Debug/Pw.exe "$PRJMNG_PROGRAMS/$name/PWVIEW.exe"
done
stubs() { cp stubs/Shell/bin/Debug/Shell.Application.Stub.dll "$1"; }
if [ "${1:-}" = test ]; then
  dotnet build tests/PrjMng.Tests -v q -nologo
  stubs tests/PrjMng.Tests/bin/Debug
  out=$(mktemp)
  # The tests keep their list, settings and data in a home of their own.
  HOME=$(mktemp -d) mono "$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
    tests/PrjMng.Tests/bin/Debug/PrjMng.Tests.dll -parallel none -noappdomain | tee "$out" || true
  summary=$(grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' "$out" | tail -n 1)
  read -r total errors failed skipped <<<"$(echo "$summary" | tr -dc '0-9 ' | tr -s ' ')"
  echo "$((${total:-0} - ${failed:-0} - ${skipped:-0})) passed, $((${failed:-0} + ${errors:-1})) failed"
  [ -n "$summary" ] && [ "$failed" = 0 ] && [ "$errors" = 0 ]
else
  dotnet build src -v q -nologo
  stubs src/bin/Debug
  mono src/bin/Debug/PrjMng.exe
fi
