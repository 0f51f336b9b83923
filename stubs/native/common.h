/*
 * Helpers shared by the native stand-ins in stubs/native (not a Windows DLL itself):
 * Windows-style paths to Linux paths, UTF-16 to UTF-8, parent folder creation and a chunked
 * file copy with a progress hook. Each stand-in includes this file; nothing here is exported.
 */
#ifndef STUBS_NATIVE_COMMON_H
#define STUBS_NATIVE_COMMON_H

#define _GNU_SOURCE
#include <errno.h>
#include <fcntl.h>
#include <stdint.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <unistd.h>

/* Copy of a UTF-8 path with every '\' turned into '/' (MONO_IOMAP maps only managed calls). */
static inline char *win_path(const char *path)
{
    char *p = strdup(path ? path : "");
    for (char *c = p; p && *c; c++)
        if (*c == '\\')
            *c = '/';
    return p;
}

/* UTF-16 text as Mono passes CharSet.Unicode strings on Linux, as a UTF-8 path (see win_path). */
static inline char *win_path_w(const uint16_t *w)
{
    size_t n = 0;
    while (w && w[n])
        n++;
    char *out = malloc(n * 3 + 1), *o = out;
    if (!out)
        return NULL;
    for (size_t i = 0; i < n; i++) {
        uint32_t c = w[i];
        if (c >= 0xD800 && c < 0xDC00 && i + 1 < n && w[i + 1] >= 0xDC00 && w[i + 1] < 0xE000)
            c = 0x10000 + ((c - 0xD800) << 10) + (w[++i] - 0xDC00);
        if (c == '\\')
            c = '/';
        if (c < 0x80) {
            *o++ = (char)c;
        } else if (c < 0x800) {
            *o++ = (char)(0xC0 | c >> 6);
            *o++ = (char)(0x80 | (c & 0x3F));
        } else if (c < 0x10000) {
            *o++ = (char)(0xE0 | c >> 12);
            *o++ = (char)(0x80 | (c >> 6 & 0x3F));
            *o++ = (char)(0x80 | (c & 0x3F));
        } else {
            *o++ = (char)(0xF0 | c >> 18);
            *o++ = (char)(0x80 | (c >> 12 & 0x3F));
            *o++ = (char)(0x80 | (c >> 6 & 0x3F));
            *o++ = (char)(0x80 | (c & 0x3F));
        }
    }
    *o = '\0';
    return out;
}

/*
 * Mono copies a VB `Declare ... ByVal x As String` argument back into the caller's variable after
 * the call, decoding as many bytes of the UTF-8 buffer as the string has UTF-16 characters; for
 * non-ASCII text that count ends inside a character and the call throws ArgumentException.
 * Called on such an argument once the stand-in is done with it, this blanks the bytes from the
 * last whole character up to that count, so the copy-back succeeds (the caller's own local then
 * holds a shortened text, which none of the callers reads again).
 */
static inline void vb_copy_back_safe(const char *arg)
{
    unsigned char *s = (unsigned char *)arg;
    size_t units = 0, n = s ? strlen(arg) : 0, cut;
    for (size_t i = 0; i < n; i++)
        units += (s[i] & 0xC0) != 0x80 ? 1 + (s[i] >= 0xF0) : 0;
    if (units >= n)
        return;
    for (cut = units; cut > 0 && (s[cut] & 0xC0) == 0x80; cut--)
        ;
    memset(s + cut, 0, units - cut);
}

/* Creates every missing folder above the file `path` (like mkdir -p of its parent). */
static inline int make_parents(const char *path)
{
    char *p = strdup(path);
    if (!p)
        return -1;
    for (char *c = p + 1; *c; c++) {
        if (*c != '/')
            continue;
        *c = '\0';
        if (mkdir(p, 0777) != 0 && errno != EEXIST) {
            free(p);
            return -1;
        }
        *c = '/';
    }
    free(p);
    return 0;
}

/*
 * Progress hook of copy_file, called with the total and copied byte counts: first with
 * first = 1 before any data, then after each chunk. A non-zero answer stops the copy:
 * COPY_CANCEL also removes the partial file, COPY_STOP keeps it.
 */
enum { COPY_GO = 0, COPY_CANCEL = 1, COPY_STOP = 2 };
typedef int (*copy_hook)(void *ctx, int64_t total, int64_t done, int first, int src_fd, int dst_fd);

/* Copies src to dst (parents created, dst replaced), keeping mode and modification time.
 * Returns 0, or -1 with errno set (ECANCELED when the hook stopped it). */
static inline int copy_file(const char *src, const char *dst, copy_hook hook, void *ctx)
{
    struct stat st;
    char buf[65536];
    int in = open(src, O_RDONLY), out = -1, stop = COPY_GO, err = 0;
    int64_t done = 0;
    if (in < 0)
        return -1;
    errno = 0;
    if (fstat(in, &st) != 0 || S_ISDIR(st.st_mode)) {
        err = errno ? errno : EISDIR;
        close(in);
        errno = err;
        return -1;
    }
    if (make_parents(dst) != 0 || (out = open(dst, O_WRONLY | O_CREAT | O_TRUNC, 0666)) < 0) {
        err = errno;
        close(in);
        errno = err;
        return -1;
    }
    if (hook)
        stop = hook(ctx, st.st_size, 0, 1, in, out);
    while (stop == COPY_GO) {
        ssize_t n = read(in, buf, sizeof buf), w = 0;
        if (n <= 0) {
            err = n < 0 ? errno : 0;
            break;
        }
        while (w < n) {
            ssize_t k = write(out, buf + w, (size_t)(n - w));
            if (k < 0) {
                err = errno;
                break;
            }
            w += k;
        }
        if (err)
            break;
        done += n;
        if (hook)
            stop = hook(ctx, st.st_size, done, 0, in, out);
    }
    if (!err && stop == COPY_GO) {
        struct timespec times[2] = { st.st_atim, st.st_mtim };
        fchmod(out, st.st_mode & 07777);
        futimens(out, times);
    }
    close(in);
    if (close(out) != 0 && !err)
        err = errno;
    if (stop != COPY_GO)
        err = ECANCELED;
    if (err && stop != COPY_STOP)
        unlink(dst);
    errno = err;
    return err ? -1 : 0;
}

#endif
