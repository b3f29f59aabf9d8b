/*
 * Stand-in for the few Windows DLL functions the suite imports (kernel32, shell32, advapi32),
 * built by Win32Stubs.targets into libwin32stubs.so and reached through the <dllmap> entries of
 * each assembly's .config. Each function does the plain work on this Linux machine:
 * - GetLogicalDrives / QueryDosDeviceW: the machine's one drive, C:, whose device is the source
 *   of the "/" mount (read from /proc/self/mounts).
 * - LoadLibraryA / FreeLibrary: dlopen/dlclose; handles are small table indices, since the
 *   callers keep them in 32-bit Integers.
 * - SHFileOperationA/W: delete, move or copy the double-NUL-terminated path lists for real.
 *   The recycle bin is the freedesktop trash folder ($XDG_DATA_HOME or ~/.local/share)/Trash:
 *   FOF_ALLOWUNDO deletes move there, and SHEmptyRecycleBinW empties it.
 * - SID functions: real SID parsing and formatting; accounts are this machine's users under
 *   the Unix-user scheme S-1-22-1-<uid>, domain "Unix User".
 * Strings: Mono marshals Ansi and Auto strings as UTF-8 here (see QueryDosDeviceW for Unicode).
 * Errors are reported through errno, which Mono hands to Marshal.GetLastWin32Error.
 * Memory handed back is malloc'd, as Marshal.FreeHGlobal calls free() under Mono.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <fcntl.h>
#include <ftw.h>
#include <glob.h>
#include <libgen.h>
#include <limits.h>
#include <pwd.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <time.h>
#include <unistd.h>
#include <dirent.h>

#define ERROR_FILE_NOT_FOUND 2
#define ERROR_ACCESS_DENIED 5
#define ERROR_INVALID_HANDLE 6
#define ERROR_GEN_FAILURE 31
#define ERROR_INVALID_PARAMETER 87
#define ERROR_INSUFFICIENT_BUFFER 122
#define ERROR_MOD_NOT_FOUND 126
#define ERROR_NONE_MAPPED 1332
#define ERROR_INVALID_SID 1337

static int win_error(int e)
{
    if (e == ENOENT || e == ENOTDIR) return ERROR_FILE_NOT_FOUND;
    if (e == EACCES || e == EPERM || e == EROFS) return ERROR_ACCESS_DENIED;
    return ERROR_GEN_FAILURE;
}

/* ---------- kernel32: drives ---------- */

static int root_device(char *out, size_t size)
{
    FILE *f = fopen("/proc/self/mounts", "r");
    char src[PATH_MAX], dir[PATH_MAX];
    int found = 0;
    if (!f) return 0;
    while (fscanf(f, "%4095s %4095s %*[^\n]", src, dir) == 2)
        if (strcmp(dir, "/") == 0) { snprintf(out, size, "%s", src); found = 1; }
    fclose(f);
    return found;
}

uint32_t GetLogicalDrives(void)
{
    return 1u << 2; /* C: */
}

/* Declared Unicode, but VB passes its ByVal String arguments as VBByRefStr, which Mono marshals
   as UTF-8 buffers and copies back into the strings: so both arrive and return as UTF-8 here. */
uint32_t QueryDosDeviceW(const char *name, char *target, uint32_t max)
{
    char dev[PATH_MAX];
    size_t n;
    if (!name || !target || (name[0] | 0x20) != 'c' || name[1] != ':' || name[2] != 0 || !root_device(dev, sizeof dev)) {
        errno = ERROR_FILE_NOT_FOUND;
        return 0;
    }
    n = strlen(dev);
    if (n + 2 > max) { errno = ERROR_INSUFFICIENT_BUFFER; return 0; }
    memcpy(target, dev, n + 1);
    target[n + 1] = 0; /* the list ends with a second NUL */
    return (uint32_t)(n + 2);
}

/* ---------- kernel32: libraries ---------- */

static void *modules[64];

