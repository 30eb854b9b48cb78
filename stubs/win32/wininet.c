/* Stand-in for the Windows wininet.dll URL cache functions (built as bin/libwininet.so).
 * The cache is an index file, $HOME/.cache/wininet/index.dat, one entry a line: the URL, then
 * optionally a tab and the cached file's path. An entry's type follows its URL as in the browser's
 * cache: "Cookie:..." a cookie, "Visited:..." a history entry, any other a normal entry; its size is
 * the cached file's. Deleting an entry removes its line and its cached file. Strings are UTF-8 (Mono
 * marshals Auto and Ansi strings so); errors go to errno, which Marshal.GetLastWin32Error reads. */
#include <errno.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>

#define ERROR_FILE_NOT_FOUND 2
#define ERROR_INSUFFICIENT_BUFFER 122
#define ERROR_NO_MORE_ITEMS 259

typedef struct { unsigned int low, high; } FILETIME;

/* Mirrors 008's INTERNET_CACHE_ENTRY_INFO. */
typedef struct {
    int dwStructSize;
    char *lpszSourceUrlName;
    char *lpszLocalFileName;
    int CacheEntryType;
    int dwUseCount;
    int dwHitRate;
    int dwSizeLow;
    int dwSizeHigh;
    FILETIME LastModifiedTime, ExpireTime, LastAccessTime, LastSyncTime;
    void *lpHeaderInfo;
    int dwHeaderInfoSize;
    char *lpszFileExtension;
    int dwExemptDelta;
} CacheEntryInfo;

typedef struct {
    char *text;
    const char *next;
} FindHandle;

static void index_path(char *path, size_t size)
{
    const char *home = getenv("HOME");
    snprintf(path, size, "%s/.cache/wininet/index.dat", home && *home ? home : "/tmp");
}

static char *read_index(void)
{
    char path[4096];
    char *text;
    long size = 0;
    FILE *f;
    index_path(path, sizeof path);
    f = fopen(path, "rb");
    if (f && fseek(f, 0, SEEK_END) == 0)
        size = ftell(f);
    text = calloc(size + 1, 1);
    if (f) {
        rewind(f);
        size = (long)fread(text, 1, size, f);
        fclose(f);
    }
    text[size] = 0;
    return text;
}

/* Copies the next non-empty line of the index to line; returns 0 at the end. */
static int next_line(const char **cursor, char *line, size_t size)
{
    size_t len;
    while (**cursor == '\n' || **cursor == '\r')
        (*cursor)++;
    if (!**cursor)
        return 0;
    len = strcspn(*cursor, "\r\n");
    if (len >= size)
        len = size - 1;
    memcpy(line, *cursor, len);
    line[len] = 0;
    *cursor += strcspn(*cursor, "\r\n");
    return 1;
}

/* Fills the caller's buffer with the entry of one index line, its strings after the structure. */
static int fill(char *line, CacheEntryInfo *info, int *size)
{
    char *file = strchr(line, '\t'), *ext, *s;
    int needed;
    struct stat st;
    if (file)
        *file++ = 0;
    else
        file = "";
    ext = strrchr(file, '.');
    ext = ext && !strchr(ext, '/') ? ext + 1 : "";
    needed = (int)(sizeof *info + strlen(line) + strlen(file) + strlen(ext) + 3);
    if (!info || *size < needed) {
        *size = needed;
        errno = ERROR_INSUFFICIENT_BUFFER;
        return 0;
    }
    memset(info, 0, sizeof *info);
    info->dwStructSize = sizeof *info;
    s = (char *)(info + 1);
    info->lpszSourceUrlName = strcpy(s, line);
    s += strlen(line) + 1;
    info->lpszLocalFileName = strcpy(s, file);
    s += strlen(file) + 1;
    info->lpszFileExtension = strcpy(s, ext);
    info->CacheEntryType = !strncmp(line, "Cookie:", 7) ? 0x100000 : !strncmp(line, "Visited:", 8) ? 0x200000 : 1;
    if (file[0] && stat(file, &st) == 0) {
        info->dwSizeLow = (int)(st.st_size & 0xffffffff);
        info->dwSizeHigh = (int)((long long)st.st_size >> 32);
    }
    *size = needed;
    return 1;
}

/* The pattern is not used (the callers pass none): every entry is listed. */
void *FindFirstUrlCacheEntry(const char *pattern, CacheEntryInfo *info, int *size)
{
    FindHandle *h = malloc(sizeof *h);
    char line[8192];
    int any;
    h->text = read_index();
    h->next = h->text;
    any = next_line(&h->next, line, sizeof line);
    if (any && fill(line, info, size))
        return h;
    free(h->text);
    free(h);
    errno = any ? ERROR_INSUFFICIENT_BUFFER : ERROR_NO_MORE_ITEMS;
    return 0;
}

/* When the buffer is too small the entry is kept, so the next call with a larger buffer reads it. */
int FindNextUrlCacheEntry(FindHandle *h, CacheEntryInfo *info, int *size)
{
    const char *before = h->next;
    char line[8192];
    if (!next_line(&h->next, line, sizeof line)) {
        errno = ERROR_NO_MORE_ITEMS;
        return 0;
    }
    if (!fill(line, info, size)) {
        h->next = before;
        return 0;
    }
    return 1;
}

int FindCloseUrlCache(FindHandle *h)
{
    if (!h)
        return 0;
    free(h->text);
    free(h);
    return 1;
}

/* Returns a BOOL: 1 when the entry was found and deleted. */
int DeleteUrlCacheEntryA(const char *url)
{
    char path[4096], line[8192], *text = read_index();
    const char *cursor = text;
    int found = 0;
    FILE *f;
    index_path(path, sizeof path);
    f = fopen(path, "wb");
    if (!f) {
        free(text);
        errno = ERROR_FILE_NOT_FOUND;
        return 0;
    }
    while (next_line(&cursor, line, sizeof line)) {
        char *file = strchr(line, '\t');
        if (file)
            *file++ = 0;
        if (url && !found && !strcmp(line, url)) {
            found = 1;
            if (file && *file)
                remove(file);
            continue;
        }
        fprintf(f, file ? "%s\t%s\n" : "%s\n", line, file);
    }
    fclose(f);
    free(text);
    if (!found)
        errno = ERROR_FILE_NOT_FOUND;
    return found;
}
