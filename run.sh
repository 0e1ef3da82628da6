#!/usr/bin/env bash
# Builds the suite and puts in place what its programs need, then runs the tests or starts one:
#   bash run.sh test | example | ite | registration
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build Security.slnx -c Release -nologo -v q
bin=bin/Release/net48
ite=002_IntegratedTestEnvironment/src
share=/usr/share # Mono's CommonApplicationData, where the programs read their databases

database() { # database FILE.mdb SQL: the SQL text made into a new SQLite file
  mkdir -p "$(dirname "$1")"
  rm -f "$1"
  sqlite3 "$1" < "$2"
}

beside() { # beside DIR: the stand-ins that a program looks for in its folder
  cp stubs/uuuu/$bin/uuuu.exe stubs/uuuu/accounts.txt "$1"
}

database $share/CalsaTo.com/ITESetup/ExamDetails.mdb $ite/ExamDetails.sql
case "${1:-test}" in
  test)
    beside tests/$bin
    xvfb-run -a -s "-screen 0 1024x768x24" bash -c "openbox & sleep 1
      mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe tests/$bin/Security.Tests.dll -noshadow" ;;
  example) exec mono 001_Networkplussim/example/$bin/NetworkplussimExample.exe ;;
  ite) beside $ite/$bin; exec mono $ite/$bin/IntegratedTestEnvironment.exe ;;
esac
