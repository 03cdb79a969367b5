#!/bin/sh
# Stand-in for ImageMagick's Windows tools App\convert.exe, App\composite.exe and App\mogrify.exe
# (the build copies it under those names): hands each argument, "\" read as "/", on to Debian's
# tool of the same name. Debian's convert writes a JPEG of grey pixels, such as the black mask
# MASK_noir.jpg, as a greyscale file, and Debian's composite then turns a colour photo composed
# onto it grey; the program composes colour photos onto these, so a JPEG convert writes stays in
# colour.
tool=$(basename "$0" .exe)
left=$#
for argument; do
    shift
    left=$((left - 1))
    argument=$(printf '%s' "$argument" | tr '\\' /)
    if [ $left -eq 0 ] && [ "$tool" = convert ]; then
        case "$argument" in *.[jJ][pP][gG]) set -- "$@" -type TrueColor ;; esac
    fi
    set -- "$@" "$argument"
done
exec "/usr/bin/$tool" "$@"
