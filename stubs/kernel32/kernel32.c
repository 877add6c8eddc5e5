/* Stand-in for the two Windows kernel32 profile (INI file) functions that both programs declare,
 * GetPrivateProfileStringW and WritePrivateProfileStringW. The build makes it libkernel32.so
 * beside the programs, where Mono finds it for "kernel32". Mono passes the strings of a VB Declare
 * as UTF-8 (VBByRefStr) and the StringBuilder as UTF-16; the file is UTF-8; a backslash in the
 * file name is a path separator; section and key names match without regard to case. */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

typedef uint16_t wchar16;

typedef struct { char *s; size_t len, cap; } buf;

static void add(buf *b, const char *s, size_t n) {
    if (b->len + n + 1 > b->cap) {
        b->cap = (b->len + n + 1) * 2;
        b->s = realloc(b->s, b->cap);
    }
    memcpy(b->s + b->len, s, n);
    b->len += n;
    b->s[b->len] = 0;
}

static void adds(buf *b, const char *s) { add(b, s, strlen(s)); }

/* Copies s into out as UTF-16, at most size - 1 units and a terminating zero; returns the count. */
static int to_utf16(const char *s, wchar16 *out, int size) {
    const unsigned char *p = (const unsigned char *)s;
    int n = 0;
    while (*p && n < size - 1) {
        uint32_t c = *p++;
        if (c >= 0xF0) {
            c = (c & 7) << 18 | (p[0] & 0x3F) << 12 | (p[1] & 0x3F) << 6 | (p[2] & 0x3F);
            p += 3;
        } else if (c >= 0xE0) {
            c = (c & 0xF) << 12 | (p[0] & 0x3F) << 6 | (p[1] & 0x3F);
            p += 2;
        } else if (c >= 0xC0) {
            c = (c & 0x1F) << 6 | (p[0] & 0x3F);
            p += 1;
        }
        if (c >= 0x10000) {
            if (n + 2 > size - 1) break;
            c -= 0x10000;
            out[n++] = 0xD800 | c >> 10;
            out[n++] = 0xDC00 | (c & 0x3FF);
        } else {
            out[n++] = c;
        }
    }
    if (size > 0) out[n] = 0;
    return n;
}

static char *file_name(const char *name) {
    char *s = strdup(name);
    for (char *p = s; *p; p++)
        if (*p == '\\') *p = '/';
    return s;
}

/* The whole file, or NULL when it cannot be read. */
static char *read_all(const char *path) {
    FILE *f = fopen(path, "rb");
    if (!f) return NULL;
    buf b = {0};
    char chunk[4096];
    size_t n;
    add(&b, "", 0);
    while ((n = fread(chunk, 1, sizeof chunk, f)) > 0) add(&b, chunk, n);
    fclose(f);
    return b.s;
}

/* Trims the line [*start, *end) of blanks and a carriage return. */
static void trim(const char **start, const char **end) {
    while (*start < *end && strchr(" \t\r", **start)) (*start)++;
    while (*end > *start && strchr(" \t\r", (*end)[-1])) (*end)--;
}

static int same(const char *a, size_t n, const char *name) {
    return strlen(name) == n && strncasecmp(a, name, n) == 0;
}

/* Walks the lines of text. At the key's line in the section it calls found with the line, the
 * next line and the value, with is_key = 1; at the first line after the section, or at the end,
 * with is_key = -1. It stops when found returns 1. Returns 1 when the section was there. */
typedef int (*visit)(void *ctx, const char *line, const char *next, const char *value, int is_key);

static int walk(const char *text, const char *sec, const char *key, visit found, void *ctx) {
    int in = 0, seen = 0;
    const char *line = text;
    while (*line) {
        const char *next = strchr(line, '\n');
        next = next ? next + 1 : line + strlen(line);
        const char *a = line, *z = next;
        trim(&a, &z);
        if (a < z && *a == '[' && memchr(a, ']', z - a)) {
            const char *close = memchr(a, ']', z - a);
            if (in && found(ctx, line, next, NULL, -1)) return 1;
            in = same(a + 1, close - a - 1, sec);
            seen |= in;
        } else if (in && memchr(a, '=', z - a)) {
            const char *eq = memchr(a, '=', z - a), *k = eq;
            while (k > a && strchr(" \t", k[-1])) k--;
            if (same(a, k - a, key) && found(ctx, line, next, eq + 1, 1)) return 1;
        }
        line = next;
    }
    if (in) found(ctx, line, line, NULL, -1);
    return seen;
}

static int take_value(void *ctx, const char *line, const char *next, const char *value, int is_key) {
    (void)line;
    if (is_key != 1) return 0;
    const char *a = value, *z = next;
    trim(&a, &z);
    if (z > a && z[-1] == '\n') z--;
    trim(&a, &z);
    buf *b = ctx;
    add(b, a, z - a);
    return 1;
}

int GetPrivateProfileStringW(const char *section, const char *key, const char *def, wchar16 *out,
                             int size, const char *file) {
    char *path = file_name(file), *text = read_all(path);
    buf value = {0};
    if (text) walk(text, section, key, take_value, &value);
    int n = to_utf16(value.s ? value.s : def ? def : "", out, size);
    free(path), free(text), free(value.s);
    return n;
}

typedef struct { const char *at, *rest; } spot;

static int mark(void *ctx, const char *line, const char *next, const char *value, int is_key) {
    spot *s = ctx;
    (void)value;
    s->at = line;
    s->rest = is_key == 1 ? next : line;
    return 1;
}

int WritePrivateProfileStringW(const char *sec, const char *k, const char *v, const char *file) {
    char *path = file_name(file), *text = read_all(path);
    if (!text) text = strdup("");
    spot s = {NULL, NULL};
    buf out = {0};
    add(&out, "", 0);
    if (walk(text, sec, k, mark, &s) && s.at) {
        /* The key's own line is replaced; a new key goes at the end of its section. */
        add(&out, text, s.at - text);
        if (out.len && out.s[out.len - 1] != '\n') adds(&out, "\n");
        adds(&out, k), adds(&out, "="), adds(&out, v), adds(&out, "\n");
        adds(&out, s.rest);
    } else {
        adds(&out, text);
        if (out.len && out.s[out.len - 1] != '\n') adds(&out, "\n");
        adds(&out, "["), adds(&out, sec), adds(&out, "]\n");
        adds(&out, k), adds(&out, "="), adds(&out, v), adds(&out, "\n");
    }
    FILE *f = fopen(path, "wb");
    int ok = f && fwrite(out.s, 1, out.len, f) == out.len;
    if (f) fclose(f);
    free(path), free(text), free(out.s);
    return ok;
}
