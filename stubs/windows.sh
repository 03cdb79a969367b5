#!/bin/sh
# Lays out the stand-ins for Windows, then runs the command given, by default the program: the
# registry keys that Windows always has (in Mono's registry store), MONO_IOMAP for the "\" paths
# of managed file calls, libpathmap.so preloaded for those of libgdiplus, and the native
# stand-ins found from any folder (the tests load the program from theirs), "kernel32.dll" too,
# which Mono's own configuration otherwise sends to the runtime; and, where the user has no ALSA
# configuration, a sound device: ALSA's default PCM becomes the "file" plugin over "null", which
# writes what is played to the file named by ZWPM_SOUND (default ~/.zwpm-sound).
out=$(cd "$(dirname "$0")/../src/bin/Debug" && pwd)
registry="$HOME/.mono/registry/CurrentUser"
mkdir -p "$registry/control panel/desktop" "$registry/software/microsoft/windows/currentversion/run"
printf '<configuration>\n\t<dllmap dll="i:kernel32.dll" target="libkernel32.so"/>\n</configuration>\n' > "$HOME/.mono/config"
[ -e "$HOME/.asoundrc" ] || printf 'pcm.!default {\n\ttype file\n\tslave.pcm null\n\tfile { @func getenv vars [ ZWPM_SOUND ] default "%s" }\n}\n' "$HOME/.zwpm-sound" > "$HOME/.asoundrc"
export MONO_IOMAP=all LD_PRELOAD="$out/libpathmap.so" LD_LIBRARY_PATH="$out${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
[ $# -gt 0 ] || set -- mono "$out/ZWPMagick.exe"
exec "$@"
