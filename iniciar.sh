#!/usr/bin/env bash
# Starts the program: builds it, starts the SQL Server replacement (stubs/SqlServer) on
# 127.0.0.1:14330 unless it is running, then runs the program under Mono from /c (the "C:" drive
# of the code's folders Mid(CurDir(), 1, 2) & "\SierraBD"), so that they and the setting
# modPathBD (\c\SierraBD) land in /c/SierraBD.
set -euo pipefail
cd "$(dirname "$0")"
raiz=$(pwd)
dotnet build src/App.vbproj -nologo -v:q
dotnet build stubs/SqlServer -nologo -v:q
mkdir -p /c/SierraBD/Servidor
if ! (exec 3<>/dev/tcp/127.0.0.1/14330) 2>/dev/null; then
  nohup dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll --port 14330 --data /c/SierraBD/Servidor \
    > /c/SierraBD/Servidor/servidor.log 2>&1 &
  for _ in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/14330) 2>/dev/null && break; sleep 0.2; done
fi
cd /c
MONO_IOMAP=all exec mono "$raiz/src/bin/Debug/net48/App.exe"
