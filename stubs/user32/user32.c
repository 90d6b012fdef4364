/*
 * Stand-in for Windows' user32.dll, which is not to be had on this system. Mono finds it as
 * libuser32.dll.so (beside the program or on LD_LIBRARY_PATH) for the program's
 * DllImport("user32.dll") declarations. It serves only the calls that the program makes:
 *   - the clipboard viewer chain: SetClipboardViewer, GetClipboardViewer, ChangeClipboardChain
 *     and SendMessageA. WM_DRAWCLIPBOARD goes to the head viewer when it registers and each
 *     time the X CLIPBOARD selection gets a new owner;
 *   - GetAsyncKeyState: the left mouse button, from the X pointer state;
 *   - RegisterHotKey and UnregisterHotKey: a key grab on the X root window; pressing the key
 *     sends WM_HOTKEY to the registering window.
 * A message reaches a Mono window as an X ClientMessage of type _SWF_PostMessageAtom, which
 * Mono's message loop hands to the window's WndProc. SendMessageA therefore posts: it returns
 * before the message is handled. The chain's head is kept per process.
 * Build: gcc -shared -fPIC -o libuser32.dll.so user32.c -lX11 -lXfixes -lpthread
 */
#include <X11/Xlib.h>
#include <X11/keysym.h>
#include <X11/extensions/Xfixes.h>
#include <pthread.h>
#include <poll.h>
#include <stdint.h>

typedef intptr_t HWND;

#define WM_DRAWCLIPBOARD 0x308
#define WM_CHANGECBCHAIN 0x30D
#define WM_HOTKEY 0x312
#define MOD_ALT 1
#define MOD_CONTROL 2
#define MOD_SHIFT 4
#define VK_LBUTTON 1
#define MAX_HOTKEYS 64

struct hotkey {
    HWND hwnd;
    int id;
    KeyCode keycode;
    unsigned int mods;
    unsigned int lparam;
};

static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static Display *dpy;
static Window root;
static Atom post_atom;
static int xfixes_event_base = -1;
static HWND viewer;
static struct hotkey hotkeys[MAX_HOTKEYS];
static int hotkey_count;
static XErrorHandler previous_handler;
static int grab_failed;

/* Errors on this library's own connection (a window gone, a key held by another program) are
 * noted and dropped; those of any other connection go on to the handler that was there. */
static int on_error(Display *d, XErrorEvent *e)
{
    if (d == dpy) {
        if (e->error_code == BadAccess)
            grab_failed = 1;
        return 0;
    }
    return previous_handler ? previous_handler(d, e) : 0;
}

static void post(HWND hwnd, long msg, long wparam, long lparam)
{
    XEvent ev = {0};
    if (!hwnd)
        return;
    ev.xclient.type = ClientMessage;
    ev.xclient.window = (Window)hwnd;
    ev.xclient.message_type = post_atom;
    ev.xclient.format = 32;
    ev.xclient.data.l[0] = hwnd;
    ev.xclient.data.l[1] = msg;
    ev.xclient.data.l[2] = wparam;
    ev.xclient.data.l[3] = lparam;
    XSendEvent(dpy, (Window)hwnd, False, NoEventMask, &ev);
    XFlush(dpy);
}

static void *event_loop(void *unused)
{
    struct pollfd pfd = { ConnectionNumber(dpy), POLLIN, 0 };
    (void)unused;
    for (;;) {
        pthread_mutex_lock(&lock);
        while (XPending(dpy)) {
            XEvent ev;
            XNextEvent(dpy, &ev);
            if (ev.type == xfixes_event_base + XFixesSelectionNotify) {
                post(viewer, WM_DRAWCLIPBOARD, 0, 0);
            } else if (ev.type == KeyPress) {
                unsigned int state = ev.xkey.state & (ShiftMask | ControlMask | Mod1Mask);
                for (int i = 0; i < hotkey_count; i++)
                    if (hotkeys[i].keycode == ev.xkey.keycode && hotkeys[i].mods == state)
                        post(hotkeys[i].hwnd, WM_HOTKEY, hotkeys[i].id, hotkeys[i].lparam);
            }
        }
        pthread_mutex_unlock(&lock);
        /* Other calls may read events into Xlib's queue, so the queue is looked at again
         * after a short wait even when the connection stays quiet. */
        poll(&pfd, 1, 100);
    }
    return NULL;
}

/* Opens this library's own X connection and its event thread on first use; the lock is held. */
static int init(void)
{
    int error_base, major = 5, minor = 0;
    pthread_t thread;
    if (dpy)
        return 1;
    dpy = XOpenDisplay(NULL);
    if (!dpy)
        return 0;
    root = DefaultRootWindow(dpy);
    post_atom = XInternAtom(dpy, "_SWF_PostMessageAtom", False);
    previous_handler = XSetErrorHandler(on_error);
    if (XFixesQueryExtension(dpy, &xfixes_event_base, &error_base) && XFixesQueryVersion(dpy, &major, &minor))
        XFixesSelectSelectionInput(dpy, root, XInternAtom(dpy, "CLIPBOARD", False),
                                   XFixesSetSelectionOwnerNotifyMask);
    pthread_create(&thread, NULL, event_loop, NULL);
    pthread_detach(thread);
    return 1;
}

