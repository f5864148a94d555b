/*
 * winstub.c - STAND-IN for Windows DLL functions, so that ALNOTOR runs under Mono on Linux.
 * It is not part of the program. Mono binds the program's Declare/DllImport calls to this
 * library (libwinstub.so, next to ALNOTOR.exe) through the <dllmap>/<dllentry> lines of
 * src/app.config, which the build copies to ALNOTOR.exe.config. On Windows the real DLLs answer.
 * Build: bash stubs/native/build.sh <folder> [<folder>...]
 *
 * kernel32  GetPrivateProfileStringW, WritePrivateProfileStringW: INI files with Windows rules
 *           (case-insensitive section and key names, default when absent, NULL key lists the
 *           keys of a section, NULL section lists the sections, NULL value deletes the key,
 *           NULL key on write deletes the section). Files with a UTF-16LE byte-order mark (the
 *           ones writeINI creates) stay UTF-16LE; files without one are read as UTF-8 and stay so;
 *           an empty or new file is written as UTF-16LE with its mark.
 *           Mono passes the program's "Declare Unicode ... ByVal String" arguments as UTF-8 and
 *           copies the UTF-8 buffer back into the string, so strings here are UTF-8, the buffer
 *           size counts bytes, and the result counts UTF-16 characters as Windows does.
 * kernel32  FindFirstFileA, FindNextFileA, FindClose (the program's "Declare Auto" binds the A
 *           names on Mono), GetLogicalDrives: the real file system through opendir/readdir/lstat.
 *           Symbolic links are listed as reparse points and never as folders, so a scan does not
 *           loop. Dot files are hidden, files without owner write permission are read-only.
 * Paths:    "\" becomes "/". A drive path "X:\dir" becomes <root of X>/dir, where the roots come
 *           from the setting ALNOTOR_DRIVES, e.g. ALNOTOR_DRIVES="C=/srv/c;D=/mnt/data"; as on
 *           Windows, its names are found whatever their case.
 *           Unset or empty: C is "/" and no other letter exists. GetLogicalDrives gives the
 *           letters of that setting as a bit mask (bit 0 = A).
 * kernel32  GetDriveTypeA: DRIVE_FIXED (3) for a letter of ALNOTOR_DRIVES, DRIVE_NO_ROOT_DIR (1)
 *           for any other.
 * libc      Preloaded into the mono process (LD_PRELOAD=libwinstub.so), the calls Mono makes on
 *           paths (stat, lstat, open, access, opendir, unlink, rmdir, mkdir, rename, chmod, utime,
 *           utimes, readlink) see a drive component "X:\", "X:/" or a closing "X:", at the start of
 *           the path or right after a "/" (Mono turns "C:\dir\file" into "<current folder>/C:\dir\file"),
 *           as a drive path: from the letter on it becomes <root of X>/dir/file as above. A letter
 *           not in ALNOTOR_DRIVES stays as it is, so nothing is found there.
 * kernel32  CreateFileA (HddSN's "Declare Auto ... CreateFile" binds the A name on Mono): there are
 *           no Windows devices here, so "\\.\PhysicalDriveN" and every other "\\.\" name fail
 *           (INVALID_HANDLE_VALUE, ERROR_FILE_NOT_FOUND) and HddSN reads no disk identity. No mapped
 *           caller opens ordinary files (RegOptimizer's CreateFileA binds "kernel32", not mapped),
 *           so they fail too (ERROR_NOT_SUPPORTED); a failed open sends no DeviceIoControl.
 * uxtheme   SetWindowTheme; user32 ReleaseCapture, BeginPaint, EndPaint, IsWindowEnabled,
 *           GetWindowRect, ScreenToClient, InvalidateRect, GetWindowLongPtr, SetWindowLong(Ptr):
 *           do nothing and answer success. BeginPaint hands out a 1x1 libgdiplus memory graphics
 *           as the DC, so Graphics.FromHdc on it works and the drawing lands nowhere; EndPaint
 *           frees it. gdi32 regions are left out on purpose: under Mono the WParam of WM_PAINT is
 *           no DC, and past CreateRectRgn the dark-theme ComboBoxEx/DateTimePickerEx paint code
 *           hands it to Graphics.FromHdc, which kills the process (SIGSEGV) instead of throwing.
 * gdi32     DeleteObject alone (the font VTabControl hands to its tab strip): Mono's Font.ToHfont
 *           gives the Font's own libgdiplus object, which the Font frees itself, so nothing is
 *           deleted and it answers success. The other gdi32 calls still find no entry and throw.
 * wininet   FindFirstUrlCacheEntryA, FindNextUrlCacheEntryA, DeleteUrlCacheEntryA: there is no
 *           browser cache here, so a search finds nothing (ERROR_NO_MORE_ITEMS) and a delete
 *           fails (ERROR_FILE_NOT_FOUND).
 */
