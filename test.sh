#!/usr/bin/env bash
# Builds and runs all the tests, with the program and the stand-in served by start.sh meanwhile.
exec bash "$(dirname "$0")/start.sh" dotnet test "$(cd "$(dirname "$0")" && pwd)/tests"
