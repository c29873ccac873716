#!/usr/bin/env bash
# Starts the gadget under Mono with the stand-ins (needs an X display). The Mono runtime runs under
# a copy named after the gadget, beside its exe: on Windows the exe is the process image, and the
# gadget's double-start check looks for processes of its own name, which Mono gives other processes
# after their runtime binary.
set -e
cd "$(dirname "$0")"
. stubs/env.sh
dotnet build src/part.vbproj -nologo -v q
out=src/bin/Debug/net48
cp -u "$(readlink -f "$(command -v mono)")" "$out/ネット回線速度監視ガジェット"
exec "$PWD/$out/ネット回線速度監視ガジェット" "$PWD/$out/ネット回線速度監視ガジェット.exe"
