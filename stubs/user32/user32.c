/*
 * Stand-in for the clipboard-viewer calls of Windows' user32, for Mono on X11.
 * SetClipboardViewer watches the X CLIPBOARD selection (XFixes owner-change events) and, on each
 * change, posts WM_DRAWCLIPBOARD to the viewer window the way Mono's X11 driver takes a posted
 * message: a ClientMessage of atom _SWF_PostMessageAtom with data {hwnd, msg, wParam, lParam}.
 * A program that sets the clipboard takes the selection once per format, so changes that come
 * together are delivered once, after they settle. There is never a next viewer in the chain.
 */
#include <X11/Xlib.h>
#include <X11/extensions/Xfixes.h>
#include <poll.h>
#include <pthread.h>
#include <stdint.h>

#define WM_DRAWCLIPBOARD 0x308
#define SETTLE_MS 150

static volatile intptr_t viewer;
static pthread_t watcher;
static int watching;

static void post_message(Display *dpy, Window window, long msg)
{
    XEvent ev = {0};
    ev.xclient.type = ClientMessage;
    ev.xclient.window = window;
    ev.xclient.message_type = XInternAtom(dpy, "_SWF_PostMessageAtom", False);
    ev.xclient.format = 32;
    ev.xclient.data.l[0] = (long)window;
    ev.xclient.data.l[1] = msg;
    XSendEvent(dpy, window, False, NoEventMask, &ev);
    XFlush(dpy);
}

static void *watch_clipboard(void *unused)
{
    Display *dpy = XOpenDisplay(NULL);
    int event_base, error_base;
    XEvent ev;
    struct pollfd pfd;

    (void)unused;
    XFixesQueryExtension(dpy, &event_base, &error_base);
    XFixesSelectSelectionInput(dpy, DefaultRootWindow(dpy), XInternAtom(dpy, "CLIPBOARD", False),
                               XFixesSetSelectionOwnerNotifyMask);
    pfd.fd = ConnectionNumber(dpy);
    pfd.events = POLLIN;
    for (;;) {
        XNextEvent(dpy, &ev);
        do {
            while (XPending(dpy))
                XNextEvent(dpy, &ev);
        } while (poll(&pfd, 1, SETTLE_MS) > 0);
        if (viewer)
            post_message(dpy, (Window)viewer, WM_DRAWCLIPBOARD);
    }
    return NULL;
}

intptr_t SetClipboardViewer(intptr_t hWndNewViewer)
{
    viewer = hWndNewViewer;
    if (!watching)
        watching = pthread_create(&watcher, NULL, watch_clipboard, NULL) == 0;
    return 0;
}

intptr_t ChangeClipboardChain(intptr_t hWndRemove, intptr_t hWndNewNext)
{
    (void)hWndNewNext;
    if (viewer == hWndRemove)
        viewer = 0;
    return 0;
}

int SendMessage(intptr_t hWnd, int Msg, intptr_t wParam, intptr_t lParam)
{
    (void)hWnd; (void)Msg; (void)wParam; (void)lParam;
    return 0;
}
