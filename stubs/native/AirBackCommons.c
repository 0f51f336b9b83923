/*
 * Stand-in for the maker's AirBackCommons.dll (Windows) under Mono on Linux, built as
 * libAirBackCommons.so: the functions the program calls for restore, permission check, volume
 * serial, backup layout, proxy value encoding, and the licence queries (which always answer
 * "none"). The backup agent stand-in stores plain, uncompressed, unencrypted copies under their
 * original names in the layout RX77GetTargetBase gives, so restoring is a plain copy.
 *
 * Strings: CharSet.Unicode arrives as UTF-16 (RX77Restore, RX77CheckPermissions), CharSet.Ansi as
 * UTF-8. Paths may use '\'.
 */
#include "common.h"
#include <stdio.h>
#include <sys/statvfs.h>

/* CopyFileEx-style progress routine, as RestoreOrDelete's Rx77ProgressRoutine delegate. */
typedef uint32_t (*rx77_progress)(int64_t total_size, int64_t total_done, int64_t stream_size,
                                  int64_t stream_done, uint32_t stream_number, uint32_t reason,
                                  intptr_t source, intptr_t destination, int32_t data);
enum { CALLBACK_CHUNK_FINISHED = 0, CALLBACK_STREAM_SWITCH = 1, PROGRESS_QUIET = 3 };

struct restore_ctx {
    rx77_progress routine;
    int32_t data;
};

static int restore_hook(void *p, int64_t total, int64_t done, int first, int src_fd, int dst_fd)
{
    struct restore_ctx *ctx = p;
    uint32_t answer;
    if (!ctx->routine)
        return COPY_GO;
    answer = ctx->routine(total, done, total, done, 1,
                          first ? CALLBACK_STREAM_SWITCH : CALLBACK_CHUNK_FINISHED, src_fd, dst_fd,
                          ctx->data);
    if (answer == PROGRESS_QUIET)
        ctx->routine = NULL;
    return answer == COPY_CANCEL || answer == COPY_STOP ? (int)answer : COPY_GO;
}

/*
 * Copies the backed-up file to new_name, creating missing folders and replacing an existing file,
 * reporting progress after each chunk. The flags (1 encrypted, 2 compressed, 4 original name) and
 * the key need no transformation for the stand-in agent's plain copies. PROGRESS_CANCEL removes
 * the partial file, PROGRESS_STOP keeps it; both return FALSE with errno ECANCELED.
 */
int RX77Restore(const uint16_t *existing_name, const uint16_t *new_name, rx77_progress routine,
                int32_t data, int32_t cancel, int32_t copy_flags, int32_t rx77_flags,
                const unsigned char *key)
{
    struct restore_ctx ctx = { routine, data };
    char *from = win_path_w(existing_name), *to = win_path_w(new_name);
    int ok = from && to && copy_file(from, to, restore_hook, &ctx) == 0, err = errno;
    (void)cancel, (void)copy_flags, (void)rx77_flags, (void)key;
    free(from);
    free(to);
    errno = err;
    return ok;
}

#pragma pack(push, 1)
struct rx77_permission {
    const uint16_t *dir;
    uint32_t perm;   /* asked: 1 read, 2 write */
    uint32_t result; /* granted, same bits */
};
#pragma pack(pop)

/* Tests each folder for the asked access; TRUE when every folder has all it was asked for. The
 * user, password and domain (for a network logon) are not needed here. */
int RX77CheckPermissions(const uint16_t *user, const uint16_t *password, const uint16_t *domain,
                         struct rx77_permission *perms, int32_t count)
{
    int all = 1;
    (void)user, (void)password, (void)domain;
    for (int32_t i = 0; perms && i < count; i++) {
        char *dir = win_path_w(perms[i].dir);
        struct stat st;
        int is_dir = dir && stat(dir, &st) == 0 && S_ISDIR(st.st_mode), search = is_dir ? X_OK : 0;
        perms[i].result = 0;
        if (dir && (perms[i].perm & 1) && access(dir, R_OK | search) == 0)
            perms[i].result |= 1;
        if (dir && (perms[i].perm & 2) && access(dir, W_OK | search) == 0)
            perms[i].result |= 2;
        all = all && perms[i].result == perms[i].perm;
        free(dir);
    }
    return all;
}

/* Serial of the file system holding the path (or its nearest existing parent): its id from
 * statvfs, else its device number; never 0. */
uint64_t GetVolumeSerial(const char *drive)
{
    char *path = win_path(drive);
    struct statvfs fs;
    struct stat st;
    uint64_t serial = 0;
    while (path && *path && stat(path, &st) != 0) {
        char *slash = strrchr(path, '/');
        if (slash == path)
            slash[1] = '\0';
        else if (slash)
            *slash = '\0';
        else
            *path = '\0';
    }
    if (path && *path) {
        serial = statvfs(path, &fs) == 0 ? (uint64_t)fs.f_fsid : 0;
        if (!serial)
            serial = (uint64_t)st.st_dev;
    }
    free(path);
    vb_copy_back_safe(drive);
    return serial ? serial : 1;
}

int32_t RX77Init(int32_t mode)
{
    (void)mode;
    return 0;
}

/* Base folder of one source kind under a backup destination, shared with the agent stand-in:
 * folder + "/" (unless it ends in '\' or '/') + "RI/BACKUP/" + kind + "/". out holds 512 bytes.
 * The separator is this platform's, as the DLL answers with Windows': the restore pages compare
 * the base with the paths that a directory walk returns. */
int RX77GetTargetBase(int32_t kind, const char *folder, char *out)
{
    size_t n = folder ? strlen(folder) : 0;
    int ok = n > 0 && out &&
             snprintf(out, 512, "%s%sRI/BACKUP/%d/", folder,
                      folder[n - 1] == '\\' || folder[n - 1] == '/' ? "" : "/", (int)kind) < 512;
    if (out && !ok)
        *out = '\0';
    vb_copy_back_safe(folder);
    return ok;
}

/* The agent stand-in never converts file names, so no stored name has another original one. */
int RX77GetOriginalFileName(const char *stored, char *out)
{
    if (out)
        *out = '\0';
    vb_copy_back_safe(stored);
    return 0;
}

/*
 * Encodes or decodes (the same call does both) a proxy value into dest, one byte per character
 * of src (the caller's buffer length): printable ASCII maps onto printable ASCII by a mirror that
 * shifts with the position, any other byte is kept.
 */
int32_t EzCrypt(const char *src, unsigned char *dest)
{
    size_t n = 0;
    for (const unsigned char *c = (const unsigned char *)src; c && *c; c++)
        n += (*c & 0xC0) != 0x80 ? 1 + (*c >= 0xF0) : 0; /* UTF-16 length = caller's buffer */
    for (size_t i = 0; dest && i < n; i++) {
        unsigned char c = (unsigned char)src[i];
        dest[i] = c >= 32 && c <= 126 ? (unsigned char)(32 + ((i * 7 + 13) % 95 + 95 - (c - 32)) % 95) : c;
    }
    vb_copy_back_safe(src);
    return 0;
}

/* Licence queries: there is no licence record here, so each answers "none" (FALSE) and leaves
 * its outputs untouched. */
int GetInstallDateFromRegistry(int32_t *year, int32_t *month, int32_t *day)
{
    (void)year, (void)month, (void)day;
    return 0;
}

int GetExpirationDateFromRegistry(int32_t *year, int32_t *month, int32_t *day)
{
    (void)year, (void)month, (void)day;
    return 0;
}

int GetActivationKeyFromRegistry(unsigned char *buffer, int64_t length)
{
    (void)buffer, (void)length;
    return 0;
}
