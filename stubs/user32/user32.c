/* Stand-in for Windows' user32.dll under Mono, which loads this libuser32.so for "user32.dll".
   GetWindowLong and SetWindowLong keep each window's values and hand them back; nothing else. */
#include <stdlib.h>

struct window_long { int hwnd, index, value; struct window_long *next; };
static struct window_long *longs;

static struct window_long *find(int hwnd, int index, int create)
{
    struct window_long *w;
    for (w = longs; w; w = w->next)
        if (w->hwnd == hwnd && w->index == index)
            return w;
    if (!create || !(w = calloc(1, sizeof *w)))
        return NULL;
    w->hwnd = hwnd; w->index = index; w->next = longs;
    return longs = w;
}

int GetWindowLong(int hwnd, int index)
{
    struct window_long *w = find(hwnd, index, 0);
    return w ? w->value : 0;
}

int SetWindowLong(int hwnd, int index, int value)
{
    struct window_long *w = find(hwnd, index, 1);
    int old = w ? w->value : 0;
    if (w) w->value = value;
    return old;
}
