#!/usr/bin/env bash
# ./run.sh test   builds everything and runs all tests
# ./run.sh cs     builds and starts the C# program
set -euo pipefail
cd "$(dirname "$0")"
case "${1:-}" in
  test)
    dotnet test 001_DisplayingMessagesCS/tests ;;
  cs)
    dotnet build 001_DisplayingMessagesCS/src/DisplayingMessages_CS
    mono 001_DisplayingMessagesCS/src/DisplayingMessages_CS/bin/Debug/net48/DisplayingMessages_CS.exe ;;
  *)
    echo "usage: $0 test|cs" >&2; exit 2 ;;
esac
