#!/usr/bin/env bash
# Builds everything, starts what the program needs on this machine (the SQL Server stand-in of
# stubs/SqlServer, and CUPS with the cups-pdf printer where CUPS is installed), then
#   bash run.sh         starts the viewer on $DISPLAY
#   bash run.sh test    runs the tests under Xvfb
set -euo pipefail
cd "$(dirname "$0")"
port=14330   # the port that ConnStr names in the app.config files

dotnet build TestCaptureDeletedRecords.slnx -nologo -v q

if command -v cupsd >/dev/null; then
  lpstat -r 2>/dev/null | grep -q "scheduler is running" || cupsd
  until lpstat -r 2>/dev/null | grep -q "scheduler is running"; do sleep 0.2; done
  lpstat -p PDF >/dev/null 2>&1 || { lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_noopt.ppd -E && lpadmin -d PDF; }
fi

mono stubs/SqlServer/bin/Debug/net48/SqlServer.exe "$port" &
stand_in=$!
trap 'kill $stand_in' EXIT
until (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null; do
  kill -0 "$stand_in" || exit 1
  sleep 0.2
done

if [ "${1:-}" = test ]; then
  xvfb-run -a -s "-screen 0 1024x768x24 -noreset" dotnet test tests/TestCaptureDeletedRecords.Tests.vbproj --no-build
else
  mono TestCaptureDeletedRecords/bin/Debug/net48/TestCaptureDeletedRecords.exe
fi