int32_t LoadLibraryA(const char *name)
{
    int i;
    void *h = name ? dlopen(name, RTLD_NOW | RTLD_LOCAL) : NULL;
    if (!h) { errno = ERROR_MOD_NOT_FOUND; return 0; }
    for (i = 0; i < 64; i++)
        if (!modules[i]) { modules[i] = h; return i + 1; }
    dlclose(h);
    errno = ERROR_GEN_FAILURE;
    return 0;
}

int32_t FreeLibrary(int32_t handle)
{
    if (handle < 1 || handle > 64 || !modules[handle - 1]) { errno = ERROR_INVALID_HANDLE; return 0; }
    dlclose(modules[handle - 1]);
    modules[handle - 1] = NULL;
    return 1;
}

/* ---------- shell32: file operations and the recycle bin ---------- */

/* SHFileOperationA: laid out as 004's ShellFileOperation.ShellOperationInfo marshals
   (32-bit owner, Ansi strings, 4-byte Boolean). */
typedef struct {
    int32_t owner;
    int32_t func;
    const char *from;
    const char *to;
    int16_t flags;
    int32_t aborted;
    int32_t name_mappings;
    const char *title;
} ShellOperationInfo;

/* SHFileOperationW: laid out as 001's FileOperations.SHFILEOPSTRUCT (SHFILEOPSTRUCTW). */
typedef struct {
    intptr_t hwnd;
    uint32_t func;
    const uint16_t *from;
    const uint16_t *to;
    uint16_t flags;
    int32_t aborted;
    intptr_t name_mappings;
    const uint16_t *title;
} ShellFileOpStructW;

#define FO_MOVE 1
#define FO_COPY 2
#define FO_DELETE 3
#define FO_RENAME 4
#define FOF_RENAMEONCOLLISION 0x8
#define FOF_ALLOWUNDO 0x40

/* "C:\dir\file" -> "/dir/file" */
static void unix_path(const char *in, char *out)
{
    char *p;
    if (((in[0] | 0x20) >= 'a' && (in[0] | 0x20) <= 'z') && in[1] == ':') in += 2;
    snprintf(out, PATH_MAX, "%s", *in ? in : "/");
    for (p = out; *p; p++) if (*p == '\\') *p = '/';
    for (p = out + strlen(out) - 1; p > out && *p == '/'; p--) *p = 0;
}

static int remove_entry(const char *path, const struct stat *st, int flag, struct FTW *ftw)
{
    (void)st; (void)flag; (void)ftw;
    return remove(path) ? -1 : 0;
}

static int remove_tree(const char *path)
{
    return nftw(path, remove_entry, 32, FTW_DEPTH | FTW_PHYS) ? -1 : 0;
}

static int copy_tree(const char *src, const char *dst)
{
    struct stat st;
    if (lstat(src, &st)) return -1;
    if (S_ISLNK(st.st_mode)) {
        char link[PATH_MAX];
        ssize_t n = readlink(src, link, sizeof link - 1);
        if (n < 0) return -1;
        link[n] = 0;
        return symlink(link, dst);
    }
    if (S_ISDIR(st.st_mode)) {
        DIR *d;
        struct dirent *e;
        int rc = 0;
        if (mkdir(dst, st.st_mode & 07777) && errno != EEXIST) return -1;
        if (!(d = opendir(src))) return -1;
        while (rc == 0 && (e = readdir(d))) {
            char s[PATH_MAX], t[PATH_MAX];
            if (!strcmp(e->d_name, ".") || !strcmp(e->d_name, "..")) continue;
            snprintf(s, sizeof s, "%s/%s", src, e->d_name);
            snprintf(t, sizeof t, "%s/%s", dst, e->d_name);
            rc = copy_tree(s, t);
        }
        closedir(d);
        return rc;
    } else {
        char buf[65536];
        ssize_t n;
        int in = open(src, O_RDONLY), out, rc = 0;
        if (in < 0) return -1;
        out = open(dst, O_WRONLY | O_CREAT | O_TRUNC, st.st_mode & 07777);
        if (out < 0) { close(in); return -1; }
        while ((n = read(in, buf, sizeof buf)) > 0)
            if (write(out, buf, n) != n) { rc = -1; break; }
        if (n < 0) rc = -1;
        close(in);
        if (close(out)) rc = -1;
        return rc;
    }
}

