/*
 * libUser32.so: a stand-in for Windows' User32.dll, for WndMgr under Mono on an X server.
 * It does the work of each User32 call that WndMgr makes on the X server's real windows, over
 * Xlib: an HWND is an X window id. X has no notion of some Win32 states (enabled, extended
 * style, saved geometry): those are kept as properties on the window. No window manager runs,
 * so this file does what one would (maximize, minimize, on top). ../shared/standin.md says
 * what each call must do.
 */
#include <X11/Xlib.h>
#include <X11/Xatom.h>
#include <X11/Xutil.h>
#include <X11/keysym.h>
#include <X11/extensions/XRes.h>
#include <pthread.h>
#include <poll.h>
#include <stdio.h>
#include <string.h>
#include <stdlib.h>
#include <unistd.h>

typedef int BOOL;
typedef unsigned long HWND;
typedef struct { int left, top, right, bottom; } RECT;
typedef struct { int x, y; } POINT;
typedef BOOL (*ENUMPROC)(HWND, void *);

static Display *dpy;                   /* this library's connection */
static Display *hkdpy;                 /* the hot-key thread's connection */
static XErrorHandler prev_handler;
static volatile int failed, hkfailed;  /* an X error came on our connection / the thread's */

static int on_error(Display *d, XErrorEvent *e)
{
    if (d == dpy || d == hkdpy) {
        if (d == dpy) failed = 1;
        else hkfailed = 1;
        return 0;
    }
    return prev_handler ? prev_handler(d, e) : 0;
}

static Display *D(void)
{
    if (!dpy) {
        dpy = XOpenDisplay(NULL);
        prev_handler = XSetErrorHandler(on_error);
    }
    failed = 0;
    return dpy;
}

/* Ends a call that changes something: flushed, so other clients see it at once. */
static BOOL done(void)
{
    XSync(dpy, False);
    return !failed;
}

static Atom A(const char *name) { return XInternAtom(D(), name, False); }

static BOOL get_card(HWND h, const char *prop, long *v)
{
    Atom type; int fmt; unsigned long n, after; unsigned char *data = NULL;
    BOOL ok = XGetWindowProperty(dpy, h, A(prop), 0, 1, False, AnyPropertyType, &type, &fmt,
                                 &n, &after, &data) == Success && data && n == 1 && fmt == 32;
    if (ok) *v = *(long *)data;
    if (data) XFree(data);
    return ok;
}

static void set_card(HWND h, const char *prop, long v)
{
    XChangeProperty(dpy, h, A(prop), XA_CARDINAL, 32, PropModeReplace, (unsigned char *)&v, 1);
}

static BOOL attrs(HWND h, XWindowAttributes *wa)
{
    D();
    return h && XGetWindowAttributes(dpy, h, wa) && !failed;
}

static HWND parent_of(HWND h)
{
    Window root, parent = 0, *kids = NULL; unsigned int n;
    if (!XQueryTree(D(), h, &root, &parent, &kids, &n) || failed) return 0;
    if (kids) XFree(kids);
    return parent;
}

/* _NET_WM_STATE: whether it holds an atom, and adding or removing one. */
static BOOL has_state(HWND h, const char *name)
{
    Atom type, want = A(name), *s = NULL; int fmt; unsigned long n = 0, after, i; BOOL r = 0;
    if (XGetWindowProperty(dpy, h, A("_NET_WM_STATE"), 0, 64, False, XA_ATOM, &type, &fmt, &n,
                           &after, (unsigned char **)&s) == Success && s)
        for (i = 0; i < n; i++) r |= s[i] == want;
    if (s) XFree(s);
    return r;
}

static void change_state(HWND h, const char *name, BOOL add)
{
    Atom type, drop = A(name), *s = NULL, keep[64]; int fmt, k = 0; unsigned long n = 0, after, i;
    if (XGetWindowProperty(dpy, h, A("_NET_WM_STATE"), 0, 63, False, XA_ATOM, &type, &fmt, &n,
                           &after, (unsigned char **)&s) == Success && s)
        for (i = 0; i < n; i++) if (s[i] != drop) keep[k++] = s[i];
    if (s) XFree(s);
    if (add) keep[k++] = drop;
    XChangeProperty(dpy, h, A("_NET_WM_STATE"), XA_ATOM, 32, PropModeReplace, (unsigned char *)keep, k);
}

