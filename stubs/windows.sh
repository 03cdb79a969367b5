#!/bin/sh
# Lays out the stand-ins for Windows, then runs the command given, by default the program: the
# registry keys that Windows always has (in Mono's registry store), MONO_IOMAP for the "\" paths
# of managed file calls, libpathmap.so preloaded for those of libgdiplus, and the native
# stand-ins found from any folder (the tests load the program from theirs).
out=$(cd "$(dirname "$0")/../src/bin/Debug" && pwd)
registry="$HOME/.mono/registry/CurrentUser"
mkdir -p "$registry/control panel/desktop" "$registry/software/microsoft/windows/currentversion/run"
export MONO_IOMAP=all LD_PRELOAD="$out/libpathmap.so" LD_LIBRARY_PATH="$out${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
[ $# -gt 0 ] || set -- mono "$out/ZWPMagick.exe"
exec "$@"
