/* Stand-in for the user32.dll functions that the program calls through P/Invoke
 * (RegisterHotKey, UnregisterHotKey, GetAsyncKeyState), for Mono on an X display: built into
 * libuser32.so beside autotyper.exe on non-Windows machines.
 * - A hotkey is a passive grab of its key, with its modifiers, on the root window, so it works
 *   globally as on Windows. When it is pressed, WM_HOTKEY (wParam = id) is posted to the
 *   registering window as Mono's X11 driver takes a posted message: a _SWF_PostMessageAtom
 *   client message sent to the window whose id is the control's Handle.
 *   A hotkey whose window is gone is freed, as Windows frees a destroyed window's hotkeys.
 * - GetAsyncKeyState answers from the keyboard's state, which a background thread polls: the
 *   high bit while the key is down, the low bit when it was pressed since the last call.
 * Linked with -z nodelete: Mono unloads libraries at exit while that thread still runs. */
#include <X11/Xlib.h>
#include <X11/keysym.h>
#include <pthread.h>
#include <string.h>
#include <unistd.h>

#define WM_HOTKEY 0x312
#define MAX_HOTKEYS 512

typedef struct { int used; unsigned long hwnd; int id; int vk; int fsModifiers; KeyCode code; unsigned int mods; } hotkey;

static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static Display *dpy;
static Atom post_atom;
static hotkey hotkeys[MAX_HOTKEYS];
static KeyCode vk_codes[256][2];   /* the key codes of each virtual key */
static char keymap[32];            /* the keyboard's state at the last poll */
static unsigned char pressed[256]; /* pressed since the last GetAsyncKeyState */
static int x_error;

/* Caps Lock and Num Lock don't change a hotkey. */
static const unsigned int lock_masks[] = { 0, LockMask, Mod2Mask, LockMask | Mod2Mask };

/* The X key symbols of a Windows virtual-key code: letters and digits are their character
 * codes; F1 to F24; Esc and a few other keys; Shift, Control and Alt, either side or one side. */
static int vk_keysyms(int vk, KeySym ks[2])
{
    ks[1] = NoSymbol;
    if ((vk >= '0' && vk <= '9') || (vk >= 'A' && vk <= 'Z')) ks[0] = vk;
    else if (vk >= 112 && vk <= 135) ks[0] = XK_F1 + (vk - 112);
    else switch (vk) {
        case 8: ks[0] = XK_BackSpace; break;
        case 9: ks[0] = XK_Tab; break;
        case 13: ks[0] = XK_Return; break;
        case 27: ks[0] = XK_Escape; break;
        case 32: ks[0] = XK_space; break;
        case 16: ks[0] = XK_Shift_L; ks[1] = XK_Shift_R; break;
        case 17: ks[0] = XK_Control_L; ks[1] = XK_Control_R; break;
        case 18: ks[0] = XK_Alt_L; ks[1] = XK_Alt_R; break;
        case 160: ks[0] = XK_Shift_L; break;
        case 161: ks[0] = XK_Shift_R; break;
        case 162: ks[0] = XK_Control_L; break;
        case 163: ks[0] = XK_Control_R; break;
        case 164: ks[0] = XK_Alt_L; break;
        case 165: ks[0] = XK_Alt_R; break;
        default: return 0;
    }
    return 1;
}

static int key_down(const char *map, int vk)
{
    for (int i = 0; i < 2; i++) {
        KeyCode c = vk_codes[vk][i];
        if (c && (map[c / 8] & (1 << (c % 8)))) return 1;
    }
    return 0;
}

static int on_error(Display *d, XErrorEvent *e)
{
    (void)d; (void)e;
    x_error = 1;
    return 0;
}

/* X errors between trap() and untrap() are ours: untrap() says whether one came. */
static XErrorHandler trap(void)
{
    x_error = 0;
    return XSetErrorHandler(on_error);
}

static int untrap(XErrorHandler previous)
{
    XSync(dpy, False);
    XSetErrorHandler(previous);
    return x_error;
}

static void ungrab(hotkey *h)
{
    for (int i = 0; i < 4; i++)
        XUngrabKey(dpy, h->code, h->mods | lock_masks[i], DefaultRootWindow(dpy));
    h->used = 0;
}

static int window_gone(unsigned long window)
{
    XWindowAttributes attributes;
    XErrorHandler previous = trap();
    XGetWindowAttributes(dpy, window, &attributes);
    return untrap(previous);
}

static void post_hotkey(XKeyEvent *key)
{
    unsigned int state = key->state & (ShiftMask | ControlMask | Mod1Mask | Mod4Mask);
    for (int i = 0; i < MAX_HOTKEYS; i++) {
        hotkey *h = &hotkeys[i];
        if (!h->used || h->code != key->keycode || h->mods != state) continue;
        XEvent m;
        memset(&m, 0, sizeof m);
        m.xclient.type = ClientMessage;
        m.xclient.window = h->hwnd;
        m.xclient.message_type = post_atom;
        m.xclient.format = 32;
        m.xclient.data.l[0] = h->hwnd;
        m.xclient.data.l[1] = WM_HOTKEY;
        m.xclient.data.l[2] = h->id;
        m.xclient.data.l[3] = (h->vk << 16) | (h->fsModifiers & 0xF);
        XErrorHandler previous = trap();
        XSendEvent(dpy, h->hwnd, False, NoEventMask, &m);
        if (untrap(previous)) ungrab(h);
        return;
    }
}

