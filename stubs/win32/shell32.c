/* Stand-in for the Windows shell32.dll functions that the parts declare (built as bin/libshell32.so).
 * Recycle bin: the folder $HOME/.local/share/Trash/files (the desktop trash); FOF_ALLOWUNDO deletes move
 * items there and SHEmptyRecycleBin clears it (and its Trash/info folder).
 * Paths come as UTF-8 (Mono marshals Ansi strings so); a backslash is read as '/'.
 * Icons and dialogs are plain stand-ins: no icon, no pick, ShellExecuteEx only reports success. */
#include <dirent.h>
#include <errno.h>
#include <fcntl.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <unistd.h>

#define FO_MOVE 1
#define FO_COPY 2
#define FO_DELETE 3
#define FOF_ALLOWUNDO 0x40

/* Mirrors the parts' declaration: {int hwnd; int op; string from; string to; short flags; bool aborted;
 * int mappings; string title}. */
typedef struct {
    int hwnd;
    int operation;
    const char *from;
    const char *to;
    short flags;
    int anyOperationsAborted;
    int nameMappings;
    const char *progressTitle;
} FileOperationInfo;

static void to_unix(char *dst, const char *src, size_t size)
{
    size_t i;
    for (i = 0; src[i] && i + 1 < size; i++)
        dst[i] = src[i] == '\\' ? '/' : src[i];
    dst[i] = 0;
    while (i > 1 && dst[i - 1] == '/')
        dst[--i] = 0;
}

static int copy_tree(const char *from, const char *to)
{
    struct stat st;
    if (lstat(from, &st) != 0)
        return errno;
    if (S_ISDIR(st.st_mode)) {
        DIR *d;
        struct dirent *e;
        int rc = 0;
        if (mkdir(to, st.st_mode & 07777) != 0 && errno != EEXIST)
            return errno;
        if (!(d = opendir(from)))
            return errno;
        while (!rc && (e = readdir(d))) {
            char a[4096], b[4096];
            if (!strcmp(e->d_name, ".") || !strcmp(e->d_name, ".."))
                continue;
            snprintf(a, sizeof a, "%s/%s", from, e->d_name);
            snprintf(b, sizeof b, "%s/%s", to, e->d_name);
            rc = copy_tree(a, b);
        }
        closedir(d);
        return rc;
    } else {
        char buf[65536];
        ssize_t n;
        int in = open(from, O_RDONLY), out;
        if (in < 0)
            return errno;
        out = open(to, O_WRONLY | O_CREAT | O_TRUNC, st.st_mode & 07777);
        if (out < 0) {
            int rc = errno;
            close(in);
            return rc;
        }
        while ((n = read(in, buf, sizeof buf)) > 0)
            if (write(out, buf, n) != n)
                break;
        close(in);
        return close(out) == 0 && n == 0 ? 0 : EIO;
    }
}

static int remove_tree(const char *path)
{
    struct stat st;
    if (lstat(path, &st) != 0)
        return errno;
    if (S_ISDIR(st.st_mode)) {
        DIR *d = opendir(path);
        struct dirent *e;
        int rc = 0;
        if (!d)
            return errno;
        while (!rc && (e = readdir(d))) {
            char a[4096];
            if (!strcmp(e->d_name, ".") || !strcmp(e->d_name, ".."))
                continue;
            snprintf(a, sizeof a, "%s/%s", path, e->d_name);
            rc = remove_tree(a);
        }
        closedir(d);
        return rc ? rc : (rmdir(path) == 0 ? 0 : errno);
    }
    return unlink(path) == 0 ? 0 : errno;
}

static int move_tree(const char *from, const char *to)
{
    int rc;
    if (rename(from, to) == 0)
        return 0;
    if (errno != EXDEV)
        return errno;
    rc = copy_tree(from, to);
    return rc ? rc : remove_tree(from);
}

