#!/bin/bash
# Starts Geburtstage under Mono, built first when needed; arguments such as -a are passed on.
set -e
cd "$(dirname "$0")"
exe=src/bin/Debug/net48/Geburtstage.exe
if [ ! -f "$exe" ] || [ -n "$(find src -name '*.vb*' -newer "$exe")" ]; then
    dotnet build src/Geburtstage.vbproj >&2
fi
# Windows always has the Run key; Mono's registry, folders under MONO_REGISTRY_PATH, starts without it.
mkdir -p "${MONO_REGISTRY_PATH:-/etc/mono/registry}/LocalMachine/software/wow6432node/microsoft/windows/currentversion/run"
MONO_IOMAP=all exec mono "$exe" "$@"
