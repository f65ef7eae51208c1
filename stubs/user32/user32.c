/*
 * Stand-in for the one call that CnfUTW3 makes to Windows' user32 library:
 * FindWindowA, answered from the X display's windows (Xlib). Built into
 * libuser32.so beside CnfUTW3.exe, where Mono looks for "user32".
 */
#include <string.h>
#include <X11/Xlib.h>
#include <X11/Xutil.h>

static int IgnoreError(Display *display, XErrorEvent *event)
{
    return 0;
}

static int ClassMatches(Display *display, Window window, const char *className)
{
    XClassHint hint;
    int found;

    if (className == NULL)
        return 1;
    if (!XGetClassHint(display, window, &hint))
        return 0;
    found = hint.res_class != NULL && strcmp(hint.res_class, className) == 0;
    XFree(hint.res_name);
    XFree(hint.res_class);
    return found;
}

static Window FindIn(Display *display, Window parent, const char *className, const char *windowName)
{
    Window root, up, *children = NULL, found = 0;
    unsigned int count, i;
    char *name;

    if (!XQueryTree(display, parent, &root, &up, &children, &count))
        return 0;
    for (i = 0; i < count && found == 0; i++) {
        if (XFetchName(display, children[i], &name)) {
            if (strcmp(name, windowName) == 0 && ClassMatches(display, children[i], className))
                found = children[i];
            XFree(name);
        }
        if (found == 0)
            found = FindIn(display, children[i], className, windowName);
    }
    if (children != NULL)
        XFree(children);
    return found;
}

int FindWindowA(const char *className, const char *windowName)
{
    Display *display;
    int (*previous)(Display *, XErrorEvent *);
    Window found;

    display = XOpenDisplay(NULL);
    if (display == NULL)
        return 0;
    /* A window may go while it is looked at: its errors are passed over. */
    previous = XSetErrorHandler(IgnoreError);
    found = FindIn(display, DefaultRootWindow(display), className, windowName);
    XSync(display, False);
    XSetErrorHandler(previous);
    XCloseDisplay(display);
    return (int)found;
}