#define _GNU_SOURCE
#include <ctype.h>
#include <dirent.h>
#include <dlfcn.h>
#include <errno.h>
#include <fcntl.h>
#include <iconv.h>
#include <limits.h>
#include <locale.h>
#include <pthread.h>
#include <stdarg.h>
#include <stddef.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/stat.h>
#include <sys/time.h>
#include <unistd.h>
#include <utime.h>
#include <wctype.h>

#define EXPORT __attribute__((visibility("default")))
typedef int BOOL;

/* ------------------------------------------------------------------ paths and drives */

/* Copies the folder mapped to drive letter d into out; 0 when the letter is not mapped. */
static int drive_root(char d, char *out, size_t n)
{
    const char *s = getenv("ALNOTOR_DRIVES");
    if (!s || !*s)
        s = "C=/";
    while (*s) {
        const char *end = strchr(s, ';');
        size_t len = end ? (size_t)(end - s) : strlen(s);
        if (len > 2 && s[1] == '=' && toupper((unsigned char)s[0]) == toupper((unsigned char)d)
            && len - 2 < n) {
            memcpy(out, s + 2, len - 2);
            out[len - 2] = 0;
            return 1;
        }
        s += len;
        if (*s == ';')
            s++;
    }
    return 0;
}

static void fold_case(char *path, size_t skip);

/* Turns a Windows path into a path of this machine (see the top of the file). */
static int map_path(const char *in, char *out, size_t n)
{
    char root[PATH_MAX] = "";
    size_t len = 0;
    char *p;
    int drive = 0;
    if (!in)
        return 0;
    if (isalpha((unsigned char)in[0]) && in[1] == ':') {
        drive = 1;
        if (!drive_root(in[0], root, sizeof root))
            return 0;
        in += 2;
        len = strlen(root);
        while (len > 0 && root[len - 1] == '/')
            root[--len] = 0;
        if (*in != '\\' && *in != '/' && len + 1 < sizeof root)
            strcpy(root + len, "/");
    }
    if ((size_t)snprintf(out, n, "%s%s", root, in) >= n)
        return 0;
    for (p = out; *p; p++)
        if (*p == '\\')
            *p = '/';
    if (!*out)
        strcpy(out, "/");
    if (drive)
        fold_case(out, len);
    return 1;
}

/* Mono's form of a drive path ("<current folder>/C:\dir", or "<current folder>/C:" for the folder of
   "C:\file") mapped into out; other paths as they are. */
static const char *drive_path(const char *in, char *out, size_t n)
{
    const char *p;
    for (p = in ? strchr(in, ':') : NULL; p; p = strchr(p + 1, ':'))
        if (p > in && isalpha((unsigned char)p[-1]) && (p - 1 == in || p[-2] == '/')
            && (p[1] == '\\' || p[1] == '/' || !p[1]))
            return map_path(p - 1, out, n) ? out : in;
    return in;
}