/* WM_STATE: 0 withdrawn, 1 normal, 3 iconic. */
static long wm_state(HWND h)
{
    Atom type; int fmt; unsigned long n, after; unsigned char *data = NULL; long s = 0;
    if (XGetWindowProperty(dpy, h, A("WM_STATE"), 0, 2, False, AnyPropertyType, &type, &fmt, &n,
                           &after, &data) == Success && data && n >= 1) s = *(long *)data;
    if (data) XFree(data);
    return s;
}

static void set_wm_state(HWND h, long s)
{
    long v[2] = { s, None };
    XChangeProperty(dpy, h, A("WM_STATE"), A("WM_STATE"), 32, PropModeReplace, (unsigned char *)v, 2);
}

/* Copies at most len-1 bytes of a UTF-8 string and a NUL, never half a character. */
static int copy_out(char *buf, int len, const char *s)
{
    int n = (int)strlen(s);
    if (!buf || len <= 0) return 0;
    if (n > len - 1) {
        n = len - 1;
        while (n > 0 && ((unsigned char)s[n] & 0xC0) == 0x80) n--;
    }
    memcpy(buf, s, n);
    buf[n] = 0;
    return n;
}

/* The title: _NET_WM_NAME, else WM_NAME, as UTF-8; the caller frees it. */
static char *title(HWND h)
{
    Atom type; int fmt, count = 0; unsigned long n, after; unsigned char *data = NULL;
    XTextProperty tp; char **list = NULL, *r = NULL;
    D();
    if (XGetWindowProperty(dpy, h, A("_NET_WM_NAME"), 0, 65536, False, A("UTF8_STRING"), &type,
                           &fmt, &n, &after, &data) == Success && data && n > 0) {
        r = strdup((char *)data);
    } else if (!failed && XGetWMName(dpy, h, &tp) && tp.value) {
        if (Xutf8TextPropertyToTextList(dpy, &tp, &list, &count) >= Success && count > 0)
            r = strdup(list[0]);
        if (list) XFreeStringList(list);
        XFree(tp.value);
    }
    if (data) XFree(data);
    return r ? r : strdup("");
}

HWND GetDesktopWindow(void) { return DefaultRootWindow(D()); }

BOOL IsWindow(HWND h)
{
    XWindowAttributes wa;
    return attrs(h, &wa);
}

/* Returns 0 once cb has said stop; a window gone meanwhile has no children to list. */
static BOOL enum_kids(HWND h, ENUMPROC cb, void *p, BOOL deep)
{
    Window root, parent, *kids = NULL; unsigned int n, i; BOOL go = 1;
    if (!XQueryTree(D(), h, &root, &parent, &kids, &n) || failed) return 1;
    for (i = 0; i < n && go; i++) {
        go = cb(kids[i], p);
        if (go && deep) go = enum_kids(kids[i], cb, p, 1);
    }
    if (kids) XFree(kids);
    return go;
}

BOOL EnumChildWindows(HWND h, ENUMPROC cb, void *p)
{
    return enum_kids(h ? h : GetDesktopWindow(), cb, p, h != 0);
}

int GetWindowTextLength(HWND h)
{
    char *t = title(h); int n = (int)strlen(t);
    free(t);
    return n;
}

int GetWindowText(HWND h, char *buf, int len)
{
    char *t = title(h); int n = copy_out(buf, len, t);
    free(t);
    return n;
}

BOOL SetWindowText(HWND h, const char *text)
{
    int n = (int)strlen(text);
    D();
    XChangeProperty(dpy, h, XA_WM_NAME, A("UTF8_STRING"), 8, PropModeReplace, (unsigned char *)text, n);
    XChangeProperty(dpy, h, A("_NET_WM_NAME"), A("UTF8_STRING"), 8, PropModeReplace, (unsigned char *)text, n);
    return done();
}

unsigned int RealGetWindowClass(HWND h, char *buf, unsigned int len)
{
    XClassHint ch = { NULL, NULL }; XWindowAttributes wa; unsigned int n = 0;
    if (!attrs(h, &wa)) return 0;
    if (XGetClassHint(dpy, h, &ch) && ch.res_class)
        n = copy_out(buf, len, ch.res_class);
    else
        n = copy_out(buf, len, wa.class == InputOnly ? "InputOnly" : "InputOutput");
    if (ch.res_name) XFree(ch.res_name);
    if (ch.res_class) XFree(ch.res_class);
    return n;
}

