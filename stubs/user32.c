/* Stand-in for user32.dll's PostMessage (a Windows DLL, not to be had here), built as
   libuser32.so. Under Mono on X11 a window handle is an X window id: a WM_CHAR is delivered to that
   window as a typed key. Other messages are not posted. */
#include <X11/Xlib.h>
#include <unistd.h>

#define WM_CHAR 0x102

int PostMessage(Window hwnd, unsigned int msg, int wparam, int lparam)
{
    Display *display;
    XKeyEvent key = {0};
    Window root, child;
    int x, y, i;
    unsigned int modifiers;

    if (msg != WM_CHAR || !(display = XOpenDisplay(NULL)))
        return 0;
    /* A WM_CHAR is a character whatever keys are held, but a typed key held with Control (as
       after a Ctrl+V) arrives as a shortcut: wait up to a second for Control and Alt to be let go. */
    for (i = 0; i < 100; i++) {
        XQueryPointer(display, DefaultRootWindow(display), &root, &child, &x, &y, &x, &y, &modifiers);
        if (!(modifiers & (ControlMask | Mod1Mask)))
            break;
        usleep(10000);
    }
    key.display = display;
    key.window = hwnd;
    key.root = DefaultRootWindow(display);
    key.same_screen = True;
    /* Latin-1 characters are their own keysyms. */
    key.keycode = XKeysymToKeycode(display, (KeySym)wparam);
    key.type = KeyPress;
    XSendEvent(display, hwnd, True, KeyPressMask, (XEvent *)&key);
    key.type = KeyRelease;
    XSendEvent(display, hwnd, True, KeyReleaseMask, (XEvent *)&key);
    /* Mono hands a key to the control that has the focus when it takes the key: give it time to
       take this one before the caller moves the focus again. */
    XSync(display, False);
    usleep(20000);
    XCloseDisplay(display);
    return 1;
}