static int move_tree(const char *src, const char *dst)
{
    if (rename(src, dst) == 0) return 0;
    if (errno != EXDEV) return -1;
    return copy_tree(src, dst) ? -1 : remove_tree(src);
}

static void trash_dir(char *out, const char *sub)
{
    const char *data = getenv("XDG_DATA_HOME");
    if (data && *data) snprintf(out, PATH_MAX, "%s/Trash/%s", data, sub);
    else snprintf(out, PATH_MAX, "%s/.local/share/Trash/%s", getenv("HOME") ? getenv("HOME") : "/tmp", sub);
}

static void make_dirs(char *path)
{
    char *p;
    for (p = path + 1; *p; p++)
        if (*p == '/') { *p = 0; mkdir(path, 0700); *p = '/'; }
    mkdir(path, 0700);
}

/* Moves path into the trash, with a .trashinfo entry as the freedesktop trash keeps. */
static int recycle(const char *path)
{
    char files[PATH_MAX], info[PATH_MAX], name[NAME_MAX + 1], dst[PATH_MAX], inf[PATH_MAX], abs[PATH_MAX], when[32];
    char copy[PATH_MAX];
    time_t now = time(NULL);
    FILE *f;
    int fd, i;
    struct stat st;
    if (lstat(path, &st)) return -1;
    if (!realpath(path, abs)) snprintf(abs, sizeof abs, "%s", path);
    snprintf(copy, sizeof copy, "%s", path);
    trash_dir(files, "files");
    trash_dir(info, "info");
    make_dirs(files);
    make_dirs(info);
    for (i = 1;; i++) {
        if (i == 1) snprintf(name, sizeof name, "%s", basename(copy));
        else snprintf(name, sizeof name, "%s.%d", basename(copy), i);
        snprintf(inf, sizeof inf, "%s/%s.trashinfo", info, name);
        snprintf(dst, sizeof dst, "%s/%s", files, name);
        if (lstat(dst, &st) == 0) continue;
        fd = open(inf, O_WRONLY | O_CREAT | O_EXCL, 0600);
        if (fd >= 0) break;
        if (errno != EEXIST) return -1;
    }
    strftime(when, sizeof when, "%Y-%m-%dT%H:%M:%S", localtime(&now));
    f = fdopen(fd, "w");
    fprintf(f, "[Trash Info]\nPath=%s\nDeletionDate=%s\n", abs, when);
    fclose(f);
    if (move_tree(path, dst)) { int e = errno; unlink(inf); errno = e; return -1; }
    return 0;
}

static int one_operation(int func, int flags, const char *src, const char *to)
{
    char dst[PATH_MAX], copy[PATH_MAX];
    struct stat st;
    if (lstat(src, &st)) return -1;
    if (func == FO_DELETE)
        return (flags & FOF_ALLOWUNDO) ? recycle(src) : remove_tree(src);
    if (!to) { errno = ENOENT; return -1; }
    /* An existing folder receives the item under its own name; otherwise the target is the new name. */
    snprintf(copy, sizeof copy, "%s", src);
    if (func != FO_RENAME && stat(to, &st) == 0 && S_ISDIR(st.st_mode))
        snprintf(dst, sizeof dst, "%s/%s", to, basename(copy));
    else
        snprintf(dst, sizeof dst, "%s", to);
    if ((flags & FOF_RENAMEONCOLLISION) && lstat(dst, &st) == 0) {
        /* "name.ext" becomes "name (2).ext", "name (3).ext", ... */
        char base[PATH_MAX];
        char *dot = strrchr(dst, '.'), *slash = strrchr(dst, '/');
        size_t stem = (dot && (!slash || dot > slash + 1)) ? (size_t)(dot - dst) : strlen(dst);
        int i;
        snprintf(base, sizeof base, "%s", dst);
        for (i = 2; lstat(dst, &st) == 0; i++)
            snprintf(dst, sizeof dst, "%.*s (%d)%s", (int)stem, base, i, base + stem);
    }
    return func == FO_COPY ? copy_tree(src, dst) : move_tree(src, dst);
}

