/* Preloaded (LD_PRELOAD) under Mono: the program builds Windows paths with "\", which Mono's
 * MONO_IOMAP maps for managed file calls but not for libgdiplus, which opens the raw path in
 * Image.FromFile and Image.Save. fopen and fopen64 read "\" as "/" before handing on. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdio.h>
#include <string.h>

static const char *unix_path(const char *in, char *out, size_t size)
{
    size_t i;
    if (!in || !strchr(in, '\\') || strlen(in) >= size)
        return in;
    for (i = 0; in[i]; i++)
        out[i] = in[i] == '\\' ? '/' : in[i];
    out[i] = 0;
    return out;
}

FILE *fopen(const char *path, const char *mode)
{
    static FILE *(*real)(const char *, const char *);
    char buffer[4096];
    if (!real)
        real = dlsym(RTLD_NEXT, "fopen");
    return real(unix_path(path, buffer, sizeof buffer), mode);
}

FILE *fopen64(const char *path, const char *mode)
{
    static FILE *(*real)(const char *, const char *);
    char buffer[4096];
    if (!real)
        real = dlsym(RTLD_NEXT, "fopen64");
    return real(unix_path(path, buffer, sizeof buffer), mode);
}