HWND SetClipboardViewer(HWND hwnd)
{
    HWND previous;
    pthread_mutex_lock(&lock);
    previous = viewer;
    viewer = hwnd;
    if (init())
        post(hwnd, WM_DRAWCLIPBOARD, 0, 0);
    pthread_mutex_unlock(&lock);
    return previous;
}

HWND GetClipboardViewer(void)
{
    HWND head;
    pthread_mutex_lock(&lock);
    head = viewer;
    pthread_mutex_unlock(&lock);
    return head;
}

int ChangeClipboardChain(HWND remove, HWND next)
{
    pthread_mutex_lock(&lock);
    if (viewer == remove)
        viewer = next;
    else if (init())
        post(viewer, WM_CHANGECBCHAIN, remove, next);
    pthread_mutex_unlock(&lock);
    return 0;
}

int SendMessageA(HWND hwnd, int msg, intptr_t wparam, intptr_t lparam)
{
    pthread_mutex_lock(&lock);
    if (init())
        post(hwnd, msg, wparam, lparam);
    pthread_mutex_unlock(&lock);
    return 0;
}

int GetAsyncKeyState(int vk)
{
    Window r, c;
    int rx, ry, wx, wy;
    unsigned int mask = 0;
    int result = 0;
    pthread_mutex_lock(&lock);
    if (vk == VK_LBUTTON && init() && XQueryPointer(dpy, root, &r, &c, &rx, &ry, &wx, &wy, &mask)
        && (mask & Button1Mask))
        result = 0x8000;
    pthread_mutex_unlock(&lock);
    return result;
}

/* The X key for each Windows virtual-key code that the options offer. */
static KeySym keysym_of(unsigned int vk)
{
    if (vk >= 'A' && vk <= 'Z')
        return XK_a + (vk - 'A');
    if (vk >= '0' && vk <= '9')
        return XK_0 + (vk - '0');
    if (vk >= 0x60 && vk <= 0x69)
        return XK_KP_0 + (vk - 0x60);
    if (vk >= 0x70 && vk <= 0x7B)
        return XK_F1 + (vk - 0x70);
    switch (vk) {
    case 0x08: return XK_BackSpace;
    case 0x09: return XK_Tab;
    case 0x0D: return XK_Return;
    case 0x14: return XK_Caps_Lock;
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
    case 0x5D: return XK_Menu;
    case 0x90: return XK_Num_Lock;
    }
    return NoSymbol;
}

/* The key is grabbed also with Caps Lock (Lock) and Num Lock (Mod2) on. */
static const unsigned int lock_masks[] = { 0, LockMask, Mod2Mask, LockMask | Mod2Mask };

static void ungrab(KeyCode keycode, unsigned int mods)
{
    for (int i = 0; i < 4; i++)
        XUngrabKey(dpy, keycode, mods | lock_masks[i], root);
    XSync(dpy, False);
}

int RegisterHotKey(HWND hwnd, int id, unsigned int modifiers, unsigned int vk)
{
    int ok = 0;
    pthread_mutex_lock(&lock);
    if (init() && hotkey_count < MAX_HOTKEYS) {
        KeySym sym = keysym_of(vk);
        KeyCode keycode = sym == NoSymbol ? 0 : XKeysymToKeycode(dpy, sym);
        unsigned int mods = (modifiers & MOD_ALT ? Mod1Mask : 0) | (modifiers & MOD_CONTROL ? ControlMask : 0)
                            | (modifiers & MOD_SHIFT ? ShiftMask : 0);
        int taken = keycode == 0;
        for (int i = 0; i < hotkey_count; i++)
            if (hotkeys[i].keycode == keycode && hotkeys[i].mods == mods)
                taken = 1;
        if (!taken) {
            grab_failed = 0;
            for (int i = 0; i < 4; i++)
                XGrabKey(dpy, keycode, mods | lock_masks[i], root, False, GrabModeAsync, GrabModeAsync);
            XSync(dpy, False);
            if (grab_failed) {
                ungrab(keycode, mods);
            } else {
                struct hotkey key = { hwnd, id, keycode, mods, (vk << 16) | (modifiers & 0xFFFF) };
                hotkeys[hotkey_count++] = key;
                ok = 1;
            }
        }
    }
    pthread_mutex_unlock(&lock);
    return ok;
}

int UnregisterHotKey(HWND hwnd, int id)
{
    int found = 0;
    pthread_mutex_lock(&lock);
    for (int i = 0; i < hotkey_count; i++) {
        if (hotkeys[i].hwnd == hwnd && hotkeys[i].id == id) {
            ungrab(hotkeys[i].keycode, hotkeys[i].mods);
            hotkeys[i] = hotkeys[--hotkey_count];
            found = 1;
            break;
        }
    }
    pthread_mutex_unlock(&lock);
    return found;
}
