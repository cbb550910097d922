/* Stand-in for user32.dll's RegisterHotKey and UnregisterHotKey (Windows' global hotkey service), on X11.
   Each registration grabs its key combination on the root window; a thread waits for the presses and
   posts WM_HOTKEY to the registering window the way Mono's Windows Forms takes a posted message. */
#include <X11/Xlib.h>
#include <X11/keysym.h>
#include <errno.h>
#include <pthread.h>

#define WM_HOTKEY 0x312
#define ERROR_HOTKEY_ALREADY_REGISTERED 1409
#define ERROR_HOTKEY_NOT_REGISTERED 1419

typedef struct { long hwnd; int id, mods, vk; KeyCode code; unsigned int mask; } Registration;

static Registration registrations[256];
static int count;
static Display *display;
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;

/* The keys that the hotkey manager offers, Windows' virtual-key code to X's keysym. */
static KeySym keysym(int vk) {
    static const int pairs[][2] = {
        {0x09, XK_Tab}, {0x13, XK_Pause}, {0x20, XK_space}, {0x23, XK_End}, {0x25, XK_Left}, {0x26, XK_Up},
        {0x27, XK_Right}, {0x28, XK_Down}, {0x2C, XK_Print}, {0x2D, XK_Insert}, {0x2E, XK_Delete},
        {0x90, XK_Num_Lock}, {0xBA, XK_semicolon}, {0xBB, XK_equal}, {0xBC, XK_comma}, {0xBD, XK_minus},
        {0xBE, XK_period}, {0xBF, XK_slash}, {0xC0, XK_grave}, {0xDB, XK_bracketleft}, {0xDC, XK_backslash},
        {0xDD, XK_bracketright}, {0xDE, XK_apostrophe}, {0xE2, XK_less}, {0xFE, XK_Clear}};
    if (vk >= 'A' && vk <= 'Z') return XK_a + vk - 'A';
    if (vk >= '0' && vk <= '9') return XK_0 + vk - '0';
    if (vk >= 0x60 && vk <= 0x69) return XK_KP_0 + vk - 0x60;
    if (vk >= 0x70 && vk <= 0x87) return XK_F1 + vk - 0x70;
    for (unsigned i = 0; i < sizeof pairs / sizeof pairs[0]; i++)
        if (pairs[i][0] == vk) return pairs[i][1];
    return NoSymbol;
}

static void *wait_for_presses(void *unused) {
    Atom post = XInternAtom(display, "_SWF_PostMessageAtom", False);
    for (;;) {
        XEvent event;
        XNextEvent(display, &event);
        if (event.type != KeyPress) continue;
        pthread_mutex_lock(&lock);
        for (int i = 0; i < count; i++) {
            Registration *r = &registrations[i];
            if (r->code != event.xkey.keycode || r->mask != (event.xkey.state & (ShiftMask | ControlMask | Mod1Mask)))
                continue;
            XClientMessageEvent message = {.type = ClientMessage, .window = r->hwnd, .message_type = post, .format = 32};
            message.data.l[0] = r->hwnd;
            message.data.l[1] = WM_HOTKEY;
            message.data.l[2] = r->id;
            message.data.l[3] = r->mods | r->vk << 16;
            XSendEvent(display, r->hwnd, False, 0, (XEvent *)&message);
            XFlush(display);
        }
        pthread_mutex_unlock(&lock);
    }
    return unused;
}

int RegisterHotKey(long hwnd, int id, unsigned int fsModifiers, unsigned int vk) {
    pthread_mutex_lock(&lock);
    if (!display) {
        pthread_t thread;
        XInitThreads();
        display = XOpenDisplay(NULL);
        pthread_create(&thread, NULL, wait_for_presses, NULL);
    }
    Registration r = {hwnd, id, fsModifiers, vk, XKeysymToKeycode(display, keysym(vk)),
                      (fsModifiers & 1 ? Mod1Mask : 0) | (fsModifiers & 2 ? ControlMask : 0) | (fsModifiers & 4 ? ShiftMask : 0)};
    for (int i = 0; i < count; i++)
        if (registrations[i].mods == r.mods && registrations[i].vk == r.vk) {
            pthread_mutex_unlock(&lock);
            errno = ERROR_HOTKEY_ALREADY_REGISTERED;
            return 0;
        }
    registrations[count++] = r;
    if (r.code) /* a key without a keysym here is kept but not grabbed: keycode 0 would grab every key */
        XGrabKey(display, r.code, r.mask, DefaultRootWindow(display), False, GrabModeAsync, GrabModeAsync);
    XFlush(display);
    pthread_mutex_unlock(&lock);
    return 1;
}

int UnregisterHotKey(long hwnd, int id) {
    int found = 0;
    pthread_mutex_lock(&lock);
    for (int i = 0; i < count; i++)
        if (registrations[i].hwnd == hwnd && registrations[i].id == id) {
            if (registrations[i].code) XUngrabKey(display, registrations[i].code, registrations[i].mask, DefaultRootWindow(display));
            registrations[i--] = registrations[--count];
            found = 1;
        }
    if (display) XFlush(display);
    pthread_mutex_unlock(&lock);
    if (!found) errno = ERROR_HOTKEY_NOT_REGISTERED;
    return found;
}
