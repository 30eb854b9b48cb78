/* Stand-in for the Windows kernel32.dll functions that the parts declare (built as bin/libkernel32.so).
 * INI files are read and written for real. Section, key, value and file name come as UTF-16 (the W entry
 * points); the buffer is a VBByRefStr, which Mono hands over as 8-bit (UTF-8) text, so it is char*.
 * LoadLibraryA loads nothing (the libraries named are Windows resource DLLs) and returns a fake handle. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

/* Converts UTF-16 text to UTF-8 in out (size 4096); returns NULL for NULL. */
static char *utf8_of(const unsigned short *s, char *out)
{
    int n = 0;
    if (!s)
        return NULL;
    for (; *s && n < 4091; s++) {
        unsigned c = *s;
        if (c >= 0xD800 && c < 0xDC00 && s[1] >= 0xDC00 && s[1] < 0xE000)
            c = 0x10000 + ((c - 0xD800) << 10) + (*++s - 0xDC00);
        if (c < 0x80)
            out[n++] = (char)c;
        else if (c < 0x800)
            out[n++] = (char)(0xC0 | c >> 6), out[n++] = (char)(0x80 | (c & 0x3F));
        else if (c < 0x10000)
            out[n++] = (char)(0xE0 | c >> 12), out[n++] = (char)(0x80 | ((c >> 6) & 0x3F)),
            out[n++] = (char)(0x80 | (c & 0x3F));
        else
            out[n++] = (char)(0xF0 | c >> 18), out[n++] = (char)(0x80 | ((c >> 12) & 0x3F)),
            out[n++] = (char)(0x80 | ((c >> 6) & 0x3F)), out[n++] = (char)(0x80 | (c & 0x3F));
    }
    out[n] = 0;
    return out;
}

/* Converts a UTF-16 file name to a UTF-8 path in out (size 4096), with '/' for '\\'; NULL for NULL. */
static char *path_of(const unsigned short *file, char *out)
{
    char *s;
    if (!utf8_of(file, out))
        return NULL;
    for (s = out; *s; s++)
        if (*s == '\\')
            *s = '/';
    return out;
}

/* Counts the UTF-16 characters of UTF-8 text s[0..len). */
static int chars_of(const char *s, int len)
{
    int i, n = 0;
    for (i = 0; i < len; i++)
        if ((s[i] & 0xC0) != 0x80)
            n += (s[i] & 0xF8) == 0xF0 ? 2 : 1;
    return n;
}

/* Reads the file at path and splits it into lines in place (no '\r', no '\n'). The caller frees the text. */
static char *load_lines(const char *path, char ***lines, int *count)
{
    char *text, *s;
    long size;
    int i, n = 1;
    FILE *f;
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
int GetPrivateProfileStringW(const unsigned short *section16, const unsigned short *key16,
                             const unsigned short *def16, char *buf, int size, const unsigned short *file16)
{
    char s8[4096], k8[4096], d8[4096], f8[4096];
    const char *section = utf8_of(section16, s8), *key = utf8_of(key16, k8), *def = utf8_of(def16, d8);
    const char *file = path_of(file16, f8);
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
    return chars_of(buf, used);
}

/* Sets key=value in the section (adding either when missing); a null value deletes the key, a null key
 * the whole section. Returns nonzero on success. */
int WritePrivateProfileStringW(const unsigned short *section16, const unsigned short *key16,
                               const unsigned short *value16, const unsigned short *file16)
{
    char s8[4096], k8[4096], v8[4096], f8[4096];
    const char *section = utf8_of(section16, s8), *key = utf8_of(key16, k8), *value = utf8_of(value16, v8);
    const char *file = path_of(file16, f8);
    char **lines, name[4096];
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
    f = fopen(file, "wb");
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
