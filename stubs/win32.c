/* Stand-in for two Windows DLL calls, not Windows' own code: kernel32's GetPrivateProfileStringA
   and shell32's SHGetFolderPath. Built as libkernel32.so and libshell32.so, which Mono loads in
   place of the Windows DLLs through LD_LIBRARY_PATH. A backslash in a path is a separator. */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

#define CSIDL_SYSTEMX86 0x29
#define E_INVALIDARG 0x80070057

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

/* A name with no folder is looked up in the Windows folder, $WINDIR. */
static void unix_path(char *out, size_t size, const char *name)
{
    const char *windir = getenv("WINDIR");
    if (!strpbrk(name, "\\/") && windir)
        snprintf(out, size, "%s/%s", windir, name);
    else
        snprintf(out, size, "%s", name);
    for (; *out; out++)
        if (*out == '\\')
            *out = '/';
}

int GetPrivateProfileStringA(const char *section, const char *key, const char *deflt,
                             char *buffer, int size, const char *file)
{
    char path[4096], line[4096], value[4096], *p, *end;
    const char *result = deflt ? deflt : "";
    int in_section = 0, n;
    FILE *f;

    unix_path(path, sizeof path, file);
    f = fopen(path, "r");
    while (f && fgets(line, sizeof line, f)) {
        p = trim(line);
        if (*p == '[' && (end = strchr(p, ']'))) {
            *end = 0;
            in_section = strcasecmp(trim(p + 1), section) == 0;
        } else if (in_section && (end = strchr(p, '='))) {
            *end = 0;
            if (strcasecmp(trim(p), key) == 0) {
                snprintf(value, sizeof value, "%s", trim(end + 1));
                result = value;
                break;
            }
        }
    }
    if (f)
        fclose(f);
    if (size <= 0)
        return 0;
    n = strlen(result);
    if (n > size - 1)
        n = size - 1;
    memcpy(buffer, result, n);
    buffer[n] = 0;
    return n;
}

int SHGetFolderPath(void *owner, int folder, void *token, int flags, char *path)
{
    const char *windir = getenv("WINDIR");
    path[0] = 0;
    if (folder != CSIDL_SYSTEMX86 || !windir)
        return (int)E_INVALIDARG;
    snprintf(path, 260, "%s/SysWOW64", windir);
    return 0;
}
