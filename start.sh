#!/usr/bin/env bash
# Startet das Programm mit dem Server-Stand-in auf 127.0.0.1 (den Stand-in nur, wenn er noch nicht läuft).
cd "$(dirname "$0")"
export MONO_IOMAP=all
[ -f 002_Client/src/bin/Debug/net48/Client.exe ] || dotnet build Formularsystem.slnx -v q || exit 1
if ! (exec 3<>/dev/tcp/127.0.0.1/47811) 2>/dev/null; then
  mono stubs/WelreroServer/bin/Debug/net48/WelreroServer.exe 47811 &
  for i in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/47811) 2>/dev/null && break; sleep 0.2; done
fi
cd 002_Client/src/bin/Debug/net48 && exec mono Client.exe "$@"