/* Runs the operation on each path of the double-NUL-terminated list; 0 only when all were done. */
static int32_t file_operation(int func, int flags, const char *from, const char *to_path, int32_t *aborted)
{
    const char *item;
    char to[PATH_MAX] = "", src[PATH_MAX];
    if (!from || !*from || func < FO_MOVE || func > FO_RENAME)
        return ERROR_INVALID_PARAMETER;
    if (to_path && *to_path) unix_path(to_path, to);
    *aborted = 0;
    for (item = from; *item; item += strlen(item) + 1) {
        unix_path(item, src);
        if (strpbrk(src, "*?")) {
            glob_t g;
            size_t i, n = strlen(src);
            /* Windows' "*.*" matches every name. */
            if (n >= 3 && !strcmp(src + n - 3, "*.*")) src[n - 2] = 0;
            if (glob(src, GLOB_PERIOD, NULL, &g) == 0) {
                for (i = 0; i < g.gl_pathc; i++) {
                    const char *b = strrchr(g.gl_pathv[i], '/');
                    b = b ? b + 1 : g.gl_pathv[i];
                    if (!strcmp(b, ".") || !strcmp(b, "..")) continue;
                    if (one_operation(func, flags, g.gl_pathv[i], *to ? to : NULL)) {
                        int e = errno;
                        globfree(&g);
                        return win_error(e);
                    }
                }
                globfree(&g);
            }
        } else if (one_operation(func, flags, src, *to ? to : NULL)) {
            return win_error(errno);
        }
    }
    return 0;
}

int32_t SHFileOperationA(ShellOperationInfo *op)
{
    if (!op) return ERROR_INVALID_PARAMETER;
    return file_operation(op->func, (uint16_t)op->flags, op->from, op->to, &op->aborted);
}

/* UTF-16 list (ended by an empty string) to a UTF-8 list; malloc'd. */
static char *utf8_list(const uint16_t *w)
{
    size_t n = 0, o = 0;
    char *out;
    if (!w) return NULL;
    while (w[n] || w[n + 1]) n++;
    if (!(out = malloc(4 * (n + 2)))) return NULL;
    for (size_t i = 0; i <= n + 1; i++) {
        uint32_t c = w[i];
        if (c >= 0xD800 && c < 0xDC00 && w[i + 1] >= 0xDC00 && w[i + 1] < 0xE000)
            c = 0x10000 + ((c - 0xD800) << 10) + (w[++i] - 0xDC00);
        if (c < 0x80) out[o++] = (char)c;
        else if (c < 0x800) { out[o++] = 0xC0 | c >> 6; out[o++] = 0x80 | (c & 0x3F); }
        else if (c < 0x10000) { out[o++] = 0xE0 | c >> 12; out[o++] = 0x80 | ((c >> 6) & 0x3F); out[o++] = 0x80 | (c & 0x3F); }
        else { out[o++] = 0xF0 | c >> 18; out[o++] = 0x80 | ((c >> 12) & 0x3F); out[o++] = 0x80 | ((c >> 6) & 0x3F); out[o++] = 0x80 | (c & 0x3F); }
    }
    return out;
}

int32_t SHFileOperationW(ShellFileOpStructW *op)
{
    char *from, *to;
    int32_t rc;
    if (!op) return ERROR_INVALID_PARAMETER;
    from = utf8_list(op->from);
    to = utf8_list(op->to);
    rc = file_operation((int)op->func, op->flags, from, to, &op->aborted);
    free(from);
    free(to);
    return rc;
}