static HWND top_level(HWND h)
{
    HWND root = GetDesktopWindow(), p;
    if (h == root) return h;
    while ((p = parent_of(h)) && p != root) h = p;
    return p ? h : 0;
}

unsigned int GetWindowThreadProcessId(HWND h, unsigned int *pid)
{
    XResClientIdSpec spec = { h, XRES_CLIENT_ID_PID_MASK };
    XResClientIdValue *ids = NULL; long n = 0, v = 0, i; int ev, er;
    D();
    if (XResQueryExtension(dpy, &ev, &er) &&
        XResQueryClientIds(dpy, 1, &spec, &n, &ids) == Success) {
        for (i = 0; i < n && v <= 0; i++) v = XResGetClientPid(&ids[i]);
        XResClientIdsDestroy(n, ids);
    }
    if (v <= 0 && !get_card(h, "_NET_WM_PID", &v) && !get_card(top_level(h), "_NET_WM_PID", &v)) v = 0;
    if (v < 0 || failed) v = 0;
    if (pid) *pid = (unsigned int)v;
    return (unsigned int)v;
}

unsigned int GetWindowModuleFileName(HWND h, char *buf, unsigned int len)
{
    char path[64], exe[4096]; unsigned int pid = 0; ssize_t n;
    if (!GetWindowThreadProcessId(h, &pid)) return 0;
    snprintf(path, sizeof path, "/proc/%u/exe", pid);
    if ((n = readlink(path, exe, sizeof exe - 1)) <= 0) return 0;
    exe[n] = 0;
    return copy_out(buf, len, exe);
}

BOOL IsIconic(HWND h)
{
    XWindowAttributes wa;
    return attrs(h, &wa) && wm_state(h) == IconicState && wa.map_state == IsUnmapped;
}

/* The window, border included, fills its parent (the root for a top-level window). */
static BOOL fills_parent(HWND h, XWindowAttributes *wa)
{
    XWindowAttributes pa; int b = 2 * wa->border_width;
    return attrs(parent_of(h), &pa) && wa->x == 0 && wa->y == 0 && wa->width + b == pa.width && wa->height + b == pa.height;
}

BOOL IsZoomed(HWND h)
{
    XWindowAttributes wa;
    return attrs(h, &wa) && has_state(h, "_NET_WM_STATE_MAXIMIZED_VERT") &&
           has_state(h, "_NET_WM_STATE_MAXIMIZED_HORZ") && fills_parent(h, &wa);
}

BOOL IsWindowVisible(HWND h)
{
    XWindowAttributes wa;
    return attrs(h, &wa) && (wa.map_state == IsViewable || IsIconic(h));
}

BOOL ShowWindow(HWND h, int cmd)
{
    XWindowAttributes wa, pa; long g[4]; unsigned long n, after; int fmt; Atom type;
    unsigned char *data = NULL; BOOL was = IsWindowVisible(h), zoomed = IsZoomed(h);
    if (!attrs(h, &wa)) return 0;
    switch (cmd) {
    case 0:                                         /* SW_HIDE */
        XUnmapWindow(dpy, h);
        set_wm_state(h, WithdrawnState);
        break;
    case 5:                                         /* SW_SHOW */
        set_wm_state(h, NormalState);
        XMapWindow(dpy, h);
        break;
    case 3:                                         /* SW_MAXIMIZE: keep the geometry for restore */
        if (!zoomed) {
            g[0] = wa.x; g[1] = wa.y; g[2] = wa.width; g[3] = wa.height;
            XChangeProperty(dpy, h, A("_WIN32_RESTORE_RECT"), XA_CARDINAL, 32, PropModeReplace, (unsigned char *)g, 4);
        }
        if (attrs(parent_of(h), &pa))
            XMoveResizeWindow(dpy, h, 0, 0, pa.width - 2 * wa.border_width, pa.height - 2 * wa.border_width);
        change_state(h, "_NET_WM_STATE_MAXIMIZED_VERT", 1);
        change_state(h, "_NET_WM_STATE_MAXIMIZED_HORZ", 1);
        set_wm_state(h, NormalState);
        XMapRaised(dpy, h);
        break;
    case 7:                                         /* SW_SHOWMINNOACTIVE */
        set_wm_state(h, IconicState);
        XUnmapWindow(dpy, h);
        break;
    case 9:                                         /* SW_RESTORE */
    case 10:                                        /* restore */
        if (IsIconic(h)) {
            set_wm_state(h, NormalState);
            XMapWindow(dpy, h);
        } else if (zoomed) {
            if (XGetWindowProperty(dpy, h, A("_WIN32_RESTORE_RECT"), 0, 4, True, XA_CARDINAL, &type, &fmt,
                                   &n, &after, &data) == Success && data && n == 4) {
                long *r = (long *)data;
                XMoveResizeWindow(dpy, h, r[0], r[1], r[2], r[3]);
            }
            if (data) XFree(data);
            change_state(h, "_NET_WM_STATE_MAXIMIZED_VERT", 0);
            change_state(h, "_NET_WM_STATE_MAXIMIZED_HORZ", 0);
        }
        break;
    }
    done();
    return was;
}

