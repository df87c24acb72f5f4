/* Stand-in for the Windows DLL functions that the program declares: kernel32 INI files,
 * shlwapi StrCmpLogicalW, zlib.dll with 32-bit lengths, over Debian's zlib.
 *
 * Mono maps "kernel32", "shlwapi.dll" and "zlib.dll" to this library through the
 * <dllmap> entries in src/App.config (DataExploreStudio.exe.config).
 * Build: gcc -shared -fPIC -O2 -o libwinapi.so stubs/native/winapi.c -lz
 *
 * - GetPrivateProfileString / WritePrivateProfileString (VB "Declare": Mono hands over
 *   UTF-8 char* strings). Sections and keys match without regard to (ASCII) case,
 *   whitespace around names and values is ignored, '\' in the file path is taken as
 *   '/'. Lines starting with ';' are comments.
 * - StrCmpLogicalW: natural order (on UTF-8, see below).
 * - compress / uncompress / compressBound with int lengths, passed on to zlib's
 *   compress2 / uncompress2 (never to our own exported names).
 */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <limits.h>
/* zlib.h declares compress/uncompress/compressBound with uLong lengths; our exports
 * of the same names take int, so zlib.h's declarations are renamed out of the way. */
#define compress      zlib_h_compress
#define uncompress    zlib_h_uncompress
#define compressBound zlib_h_compressBound
#include <zlib.h>
#undef compress
#undef uncompress
#undef compressBound

#define EXPORT __attribute__((visibility("default")))

/* ---------- INI files ---------- */

static int is_space(char c) { return c == ' ' || c == '\t' || c == '\r' || c == '\n'; }

static void trim(const char **a, const char **b)
{
    while (*a < *b && is_space(**a)) (*a)++;
    while (*b > *a && is_space((*b)[-1])) (*b)--;
}

/* Does the text [a, b) name s?  Both sides trimmed, ASCII case ignored. */
static int same_name(const char *a, const char *b, const char *s)
{
    const char *e = s + strlen(s);
    trim(&a, &b);
    trim(&s, &e);
    return b - a == e - s && strncasecmp(a, s, (size_t)(b - a)) == 0;
}

/* The path with '\' turned into '/'; caller frees. */
static char *unix_path(const char *p)
{
    char *q = strdup(p), *c;
    if (q)
        for (c = q; *c; c++)
            if (*c == '\\') *c = '/';
    return q;
}

/* Whole file as a NUL-terminated buffer; NULL if it can't be read. */
static char *read_file(const char *path)
{
    char *name = unix_path(path), *buf = NULL;
    FILE *f = name ? fopen(name, "rb") : NULL;
    free(name);
    if (!f) return NULL;
    size_t len = 0, cap = 0, n;
    do {
        if (cap - len < 4096) {
            char *nb = realloc(buf, cap += 65536);
            if (!nb) { free(buf); fclose(f); return NULL; }
            buf = nb;
        }
        n = fread(buf + len, 1, cap - len - 1, f);
        len += n;
    } while (n > 0);
    fclose(f);
    buf[len] = '\0';
    return buf;
}

/* Where things are in the file, found by find(). */
struct spot {
    const char *sec_line;        /* start of the "[section]" line, NULL if the section is missing */
    const char *sec_end;         /* just after the section's last non-blank line */
    const char *key_line;        /* start of the "key=value" line, NULL if the key is missing */
    const char *key_next;        /* start of the line after it */
    const char *val, *val_end;   /* the trimmed value */
};

static void find(const char *buf, const char *section, const char *key, struct spot *s)
{
    const char *p = buf;
    int inside = 0;
    memset(s, 0, sizeof *s);
    while (*p) {
        const char *line = p, *end = strchr(p, '\n');
        if (!end) end = p + strlen(p);
        p = *end ? end + 1 : end;
        const char *a = line, *b = end;
        trim(&a, &b);
        if (a < b && *a == '[') {
            if (inside) return;               /* the next section begins: ours is over */
            const char *close = memchr(a, ']', (size_t)(b - a));
            if (same_name(a + 1, close ? close : b, section)) {
                inside = 1;
                s->sec_line = line;
                s->sec_end = p;
            }
            continue;
        }
        if (!inside || a == b) continue;      /* blank lines don't extend a section */
        s->sec_end = p;
        if (*a == ';' || !key) continue;
        const char *eq = memchr(a, '=', (size_t)(b - a));
        if (eq && same_name(a, eq, key)) {
            s->key_line = line;
            s->key_next = p;
            s->val = eq + 1;
            s->val_end = b;
            trim(&s->val, &s->val_end);
            return;
        }
    }
}

EXPORT int GetPrivateProfileString(const char *section, const char *key, const char *def,
                                   char *ret, int size, const char *file)
{
    if (!ret || size <= 0) return 0;
    const char *v = def ? def : "", *ve = v + strlen(v);
    char *buf = (section && key && file) ? read_file(file) : NULL;
    if (buf) {
        struct spot s;
        find(buf, section, key, &s);
        if (s.key_line) {
            v = s.val;
            ve = s.val_end;
            if (ve - v >= 2 && (*v == '"' || *v == '\'') && ve[-1] == *v) { v++; ve--; }
        }
    }
    size_t n = (size_t)(ve - v);
    if (n > (size_t)size - 1) n = (size_t)size - 1;
    memcpy(ret, v, n);
    ret[n] = '\0';
    free(buf);
    return (int)n;
}

