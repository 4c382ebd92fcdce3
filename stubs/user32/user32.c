/*
 * Stand-in for the Windows user32.dll and kernel32.dll members that CloseAllWindows and the
 * KBHook stand-in declare, for Mono on Linux (mapped by the dllmap in src/App.config). It is
 * not Windows: each member does its job on the X display instead, through Xlib, XTest (typed
 * keys), XRecord (key presses anywhere on the display) and X-Resource (window owners). Window
 * handles are X window ids.
 */
#include <X11/Xlib.h>
#include <X11/Xatom.h>
#include <X11/XKBlib.h>
#include <X11/keysym.h>
#include <X11/extensions/XTest.h>
#include <X11/extensions/record.h>
#include <X11/extensions/XRes.h>
#include <pthread.h>
#include <string.h>
#include <unistd.h>

typedef int (*EnumWindowsProc)(void *hwnd, int lParam);

static Display *dpy;

static Display *D(void)
{
	if (!dpy)
		dpy = XOpenDisplay(NULL);
	return dpy;
}

static Atom A(const char *name)
{
	return XInternAtom(D(), name, False);
}

/* Reads a property; the caller frees the result with XFree. */
static unsigned char *Prop(Window w, const char *name, Atom type, unsigned long *n)
{
	Atom t;
	int f;
	unsigned long after;
	unsigned char *data = NULL;
	*n = 0;
	if (XGetWindowProperty(D(), w, A(name), 0, 4096, False, type, &t, &f, n, &after, &data) != Success)
		return NULL;
	if (!data || !*n) {
		if (data) XFree(data);
		return NULL;
	}
	return data;
}

/* The owning process: _NET_WM_PID, or else the X server's record of the client (X-Resource). */
static int Pid(Window w)
{
	unsigned long n;
	long i, count = 0;
	unsigned char *p = Prop(w, "_NET_WM_PID", XA_CARDINAL, &n);
	int pid = p ? (int)*(unsigned long *)p : 0;
	XResClientIdSpec spec = {w, XRES_CLIENT_ID_PID_MASK};
	XResClientIdValue *ids = NULL;
	if (p) XFree(p);
	if (!pid && XResQueryClientIds(D(), 1, &spec, &count, &ids) == Success) {
		for (i = 0; i < count; i++)
			if (XResGetClientPid(&ids[i]) > 0)
				pid = XResGetClientPid(&ids[i]);
		XResClientIdsDestroy(count, ids);
	}
	return pid;
}

/* The client window of a top-level window: itself, or under a window manager the child of its
 * frame that carries WM_STATE. */
static Window Client(Window w)
{
	Window root, parent, *kids, found = w;
	unsigned int i, nkids;
	unsigned long n;
	unsigned char *p = Prop(w, "WM_STATE", AnyPropertyType, &n);
	if (p) {
		XFree(p);
		return w;
	}
	if (XQueryTree(D(), w, &root, &parent, &kids, &nkids)) {
		for (i = 0; i < nkids; i++) {
			if ((p = Prop(kids[i], "WM_STATE", AnyPropertyType, &n))) {
				XFree(p);
				found = kids[i];
				break;
			}
		}
		if (kids) XFree(kids);
	}
	return found;
}

/* Top-level client windows, bottom to top. Windows that name no owning process are left out,
 * since the caller asks each window's process. */
int EnumWindows(EnumWindowsProc proc, int lParam)
{
	Window root, parent, *kids, *list;
	unsigned int i, nkids;
	if (!D() || !XQueryTree(dpy, DefaultRootWindow(dpy), &root, &parent, &kids, &nkids))
		return 0;
	list = kids;
	for (i = 0; i < nkids; i++)
		list[i] = Client(kids[i]);
	for (i = 0; i < nkids; i++)
		if (Pid(list[i]) && !proc((void *)list[i], lParam))
			break;
	if (kids) XFree(kids);
	return 1;
}

