/* Stand-in for the Windows kernel32.dll functions that the parts declare (built as bin/libkernel32.so).
 * INI files are read and written for real. The parts pass their strings as VBByRefStr, which Mono hands
 * over as 8-bit (UTF-8) text even for the W entry points, so these take char*.
 * LoadLibraryA loads nothing (the libraries named are Windows resource DLLs) and returns a fake handle. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

/* Reads the file and splits it into lines in place (no '\r', no '\n'). The caller frees the text. */
static char *load_lines(const char *file, char ***lines, int *count)
{
    char path[4096], *text, *s;
    long size;
    int i, n = 1;
    FILE *f;
    for (i = 0; file[i] && i < 4095; i++)
        path[i] = file[i] == '\\' ? '/' : file[i];
    path[i] = 0;
    f = fopen(path, "rb");
    size = 0;
    if (f && fseek(f, 0, SEEK_END) == 0)
        size = ftell(f);
    text = calloc(size + 1, 1);
    if (f) {
        rewind(f);
        size = (long)fread(text, 1, size, f);
        fclose(f);
    }
    text[size] = 0;
    for (s = text; *s; s++)
        n += *s == '\n';
    *lines = calloc(n, sizeof(char *));
    *count = 0;
    for (s = text; *s;) {
        char *end = strchr(s, '\n');
        (*lines)[(*count)++] = s;
        if (!end)
            break;
        *end = 0;
        s = end + 1;
    }
    for (i = 0; i < *count; i++)
        if ((s = strchr((*lines)[i], '\r')))
            *s = 0;
    return text;
}

/* Copies the trimmed s[0..len) to out and returns out. */
static char *trim(const char *s, size_t len, char *out)
{
    while (len && (*s == ' ' || *s == '\t'))
        s++, len--;
    while (len && (s[len - 1] == ' ' || s[len - 1] == '\t'))
        len--;
    if (len > 4095)
        len = 4095;
    memmove(out, s, len);
    out[len] = 0;
    return out;
}

/* Returns 1 and the section name for a "[name]" line. */
static int section_of(const char *line, char *name)
{
    const char *end;
    trim(line, strlen(line), name);
    if (name[0] != '[' || !(end = strchr(name, ']')))
        return 0;
    trim(name + 1, end - name - 1, name);
    return 1;
}

/* Returns 1 and the key name for a "key=value" line. */
static int key_of(const char *line, char *name)
{
    const char *eq = strchr(line, '=');
    if (!eq)
        return 0;
    trim(line, eq - line, name);
    return name[0] != 0 && name[0] != ';';
}

/* Appends a name to a null-separated list, leaving room for the final extra null. */
static void add_name(char *buf, int size, int *used, const char *name)
{
    int len = (int)strlen(name);
    if (*used + len + 2 > size)
        len = size - *used - 2;
    if (len < 0)
        return;
    memcpy(buf + *used, name, len);
    *used += len;
    buf[(*used)++] = 0;
    buf[*used] = 0;
}

/* A null section lists the section names, a null key lists the section's keys (each ending in a null,
 * the list in one more); otherwise the key's value or the default. Returns the characters copied, without
 * the final null. */
int GetPrivateProfileStringW(const char *section, const char *key, const char *def, char *buf, int size,
                             const char *file)
{
    char **lines, name[4096], current[4096] = "";
    char *text;
    int count, i, used = 0, in = 0;
    const char *value = def ? def : "";
    if (!buf || size <= 0)
        return 0;
    buf[0] = 0;
    if (size < 2)
        return 0;
    text = load_lines(file, &lines, &count);
    for (i = 0; i < count; i++) {
        if (section_of(lines[i], current)) {
            in = section && !strcasecmp(current, section);
            if (!section)
                add_name(buf, size, &used, current);
        } else if (in && key_of(lines[i], name)) {
            if (!key)
                add_name(buf, size, &used, name);
            else if (!strcasecmp(name, key)) {
                const char *eq = strchr(lines[i], '=') + 1;
                value = trim(eq, strlen(eq), name);
                size_t len = strlen(name);
                if (len >= 2 && (name[0] == '"' || name[0] == '\'') && name[len - 1] == name[0]) {
                    name[len - 1] = 0;
                    value = name + 1;
                }
                break;
            }
        }
    }
    if (section && key) {
        used = (int)strlen(value);
        if (used > size - 1)
            used = size - 1;
        memmove(buf, value, used);
        buf[used] = 0;
    }
    free(lines);
    free(text);
    return used;
}

/* Sets key=value in the section (adding either when missing); a null value deletes the key, a null key
 * the whole section. Returns nonzero on success. */
int WritePrivateProfileStringW(const char *section, const char *key, const char *value, const char *file)
{
    char **lines, name[4096], path[4096];
    char *text;
    int count, i, start = -1, end = -1, found = -1, rc;
    FILE *f;
    if (!section || !file)
        return 0;
    text = load_lines(file, &lines, &count);
    for (i = 0; i < count; i++) {
        if (section_of(lines[i], name)) {
            if (start >= 0 && end < 0)
                end = i;
            if (start < 0 && !strcasecmp(name, section))
                start = i;
        } else if (start >= 0 && end < 0 && key && key_of(lines[i], name) && !strcasecmp(name, key))
            found = i;
    }
    if (start >= 0 && end < 0)
        end = count;
    if (start >= 0 && end > start + 1 && !lines[end - 1][0] && key)
        end--; /* a new key goes before the blank line that ends the section */
    for (i = 0; file[i] && i < 4095; i++)
        path[i] = file[i] == '\\' ? '/' : file[i];
    path[i] = 0;
    f = fopen(path, "wb");
    if (!f) {
        free(lines);
        free(text);
        return 0;
    }
    for (i = 0; i < count; i++) {
        if (start >= 0 && i >= start && i < end && !key)
            continue; /* deleting the section */
        if (i == found) {
            if (value)
                fprintf(f, "%s=%s\r\n", key, value);
            continue;
        }
        if (i == end && found < 0 && key && value)
            fprintf(f, "%s=%s\r\n", key, value);
        fprintf(f, "%s\r\n", lines[i]);
    }
    if (found < 0 && key && value) {
        if (start < 0)
            fprintf(f, "[%s]\r\n%s=%s\r\n", section, key, value);
        else if (end == count)
            fprintf(f, "%s=%s\r\n", key, value);
    }
    rc = fclose(f) == 0;
    free(lines);
    free(text);
    return rc;
}

int LoadLibraryA(const char *name)
{
    return 1;
}

int FreeLibrary(int module)
{
    return 1;
}
