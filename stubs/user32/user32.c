/* Stand-in for Windows' user32.dll, which Mono loads as libuser32.so from the library path.
 * Only GetKeyState, the one member the program calls: it reports the state of the Shift key on the X
 * display the program runs on (DISPLAY), with the high bit set while the key is down. */
#include <X11/Xlib.h>
#include <X11/keysym.h>

#define VK_SHIFT 0x10

static Display *display;

static int key_down(char keys[32], KeySym symbol)
{
    KeyCode code = XKeysymToKeycode(display, symbol);
    return code != 0 && (keys[code / 8] & (1 << (code % 8)));
}

short GetKeyState(int virtual_key)
{
    char keys[32];

    /* The program asks only for Shift. */
    if (virtual_key != VK_SHIFT)
        return 0;
    if (!display && !(display = XOpenDisplay(NULL)))
        return 0;
    XQueryKeymap(display, keys);
    return (key_down(keys, XK_Shift_L) || key_down(keys, XK_Shift_R)) ? (short)0x8000 : 0;
}
