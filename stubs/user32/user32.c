/* Stand-in for user32.dll's GetAsyncKeyState, built into libuser32.so, which Mono loads for
 * "user32.dll". It reads the keys held down on the X display named by DISPLAY. */
#include <X11/Xlib.h>
#include <X11/keysym.h>

static Display *display;

static int down(KeySym sym)
{
    char keys[32];
    KeyCode code = XKeysymToKeycode(display, sym);
    if (code == 0)
        return 0;
    XQueryKeymap(display, keys);
    return (keys[code / 8] >> (code % 8)) & 1;
}

/* Maps a Windows virtual-key code to its X keysym; 0 when it has none here. */
static KeySym keysym_of(int vk)
{
    if (vk >= 'A' && vk <= 'Z')
        return XK_a + (vk - 'A');
    if (vk >= '0' && vk <= '9')
        return XK_0 + (vk - '0');
    if (vk >= 0x70 && vk <= 0x87)
        return XK_F1 + (vk - 0x70);
    if (vk >= 0x60 && vk <= 0x69)
        return XK_KP_0 + (vk - 0x60);
    switch (vk) {
    case 0x08: return XK_BackSpace;
    case 0x09: return XK_Tab;
    case 0x0D: return XK_Return;
    case 0x1B: return XK_Escape;
    case 0x20: return XK_space;
    case 0x21: return XK_Prior;
    case 0x22: return XK_Next;
    case 0x23: return XK_End;
    case 0x24: return XK_Home;
    case 0x25: return XK_Left;
    case 0x26: return XK_Up;
    case 0x27: return XK_Right;
    case 0x28: return XK_Down;
    case 0x2D: return XK_Insert;
    case 0x2E: return XK_Delete;
    case 0xA0: return XK_Shift_L;
    case 0xA1: return XK_Shift_R;
    case 0xA2: return XK_Control_L;
    case 0xA3: return XK_Control_R;
    case 0xA4: return XK_Alt_L;
    case 0xA5: return XK_Alt_R;
    }
    return 0;
}

short GetAsyncKeyState(int vKey)
{
    int pressed;
    if (display == NULL && (display = XOpenDisplay(NULL)) == NULL)
        return 0;
    switch (vKey) {
    case 0x10: pressed = down(XK_Shift_L) || down(XK_Shift_R); break;     /* ShiftKey */
    case 0x11: pressed = down(XK_Control_L) || down(XK_Control_R); break; /* ControlKey */
    case 0x12: pressed = down(XK_Alt_L) || down(XK_Alt_R); break;         /* Menu */
    default: {
        KeySym sym = keysym_of(vKey);
        pressed = sym != 0 && down(sym);
    }
    }
    return pressed ? (short)0x8000 : 0;
}
