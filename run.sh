#!/usr/bin/env bash
# Builds the suite and puts in place what its programs need, then runs the tests or starts one:
#   bash run.sh test | example | ite | registration
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build Security.slnx -c Release -nologo -v q
bin=bin/Release/net48
ite=002_IntegratedTestEnvironment/src
reg=003_Registration/src
share=/usr/share # Mono's CommonApplicationData, where the programs read their databases

database() { # database FILE.mdb SQL: the SQL text made into a new SQLite file
  mkdir -p "$(dirname "$1")"
  rm -f "$1"
  sqlite3 "$1" < "$2"
}

helper() { # helper DIR: the sign-in helper's stand-in beside IntegratedTestEnvironment
  cp stubs/uuuu/$bin/uuuu.exe stubs/uuuu/accounts.txt "$1"
}

simulator() { # simulator DIR: the exam simulator's stand-ins where Registration starts them
  mkdir -p "$1/CCENT"
  for version in Demo Full; do cp stubs/StandIn/$bin/StandIn.exe "$1/CCENT/CCENTExSim-$version.exe"; done
}

database $share/CalsaTo.com/ITESetup/ExamDetails.mdb $ite/ExamDetails.sql
database "$share/QuadeRen.com/ITESetup/100-105(CCENT)/ProductInfo.mdb" $reg/ProductInfo.sql
case "${1:-test}" in
  test)
    helper tests/$bin
    simulator tests/$bin
    xunit="mono $HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe tests/$bin/Security.Tests.dll -noshadow"
    # the tests marked Network=None run after the others, in a network namespace with only lo up
    xvfb-run -a -s "-screen 0 1024x768x24" bash -c "openbox & sleep 1
      $xunit -notrait Network=None && unshare -n sh -c 'ip link set lo up && $xunit -trait Network=None'" ;;
  example) exec mono 001_Networkplussim/example/$bin/NetworkplussimExample.exe ;;
  ite) helper $ite/$bin; exec mono $ite/$bin/IntegratedTestEnvironment.exe ;;
  registration) # with explorer.exe's stand-in first on PATH
    simulator $reg/$bin
    mkdir -p stubs/StandIn/$bin/path
    install stubs/StandIn/$bin/StandIn.exe stubs/StandIn/$bin/path/explorer.exe
    PATH="$PWD/stubs/StandIn/$bin/path:$PATH" exec mono $reg/$bin/Registration.exe ;;
esac
