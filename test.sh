#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs the tests under Xvfb with Mono.
set -e
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build src/ALNOTOR.vbproj -nologo -v q
dotnet build stubs/WebServer/WebServer.vbproj -nologo -v q
dotnet build stubs/Regedit/Regedit.vbproj -nologo -v q
dotnet build tests/ALNOTOR.Tests.vbproj -nologo -v q
bash stubs/native/build.sh src/bin/Debug/net48 tests/bin/Debug/net48
# The test host (mono) runs with the stand-in preloaded, so its own file calls reach the drives of ALNOTOR_DRIVES.
xvfb-run -a dotnet test tests/ALNOTOR.Tests.vbproj --no-build --logger "console;verbosity=normal" -- "RunConfiguration.EnvironmentVariables.LD_PRELOAD=$PWD/tests/bin/Debug/net48/libwinstub.so"