BOOL IsWindowEnabled(HWND h)
{
    long v = 0;
    return IsWindow(h) && !(get_card(h, "_WIN32_DISABLED", &v) && v);
}

BOOL EnableWindow(HWND h, BOOL enable)
{
    BOOL was_disabled = !IsWindowEnabled(h);
    set_card(h, "_WIN32_DISABLED", !enable);
    done();
    return was_disabled;
}

BOOL GetWindowRect(HWND h, RECT *r)
{
    XWindowAttributes wa; Window child; int x, y;
    if (!attrs(h, &wa) || !XTranslateCoordinates(dpy, h, wa.root, 0, 0, &x, &y, &child) || failed) return 0;
    r->left = x - wa.border_width;
    r->top = y - wa.border_width;
    r->right = r->left + wa.width + 2 * wa.border_width;
    r->bottom = r->top + wa.height + 2 * wa.border_width;
    return 1;
}

BOOL GetClientRect(HWND h, RECT *r)
{
    XWindowAttributes wa;
    if (!attrs(h, &wa)) return 0;
    r->left = r->top = 0;
    r->right = wa.width;
    r->bottom = wa.height;
    return 1;
}

/* Sizes come outer, as GetWindowRect gives them; X's size lies inside the border. */
BOOL MoveWindow(HWND h, int x, int y, int w, int hgt, BOOL repaint)
{
    XWindowAttributes wa;
    (void)repaint;
    if (!attrs(h, &wa)) return 0;
    XMoveResizeWindow(dpy, h, x, y, w - 2 * wa.border_width, hgt - 2 * wa.border_width);
    return done();
}

static BOOL translate(HWND from, HWND to, POINT *p)
{
    Window child; int x, y;
    if (!from || !to || !XTranslateCoordinates(D(), from, to, p->x, p->y, &x, &y, &child) || failed) return 0;
    p->x = x;
    p->y = y;
    return 1;
}

BOOL ScreenToClient(HWND h, POINT *p) { return translate(GetDesktopWindow(), h, p); }
BOOL ClientToScreen(HWND h, POINT *p) { return translate(h, GetDesktopWindow(), p); }

HWND GetAncestor(HWND h, unsigned int flag)
{
    if (flag == 1) return parent_of(h);
    if (flag == 2) return top_level(h);
    return 0;
}

HWND SetParent(HWND h, HWND parent)
{
    XWindowAttributes wa; HWND old = parent_of(h);
    if (!old || !attrs(h, &wa)) return 0;
    XReparentWindow(dpy, h, parent ? parent : wa.root, wa.x, wa.y);
    return done() ? old : 0;
}

/* The extended style (index -20): kept as a property once set, derived until then. */
int GetWindowLong(HWND h, int index)
{
    long v = 0;
    if (index != -20 || !IsWindow(h)) return 0;
    if (get_card(h, "_WIN32_EXSTYLE", &v)) return (int)v;
    if (get_card(top_level(h), "_NET_WM_WINDOW_OPACITY", &v)) v = 0x100 | 0x80000;
    else v = 0x100;
    if (has_state(h, "_NET_WM_STATE_ABOVE")) v |= 0x8;
    return (int)v;
}

int SetWindowLong(HWND h, int index, int value)
{
    int old = GetWindowLong(h, index);
    if (index != -20 || !old) return 0;
    set_card(h, "_WIN32_EXSTYLE", (unsigned int)value);
    return done() ? old : 0;
}

