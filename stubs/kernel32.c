/* Stand-in for the parts of Windows' kernel32 that the program calls (ModINI, Module1):
 * GetPrivateProfileStringA and WritePrivateProfileStringA doing the real .ini work, and
 * SetProcessWorkingSetSize, which has nothing to trim here. Mono loads it as libkernel32.so.
 * Paths come with Windows "\" separators; they are read as "/". Sections and keys match without
 * regard to case, as on Windows. */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

#define LINE 4096

static void unix_path(const char *in, char *out, size_t size)
{
    size_t i;
    for (i = 0; in[i] && i + 1 < size; i++)
        out[i] = in[i] == '\\' ? '/' : in[i];
    out[i] = 0;
}

static char *trim(char *s)
{
    char *end;
    while (isspace((unsigned char)*s))
        s++;
    end = s + strlen(s);
    while (end > s && isspace((unsigned char)end[-1]))
        *--end = 0;
    return s;
}

/* "[name]" gives name; any other line gives NULL. */
static char *section_of(char *line)
{
    char *s = trim(line), *close;
    if (*s != '[' || !(close = strchr(s, ']')))
        return NULL;
    *close = 0;
    return trim(s + 1);
}

/* "key=value" gives key, and value through *value; any other line gives NULL. */
static char *key_of(char *line, char **value)
{
    char *equal = strchr(line, '=');
    if (!equal)
        return NULL;
    *equal = 0;
    *value = trim(equal + 1);
    return trim(line);
}

int GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                             char *ret, int size, const char *file)
{
    char path[LINE], line[LINE], copy[LINE], *name, *value;
    const char *found = def ? def : "";
    int in_section = 0;
    FILE *f;

    unix_path(file, path, sizeof path);
    f = fopen(path, "r");
    if (f) {
        while (fgets(line, sizeof line, f)) {
            if ((name = section_of(strcpy(copy, line))))
                in_section = strcasecmp(name, section) == 0;
            else if (in_section && (name = key_of(line, &value)) && strcasecmp(name, key) == 0) {
                found = value;
                break;
            }
        }
        fclose(f);
    }
    if (size <= 0)
        return 0;
    strncpy(ret, found, size - 1);
    ret[size - 1] = 0;
    return (int)strlen(ret);
}

int WritePrivateProfileStringA(const char *section, const char *key, const char *value,
                               const char *file)
{
    char path[LINE], line[LINE], copy[LINE], *name, *dummy, *text = NULL;
    size_t length = 0, capacity = 0, insert_at = (size_t)-1;
    int in_section = 0, replaced = 0;
    FILE *f;

    unix_path(file, path, sizeof path);
    f = fopen(path, "r");
    if (f) {
        while (fgets(line, sizeof line, f)) {
            size_t n = strlen(line);
            if ((name = section_of(strcpy(copy, line)))) {
                in_section = strcasecmp(name, section) == 0;
                if (in_section)
                    insert_at = length + n + (line[n - 1] != '\n');
            } else if (in_section && !replaced && (name = key_of(strcpy(copy, line), &dummy))
                       && strcasecmp(name, key) == 0) {
                snprintf(line, sizeof line, "%s=%s\n", key, value);
                n = strlen(line);
                replaced = 1;
            } else if (in_section && *trim(strcpy(copy, line)))
                insert_at = length + n + (line[n - 1] != '\n');
            if (length + n + 2 > capacity)
                text = realloc(text, capacity = 2 * (length + n + 2));
            memcpy(text + length, line, n);
            length += n;
            if (line[n - 1] != '\n')
                text[length++] = '\n';
        }
        fclose(f);
    }
    f = fopen(path, "w");
    if (!f) {
        free(text);
        return 0;
    }
    if (replaced)
        fwrite(text, 1, length, f);
    else if (insert_at != (size_t)-1) {
        fwrite(text, 1, insert_at, f);
        fprintf(f, "%s=%s\n", key, value);
        fwrite(text + insert_at, 1, length - insert_at, f);
    } else {
        fwrite(text, 1, length, f);
        fprintf(f, "[%s]\n%s=%s\n", section, key, value);
    }
    fclose(f);
    free(text);
    return 1;
}

int SetProcessWorkingSetSize(void *process, int minimum, int maximum)
{
    return 1;
}