static int32_t empty_trash(void)
{
    char dir[PATH_MAX];
    int i;
    for (i = 0; i < 2; i++) {
        DIR *d;
        struct dirent *e;
        trash_dir(dir, i ? "info" : "files");
        if (!(d = opendir(dir))) continue;
        while ((e = readdir(d))) {
            char p[PATH_MAX];
            if (!strcmp(e->d_name, ".") || !strcmp(e->d_name, "..")) continue;
            snprintf(p, sizeof p, "%s/%s", dir, e->d_name);
            if (remove_tree(p)) { closedir(d); return (int32_t)0x80004005; /* E_FAIL */ }
        }
        closedir(d);
    }
    return 0; /* S_OK */
}

int32_t SHEmptyRecycleBinW(intptr_t hwnd, const uint16_t *root, uint32_t flags)
{
    (void)hwnd; (void)root; (void)flags;
    return empty_trash();
}

/* ---------- advapi32: SIDs and accounts ---------- */

typedef struct {
    uint8_t revision;
    uint8_t count;
    uint8_t authority[6]; /* big-endian 48-bit value */
    uint32_t sub[]; /* count entries */
} Sid;

#define SID_SIZE(n) (8 + 4 * (size_t)(n))
#define UNIX_USER_DOMAIN "Unix User"

static int valid_sid(const Sid *sid)
{
    return sid && sid->revision == 1 && sid->count <= 15;
}

static uint64_t sid_authority(const Sid *sid)
{
    uint64_t v = 0;
    int i;
    for (i = 0; i < 6; i++) v = (v << 8) | sid->authority[i];
    return v;
}

static Sid *new_sid(uint64_t authority, int count, const uint32_t *sub)
{
    Sid *sid = malloc(SID_SIZE(count));
    int i;
    if (!sid) return NULL;
    sid->revision = 1;
    sid->count = (uint8_t)count;
    for (i = 5; i >= 0; i--, authority >>= 8) sid->authority[i] = authority & 0xFF;
    memcpy(sid->sub, sub, 4 * (size_t)count);
    return sid;
}

int32_t AllocateAndInitializeSid(const uint8_t *authority, uint8_t count,
    uint32_t s0, uint32_t s1, uint32_t s2, uint32_t s3, uint32_t s4, uint32_t s5, uint32_t s6, uint32_t s7,
    Sid **out)
{
    uint32_t sub[8] = { s0, s1, s2, s3, s4, s5, s6, s7 };
    uint64_t v = 0;
    int i;
    Sid *sid;
    if (!authority || !out || count < 1 || count > 8) { errno = ERROR_INVALID_PARAMETER; return 0; }
    for (i = 0; i < 6; i++) v = (v << 8) | authority[i];
    if (!(sid = new_sid(v, count, sub))) { errno = ERROR_GEN_FAILURE; return 0; }
    *out = sid;
    return 1;
}

int32_t ConvertSidToStringSidA(const Sid *sid, char **out)
{
    char buf[256];
    size_t n;
    uint64_t a;
    int i;
    if (!valid_sid(sid) || !out) { errno = ERROR_INVALID_SID; return 0; }
    a = sid_authority(sid);
    if (a >> 32) n = snprintf(buf, sizeof buf, "S-1-0x%012llX", (unsigned long long)a);
    else n = snprintf(buf, sizeof buf, "S-1-%llu", (unsigned long long)a);
    for (i = 0; i < sid->count; i++) n += snprintf(buf + n, sizeof buf - n, "-%u", sid->sub[i]);
    if (!(*out = strdup(buf))) { errno = ERROR_GEN_FAILURE; return 0; }
    return 1;
}

