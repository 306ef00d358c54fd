/* Stand-in for the terminal's coredll.dll (loaded as libcoredll.so): the Windows calls that
 * CBaseCommon.vb and Common.vb declare, on this machine's X display. GetSystemMetrics is asked
 * only for the caption height; these forms have no caption and X gives none, so it answers 0.
 * There is no taskbar or input method here: FindWindow finds no window and ImmSetOpenStatus
 * answers success. */
#include <stddef.h>
#include <X11/Xlib.h>

int GetSystemMetrics(int index)
{
    (void)index;
    return 0;
}

/* The window that has the input focus on the X display, or the root window where none has. */
void *GetForegroundWindow(void)
{
    static Display *display;
    Window focus = None;
    int revert;
    if (!display)
        display = XOpenDisplay(NULL);
    if (!display)
        return NULL;
    XGetInputFocus(display, &focus, &revert);
    if (focus == None || focus == PointerRoot)
        focus = DefaultRootWindow(display);
    return (void *)focus;
}

int ImmSetOpenStatus(void *himc, int open)
{
    (void)himc;
    (void)open;
    return 1;
}

void *FindWindow(const char *class_name, const char *window_name)
{
    (void)class_name;
    (void)window_name;
    return NULL;
}

/* Answers whether the window was visible before: with no window, it was not. */
int ShowWindow(void *hwnd, int cmd_show)
{
    (void)hwnd;
    (void)cmd_show;
    return 0;
}
