/* Stand-in for the three calls the dictionary makes to Windows' user32.dll, which is not to be
 * had here. There is no window system to talk to: the cursor is always at (0,0), every point has
 * a window, and each posted message is written as one line on standard error. Mono finds this
 * library as libuser32.dll.so beside the exe. */
#include <stdint.h>
#include <stdio.h>

typedef struct { int32_t x, y; } POINT;

int GetCursorPos(POINT *point)
{
    point->x = 0;
    point->y = 0;
    return 1;
}

intptr_t WindowFromPoint(POINT point)
{
    return 1;
}

int PostMessage(intptr_t window, uint32_t message, uintptr_t wParam, intptr_t lParam)
{
    fprintf(stderr, "PostMessage %ld 0x%X U+%04lX\n", (long)window, message, (unsigned long)wParam);
    return 1;
}
