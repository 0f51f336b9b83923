/*
 * Stand-in for shell32.dll (Windows) under Mono on Linux, built as libshell32.so: SHGetFileInfoW
 * as frmHome calls it for the restore list. There is no shell icon store here, so it gives no
 * icon (and then reports failure, so the caller shows its error icon) but fills the display name.
 */
#include <stdint.h>
#include <string.h>

/* SHFILEINFOW, as CommonVB.CommonFunc.SHFILEINFO (CharSet.Unicode) marshals it. */
typedef struct {
    void *icon;
    int32_t icon_index;
    uint32_t attributes;
    uint16_t display_name[260];
    uint16_t type_name[80];
} shell_file_info;

enum { SHGFI_ICON = 0x100, SHGFI_DISPLAYNAME = 0x200 };

/* Clears the icon fields and, when asked, puts the file's base name in display_name. Returns 0
 * when an icon was asked for (there is none to give), else 1. */
uintptr_t SHGetFileInfoW(const uint16_t *path, uint32_t attributes, shell_file_info *info,
                         uint32_t size, uint32_t flags)
{
    const uint16_t *name = path;
    size_t n = 0;
    (void)attributes;
    if (!info || size < sizeof *info)
        return 0;
    info->icon = 0;
    info->icon_index = 0;
    info->attributes = 0;
    for (const uint16_t *c = path; c && *c; c++)
        if (*c == '\\' || *c == '/')
            name = c + 1;
    if (flags & SHGFI_DISPLAYNAME) {
        while (name && name[n] && n < 259)
            n++;
        memcpy(info->display_name, name, n * sizeof *name);
        info->display_name[n] = 0;
    }
    return flags & SHGFI_ICON ? 0 : 1;
}
