#!/usr/bin/env bash
# ./run.sh test   builds everything and runs all tests
# ./run.sh cs     builds and starts the C# program
# ./run.sh vb     builds and starts the Visual Basic program
set -euo pipefail
cd "$(dirname "$0")"
# The SQL Server stand-in serves the exception buttons and their tests while the command runs.
dotnet build stubs/SqlServer
dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll &
stub=$!
trap 'kill $stub' EXIT
case "${1:-}" in
  test)
    dotnet test 001_DisplayingMessagesCS/tests
    dotnet test 002_DisplayingMessagesVB/tests ;;
  cs)
    dotnet build 001_DisplayingMessagesCS/src/DisplayingMessages_CS
    mono 001_DisplayingMessagesCS/src/DisplayingMessages_CS/bin/Debug/net48/DisplayingMessages_CS.exe ;;
  vb)
    dotnet build 002_DisplayingMessagesVB/src
    mono 002_DisplayingMessagesVB/src/bin/Debug/net48/DisplayingMessagesVB.exe ;;
  *)
    echo "usage: $0 test|cs|vb" >&2; exit 2 ;;
esac