/* Writes buf with [cut, cut_end) replaced by the pieces (NULL-terminated list). */
static int write_file(const char *path, const char *buf, const char *cut, const char *cut_end,
                      const char *const *pieces)
{
    char *name = unix_path(path);
    FILE *f = name ? fopen(name, "wb") : NULL;
    free(name);
    if (!f) return 0;
    int ok = fwrite(buf, 1, (size_t)(cut - buf), f) == (size_t)(cut - buf);
    for (; *pieces; pieces++)
        ok &= fputs(*pieces, f) >= 0;
    ok &= fputs(cut_end, f) >= 0;
    return (fclose(f) == 0) & ok;
}

/* value NULL deletes the key; key NULL deletes the whole section. */
EXPORT int64_t WritePrivateProfileString(const char *section, const char *key,
                                         const char *value, const char *file)
{
    if (!section || !file) return 0;
    char *buf = read_file(file);
    const char *text = buf ? buf : "";
    const char *eol = strstr(text, "\r\n") ? "\r\n" : "\n";
    struct spot s;
    int ok;
    find(text, section, key, &s);

    if (!key || !value) {
        const char *from = key ? s.key_line : s.sec_line;
        const char *to = key ? s.key_next : s.sec_end;
        const char *none[] = { NULL };
        ok = from ? write_file(file, text, from, to, none) : 1;
    } else if (s.key_line) {                     /* replace the value in place */
        const char *p[] = { value, NULL };
        ok = write_file(file, text, s.val, s.val_end, p);
    } else {                                     /* append key (and section if need be) */
        const char *at = s.sec_line ? s.sec_end : text + strlen(text);
        const char *nl = (at > text && at[-1] != '\n') ? eol : "";
        const char *with_sec[] = { nl, "[", section, "]", eol, key, "=", value, eol, NULL };
        const char *key_only[] = { nl, key, "=", value, eol, NULL };
        ok = write_file(file, text, at, at, s.sec_line ? key_only : with_sec);
    }
    free(buf);
    return ok;
}

/* ---------- shlwapi StrCmpLogicalW ---------- */

/* The program declares it "Declare Unicode ... ByVal s1 As String": VB compiles that to a
 * VBByRefStr parameter, which Mono passes as a UTF-8 char* whatever the charset (checked
 * under Mono 6.8), so the strings arrive as UTF-8 here, not as UTF-16. */

/* Next code point of UTF-8 text; a byte that starts no valid sequence counts as itself. */
static uint32_t next_code_point(const unsigned char **s)
{
    const unsigned char *p = *s;
    uint32_t c = *p++;
    int more = c >= 0xF0 ? 3 : c >= 0xE0 ? 2 : c >= 0xC0 ? 1 : 0;
    if (more) {
        uint32_t v = c & (0x3Fu >> more);
        int i;
        for (i = 0; i < more && (p[i] & 0xC0) == 0x80; i++) v = v << 6 | (p[i] & 0x3Fu);
        if (i == more) { c = v; p += more; }
    }
    *s = p;
    return c;
}

static uint32_t fold(uint32_t c)
{
    if (c >= 'A' && c <= 'Z') return c + 32;
    if (c >= 0xC0 && c <= 0xDE && c != 0xD7) return c + 32;   /* Latin-1 letters */
    return c;
}

static int is_digit(unsigned char c) { return c >= '0' && c <= '9'; }

/* Natural order: digit runs by numeric value, other characters without regard to case. */
EXPORT int StrCmpLogicalW(const char *s1, const char *s2)
{
    const unsigned char *a = (const unsigned char *)s1, *b = (const unsigned char *)s2;
    if (!a || !b) return a == b ? 0 : (a ? 1 : -1);
    while (*a && *b) {
        if (is_digit(*a) && is_digit(*b)) {
            while (*a == '0') a++;
            while (*b == '0') b++;
            const unsigned char *ae = a, *be = b;
            while (is_digit(*ae)) ae++;
            while (is_digit(*be)) be++;
            if (ae - a != be - b) return ae - a < be - b ? -1 : 1;   /* more digits, larger */
            for (; a < ae; a++, b++)
                if (*a != *b) return *a < *b ? -1 : 1;
            continue;
        }
        uint32_t x = fold(next_code_point(&a)), y = fold(next_code_point(&b));
        if (x != y) return x < y ? -1 : 1;
    }
    return *a ? 1 : (*b ? -1 : 0);
}

/* ---------- zlib.dll with 32-bit lengths ---------- */

EXPORT int compress(Bytef *dest, int *destLen, const Bytef *src, int srcLen)
{
    if (!destLen) return Z_STREAM_ERROR;
    if (*destLen < 0 || srcLen < 0) return Z_BUF_ERROR;
    uLongf out = (uLongf)*destLen;
    int rc = compress2(dest, &out, src, (uLong)srcLen, Z_DEFAULT_COMPRESSION);
    *destLen = (int)out;
    return rc;
}

EXPORT int uncompress(Bytef *dest, int *destLen, const Bytef *src, int srcLen)
{
    if (!destLen) return Z_STREAM_ERROR;
    if (*destLen < 0 || srcLen < 0) return Z_BUF_ERROR;
    uLongf out = (uLongf)*destLen;
    uLong in = (uLong)srcLen;
    int rc = uncompress2(dest, &out, src, &in);
    *destLen = (int)out;
    return rc;
}

/* zlib's own bound for compress() (as in zlib 1.2.x compress.c), clamped to int. */
EXPORT int compressBound(int srcLen)
{
    if (srcLen < 0) return -1;
    uint64_t n = (uint64_t)srcLen;
    n += (n >> 12) + (n >> 14) + (n >> 25) + 13;
    return n > INT_MAX ? INT_MAX : (int)n;
}