static void recycle_bin(char *path, size_t size, const char *sub)
{
    const char *home = getenv("HOME");
    snprintf(path, size, "%s/.local/share/Trash/%s", home && *home ? home : "/tmp", sub);
}

static void make_dirs(const char *path)
{
    char p[4096];
    char *s;
    snprintf(p, sizeof p, "%s", path);
    for (s = p + 1; *s; s++)
        if (*s == '/') {
            *s = 0;
            mkdir(p, 0700);
            *s = '/';
        }
    mkdir(p, 0700);
}

static int recycle(const char *path)
{
    char bin[4096], target[4096];
    const char *name = strrchr(path, '/');
    struct stat st;
    int i;
    name = name ? name + 1 : path;
    recycle_bin(bin, sizeof bin, "files");
    make_dirs(bin);
    snprintf(target, sizeof target, "%s/%s", bin, name);
    for (i = 2; lstat(target, &st) == 0; i++)
        snprintf(target, sizeof target, "%s/%s.%d", bin, name, i);
    return move_tree(path, target);
}

/* Every caller passes one path, so only the first entry of the source list is read. Copy and move place
 * the source inside an existing target folder, else under the target name. Returns 0 or an error code. */
int SHFileOperationA(FileOperationInfo *op)
{
    char from[4096], to[4096], dest[4096];
    struct stat st;
    const char *name;
    op->anyOperationsAborted = 0;
    if (!op->from || !*op->from)
        return 2;
    to_unix(from, op->from, sizeof from);
    if (lstat(from, &st) != 0)
        return 2; /* ERROR_FILE_NOT_FOUND */
    if (op->operation == FO_DELETE)
        return (op->flags & FOF_ALLOWUNDO) ? recycle(from) : remove_tree(from);
    if (!op->to || (op->operation != FO_COPY && op->operation != FO_MOVE))
        return 87; /* ERROR_INVALID_PARAMETER */
    to_unix(to, op->to, sizeof to);
    name = strrchr(from, '/');
    name = name ? name + 1 : from;
    if (stat(to, &st) == 0 && S_ISDIR(st.st_mode))
        snprintf(dest, sizeof dest, "%s/%s", to, name);
    else
        snprintf(dest, sizeof dest, "%s", to);
    return op->operation == FO_COPY ? copy_tree(from, dest) : move_tree(from, dest);
}

/* Empties the recycle bin folder; the root path and flags are not used. Returns S_OK. */
unsigned int SHEmptyRecycleBin(void *hwnd, const unsigned short *rootPath, unsigned int flags)
{
    const char *subs[] = { "files", "info" };
    int i;
    for (i = 0; i < 2; i++) {
        char bin[4096];
        DIR *d;
        struct dirent *e;
        recycle_bin(bin, sizeof bin, subs[i]);
        if (!(d = opendir(bin)))
            continue;
        while ((e = readdir(d))) {
            char a[4096];
            if (!strcmp(e->d_name, ".") || !strcmp(e->d_name, ".."))
                continue;
            snprintf(a, sizeof a, "%s/%s", bin, e->d_name);
            remove_tree(a);
        }
        closedir(d);
    }
    return 0;
}

/* Opening a path in a file manager: nothing to show here; reports success. */
int ShellExecuteEx(void *info)
{
    return 1;
}

/* No file information or icon: the caller's structure is left as it was and 0 is returned. */
int SHGetFileInfo(const char *path, int attributes, void *info, int size, unsigned int flags)
{
    return 0;
}

void *ExtractIconA(void *instance, const char *file, int index)
{
    return 0;
}

int ExtractIconExA(const char *file, int index, int *large, int *small, int count)
{
    return 0;
}

/* PickIconDlg is imported by ordinal 62: no icon picker, so the dialog is always cancelled (0). */
int PickIconDlg(void *hwnd, unsigned short *path, int size, int *index) __asm__("\"#62\"");
int PickIconDlg(void *hwnd, unsigned short *path, int size, int *index)
{
    return 0;
}
