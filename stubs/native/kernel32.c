/*
 * Stand-in for kernel32.dll (Windows) under Mono on Linux, built as libkernel32.so: the ini file
 * functions (GetPrivateProfileStringA / GetPrivateProfileIntA / WritePrivateProfileStringA),
 * GetLastError and FormatMessageA, as the program declares them.
 *
 * Mono passes the strings of these imports as UTF-8 (CharSet.Ansi, and CharSet.Auto, whose
 * `Declare Auto GetPrivateProfileString` Mono looks up as "GetPrivateProfileString", then
 * "GetPrivateProfileStringA"). Ini files are UTF-8 text; sections and keys match
 * case-insensitively; paths may use '\'.
 *
 * Mono's own config (/etc/mono/config) maps every import named "kernel32.dll", in any case, to
 * its own process ("__Internal"), where no such function is. So this library puts itself into
 * the process's global symbol scope when it is loaded, which the program's first ini read (Lib
 * "kernel32", in frmStartup.ReadIni) does; imports of "kernel32.dll" first called after that
 * work. The Makefile's AccessLog.dll.config points AccessLog's imports here even before.
 */
#include "common.h"
#include <dlfcn.h>
#include <stdio.h>
#include <strings.h>

typedef struct {
    char *p;
    size_t n, cap;
    int bad; /* out of memory: the text is incomplete */
} text_buf;

/* Appends n bytes, keeping the text NUL-terminated. */
static void put(text_buf *b, const char *s, size_t n)
{
    if (b->n + n + 1 > b->cap) {
        size_t cap = (b->n + n + 1) * 2;
        char *p = realloc(b->p, cap);
        if (!p) {
            b->bad = 1;
            return;
        }
        b->p = p;
        b->cap = cap;
    }
    memcpy(b->p + b->n, s, n);
    b->n += n;
    b->p[b->n] = '\0';
}

/* Appends a + b + c as a line of its own. */
static void put_line(text_buf *out, const char *a, const char *b, const char *c, const char *nl)
{
    if (out->n && out->p[out->n - 1] != '\n')
        put(out, nl, strlen(nl));
    put(out, a, strlen(a));
    put(out, b, strlen(b));
    put(out, c, strlen(c));
    put(out, nl, strlen(nl));
}

/* Reads the whole file; an absent file reads as empty when `missing_ok`. NULL on failure. */
static char *load(const char *path, size_t *len, int missing_ok)
{
    text_buf b = { 0 };
    FILE *f = fopen(path, "rb");
    char chunk[4096];
    size_t n;
    if (!f && !(missing_ok && errno == ENOENT))
        return NULL;
    put(&b, "", 0);
    while (f && (n = fread(chunk, 1, sizeof chunk, f)) > 0)
        put(&b, chunk, n);
    if (f)
        fclose(f);
    if (b.bad) {
        free(b.p);
        errno = ENOMEM;
        return NULL;
    }
    *len = b.n;
    return b.p;
}

static void trim(const char **b, const char **e)
{
    while (*b < *e && (**b == ' ' || **b == '\t'))
        (*b)++;
    while (*e > *b && ((*e)[-1] == ' ' || (*e)[-1] == '\t' || (*e)[-1] == '\r'))
        (*e)--;
}

static int same(const char *b, const char *e, const char *name)
{
    return name && strlen(name) == (size_t)(e - b) && strncasecmp(b, name, (size_t)(e - b)) == 0;
}

/* One line [b, e): 0 blank, 1 "[section]" (name in nb..ne), 2 "key=value" (key in nb..ne,
 * value in vb..ve), 3 ";comment". */
