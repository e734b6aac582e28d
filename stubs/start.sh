#!/usr/bin/env bash
# Starts the stand-ins in stubs/ for the outside hosts (see README), in the background.
# Each started process id goes to stubs/.pids so that `bash stubs/stop.sh` ends them.
# Run from the project's root after `dotnet build App.sln`.
set -eu
cd "$(dirname "$0")/.."
: > stubs/.pids
start() { local name; name=$(basename "$1"); [ "$1" = mono ] && name=$(basename "$2" .exe); nohup "$@" > "stubs/.$name.log" 2>&1 & echo $! >> stubs/.pids; }
# One line a stand-in:
start stubs/SqlServer/bin/Debug/net10.0/SqlServer 14330 stubs/.RenreNo.db 003_RenreNo/src/Database/Schema.sql
start mono stubs/SyncApi/bin/Debug/net48/SyncApi.exe http://127.0.0.1:18083/ stubs/.syncapi
start mono stubs/OrderService/bin/Debug/net48/OrderService.exe http://127.0.0.1:18084/
bash stubs/cups-pdf.sh   # printer: CUPS with the PDF queue "PDF" (default printer)
start socat pty,raw,echo=0,link=stubs/.ttyPOS0 pty,raw,echo=0,link=stubs/.ttyPOS0.terminal
start socat pty,raw,echo=0,link=stubs/.ttyPOS1 pty,raw,echo=0,link=stubs/.ttyPOS1.terminal
start socat pty,raw,echo=0,link=stubs/.ttyPOS2 pty,raw,echo=0,link=stubs/.ttyPOS2.terminal
start mono stubs/PosTerminal/bin/Debug/net48/PosTerminal.exe 18082 stubs/.PosTerminal.received stubs/.ttyPOS0.terminal stubs/.ttyPOS1.terminal stubs/.ttyPOS2.terminal
start mono stubs/Sms/bin/Debug/net48/Sms.exe http://127.0.0.1:18081/ stubs/.sms
start mono stubs/Smtp/bin/Debug/net48/Smtp.exe 2525 stubs/.smtp
