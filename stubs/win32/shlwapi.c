/* Stand-in for the Windows shlwapi.dll PathCompactPath (built as bin/libshlwapi.so).
 * There is no device context to measure text with, so a character counts as 7 pixels (about the width
 * of the default 8-point UI font). The path is shortened in place, as the real function does:
 * "/home/user/some/long/path/file.txt" becomes "/home/us.../file.txt". The caller's buffer holds the
 * path itself (Mono passes it as an 8-bit VBByRefStr and copies back the same length), so the result
 * is never longer than the path, and the rest of the buffer is cleared. */
#include <string.h>

#define CHAR_WIDTH 7

int PathCompactPath(void *hdc, char *path, int dx)
{
    int n, max, keep;
    char *sep, *slash;
    char out[4096];
    if (!path)
        return 0;
    n = (int)strlen(path);
    max = dx / CHAR_WIDTH;
    if (n <= max || n <= 3 || n >= (int)sizeof out)
        return 1;
    if (max < 3)
        max = 3;
    sep = strrchr(path, '\\');
    slash = strrchr(path, '/');
    if (!sep || (slash && slash > sep))
        sep = slash;
    if (sep && (int)strlen(sep) + 3 <= max) {
        /* the start of the path, "...", then the last separator and the file name */
        keep = max - 3 - (int)strlen(sep);
        memcpy(out, path, keep);
        memcpy(out + keep, "...", 3);
        strcpy(out + keep + 3, sep);
    } else {
        /* the name alone is too wide: its start, then "..." */
        const char *name = sep ? sep + 1 : path;
        keep = max - 3;
        memcpy(out, name, keep);
        strcpy(out + keep, "...");
    }
    memset(path, 0, n);
    memcpy(path, out, strlen(out));
    return 1;
}