int IsWindowVisible(int hwnd)
{
	XWindowAttributes a;
	return hwnd && XGetWindowAttributes(D(), (Window)hwnd, &a) && a.map_state == IsViewable;
}

static unsigned char *Title(Window w, unsigned long *n)
{
	unsigned char *t = Prop(w, "_NET_WM_NAME", A("UTF8_STRING"), n);
	return t ? t : Prop(w, "WM_NAME", AnyPropertyType, n);
}

int GetWindowTextLengthA(void *hwnd)
{
	unsigned long n;
	unsigned char *t = Title((Window)hwnd, &n);
	if (t) XFree(t);
	return (int)n;
}

int GetWindowTextA(int hwnd, char *buffer, int cch)
{
	unsigned long n;
	unsigned char *t;
	if (cch <= 0)
		return 0;
	t = Title((Window)hwnd, &n);
	if (n > (unsigned long)cch - 1)
		n = cch - 1;
	if (t) memcpy(buffer, t, n);
	buffer[n] = 0;
	if (t) XFree(t);
	return (int)n;
}

int GetWindowThreadProcessId(void *hwnd, int *pid)
{
	*pid = Pid((Window)hwnd);
	return *pid;
}

/* GWL_EXSTYLE (-20): WS_EX_TOOLWINDOW (0x80) for override-redirect, dock and utility windows. */
int GetWindowLongA(int hwnd, int index)
{
	XWindowAttributes a;
	unsigned long n, i;
	unsigned char *p;
	int tool = 0;
	if (index != -20 || !XGetWindowAttributes(D(), (Window)hwnd, &a))
		return 0;
	tool = a.override_redirect;
	if ((p = Prop((Window)hwnd, "_NET_WM_WINDOW_TYPE", XA_ATOM, &n))) {
		for (i = 0; i < n; i++) {
			Atom t = ((Atom *)p)[i];
			if (t == A("_NET_WM_WINDOW_TYPE_DOCK") || t == A("_NET_WM_WINDOW_TYPE_UTILITY"))
				tool = 1;
		}
		XFree(p);
	}
	return tool ? 0x80 : 0;
}

/* WM_CLOSE (16) asks the window to close with WM_DELETE_WINDOW, or ends its client when it
 * does not take part in that protocol. */
int PostMessage(void *hwnd, unsigned int msg, void *wParam, void *lParam)
{
	Window w = (Window)hwnd;
	Atom *protocols;
	int i, n = 0, polite = 0;
	if (msg != 16 || !D())
		return 0;
	if (XGetWMProtocols(dpy, w, &protocols, &n)) {
		for (i = 0; i < n; i++)
			if (protocols[i] == A("WM_DELETE_WINDOW"))
				polite = 1;
		XFree(protocols);
	}
	if (polite) {
		XEvent e;
		memset(&e, 0, sizeof e);
		e.xclient.type = ClientMessage;
		e.xclient.window = w;
		e.xclient.message_type = A("WM_PROTOCOLS");
		e.xclient.format = 32;
		e.xclient.data.l[0] = A("WM_DELETE_WINDOW");
		e.xclient.data.l[1] = CurrentTime;
		XSendEvent(dpy, w, False, NoEventMask, &e);
	} else {
		XKillClient(dpy, w);
	}
	XFlush(dpy);
	return 1;
}

/* GW_OWNER (4): the window named by WM_TRANSIENT_FOR, or 0. */
int GetWindow(int hwnd, int cmd)
{
	Window owner = 0;
	if (cmd != 4 || !hwnd || !XGetTransientForHint(D(), (Window)hwnd, &owner))
		return 0;
	return (int)owner;
}

int ShowWindow(int hwnd, int cmd)
{
	int was = IsWindowVisible(hwnd);
	if (!hwnd)
		return 0;
	if (cmd == 0)
		XUnmapWindow(dpy, (Window)hwnd);
	else
		XMapWindow(dpy, (Window)hwnd);
	XFlush(dpy);
	return was;
}

