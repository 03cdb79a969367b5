/* Stand-in for the one Windows user32 call the program makes: SystemParametersInfo. Action 20
 * (set the desktop wallpaper) is the desktop here: it appends the file it is given, "\" read as
 * "/", as one line to the file named by ZWPM_DESKTOP (default ~/.zwpm-desktop), so that a run can
 * see what the desktop was set to. Mono loads it as libuser32.so. */
#include <stdio.h>
#include <stdlib.h>

int SystemParametersInfo(int action, int param, const char *value, int flags)
{
    const char *log = getenv("ZWPM_DESKTOP"), *home = getenv("HOME");
    char path[4096];
    FILE *f;

    if (action != 20 || !value)
        return 0;
    if (!log) {
        snprintf(path, sizeof path, "%s/.zwpm-desktop", home ? home : ".");
        log = path;
    }
    if (!(f = fopen(log, "a")))
        return 0;
    for (; *value; value++)
        fputc(*value == '\\' ? '/' : *value, f);
    fputc('\n', f);
    fclose(f);
    return 1;
}
