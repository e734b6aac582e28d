#!/usr/bin/env bash
# Starts the stand-ins in stubs/ for the outside hosts (see README), in the background.
# Each started process id goes to stubs/.pids so that `bash stubs/stop.sh` ends them.
# Run from the project's root after `dotnet build App.sln`.
set -eu
cd "$(dirname "$0")/.."
: > stubs/.pids
start() { nohup "$@" > "stubs/.$(basename "$1").log" 2>&1 & echo $! >> stubs/.pids; }
# One line a stand-in:
