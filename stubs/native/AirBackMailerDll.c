/*
 * Stand-in for the maker's AirBackMailerDll.dll (Windows) under Mono on Linux, built as
 * libAirBackMailerDll.so: RX77mailerRestore, the mail restore that RestoreOrDelete calls for a
 * whole backed-up mail folder. Windows mail programs do not exist here, so the backed-up folder
 * tree is copied into the option's temporary folder (the only folder the caller hands over),
 * under the mailer's code: <szTemporaryFolder>/<OE|BK|OL|WM|FF|TB|WL>/.
 *
 * Strings (CharSet.Auto with LPTStr, also inside the option structure) arrive as UTF-8.
 * The result list file gets one UTF-8 line per folder or file, tab separated, as
 * RestoreOrDelete.ConvertFileListToLog reads it:
 *   D|F <tab> backed-up path <tab> restored path <tab> size in bytes <tab> error code (0 = done)
 */
#include "common.h"
#include <dirent.h>
#include <stdio.h>

/* RestoreOrDelete.typOption, in its field order. */
struct mailer_option {
    const char *temporary_folder, *mediabase_folder, *target_temp_file, *message_caption;
    const char *include_files, *exclude_files, *include_folders, *exclude_folders, *log_folder;
    int32_t include_file_attributes, exclude_file_attributes;
    int32_t include_folder_attributes, exclude_folder_attributes, generation;
    int32_t is_shutdown_backup;
};

/* RestoreOrDelete.CALLBACK_STATUS: called after each file; a non-zero answer stops the restore. */
typedef int32_t (*mailer_status)(int64_t total_size, int64_t total_done, const char *source,
                                 const char *destination, int32_t data);

struct tree_ctx {
    FILE *list;
    mailer_status status;
    int32_t data;
    int error;   /* last failure's errno, 0 while all went well */
    int stopped; /* the status callback asked to stop */
};

static void report(struct tree_ctx *ctx, char kind, const char *src, const char *dst, int64_t size,
                   int err)
{
    if (ctx->list)
        fprintf(ctx->list, "%c\t%s\t%s\t%lld\t%d\n", kind, src, dst, (long long)size, err);
    if (err)
        ctx->error = err;
}

static void copy_tree(struct tree_ctx *ctx, const char *src, const char *dst)
{
    DIR *dir = opendir(src);
    struct dirent *entry;
    int err = dir && (mkdir(dst, 0777) == 0 || errno == EEXIST) ? 0 : errno;
    report(ctx, 'D', src, dst, 0, err);
    while (dir && !err && !ctx->stopped && (entry = readdir(dir)) != NULL) {
        struct stat st;
        size_t n = strlen(src) + strlen(dst) + strlen(entry->d_name) + 2;
        char *from = malloc(n), *to = malloc(n);
        if (strcmp(entry->d_name, ".") && strcmp(entry->d_name, "..") && from && to) {
            sprintf(from, "%s/%s", src, entry->d_name);
            sprintf(to, "%s/%s", dst, entry->d_name);
            if (stat(from, &st) != 0) {
                report(ctx, 'F', from, to, 0, errno);
            } else if (S_ISDIR(st.st_mode)) {
                copy_tree(ctx, from, to);
            } else {
                int failed = copy_file(from, to, NULL, NULL) != 0;
                report(ctx, 'F', from, to, failed ? 0 : (int64_t)st.st_size, failed ? errno : 0);
                if (ctx->status && ctx->status(st.st_size, failed ? 0 : st.st_size, from, to, ctx->data))
                    ctx->stopped = 1;
            }
        }
        free(from);
        free(to);
    }
    if (dir)
        closedir(dir);
}

/*
 * Restores the mail folder back_path (a generation folder of mailer type 1..7) as described at
 * the top, writing the per-item list to list_file. Returns 0 when every item was restored, else
 * the error code of the last failure (ECANCELED when the status callback stopped it). The flags,
 * key and is_update need no handling for the stand-in agent's plain copies.
 */
int32_t RX77mailerRestore(int32_t mailer_type, const char *back_path, int32_t rx77_flags,
                          const unsigned char *key, mailer_status status, int32_t data,
                          int32_t is_update, const struct mailer_option *option,
                          const char *list_file)
{
    static const char *const codes[] = { "OE", "BK", "OL", "WM", "FF", "TB", "WL" };
    struct tree_ctx ctx = { NULL, status, data, 0, 0 };
    char *src = win_path(back_path), *temp = win_path(option ? option->temporary_folder : NULL);
    char *lst = win_path(list_file), *dst = NULL;
    size_t len = src ? strlen(src) : 0;
    (void)rx77_flags, (void)key, (void)is_update;
    while (len > 1 && src[len - 1] == '/')
        src[--len] = '\0';
    if (mailer_type < 1 || mailer_type > 7 || !src || !*src || !temp || !*temp) {
        ctx.error = EINVAL;
    } else if ((dst = malloc(strlen(temp) + 4)) != NULL) {
        sprintf(dst, "%s%s%s", temp, temp[strlen(temp) - 1] == '/' ? "" : "/", codes[mailer_type - 1]);
        ctx.list = lst && *lst ? fopen(lst, "w") : NULL;
        if (make_parents(dst) == 0)
            copy_tree(&ctx, src, dst);
        else
            report(&ctx, 'D', src, dst, 0, errno);
        if (ctx.list)
            fclose(ctx.list);
    }
    if (ctx.stopped)
        ctx.error = ECANCELED;
    free(src);
    free(temp);
    free(lst);
    free(dst);
    errno = ctx.error;
    return ctx.error;
}