BOOL GetLayeredWindowAttributes(HWND h, unsigned int *color, unsigned char *alpha, unsigned int *flag)
{
    long v;
    if (!(GetWindowLong(h, -20) & 0x80000)) return 0;
    if (color) *color = 0;
    if (alpha) *alpha = get_card(top_level(h), "_NET_WM_WINDOW_OPACITY", &v) ? (unsigned char)(((unsigned long)v & 0xFFFFFFFF) >> 24) : 255;
    if (flag) *flag = 2;
    return 1;
}

BOOL SetLayeredWindowAttributes(HWND h, unsigned int color, unsigned short alpha, unsigned int flag)
{
    (void)color;
    if (!(GetWindowLong(h, -20) & 0x80000)) return 0;
    if (flag & 2) set_card(top_level(h), "_NET_WM_WINDOW_OPACITY", (long)((alpha & 0xFF) * 0x01010101UL));
    return done();
}

BOOL SetWindowPos(HWND h, HWND after, int x, int y, int w, int hgt, unsigned int flags)
{
    XWindowAttributes wa; XWindowChanges c = { x, y, w, hgt, 0, 0, 0 }; unsigned int mask = 0;
    if (!attrs(h, &wa)) return 0;
    c.width -= 2 * wa.border_width;
    c.height -= 2 * wa.border_width;
    if (!(flags & 1)) mask |= CWWidth | CWHeight;
    if (!(flags & 2)) mask |= CWX | CWY;
    if (mask) XConfigureWindow(dpy, h, mask, &c);
    if (!(flags & 4)) {
        if (after == (HWND)-1 || after == 0) XRaiseWindow(dpy, h);
        if (after == (HWND)-1 || after == (HWND)-2) change_state(h, "_NET_WM_STATE_ABOVE", after == (HWND)-1);
    }
    return done();
}

BOOL BringWindowToTop(HWND h)
{
    D();
    XRaiseWindow(dpy, h);
    return done();
}

BOOL EndTask(HWND h, BOOL shutdown, BOOL force)
{
    Atom *protos = NULL, del = A("WM_DELETE_WINDOW"); int n = 0, i; BOOL asks = 0;
    (void)shutdown;
    if (!IsWindow(h)) return 0;
    if (XGetWMProtocols(dpy, h, &protos, &n))
        for (i = 0; i < n; i++) asks |= protos[i] == del;
    if (protos) XFree(protos);
    if (force) {
        XKillClient(dpy, h);
    } else if (asks) {
        XEvent e;
        memset(&e, 0, sizeof e);
        e.xclient.type = ClientMessage;
        e.xclient.window = h;
        e.xclient.message_type = A("WM_PROTOCOLS");
        e.xclient.format = 32;
        e.xclient.data.l[0] = (long)del;
        e.xclient.data.l[1] = CurrentTime;
        XSendEvent(dpy, h, False, NoEventMask, &e);
    } else {
        XDestroyWindow(dpy, h);
    }
    return done();
}

/* Hot keys: grabbed on the root by a thread with its own connection, which posts each press
 * to the registering window as WM_HOTKEY through Mono's _SWF_PostMessageAtom. */
typedef struct { HWND h; int id; unsigned int mod, mods; KeyCode key; unsigned int vk; } HOTKEY;
static HOTKEY hotkeys[256];
static int nhotkeys;
static pthread_mutex_t hklock = PTHREAD_MUTEX_INITIALIZER;
static const unsigned int locks[4] = { 0, LockMask, Mod2Mask, LockMask | Mod2Mask };

static KeySym vk_keysym(unsigned int vk)
{
    static const struct { unsigned int vk; KeySym ks; } other[] = {
        { 0x08, XK_BackSpace }, { 0x09, XK_Tab }, { 0x0D, XK_Return }, { 0x1B, XK_Escape },
        { 0x20, XK_space }, { 0x21, XK_Prior }, { 0x22, XK_Next }, { 0x23, XK_End },
        { 0x24, XK_Home }, { 0x25, XK_Left }, { 0x26, XK_Up }, { 0x27, XK_Right },
        { 0x28, XK_Down }, { 0x2D, XK_Insert }, { 0x2E, XK_Delete },
    };
    unsigned int i;
    if (vk >= 'A' && vk <= 'Z') return XK_a + (vk - 'A');
    if (vk >= '0' && vk <= '9') return XK_0 + (vk - '0');
    if (vk >= 0x60 && vk <= 0x69) return XK_KP_0 + (vk - 0x60);
    if (vk >= 0x70 && vk <= 0x87) return XK_F1 + (vk - 0x70);
    for (i = 0; i < sizeof other / sizeof other[0]; i++)
        if (other[i].vk == vk) return other[i].ks;
    return NoSymbol;
}