int32_t ConvertStringSidToSidA(const char *text, Sid **out)
{
    uint32_t sub[15];
    unsigned long long a;
    unsigned long v;
    int count = 0;
    const char *p;
    char *end;
    if (!text || !out || strncmp(text, "S-1-", 4) != 0) goto invalid;
    p = text + 4;
    if (!(*p >= '0' && *p <= '9')) goto invalid;
    errno = 0;
    a = (p[0] == '0' && (p[1] | 0x20) == 'x') ? strtoull(p + 2, &end, 16) : strtoull(p, &end, 10);
    if (errno || end == p || a >> 48) goto invalid;
    for (p = end; *p == '-'; p = end) {
        if (count == 15 || !(p[1] >= '0' && p[1] <= '9')) goto invalid;
        v = strtoul(p + 1, &end, 10);
        if (errno || v > 0xFFFFFFFFul) goto invalid;
        sub[count++] = (uint32_t)v;
    }
    if (*p) goto invalid;
    if (!(*out = new_sid(a, count, sub))) { errno = ERROR_GEN_FAILURE; return 0; }
    return 1;
invalid:
    errno = ERROR_INVALID_SID;
    return 0;
}

/* Copies name and domain when both buffers are big enough, else reports the sizes needed. */
static int32_t give_account(const char *name, char *nbuf, uint32_t *ncch, char *dbuf, uint32_t *dcch, int32_t *use)
{
    size_t n = strlen(name), d = strlen(UNIX_USER_DOMAIN);
    if (!ncch || !dcch || !nbuf || !dbuf || *ncch < n + 1 || *dcch < d + 1) {
        if (ncch) *ncch = (uint32_t)n + 1;
        if (dcch) *dcch = (uint32_t)d + 1;
        errno = ERROR_INSUFFICIENT_BUFFER;
        return 0;
    }
    memcpy(nbuf, name, n + 1);
    memcpy(dbuf, UNIX_USER_DOMAIN, d + 1);
    *ncch = (uint32_t)n;
    *dcch = (uint32_t)d;
    if (use) *use = 1; /* SidTypeUser */
    return 1;
}

int32_t LookupAccountSidA(const char *system, const Sid *sid, char *name, uint32_t *ncch,
    char *domain, uint32_t *dcch, int32_t *use)
{
    struct passwd *pw;
    (void)system;
    if (!valid_sid(sid)) { errno = ERROR_INVALID_SID; return 0; }
    if (sid_authority(sid) != 22 || sid->count != 2 || sid->sub[0] != 1 || !(pw = getpwuid(sid->sub[1]))) {
        errno = ERROR_NONE_MAPPED;
        return 0;
    }
    return give_account(pw->pw_name, name, ncch, domain, dcch, use);
}

int32_t LookupAccountNameA(const char *system, const char *account, Sid *sid, uint32_t *cbsid,
    char *domain, uint32_t *dcch, int32_t *use)
{
    struct passwd *pw;
    const char *slash = account ? strrchr(account, '\\') : NULL;
    size_t d = strlen(UNIX_USER_DOMAIN);
    uint32_t sub[2] = { 1, 0 };
    Sid *found;
    (void)system;
    if (!account) { errno = ERROR_INVALID_PARAMETER; return 0; }
    if (slash && !((size_t)(slash - account) == d && !strncasecmp(account, UNIX_USER_DOMAIN, d))) {
        errno = ERROR_NONE_MAPPED;
        return 0;
    }
    if (!(pw = getpwnam(slash ? slash + 1 : account))) { errno = ERROR_NONE_MAPPED; return 0; }
    if (!cbsid || !dcch || !sid || !domain || *cbsid < SID_SIZE(2) || *dcch < d + 1) {
        if (cbsid) *cbsid = SID_SIZE(2);
        if (dcch) *dcch = (uint32_t)d + 1;
        errno = ERROR_INSUFFICIENT_BUFFER;
        return 0;
    }
    sub[1] = pw->pw_uid;
    if (!(found = new_sid(22, 2, sub))) { errno = ERROR_GEN_FAILURE; return 0; }
    memcpy(sid, found, SID_SIZE(2));
    free(found);
    memcpy(domain, UNIX_USER_DOMAIN, d + 1);
    *cbsid = SID_SIZE(2);
    *dcch = (uint32_t)d;
    if (use) *use = 1;
    return 1;
}