static int classify(const char *b, const char *e, const char **nb, const char **ne,
                    const char **vb, const char **ve)
{
    trim(&b, &e);
    if (b == e)
        return 0;
    if (*b == ';')
        return 3;
    if (*b == '[') {
        const char *close = memchr(b, ']', (size_t)(e - b));
        *nb = b + 1;
        *ne = close ? close : e;
        trim(nb, ne);
        return 1;
    }
    const char *eq = memchr(b, '=', (size_t)(e - b));
    *nb = b;
    *ne = eq ? eq : e;
    *vb = eq ? eq + 1 : e;
    *ve = e;
    trim(nb, ne);
    trim(vb, ve);
    return 2;
}

/* Copies [b, e) into out (size bytes) without cutting a UTF-8 character; returns bytes copied. */
static uint32_t copy_out(char *out, uint32_t size, const char *b, const char *e)
{
    size_t n = (size_t)(e - b);
    if (n > size - 1) {
        n = size - 1;
        while (n > 0 && ((unsigned char)b[n] & 0xC0) == 0x80)
            n--;
    }
    memcpy(out, b, n);
    out[n] = '\0';
    return (uint32_t)n;
}

/*
 * Value of app/key, without surrounding blanks and matching quotes, else the default. With a NULL
 * app (or key) it lists the section (or key) names instead, each ending in NUL, the list in two.
 */
static uint32_t get_string(const char *app, const char *key, const char *def, char *ret,
                           uint32_t size, const char *file)
{
    size_t len = 0, listed = 0;
    char *path = win_path(file), *text = path ? load(path, &len, 1) : NULL;
    const char *p = text, *end = text + len, *vb = NULL, *ve = NULL, *nb, *ne, *b2, *e2;
    int in_section = 0, list = !app || !key;
    free(path);
    if (len >= 3 && memcmp(p, "\xEF\xBB\xBF", 3) == 0)
        p += 3;
    if (!ret || size < 2) {
        if (ret && size)
            *ret = '\0';
        free(text);
        return 0;
    }
    while (p && p < end && !vb) {
        const char *eol = memchr(p, '\n', (size_t)(end - p));
        eol = eol ? eol : end;
        int kind = classify(p, eol, &nb, &ne, &b2, &e2), add = 0;
        if (kind == 1) {
            in_section = same(nb, ne, app);
            add = !app;
        } else if (kind == 2 && in_section) {
            add = !key;
            if (same(nb, ne, key))
                vb = b2, ve = e2;
        }
        if (add && listed < size - 2) {
            listed += copy_out(ret + listed, (uint32_t)(size - 1 - listed), nb, ne) + 1;
            ret[listed] = '\0';
        }
        p = eol < end ? eol + 1 : end;
    }
    if (list) {
        free(text);
        ret[listed < size ? listed : size - 1] = '\0';
        return (uint32_t)(listed < size - 1 ? listed : size - 2);
    }
    if (!vb) {
        vb = def ? def : "";
        ve = vb + strlen(vb);
        while (ve > vb && ve[-1] == ' ')
            ve--;
    } else if (ve - vb >= 2 && (*vb == '"' || *vb == '\'') && ve[-1] == *vb) {
        vb++, ve--;
    }
    uint32_t n = copy_out(ret, size, vb, ve);
    free(text);
    return n;
}

uint32_t GetPrivateProfileStringA(const char *app, const char *key, const char *def, char *ret,
                                  uint32_t size, const char *file)
{
    uint32_t n = get_string(app, key, def, ret, size, file);
    vb_copy_back_safe(app);
    vb_copy_back_safe(key);
    vb_copy_back_safe(def);
    vb_copy_back_safe(file);
    return n;
}

/* Leading decimal number of app/key's value; the default when the key is absent or empty. */
uint32_t GetPrivateProfileIntA(const char *app, const char *key, int32_t def, const char *file)
{
    char value[64];
    int32_t n = app && key && GetPrivateProfileStringA(app, key, "", value, sizeof value, file)
                    ? (int32_t)strtol(value, NULL, 10) : def;
    vb_copy_back_safe(file);
    return (uint32_t)n;
}

/*
 * Sets app/key to str, creating the file, the section (at the end) or the key (after the
 * section's last line) as needed. A NULL str removes the key, a NULL key the whole section.
 */
