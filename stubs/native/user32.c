/*
 * Stand-in for user32.dll (Windows) under Mono on Linux, built as libuser32.so (the Makefile also
 * links libUSER32.DLL.so to it: Mono looks up "USER32.DLL" under that name, not as libuser32.so).
 * There are no Win32 windows here (Mono's Windows Forms draws its own), so these answer as for a
 * window or icon that needs nothing done.
 */
#include <stdint.h>

/* frmStartup brings the running instance's window to the front (SW_RESTORE); answers "was
 * hidden" (0), the value Windows gives for a window it had to show. */
int32_t ShowWindow(void *window, int32_t command)
{
    (void)window, (void)command;
    return 0;
}

/* frmHome sends BCM_SETSHIELD to its buttons; no Win32 button gets the message: result 0. */
intptr_t SendMessage(void *window, uint32_t message, intptr_t wparam, intptr_t lparam)
{
    (void)window, (void)message, (void)wparam, (void)lparam;
    return 0;
}

/* SHGetFileInfoW here never hands out icons, so a non-zero handle has nothing to free. */
int32_t DestroyIcon(void *icon)
{
    return icon != 0;
}