void Sleep(int ms)
{
	usleep((useconds_t)ms * 1000);
}

/* Virtual-key codes and the keys of a US keyboard that give them. */
static const struct { int vk; KeySym sym; } keys[] = {
	{8, XK_BackSpace}, {9, XK_Tab}, {13, XK_Return}, {16, XK_Shift_L}, {16, XK_Shift_R},
	{17, XK_Control_L}, {17, XK_Control_R}, {18, XK_Alt_L}, {18, XK_Alt_R}, {27, XK_Escape},
	{32, XK_space}, {33, XK_Prior}, {34, XK_Next}, {35, XK_End}, {36, XK_Home}, {37, XK_Left},
	{38, XK_Up}, {39, XK_Right}, {40, XK_Down}, {45, XK_Insert}, {46, XK_Delete},
	{0xBA, XK_semicolon}, {0xBB, XK_equal}, {0xBC, XK_comma}, {0xBD, XK_minus}, {0xBE, XK_period},
	{0xBF, XK_slash}, {0xC0, XK_grave}, {0xDB, XK_bracketleft}, {0xDC, XK_backslash},
	{0xDD, XK_bracketright}, {0xDE, XK_apostrophe},
};

static KeySym VkToSym(int vk)
{
	unsigned int i;
	if ((vk >= '0' && vk <= '9'))
		return XK_0 + vk - '0';
	if (vk >= 'A' && vk <= 'Z')
		return XK_a + vk - 'A';
	if (vk >= 0x70 && vk <= 0x7B)
		return XK_F1 + vk - 0x70;
	for (i = 0; i < sizeof keys / sizeof keys[0]; i++)
		if (keys[i].vk == vk)
			return keys[i].sym;
	return NoSymbol;
}

static int SymToVk(KeySym sym)
{
	unsigned int i;
	if (sym >= XK_0 && sym <= XK_9)
		return '0' + (int)(sym - XK_0);
	if (sym >= XK_a && sym <= XK_z)
		return 'A' + (int)(sym - XK_a);
	if (sym >= XK_F1 && sym <= XK_F12)
		return 0x70 + (int)(sym - XK_F1);
	for (i = 0; i < sizeof keys / sizeof keys[0]; i++)
		if (keys[i].sym == sym)
			return keys[i].vk;
	return 0;
}

static int VkDown(int vk, char *map)
{
	unsigned int i;
	KeyCode kc;
	for (i = 0; i < sizeof keys / sizeof keys[0]; i++) {
		if (keys[i].vk == vk && (kc = XKeysymToKeycode(dpy, keys[i].sym)) && (map[kc / 8] >> (kc % 8) & 1))
			return 1;
	}
	kc = XKeysymToKeycode(dpy, VkToSym(vk));
	return kc && (map[kc / 8] >> (kc % 8) & 1);
}

/* Negative (high bit set) while the key is held. */
short GetKeyState(int vk)
{
	char map[32];
	if (!D())
		return 0;
	XQueryKeymap(dpy, map);
	return VkDown(vk, map) ? (short)0x8000 : 0;
}

void keybd_event(unsigned char vk, unsigned char scan, int flags, int extra)
{
	KeyCode kc;
	if (!D() || !(kc = XKeysymToKeycode(dpy, VkToSym(vk))))
		return;
	XTestFakeKeyEvent(dpy, kc, !(flags & 2), CurrentTime);
	XFlush(dpy);
}

/* MAPVK_VK_TO_VSC (0): the scan code, which is the X keycode less 8 on Linux. */
int MapVirtualKeyA(int code, int type)
{
	KeyCode kc;
	if (type != 0 || !D() || !(kc = XKeysymToKeycode(dpy, VkToSym(code))))
		return 0;
	return kc - 8;
}

