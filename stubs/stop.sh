#!/usr/bin/env bash
# Ends the stand-ins that stubs/start.sh started.
cd "$(dirname "$0")/.."
[ -f stubs/.pids ] && xargs -r kill < stubs/.pids 2>/dev/null
rm -f stubs/.pids
exit 0