/* Takes the hotkeys' key presses and polls the keyboard every 2 ms. */
static void *watch(void *unused)
{
    (void)unused;
    for (;;) {
        char now[32];
        pthread_mutex_lock(&lock);
        while (XPending(dpy)) {
            XEvent ev;
            XNextEvent(dpy, &ev);
            if (ev.type != KeyPress) continue;
            /* Only the press is the hotkey's: the grab ends at once, so that the keys'
             * releases reach the focused window as on Windows. */
            XUngrabKeyboard(dpy, ev.xkey.time);
            post_hotkey(&ev.xkey);
        }
        XQueryKeymap(dpy, now);
        for (int vk = 1; vk < 256; vk++)
            if (key_down(now, vk) && !key_down(keymap, vk)) pressed[vk] = 1;
        memcpy(keymap, now, sizeof keymap);
        pthread_mutex_unlock(&lock);
        usleep(2000);
    }
    return NULL;
}

/* Opens the display and starts the watching thread on the first call. */
static int start(void)
{
    static int started;
    pthread_mutex_lock(&lock);
    if (!started) {
        started = 1;
        dpy = XOpenDisplay(NULL);
        if (dpy) {
            pthread_t thread;
            post_atom = XInternAtom(dpy, "_SWF_PostMessageAtom", False);
            for (int vk = 1; vk < 256; vk++) {
                KeySym ks[2];
                if (!vk_keysyms(vk, ks)) continue;
                for (int i = 0; i < 2; i++)
                    if (ks[i] != NoSymbol) vk_codes[vk][i] = XKeysymToKeycode(dpy, ks[i]);
            }
            XQueryKeymap(dpy, keymap);
            pthread_create(&thread, NULL, watch, NULL);
            pthread_detach(thread);
        }
    }
    pthread_mutex_unlock(&lock);
    return dpy != NULL;
}


/* Modifiers: Alt 1, Control 2, Shift 4, Win 8. Returns nonzero on success; it fails where
 * the key can't be had or the same keys are a hotkey already, here or in another program. */
int RegisterHotKey(unsigned long hwnd, int id, int fsModifiers, int vk)
{
    KeySym ks[2];
    if (!start() || vk < 1 || vk > 255 || !vk_keysyms(vk, ks)) return 0;
    hotkey h = { 1, hwnd, id, vk, fsModifiers, vk_codes[vk][0], 0 };
    if (!h.code) return 0;
    if (fsModifiers & 1) h.mods |= Mod1Mask;
    if (fsModifiers & 2) h.mods |= ControlMask;
    if (fsModifiers & 4) h.mods |= ShiftMask;
    if (fsModifiers & 8) h.mods |= Mod4Mask;

    pthread_mutex_lock(&lock);
    int slot = -1;
    for (int i = 0; i < MAX_HOTKEYS; i++) {
        hotkey *other = &hotkeys[i];
        if (other->used && other->code == h.code && other->mods == h.mods) {
            if (!window_gone(other->hwnd)) { slot = -1; break; }
            ungrab(other);
        }
        if (!other->used && slot < 0) slot = i;
    }
    if (slot >= 0) {
        XErrorHandler previous = trap();
        for (int i = 0; i < 4; i++)
            XGrabKey(dpy, h.code, h.mods | lock_masks[i], DefaultRootWindow(dpy), False, GrabModeAsync, GrabModeAsync);
        if (untrap(previous)) {
            ungrab(&h);
            slot = -1;
        } else {
            hotkeys[slot] = h;
        }
    }
    pthread_mutex_unlock(&lock);
    return slot >= 0;
}

int UnregisterHotKey(unsigned long hwnd, int id)
{
    int found = 0;
    if (!start()) return 0;
    pthread_mutex_lock(&lock);
    for (int i = 0; i < MAX_HOTKEYS; i++) {
        hotkey *h = &hotkeys[i];
        if (!h->used || h->hwnd != hwnd || h->id != id) continue;
        ungrab(h);
        found = 1;
    }
    XFlush(dpy);
    pthread_mutex_unlock(&lock);
    return found;
}

/* The 16-bit answer, sign-extended: down and newly pressed is -32767. */
int GetAsyncKeyState(int vk)
{
    if (vk < 1 || vk > 255 || !start()) return 0;
    pthread_mutex_lock(&lock);
    int state = (key_down(keymap, vk) ? 0x8000 : 0) | pressed[vk];
    pressed[vk] = 0;
    pthread_mutex_unlock(&lock);
    return (short)state;
}