static unsigned int x_mods(unsigned int mod)
{
    return (mod & 1 ? Mod1Mask : 0) | (mod & 2 ? ControlMask : 0) | (mod & 4 ? ShiftMask : 0) | (mod & 8 ? Mod4Mask : 0);
}

static void *hotkey_thread(void *unused)
{
    struct pollfd pfd = { ConnectionNumber(hkdpy), POLLIN, 0 };
    (void)unused;
    for (;;) {
        pthread_mutex_lock(&hklock);
        while (XPending(hkdpy)) {
            XEvent e; int i;
            XNextEvent(hkdpy, &e);
            if (e.type != KeyPress) continue;
            for (i = 0; i < nhotkeys; i++) {
                HOTKEY *k = &hotkeys[i];
                if (k->key != e.xkey.keycode || k->mods != (e.xkey.state & ~(LockMask | Mod2Mask))) continue;
                XEvent m;
                memset(&m, 0, sizeof m);
                m.xclient.type = ClientMessage;
                m.xclient.window = k->h;
                m.xclient.message_type = XInternAtom(hkdpy, "_SWF_PostMessageAtom", False);
                m.xclient.format = 32;
                m.xclient.data.l[0] = (long)k->h;
                m.xclient.data.l[1] = 0x312;
                m.xclient.data.l[2] = k->id;
                m.xclient.data.l[3] = (long)((k->vk << 16) | k->mod);
                XSendEvent(hkdpy, k->h, False, NoEventMask, &m);
                XFlush(hkdpy);
            }
        }
        pthread_mutex_unlock(&hklock);
        poll(&pfd, 1, 100);
    }
    return NULL;
}

static void release(int i)
{
    int j;
    for (j = 0; j < 4; j++) XUngrabKey(hkdpy, hotkeys[i].key, hotkeys[i].mods | locks[j], DefaultRootWindow(hkdpy));
    XSync(hkdpy, False);
    hotkeys[i] = hotkeys[--nhotkeys];
}

BOOL RegisterHotKey(HWND h, int id, unsigned int mod, unsigned int vk)
{
    KeySym ks = vk_keysym(vk); KeyCode key; unsigned int mods = x_mods(mod); int i; BOOL ok = 0;
    pthread_t t;
    pthread_mutex_lock(&hklock);
    if (!hkdpy && (hkdpy = XOpenDisplay(NULL)))
        pthread_create(&t, NULL, hotkey_thread, NULL);
    key = ks == NoSymbol || !hkdpy ? 0 : XKeysymToKeycode(hkdpy, ks);
    for (i = 0; i < nhotkeys; i++)                      /* a destroyed window's keys are free */
        if (!IsWindow(hotkeys[i].h)) release(i--);
    for (i = 0; i < nhotkeys; i++)
        if ((hotkeys[i].h == h && hotkeys[i].id == id) || (hotkeys[i].key == key && hotkeys[i].mods == mods)) key = 0;
    if (key && nhotkeys < 256) {
        hkfailed = 0;
        for (i = 0; i < 4; i++)
            XGrabKey(hkdpy, key, mods | locks[i], DefaultRootWindow(hkdpy), False, GrabModeAsync, GrabModeAsync);
        XSync(hkdpy, False);
        HOTKEY k = { h, id, mod, mods, key, vk };
        hotkeys[nhotkeys++] = k;
        if (hkfailed) release(nhotkeys - 1);            /* taken by another client */
        ok = !hkfailed;
    }
    pthread_mutex_unlock(&hklock);
    return ok;
}

BOOL UnregisterHotKey(HWND h, int id)
{
    int i; BOOL ok = 0;
    pthread_mutex_lock(&hklock);
    for (i = 0; i < nhotkeys; i++) {
        if (hotkeys[i].h != h || hotkeys[i].id != id) continue;
        release(i--);
        ok = 1;
    }
    pthread_mutex_unlock(&hklock);
    return ok;
}
