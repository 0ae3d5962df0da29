/* Stand-in for user32's global hotkeys (RegisterHotKey, UnregisterHotKey) on X11, built as
   libuser32.so for Mono. A hotkey is a key grab on the root window, made on a display
   connection of its own; when it is pressed, a thread posts WM_HOTKEY with the hotkey's id to
   the window, which under Mono's X11 driver is the X window that the handle names. */
#include <X11/Xlib.h>
#include <X11/keysym.h>
#include <poll.h>
#include <pthread.h>
#include <stdint.h>

#define MOD_ALT 1
#define MOD_CONTROL 2
#define MOD_SHIFT 4
#define MOD_WIN 8
#define WM_HOTKEY 0x312
#define MAX_HOTKEYS 256
#define MODIFIERS (Mod1Mask | ControlMask | ShiftMask | Mod4Mask)

static const unsigned int locks[] = { 0, LockMask, Mod2Mask, LockMask | Mod2Mask };
static struct { intptr_t hwnd; int id; KeyCode code; unsigned int mask; } hotkeys[MAX_HOTKEYS];
static int count;
static Display *display;
static pthread_mutex_t mutex = PTHREAD_MUTEX_INITIALIZER;
static int (*previous_handler)(Display *, XErrorEvent *);
static int grab_failed;

static KeySym keysym_of(int vk)
{
    if (vk >= 'A' && vk <= 'Z') return XK_a + vk - 'A';
    if (vk >= '0' && vk <= '9') return XK_0 + vk - '0';
    if (vk >= 0x60 && vk <= 0x69) return XK_KP_0 + vk - 0x60;
    if (vk >= 0x70 && vk <= 0x87) return XK_F1 + vk - 0x70;
    return NoSymbol;
}

/* Catches the errors of this connection; those of others go on to the handler they had. */
static int on_error(Display *d, XErrorEvent *e)
{
    if (d != display) return previous_handler(d, e);
    grab_failed = 1;
    return 0;
}

static void grab(KeyCode code, unsigned int mask, int on)
{
    Window root = DefaultRootWindow(display);
    for (int i = 0; i < 4; i++) {
        if (on) XGrabKey(display, code, mask | locks[i], root, False, GrabModeAsync, GrabModeAsync);
        else XUngrabKey(display, code, mask | locks[i], root);
    }
}

static void *deliver(void *unused)
{
    struct pollfd fd = { ConnectionNumber(display), POLLIN, 0 };
    Atom post = XInternAtom(display, "_SWF_PostMessageAtom", False);
    XEvent event;

    for (;;) {
        poll(&fd, 1, 100);
        pthread_mutex_lock(&mutex);
        while (XPending(display)) {
            XNextEvent(display, &event);
            if (event.type != KeyPress) continue;
            for (int i = 0; i < count; i++) {
                if (hotkeys[i].code != event.xkey.keycode || hotkeys[i].mask != (event.xkey.state & MODIFIERS)) continue;
                XEvent message = { 0 };
                message.xclient.type = ClientMessage;
                message.xclient.window = hotkeys[i].hwnd;
                message.xclient.message_type = post;
                message.xclient.format = 32;
                message.xclient.data.l[0] = hotkeys[i].hwnd;
                message.xclient.data.l[1] = WM_HOTKEY;
                message.xclient.data.l[2] = hotkeys[i].id;
                XSendEvent(display, hotkeys[i].hwnd, False, 0, &message);
                XFlush(display);
            }
        }
        pthread_mutex_unlock(&mutex);
    }
    return NULL;
}

int RegisterHotKey(intptr_t hwnd, int id, int modifiers, int vk)
{
    unsigned int mask = (modifiers & MOD_ALT ? Mod1Mask : 0) | (modifiers & MOD_CONTROL ? ControlMask : 0) |
                        (modifiers & MOD_SHIFT ? ShiftMask : 0) | (modifiers & MOD_WIN ? Mod4Mask : 0);
    pthread_t thread;
    int result = 0;

    pthread_mutex_lock(&mutex);
    if (!display && (display = XOpenDisplay(NULL)) && pthread_create(&thread, NULL, deliver, NULL) == 0)
        pthread_detach(thread);
    KeyCode code = display && keysym_of(vk) != NoSymbol ? XKeysymToKeycode(display, keysym_of(vk)) : 0;
    int taken = code == 0 || count == MAX_HOTKEYS;
    /* As on Windows, an id that this window registered already, or a combination that another
       hotkey holds, is refused. */
    for (int i = 0; i < count; i++)
        taken |= (hotkeys[i].hwnd == hwnd && hotkeys[i].id == id) || (hotkeys[i].code == code && hotkeys[i].mask == mask);
    if (!taken) {
        grab_failed = 0;
        previous_handler = XSetErrorHandler(on_error);
        grab(code, mask, 1);
        XSync(display, False);
        XSetErrorHandler(previous_handler);
        if (grab_failed) {
            grab(code, mask, 0);
            XSync(display, False);
        } else {
            hotkeys[count].hwnd = hwnd;
            hotkeys[count].id = id;
            hotkeys[count].code = code;
            hotkeys[count].mask = mask;
            count++;
            result = 1;
        }
    }
    pthread_mutex_unlock(&mutex);
    return result;
}

int UnregisterHotKey(intptr_t hwnd, int id)
{
    int result = 0;

    pthread_mutex_lock(&mutex);
    for (int i = 0; i < count; i++) {
        if (hotkeys[i].hwnd != hwnd || hotkeys[i].id != id) continue;
        grab(hotkeys[i].code, hotkeys[i].mask, 0);
        XSync(display, False);
        hotkeys[i] = hotkeys[--count];
        result = 1;
        break;
    }
    pthread_mutex_unlock(&mutex);
    return result;
}