/* Calls the libc function that the preloaded one of the same name stands before. */
#define REAL(name)                                                                             \
    static __typeof__(name) *real;                                                           \
    char buf[PATH_MAX];                                                                        \
    if (!real)                                                                                 \
        real = (__typeof__(name) *)dlsym(RTLD_NEXT, #name)
#define PATHCALL(name, ...) REAL(name); return real(drive_path(path, buf, sizeof buf), ##__VA_ARGS__)

EXPORT int stat(const char *path, struct stat *st) { PATHCALL(stat, st); }
EXPORT int lstat(const char *path, struct stat *st) { PATHCALL(lstat, st); }
EXPORT int access(const char *path, int mode) { PATHCALL(access, mode); }
EXPORT int mkdir(const char *path, mode_t mode) { PATHCALL(mkdir, mode); }
EXPORT int chmod(const char *path, mode_t mode) { PATHCALL(chmod, mode); }
EXPORT int utime(const char *path, const struct utimbuf *t) { PATHCALL(utime, t); }
EXPORT int utimes(const char *path, const struct timeval t[2]) { PATHCALL(utimes, t); }
EXPORT ssize_t readlink(const char *path, char *out, size_t n) { PATHCALL(readlink, out, n); }

EXPORT DIR *opendir(const char *path) { PATHCALL(opendir); }
EXPORT int unlink(const char *path) { PATHCALL(unlink); }
EXPORT int rmdir(const char *path) { PATHCALL(rmdir); }

EXPORT int open(const char *path, int flags, ...)
{
    va_list ap;
    mode_t mode = 0;
    if ((flags & O_CREAT) || (flags & O_TMPFILE) == O_TMPFILE) {
        va_start(ap, flags);
        mode = va_arg(ap, mode_t);
        va_end(ap);
    }
    PATHCALL(open, flags, mode);
}

EXPORT int rename(const char *from, const char *to)
{
    char buf2[PATH_MAX];
    REAL(rename);
    return real(drive_path(from, buf, sizeof buf), drive_path(to, buf2, sizeof buf2));
}

/* ------------------------------------------------------------------ text helpers */

/* Number of UTF-16 characters in n bytes of UTF-8. */
static int u16len(const char *s, size_t n)
{
    int c = 0;
    size_t i;
    for (i = 0; i < n; i++) {
        unsigned char b = (unsigned char)s[i];
        if ((b & 0xC0) != 0x80)
            c += b >= 0xF0 ? 2 : 1;
    }
    return c;
}

/* Longest prefix of s (len bytes) within max bytes that does not split a character. */
static size_t utf8_cut(const char *s, size_t len, size_t max)
{
    if (len <= max)
        return len;
    while (max > 0 && ((unsigned char)s[max] & 0xC0) == 0x80)
        max--;
    return max;
}

/* Converts with iconv; bad input is skipped a unit at a time. Returns malloc'd text, NUL-ended. */
static char *convert(const char *to, const char *from, const char *in, size_t inlen, size_t unit,
                     size_t *outlen)
{
    iconv_t cd = iconv_open(to, from);
    size_t cap = inlen * 2 + 4, left = cap;
    char *out = malloc(cap + 2), *op = out, *ip = (char *)in;
    if (cd == (iconv_t)-1 || !out) {
        free(out);
        return NULL;
    }
    while (inlen > 0 && iconv(cd, &ip, &inlen, &op, &left) == (size_t)-1) {
        if (errno != EILSEQ && errno != EINVAL)
            break;
        unit = unit < inlen ? unit : inlen;
        ip += unit;
        inlen -= unit;
    }
    iconv_close(cd);
    *outlen = (size_t)(op - out);
    out[*outlen] = out[*outlen + 1] = 0;
    return out;
}

static int is_blank(int c) { return c == ' ' || c == '\t'; }

/* Trims blanks from both ends of the span s..s+*n. */
static const char *trim(const char *s, size_t *n)
{
    while (*n > 0 && is_blank(*s)) {
        s++;
        (*n)--;
    }
    while (*n > 0 && is_blank(s[*n - 1]))
        (*n)--;
    return s;
}

/* Next code point of UTF-8 text (a stray byte counts as itself). */
static uint32_t next_cp(const char **p, const char *end)
{
    const unsigned char *s = (const unsigned char *)*p;
    int n = s[0] >= 0xF0 ? 3 : s[0] >= 0xE0 ? 2 : s[0] >= 0xC0 ? 1 : 0;
    uint32_t c = n ? s[0] & (0x3F >> n) : s[0];
    int i;
    if ((const char *)s + n >= end)
        n = 0, c = s[0];
    for (i = 1; i <= n; i++) {
        if ((s[i] & 0xC0) != 0x80) {
            *p += 1;
            return s[0];
        }
        c = (c << 6) | (s[i] & 0x3F);
    }
    *p += n + 1;
    return c;
}

/* Same character apart from case, like Windows (also for Cyrillic etc.). */
static int same_cp(wint_t x, wint_t y)
{
    static locale_t loc;
    if (x == y)
        return 1;
    if (!loc)
        loc = newlocale(LC_CTYPE_MASK, "C.UTF-8", (locale_t)0);
    return loc ? towlower_l(x, loc) == towlower_l(y, loc) : tolower((int)x) == tolower((int)y);
}

/* Names compare without regard to case and to blanks around the given name. */
static int name_eq(const char *a, size_t alen, const char *name)
{
    size_t n = strlen(name);
    const char *ae = a + alen, *ne;
    name = trim(name, &n);
    ne = name + n;
    while (a < ae && name < ne)
        if (!same_cp(next_cp(&a, ae), next_cp(&name, ne)))
            return 0;
    return a == ae && name == ne;
}

/* Names on a drive are not case-sensitive, as on Windows: each part of path after its first skip
   bytes that is not there as written takes the name of the entry of its folder that differs from
   it in case only. Parts with wildcards stay as they are. */
static void fold_case(char *path, size_t skip)
{
    char *p = path + skip, *end, keep;
    struct stat st;
    struct dirent *e;
    DIR *d;
    int found;
    if (lstat(path, &st) == 0)
        return;
    while (*p == '/') {
        end = strchrnul(++p, '/');
        keep = *end;
        *end = 0;
        found = end == p || strpbrk(p, "*?") || lstat(path, &st) == 0;
        if (!found) {
            p[-1] = 0;
            d = opendir(*path ? path : "/");
            p[-1] = '/';
            while (d && !found && (e = readdir(d)) != NULL)
                if (strlen(e->d_name) == (size_t)(end - p) && name_eq(p, end - p, e->d_name)) {
                    memcpy(p, e->d_name, end - p);
                    found = 1;
                }
            if (d)
                closedir(d);
        }
        *end = keep;
        if (!found)
            return;
        p = end;
    }
}

/* ------------------------------------------------------------------ INI files */

enum { ENC_UTF8, ENC_UTF8_BOM, ENC_UTF16LE };

typedef struct {
    char **line;
    size_t count, cap;
    int enc;
    const char *eol;
} ini_t;

static pthread_mutex_t ini_lock = PTHREAD_MUTEX_INITIALIZER;

static void ini_insert(ini_t *f, size_t at, char *text)
{
    if (f->count == f->cap) {
        f->cap = f->cap ? f->cap * 2 : 16;
        f->line = realloc(f->line, f->cap * sizeof *f->line);
    }
    memmove(f->line + at + 1, f->line + at, (f->count - at) * sizeof *f->line);
    f->line[at] = text;
    f->count++;
}

static void ini_remove(ini_t *f, size_t from, size_t to)
{
    size_t i;
    for (i = from; i < to; i++)
        free(f->line[i]);
    memmove(f->line + from, f->line + to, (f->count - to) * sizeof *f->line);
    f->count -= to - from;
}

static void ini_free(ini_t *f)
{
    ini_remove(f, 0, f->count);
    free(f->line);
}

/* Reads the file into lines; a missing or empty file gives no lines and UTF-16LE. */
static void ini_load(ini_t *f, const char *path)
{
    FILE *fp = fopen(path, "rb");
    char *raw = NULL, *text = NULL, *s;
    size_t size = 0, len = 0;
    struct stat st;
    memset(f, 0, sizeof *f);
    f->enc = ENC_UTF16LE;
    f->eol = "\r\n";
    if (fp && fstat(fileno(fp), &st) == 0 && S_ISREG(st.st_mode)
        && (raw = malloc((size_t)st.st_size + 2)) != NULL)
        size = fread(raw, 1, (size_t)st.st_size, fp);
    if (fp)
        fclose(fp);
    if (size >= 2 && (unsigned char)raw[0] == 0xFF && (unsigned char)raw[1] == 0xFE) {
        text = convert("UTF-8", "UTF-16LE", raw + 2, size - 2, 2, &len);
    } else if (size > 0) {
        int bom = size >= 3 && memcmp(raw, "\xEF\xBB\xBF", 3) == 0;
        f->enc = bom ? ENC_UTF8_BOM : ENC_UTF8;
        len = size - (bom ? 3 : 0);
        text = malloc(len + 1);
        memcpy(text, raw + (bom ? 3 : 0), len);
        text[len] = 0;
    }
    free(raw);
    if (!text)
        return;
    s = strchr(text, '\n');
    if (s && (s == text || s[-1] != '\r'))
        f->eol = "\n";
    for (s = text; s < text + len;) {
        char *e = memchr(s, '\n', (size_t)(text + len - s));
        size_t n = e ? (size_t)(e - s) : (size_t)(text + len - s);
        if (n > 0 && s[n - 1] == '\r')
            n--;
        ini_insert(f, f->count, strndup(s, n));
        s += n;
        if (s < text + len && *s == '\r')
            s++;
        if (s < text + len && *s == '\n')
            s++;
    }
    free(text);
}

static int ini_save(const ini_t *f, const char *path)
{
    size_t i, len = 0, outlen, eol = strlen(f->eol);
    char *text, *p, *out;
    FILE *fp;
    int ok;
    for (i = 0; i < f->count; i++)
        len += strlen(f->line[i]) + eol;
    text = p = malloc(len + 1);
    for (i = 0; i < f->count; i++)
        p += sprintf(p, "%s%s", f->line[i], f->eol);
    if (f->enc == ENC_UTF16LE) {
        out = convert("UTF-16LE", "UTF-8", text, len, 1, &outlen);
        free(text);
    } else {
        out = text;
        outlen = len;
    }
    fp = out ? fopen(path, "wb") : NULL;
    if (!fp) {
        free(out);
        return 0;
    }
    ok = (f->enc != ENC_UTF16LE || fwrite("\xFF\xFE", 1, 2, fp) == 2)
         && (f->enc != ENC_UTF8_BOM || fwrite("\xEF\xBB\xBF", 1, 3, fp) == 3)
         && fwrite(out, 1, outlen, fp) == outlen;
    ok = (fclose(fp) == 0) && ok;
    free(out);
    return ok;
}

/* Section header: name span inside [ ]. */
static int is_section(const char *line, const char **name, size_t *n)
{
    const char *e;
    while (is_blank(*line))
        line++;
    if (*line != '[')
        return 0;
    line++;
    e = strchr(line, ']');
    *n = e ? (size_t)(e - line) : strlen(line);
    *name = trim(line, n);
    return 1;
}

/* Key line: key and value spans, blanks trimmed. Blank lines, comments and headers are not keys. */
static int is_key(const char *line, const char **key, size_t *kn, const char **val, size_t *vn)
{
    const char *eq;
    while (is_blank(*line))
        line++;
    if (!*line || *line == ';' || *line == '[')
        return 0;
    eq = strchr(line, '=');
    *kn = eq ? (size_t)(eq - line) : strlen(line);
    *key = trim(line, kn);
    *vn = eq ? strlen(eq + 1) : 0;
    *val = eq ? trim(eq + 1, vn) : "";
    return 1;
}

/* Finds the first section named app: its header line and the line after its last line. */
static int find_section(const ini_t *f, const char *app, size_t *hdr, size_t *end)
{
    size_t i;
    const char *name;
    size_t n;
    for (i = 0; i < f->count; i++) {
        if (is_section(f->line[i], &name, &n) && name_eq(name, n, app)) {
            *hdr = i;
            for (i++; i < f->count && !is_section(f->line[i], &name, &n); i++)
                ;
            *end = i;
            return 1;
        }
    }
    return 0;
}

static int find_key(const ini_t *f, size_t from, size_t to, const char *key, size_t *at,
                    const char **val, size_t *vn)
{
    const char *k;
    size_t kn;
    for (; from < to; from++) {
        if (is_key(f->line[from], &k, &kn, val, vn) && name_eq(k, kn, key)) {
            *at = from;
            return 1;
        }
    }
    return 0;
}

/* Copies a list of names, each ending in NUL, and one more NUL like Windows. A list that does
   not fit is cut to size - 2 bytes and still ends in two NULs. */
static int put_list(char *buf, int size, const char *list, size_t len)
{
    if (size < 2) {
        if (size == 1)
            buf[0] = 0;
        return 0;
    }
    if (len + 1 > (size_t)size)
        len = utf8_cut(list, len, (size_t)size - 2);
    memcpy(buf, list, len);
    buf[len] = 0;
    if (len + 1 < (size_t)size)
        buf[len + 1] = 0;
    return u16len(buf, len);
}

EXPORT int GetPrivateProfileStringW(const char *app, const char *key, const char *def, char *buf,
                                    int size, const char *file)
{
    char path[PATH_MAX];
    ini_t f;
    const char *val = def ? def : "", *name;
    size_t vn = strlen(val), hdr = 0, end = 0, at, n, i;
    int r;
    if (!buf || size <= 0)
        return 0;
    while (vn > 0 && is_blank(val[vn - 1]))
        vn--;
    pthread_mutex_lock(&ini_lock);
    if (file && map_path(file, path, sizeof path))
        ini_load(&f, path);
    else
        memset(&f, 0, sizeof f);
    if (!app || !key) {
        char *list = malloc(1);
        size_t len = 0;
        const char *v;
        size_t vl;
        int found = app ? find_section(&f, app, &hdr, &end) : 1;
        for (i = app ? hdr + 1 : 0; found && i < (app ? end : f.count); i++) {
            if (app ? is_key(f.line[i], &name, &n, &v, &vl) : is_section(f.line[i], &name, &n)) {
                list = realloc(list, len + n + 1);
                memcpy(list + len, name, n);
                list[len + n] = 0;
                len += n + 1;
            }
        }
        r = put_list(buf, size, list, len);
        free(list);
    } else {
        if (find_section(&f, app, &hdr, &end) && find_key(&f, hdr + 1, end, key, &at, &name, &n)) {
            val = name;
            vn = n;
            if (vn >= 2 && (val[0] == '"' || val[0] == '\'') && val[vn - 1] == val[0]) {
                val++;
                vn -= 2;
            }
        }
        vn = utf8_cut(val, vn, (size_t)size - 1);
        memmove(buf, val, vn);
        buf[vn] = 0;
        r = u16len(buf, vn);
    }
    ini_free(&f);
    pthread_mutex_unlock(&ini_lock);
    return r;
}

EXPORT BOOL WritePrivateProfileStringW(const char *app, const char *key, const char *value,
                                       const char *file)
{
    char path[PATH_MAX], *line;
    ini_t f;
    size_t hdr, end, at, n, kn;
    const char *v, *k;
    int changed = 0, ok = 1;
    if (!app)
        return !key && !value && !file; /* all NULL: Windows flushes its cache */
    if (!file || !map_path(file, path, sizeof path))
        return 0;
    pthread_mutex_lock(&ini_lock);
    ini_load(&f, path);
    if (!key) {
        while (find_section(&f, app, &hdr, &end)) {
            ini_remove(&f, hdr, end);
            changed = 1;
        }
    } else if (!value) {
        if (find_section(&f, app, &hdr, &end) && find_key(&f, hdr + 1, end, key, &at, &v, &n)) {
            ini_remove(&f, at, at + 1);
            changed = 1;
        }
    } else {
        kn = strlen(key);
        k = trim(key, &kn);
        if (find_section(&f, app, &hdr, &end)) {
            if (find_key(&f, hdr + 1, end, key, &at, &v, &n)) {
                is_key(f.line[at], &k, &kn, &v, &n); /* keep the key as written in the file */
                if (asprintf(&line, "%.*s=%s", (int)kn, k, value) >= 0) {
                    free(f.line[at]);
                    f.line[at] = line;
                }
            } else {
                while (end > hdr + 1 && strspn(f.line[end - 1], " \t") == strlen(f.line[end - 1]))
                    end--; /* after the last line of the section that is not blank */
                if (asprintf(&line, "%.*s=%s", (int)kn, k, value) >= 0)
                    ini_insert(&f, end, line);
            }
        } else {
            n = strlen(app);
            v = trim(app, &n);
            if (asprintf(&line, "[%.*s]", (int)n, v) >= 0)
                ini_insert(&f, f.count, line);
            if (asprintf(&line, "%.*s=%s", (int)kn, k, value) >= 0)
                ini_insert(&f, f.count, line);
        }
        changed = 1;
    }
    if (changed)
        ok = ini_save(&f, path);
    ini_free(&f);
    pthread_mutex_unlock(&ini_lock);
    return ok;
}

/* ------------------------------------------------------------------ file search */

#define FILE_ATTRIBUTE_READONLY 0x1
#define FILE_ATTRIBUTE_HIDDEN 0x2
#define FILE_ATTRIBUTE_DIRECTORY 0x10
#define FILE_ATTRIBUTE_NORMAL 0x80
#define FILE_ATTRIBUTE_REPARSE_POINT 0x400

typedef struct {
    uint32_t low, high;
} FILETIME;

typedef struct {
    uint32_t dwFileAttributes;
    FILETIME ftCreationTime, ftLastAccessTime, ftLastWriteTime;
    uint32_t nFileSizeHigh, nFileSizeLow, dwReserved0, dwReserved1;
    char cFileName[260];
    char cAlternateFileName[14];
} WIN32_FIND_DATAA;

typedef struct {
    DIR *dir;
    char path[PATH_MAX];
    char pattern[NAME_MAX + 1];
} find_t;

#define INVALID_HANDLE_VALUE ((void *)(intptr_t)-1)

/* Windows wildcard match, case-insensitive: * any run, ? one character; "*.*" is everything. */
static int wild(const char *p, const char *s)
{
    const char *pe = p + strlen(p), *se = s + strlen(s), *star = NULL, *back = NULL;
    if (strcmp(p, "*.*") == 0)
        return 1;
    while (s < se) {
        const char *p2 = p, *s2 = s;
        if (p < pe && *p == '*') {
            star = ++p;
            back = s;
            continue;
        }
        if (p < pe) {
            wint_t pc = next_cp(&p2, pe), sc = next_cp(&s2, se);
            if (pc == '?' || same_cp(pc, sc)) {
                p = p2;
                s = s2;
                continue;
            }
        }
        if (!star)
            return 0;
        p = star;
        next_cp(&back, se);
        s = back;
    }
    while (p < pe && *p == '*')
        p++;
    return p == pe;
}

static FILETIME filetime(struct timespec t)
{
    uint64_t v = ((uint64_t)t.tv_sec + 11644473600ULL) * 10000000ULL + (uint64_t)t.tv_nsec / 100;
    FILETIME ft = {(uint32_t)v, (uint32_t)(v >> 32)};
    return ft;
}

/* Reads on to the next entry matching the pattern and fills fd. */
static int find_next(find_t *h, WIN32_FIND_DATAA *fd)
{
    struct dirent *e;
    char full[PATH_MAX * 2];
    struct stat st;
    while ((e = readdir(h->dir)) != NULL) {
        if (!wild(h->pattern, e->d_name))
            continue;
        snprintf(full, sizeof full, "%s/%s", h->path, e->d_name);
        if (lstat(full, &st) != 0)
            continue;
        memset(fd, 0, sizeof *fd);
        if (S_ISLNK(st.st_mode))
            fd->dwFileAttributes = FILE_ATTRIBUTE_REPARSE_POINT;
        else if (S_ISDIR(st.st_mode))
            fd->dwFileAttributes = FILE_ATTRIBUTE_DIRECTORY;
        else {
            fd->nFileSizeHigh = (uint32_t)((uint64_t)st.st_size >> 32);
            fd->nFileSizeLow = (uint32_t)st.st_size;
        }
        if (!(st.st_mode & S_IWUSR))
            fd->dwFileAttributes |= FILE_ATTRIBUTE_READONLY;
        if (e->d_name[0] == '.' && strcmp(e->d_name, ".") && strcmp(e->d_name, ".."))
            fd->dwFileAttributes |= FILE_ATTRIBUTE_HIDDEN;
        if (!fd->dwFileAttributes)
            fd->dwFileAttributes = FILE_ATTRIBUTE_NORMAL;
        fd->ftCreationTime = filetime(st.st_ctim);
        fd->ftLastAccessTime = filetime(st.st_atim);
        fd->ftLastWriteTime = filetime(st.st_mtim);
        snprintf(fd->cFileName, sizeof fd->cFileName, "%.*s",
                 (int)utf8_cut(e->d_name, strlen(e->d_name), sizeof fd->cFileName - 1), e->d_name);
        return 1;
    }
    errno = 18; /* ERROR_NO_MORE_FILES */
    return 0;
}

EXPORT void *FindFirstFileA(const char *name, WIN32_FIND_DATAA *fd)
{
    find_t *h = calloc(1, sizeof *h);
    char *slash;
    if (!h || !fd || !map_path(name, h->path, sizeof h->path))
        goto fail;
    slash = strrchr(h->path, '/');
    if (slash) {
        snprintf(h->pattern, sizeof h->pattern, "%.255s", slash + 1);
        if (slash == h->path)
            slash++;
        *slash = 0;
    } else {
        snprintf(h->pattern, sizeof h->pattern, "%.255s", h->path);
        strcpy(h->path, ".");
    }
    if (!*h->pattern || !(h->dir = opendir(h->path)))
        goto fail;
    if (find_next(h, fd))
        return h;
    closedir(h->dir);
fail:
    free(h);
    errno = 2; /* ERROR_FILE_NOT_FOUND */
    return INVALID_HANDLE_VALUE;
}

EXPORT BOOL FindNextFileA(void *handle, WIN32_FIND_DATAA *fd)
{
    if (!handle || handle == INVALID_HANDLE_VALUE || !fd)
        return 0;
    return find_next(handle, fd);
}

EXPORT BOOL FindClose(void *handle)
{
    find_t *h = handle;
    if (!h || handle == INVALID_HANDLE_VALUE)
        return 0;
    closedir(h->dir);
    free(h);
    return 1;
}

/* Declared "As Long" in the program, so the mask comes back as 64 bits. */
EXPORT int64_t GetLogicalDrives(void)
{
    char root[PATH_MAX];
    int64_t mask = 0;
    int i;
    for (i = 0; i < 26; i++)
        if (drive_root((char)('A' + i), root, sizeof root))
            mask |= (int64_t)1 << i;
    return mask;
}

EXPORT uint32_t GetDriveTypeA(const char *root)
{
    char dir[PATH_MAX];
    return root && isalpha((unsigned char)root[0]) && root[1] == ':'
        && drive_root(root[0], dir, sizeof dir) ? 3 : 1;
}

/* ------------------------------------------------------------------ devices */

EXPORT void *CreateFileA(const char *name, uint32_t access, uint32_t share, void *security,
                         uint32_t disposition, uint32_t flags, void *template_file)
{
    if (name && (name[0] == '\\' || name[0] == '/') && name[1] == name[0] && name[2] == '.'
        && name[3] == name[0])
        errno = 2; /* ERROR_FILE_NOT_FOUND: no such device */
    else
        errno = 50; /* ERROR_NOT_SUPPORTED */
    return INVALID_HANDLE_VALUE;
}

/* ------------------------------------------------------------------ uxtheme, user32 */

typedef struct {
    int32_t left, top, right, bottom;
} RECT;

typedef struct {
    void *hdc;
    BOOL fErase;
    RECT rcPaint;
    BOOL fRestore, fIncUpdate;
    unsigned char rgbReserved[32];
} PAINTSTRUCT;

EXPORT int SetWindowTheme(void *hwnd, const void *app, const void *idlist) { return 0; }
EXPORT BOOL ReleaseCapture(void) { return 1; }
EXPORT BOOL DeleteObject(void *object) { return 1; }
EXPORT BOOL IsWindowEnabled(void *hwnd) { return 1; }
EXPORT BOOL ScreenToClient(void *hwnd, void *point) { return 1; }
EXPORT BOOL InvalidateRect(void *hwnd, const RECT *r, BOOL erase) { return 1; }
EXPORT intptr_t GetWindowLongPtr(void *hwnd, int index) { return 0; }
EXPORT intptr_t SetWindowLong(void *hwnd, int index, int32_t value) { return 0; }
EXPORT intptr_t SetWindowLongPtr(void *hwnd, int index, intptr_t value) { return 0; }

EXPORT BOOL GetWindowRect(void *hwnd, RECT *r)
{
    if (r)
        memset(r, 0, sizeof *r);
    return 1;
}

/* Mono's Graphics.FromHdc takes a libgdiplus graphics as the DC; a memory one on a 1x1 bitmap. */
static void *gdiplus(const char *fn)
{
    static void *lib;
    if (!lib)
        lib = dlopen("libgdiplus.so.0", RTLD_LAZY);
    return lib ? dlsym(lib, fn) : NULL;
}

static struct {
    void *graphics, *bitmap;
} paint[64];
static pthread_mutex_t paint_lock = PTHREAD_MUTEX_INITIALIZER;

EXPORT void *BeginPaint(void *hwnd, PAINTSTRUCT *ps)
{
    int (*create)(int, int, int, int, void *, void **) = gdiplus("GdipCreateBitmapFromScan0");
    int (*context)(void *, void **) = gdiplus("GdipGetImageGraphicsContext");
    void *bitmap = NULL, *graphics = NULL;
    int i;
    if (ps) /* the reserved bytes are left alone: the program's PAINTSTRUCTs differ there */
        memset(ps, 0, offsetof(PAINTSTRUCT, rgbReserved));
    if (!create || !context || create(1, 1, 0, 0x26200A /* 32bpp ARGB */, NULL, &bitmap) != 0)
        return NULL;
    if (context(bitmap, &graphics) != 0) {
        ((int (*)(void *))gdiplus("GdipDisposeImage"))(bitmap);
        return NULL;
    }
    pthread_mutex_lock(&paint_lock);
    for (i = 0; i < 64 && paint[i].graphics; i++)
        ;
    if (i < 64) {
        paint[i].graphics = graphics;
        paint[i].bitmap = bitmap;
    }
    pthread_mutex_unlock(&paint_lock);
    if (ps)
        ps->hdc = graphics;
    return graphics;
}

EXPORT BOOL EndPaint(void *hwnd, const PAINTSTRUCT *ps)
{
    int i;
    pthread_mutex_lock(&paint_lock);
    for (i = 0; ps && ps->hdc && i < 64; i++) {
        if (paint[i].graphics == ps->hdc) {
            ((int (*)(void *))gdiplus("GdipDeleteGraphics"))(paint[i].graphics);
            ((int (*)(void *))gdiplus("GdipDisposeImage"))(paint[i].bitmap);
            paint[i].graphics = paint[i].bitmap = NULL;
        }
    }
    pthread_mutex_unlock(&paint_lock);
    return 1;
}

/* ------------------------------------------------------------------ wininet */

EXPORT void *FindFirstUrlCacheEntryA(const char *pattern, void *info, uint32_t *size)
{
    errno = 259; /* ERROR_NO_MORE_ITEMS */
    return NULL;
}

EXPORT BOOL FindNextUrlCacheEntryA(void *handle, void *info, uint32_t *size)
{
    errno = 259;
    return 0;
}

EXPORT BOOL DeleteUrlCacheEntryA(const char *url)
{
    errno = 2; /* ERROR_FILE_NOT_FOUND */
    return 0;
}
