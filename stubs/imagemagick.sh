#!/bin/sh
# Stand-in for ImageMagick's Windows tools App\convert.exe, App\composite.exe and App\mogrify.exe
# (the build copies it under those names): hands each argument, "\" read as "/", on to Debian's
# tool of the same name.
tool=$(basename "$0" .exe)
for argument; do
    shift
    set -- "$@" "$(printf '%s' "$argument" | tr '\\' /)"
done
exec "/usr/bin/$tool" "$@"
