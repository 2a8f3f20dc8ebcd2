/* Stand-in for Windows' user32.dll, for running NetWorkIP under Mono on X11.
   Only the two functions that Program.Main calls: FindWindow and ShowWindow.
   Window handles are X window ids; strings arrive as UTF-8. */
#include <string.h>
#include <X11/Xlib.h>
#include <X11/Xatom.h>
#include <X11/Xutil.h>

static Display *display;

static Display *open_display(void)
{
    if (!display)
        display = XOpenDisplay(NULL);
    return display;
}

/* The window's title: _NET_WM_NAME, else WM_NAME. The caller frees it with XFree. */
static char *window_title(Display *d, Window w)
{
    Atom type;
    int format;
    unsigned long count, after;
    unsigned char *name = NULL;
    XTextProperty text;

    if (XGetWindowProperty(d, w, XInternAtom(d, "_NET_WM_NAME", False), 0, 1024, False,
                           XInternAtom(d, "UTF8_STRING", False), &type, &format, &count, &after,
                           &name) == Success && name)
        return (char *)name;
    if (XGetWMName(d, w, &text) && text.value)
        return (char *)text.value;
    return NULL;
}

/* The top-level window (a child of the root window), mapped or not, whose title equals
   lpWindowName; 0 when none. Program.Main passes no class name, so lpClassName is not read. */
unsigned long FindWindow(const char *lpClassName, const char *lpWindowName)
{
    Display *d = open_display();
    Window root, parent, *children = NULL, found = 0;
    unsigned int count, i;

    (void)lpClassName;
    if (!d || !XQueryTree(d, DefaultRootWindow(d), &root, &parent, &children, &count))
        return 0;
    for (i = 0; i < count && !found; i++) {
        char *title = window_title(d, children[i]);
        int match = title && lpWindowName && strcmp(title, lpWindowName) == 0;
        if (title)
            XFree(title);
        if (match)
            found = children[i];
    }
    if (children)
        XFree(children);
    return found;
}

/* Shows the window: maps its client window and raises it, whatever the command. */
int ShowWindow(unsigned long hWnd, int nCmdShow)
{
    Display *d = open_display();

    (void)nCmdShow;
    if (!d)
        return 0;
    XMapSubwindows(d, (Window)hWnd);
    XMapRaised(d, (Window)hWnd);
    XFlush(d);
    return 1;
}