/* Low byte the virtual-key code, high byte 1 when Shift is needed; -1 when no key types it. */
short VkKeyScanA(unsigned char ch)
{
	static const char plain[] = ";=,-./`[\\]'", shifted[] = ":+<_>?~{|}\"", digits[] = ")!@#$%^&*(";
	static const int oem[] = {0xBA, 0xBB, 0xBC, 0xBD, 0xBE, 0xBF, 0xC0, 0xDB, 0xDC, 0xDD, 0xDE};
	const char *p;
	if (ch >= 'a' && ch <= 'z')
		return ch - 'a' + 'A';
	if ((ch >= 'A' && ch <= 'Z'))
		return 0x100 + ch;
	if ((ch >= '0' && ch <= '9') || ch == ' ' || ch == 8 || ch == 9 || ch == 13 || ch == 27)
		return ch;
	if (ch && (p = strchr(digits, ch)))
		return 0x100 + '0' + (int)(p - digits);
	if (ch && (p = strchr(plain, ch)))
		return oem[p - plain];
	if (ch && (p = strchr(shifted, ch)))
		return 0x100 + oem[p - shifted];
	return -1;
}

/* Key presses anywhere on the display, recorded by XRecord on a thread of their own and handed
 * to the KBHook stand-in as Keys values (key code plus Shift 0x10000, Control 0x20000, Alt
 * 0x40000). */
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static int started, head, tail, queue[256];
static char held[256];
static KeyCode shift[2], ctrl[2], alt[2];

static void Recorded(XPointer closure, XRecordInterceptData *d)
{
	if (d->category == XRecordFromServer) {
		int type = d->data[0] & 0x7f, kc = d->data[1];
		pthread_mutex_lock(&lock);
		held[kc] = type == KeyPress;
		if (type == KeyPress && (tail + 1) % 256 != head) {
			queue[tail] = kc | (held[shift[0]] || held[shift[1]] ? 0x100 : 0) |
				(held[ctrl[0]] || held[ctrl[1]] ? 0x200 : 0) | (held[alt[0]] || held[alt[1]] ? 0x400 : 0);
			tail = (tail + 1) % 256;
		}
		pthread_mutex_unlock(&lock);
	}
	XRecordFreeData(d);
}

static void *Record(void *data)
{
	Display *control = XOpenDisplay(NULL), *source = XOpenDisplay(NULL);
	XRecordClientSpec all = XRecordAllClients;
	XRecordRange *range = XRecordAllocRange();
	XRecordContext context;
	range->device_events.first = KeyPress;
	range->device_events.last = KeyRelease;
	context = XRecordCreateContext(control, 0, &all, 1, &range, 1);
	XSync(control, False);
	XRecordEnableContext(source, context, Recorded, NULL);
	return data;
}

int KBHookNextKey(void)
{
	int item, vk = 0;
	pthread_t thread;
	if (!D())
		return 0;
	if (!started) {
		started = 1;
		shift[0] = XKeysymToKeycode(dpy, XK_Shift_L), shift[1] = XKeysymToKeycode(dpy, XK_Shift_R);
		ctrl[0] = XKeysymToKeycode(dpy, XK_Control_L), ctrl[1] = XKeysymToKeycode(dpy, XK_Control_R);
		alt[0] = XKeysymToKeycode(dpy, XK_Alt_L), alt[1] = XKeysymToKeycode(dpy, XK_Alt_R);
		pthread_create(&thread, NULL, Record, NULL);
	}
	while (!vk) {
		pthread_mutex_lock(&lock);
		item = head == tail ? -1 : queue[head];
		if (item >= 0)
			head = (head + 1) % 256;
		pthread_mutex_unlock(&lock);
		if (item < 0)
			return 0;
		vk = SymToVk(XkbKeycodeToKeysym(dpy, item & 0xff, 0, 0));
		if (vk)
			vk |= (item & 0x700) << 8;
	}
	return vk;
}
