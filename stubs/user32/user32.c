/*
 * Stand-in for the Windows library user32.dll, for running lorveTo under Mono on Linux.
 * Mono resolves `Declare ... Lib "user32"` to libuser32.so in the program's folder.
 * Only SendMessage is provided; Main.SetSpacing sends it LVM_SETICONSPACING. The list views
 * on this platform take no icon-spacing message, so the call does nothing and returns 0.
 * Build (from src/): gcc -shared -fPIC -Wl,-soname,libuser32.so -o libuser32.so ../stubs/user32/user32.c
 */
#include <stdint.h>

intptr_t SendMessage(void *hWnd, uint32_t msg, intptr_t wParam, intptr_t lParam);

intptr_t SendMessage(void *hWnd, uint32_t msg, intptr_t wParam, intptr_t lParam)
{
    (void)hWnd;
    (void)msg;
    (void)wParam;
    (void)lParam;
    return 0;
}
