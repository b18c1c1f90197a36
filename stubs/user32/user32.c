/* Stand-in for the Windows user32 library: only GetAsyncKeyState, which BraleTix declares. It
 * reports, with the high bit, whether a key is down now, read from the X server's keyboard state,
 * for the keys the program asks about (Enter: as Windows' VK_RETURN, the main one or the keypad's). */
#include <X11/Xlib.h>
#include <X11/keysym.h>

#define VK_RETURN 0x0D

int GetAsyncKeyState(int vKey)
{
    static Display *display;
    char keys[32];
    if (vKey != VK_RETURN)
        return 0;
    if (!display && !(display = XOpenDisplay(NULL)))
        return 0;
    XQueryKeymap(display, keys);
    KeyCode code = XKeysymToKeycode(display, XK_Return), keypad = XKeysymToKeycode(display, XK_KP_Enter);
    return keys[code / 8] & (1 << (code % 8)) || keys[keypad / 8] & (1 << (keypad % 8)) ? 0x8000 : 0;
}