static int write_string(const char *app, const char *key, const char *str, const char *file)
{
    size_t len = 0;
    char *path = win_path(file), *text = path ? load(path, &len, 1) : NULL;
    const char *p = text, *end = text + len, *nb, *ne, *vb, *ve;
    const char *nl = text && strstr(text, "\r\n") ? "\r\n" : text && strchr(text, '\n') ? "\n" : "\r\n";
    text_buf out = { 0 };
    int in_section = 0, seen = 0, done = 0, blanks = 0, ok = 0;
    if (!app || !text)
        goto finish;
    if (len >= 3 && memcmp(p, "\xEF\xBB\xBF", 3) == 0)
        put(&out, p, 3), p += 3;
    for (;;) {
        const char *eol = p < end ? memchr(p, '\n', (size_t)(end - p)) : NULL;
        const char *next = eol ? eol + 1 : end;
        int kind = p < end ? classify(p, eol ? eol : end, &nb, &ne, &vb, &ve) : -1;
        if (in_section && (kind == 1 || kind < 0)) {
            /* leaving the section: add the key after its last line, then its blank lines */
            if (key && str && !done)
                put_line(&out, key, "=", str, nl), done = 1;
            for (; blanks > 0; blanks--)
                put(&out, nl, strlen(nl));
            in_section = 0;
        }
        if (kind < 0)
            break;
        if (kind == 1 && !seen && same(nb, ne, app))
            in_section = seen = 1;
        if (in_section && !key) {
            done = 1; /* the whole section is dropped */
        } else if (in_section && kind == 0) {
            blanks++;
        } else {
            for (; blanks > 0; blanks--)
                put(&out, nl, strlen(nl));
            if (in_section && kind == 2 && !done && same(nb, ne, key)) {
                if (str)
                    put_line(&out, key, "=", str, nl);
                done = 1;
            } else {
                put(&out, p, (size_t)(next - p));
            }
        }
        p = next;
    }
    if (!seen && key && str) {
        put_line(&out, "[", app, "]", nl);
        put_line(&out, key, "=", str, nl);
        done = 1;
    }
    ok = !out.bad;
    if (done && ok) {
        FILE *f = fopen(path, "wb");
        ok = f && fwrite(out.p ? out.p : "", 1, out.n, f) == out.n;
        if (f && fclose(f) != 0)
            ok = 0;
    }
finish:
    if (!app && !key && !str)
        ok = 1; /* "flush the cache": nothing is cached here */
    free(out.p);
    free(text);
    free(path);
    return ok;
}

int WritePrivateProfileStringA(const char *app, const char *key, const char *str, const char *file)
{
    int ok = write_string(app, key, str, file), err = errno;
    vb_copy_back_safe(app);
    vb_copy_back_safe(key);
    vb_copy_back_safe(str);
    vb_copy_back_safe(file);
    errno = err;
    return ok;
}

/* The calling thread's last error: errno, as the last failing system call on the thread left it
 * (the stand-ins' own failures included). FormatMessageA gives its text. */
uint32_t GetLastError(void)
{
    return (uint32_t)errno;
}

/* Message text for an error code (as GetLastError gives it) into buffer; returns its length. */
uint32_t FormatMessageA(uint32_t flags, void **source, uint32_t id, uint32_t language, char *buffer,
                        uint32_t size, void **arguments)
{
    const char *text = strerror((int)id);
    (void)flags, (void)source, (void)language, (void)arguments;
    return buffer && size ? copy_out(buffer, size, text, text + strlen(text)) : 0;
}

/* Makes the functions above visible to imports that Mono resolves in its own process. */
static const char anchor = 0;

__attribute__((constructor)) static void join_global_scope(void)
{
    Dl_info self;
    if (dladdr(&anchor, &self) && self.dli_fname)
        dlopen(self.dli_fname, RTLD_LAZY | RTLD_NOLOAD | RTLD_GLOBAL);
}
