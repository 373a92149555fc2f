/*
 * win32stub.c - stand-in for the Windows DLLs (user32, gdi32, kernel32,
 * advapi32, hhctrl.ocx) that DynamicsShared declares, for running it under
 * Mono on Linux/X11. It is NOT Windows: it provides only the functions the
 * library calls, mapped onto Xlib/XTest, libgdiplus and a text-file registry.
 * DynamicsShared.dll.config (beside DynamicsShared.dll) maps the DLL names here.
 *
 * Handles: under Mono's X11 driver a Control.Handle is an X window id, so hWnd
 * arguments are X window ids: each the client window inside the control's outer
 * X window, which is the window on screen (for a form: without the decorations a
 * window manager adds, which Mono counts in Form.Bounds). A "DC" is whatever
 * System.Drawing under Mono uses as one: libgdiplus's GpGraphics pointer
 * (Graphics.GetHdc/FromHdc).
 */
#define _GNU_SOURCE
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>
#include <errno.h>
#include <time.h>
#include <dlfcn.h>
#include <malloc.h>
#include <sys/mman.h>
#include <X11/Xlib.h>
#include <X11/Xutil.h>
#include <X11/keysym.h>
#include <X11/extensions/XTest.h>

#define EXPORT __attribute__((visibility("default")))

/* ---------------------------------------------------------------- X display */

static Display *dpy;

static Display *display(void)
{
    if (!dpy)
        dpy = XOpenDisplay(NULL);            /* $DISPLAY */
    return dpy;
}

/* Xlib's error handler is process-wide (Mono's WinForms driver installs one),
 * so X errors caused here are caught only around our own requests. */
static int x_error;
static int (*prev_handler)(Display *, XErrorEvent *);
static int trap_handler(Display *d, XErrorEvent *e) { (void)d; x_error = e->error_code; return 0; }
static void trap_begin(void) { XSync(dpy, False); x_error = 0; prev_handler = XSetErrorHandler(trap_handler); }
static int trap_end(void) { XSync(dpy, False); XSetErrorHandler(prev_handler); return x_error; }

/* ---------------------------------------------------------------- kernel32 */

EXPORT void Sleep(int32_t dwMilliseconds)
{
    uint32_t ms = (uint32_t)dwMilliseconds;
    struct timespec ts = { ms / 1000, (long)(ms % 1000) * 1000000L };
    if (ms == 0xFFFFFFFFu) {                 /* INFINITE */
        for (;;) { ts.tv_sec = 3600; ts.tv_nsec = 0; nanosleep(&ts, NULL); }
    }
    while (nanosleep(&ts, &ts) == -1 && errno == EINTR)
        ;
}

/* ---------------------------------------------------------------- hhctrl.ocx */

EXPORT int32_t HtmlHelpA(int32_t hWnd, const char *lpHelpFile, int32_t wCommand, int32_t dwData)
{
    (void)hWnd;
    printf("HtmlHelp %s %d %d\n", lpHelpFile ? lpHelpFile : "", wCommand, dwData);
    fflush(stdout);
    return 1;
}

/* ---------------------------------------------------------------- user32 */

EXPORT int32_t GetSystemMetrics(int32_t nIndex)
{
    switch (nIndex) {
    case 2:  return 17;   /* SM_CXVSCROLL */
    case 3:  return 17;   /* SM_CYHSCROLL */
    case 4:  return 23;   /* SM_CYCAPTION */
    case 5:  return 1;    /* SM_CXBORDER */
    case 6:  return 1;    /* SM_CYBORDER */
    case 20: return 17;   /* SM_CYVSCROLL */
    case 21: return 17;   /* SM_CXHSCROLL */
    case 32: return 4;    /* SM_CXFRAME */
    case 33: return 4;    /* SM_CYFRAME */
    default: return 0;    /* as Windows does for an unknown index */
    }
}

/* The X parent of w; 0 when that is the root, or on an X error. */
static Window x_parent(Window w)
{
    Window root = 0, parent = 0, *children = NULL;
    unsigned int n = 0;
    Status ok;
    trap_begin();
    ok = XQueryTree(dpy, w, &root, &parent, &children, &n);
    if (trap_end() || !ok) return 0;
    if (children) XFree(children);
    return parent == root ? 0 : parent;
}

/* The outer window of a handle (see the top of this file). */
static Window outer_window(Window w)
{
    Window p = x_parent(w);
    return p ? p : w;
}

/* The parent control's handle: the parent of the handle's outer window. */
EXPORT int32_t GetParent(int32_t hWnd)
{
    Window outer;
    if (!display() || !hWnd) return 0;
    outer = x_parent((Window)(uint32_t)hWnd);
    return outer ? (int32_t)x_parent(outer) : 0;
}

#define SWP_NOSIZE 0x1
#define SWP_NOMOVE 0x2

/* Moves and sizes the outer window; Mono's driver sees its ConfigureNotify and
 * updates the bounds. A form's client window spans its bounds, the outer window
 * lacks the decorations, so their difference comes off the size asked for. */
EXPORT int32_t SetWindowPos(int32_t hWnd, int32_t hWndInsertAfter, int32_t X, int32_t Y,
                            int32_t cx, int32_t cy, int32_t wFlags)
{
    Window w = (Window)(uint32_t)hWnd, outer;
    XWindowAttributes in, out;
    int dx, dy;
    unsigned int width, height;
    (void)hWndInsertAfter;                   /* z-order is not changed */
    if (!display() || !hWnd) return 0;
    outer = outer_window(w);
    trap_begin();
    if (!XGetWindowAttributes(dpy, w, &in) || !XGetWindowAttributes(dpy, outer, &out)) {
        trap_end();
        return 0;
    }
    dx = in.width > out.width ? in.width - out.width : 0;
    dy = in.height > out.height ? in.height - out.height : 0;
    width = cx - dx > 0 ? (unsigned)(cx - dx) : 1;
    height = cy - dy > 0 ? (unsigned)(cy - dy) : 1;
    if (!(wFlags & SWP_NOMOVE) && !(wFlags & SWP_NOSIZE))
        XMoveResizeWindow(dpy, outer, X, Y, width, height);
    else if (!(wFlags & SWP_NOSIZE))
        XResizeWindow(dpy, outer, width, height);
    else if (!(wFlags & SWP_NOMOVE))
        XMoveWindow(dpy, outer, X, Y);
    return trap_end() ? 0 : 1;
}

typedef struct { int32_t left, top, right, bottom; } RECT;

/* Rectangle of the window (border included) in root coordinates. */
static int window_rect(Window w, RECT *r)
{
    XWindowAttributes a;
    Window child;
    int x = 0, y = 0;
    Status ok;
    trap_begin();
    ok = XGetWindowAttributes(dpy, w, &a);
    if (ok)
        ok = XTranslateCoordinates(dpy, w, a.root, 0, 0, &x, &y, &child);
    if (trap_end() || !ok) return 0;
    r->left = x - a.border_width;
    r->top = y - a.border_width;
    r->right = x + a.width + a.border_width;
    r->bottom = y + a.height + a.border_width;
    return 1;
}

EXPORT int32_t GetWindowRect(int32_t hWnd, RECT *lpRect)
{
    if (!display() || !hWnd || !lpRect) return 0;
    return window_rect(outer_window((Window)(uint32_t)hWnd), lpRect);
}

/* keybd_event: the key goes to the X focus window through XTest. */
static KeySym vk_to_keysym(unsigned vk)
{
    if (vk >= '0' && vk <= '9') return XK_0 + (vk - '0');
    if (vk >= 'A' && vk <= 'Z') return XK_a + (vk - 'A');
    if (vk >= 0x60 && vk <= 0x69) return XK_KP_0 + (vk - 0x60);
    if (vk >= 0x70 && vk <= 0x7B) return XK_F1 + (vk - 0x70);
    switch (vk) {
    case 0x08: return XK_BackSpace;
    case 0x09: return XK_Tab;
    case 0x0D: return XK_Return;
    case 0x10: case 0xA0: return XK_Shift_L;
    case 0xA1: return XK_Shift_R;
    case 0x11: case 0xA2: return XK_Control_L;
    case 0xA3: return XK_Control_R;
    case 0x12: return XK_Alt_L;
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
    case 0x6A: return XK_KP_Multiply;
    case 0x6B: return XK_KP_Add;
    case 0x6D: return XK_KP_Subtract;
    case 0x6E: return XK_KP_Decimal;
    case 0x6F: return XK_KP_Divide;
    case 0xBB: return XK_equal;              /* VK_OEM_PLUS: the =/+ key */
    case 0xBC: return XK_comma;
    case 0xBD: return XK_minus;
    case 0xBE: return XK_period;
    default:   return NoSymbol;
    }
}

#define KEYEVENTF_KEYUP 0x2

/* Without a window manager (e.g. Xvfb) the X focus stays PointerRoot/None, so
 * a faked key would go to whatever is under the pointer. Mono's X11 driver
 * does not set the X focus itself; it hands each key to its own focused
 * control. In that case the focus is given to the topmost viewable top-level
 * window that listens for keys. With a window manager, the focus is left alone. */
static void ensure_x_focus(void)
{
    Window focus, root, parent, *kids = NULL;
    unsigned int n = 0;
    int revert, i;
    XGetInputFocus(dpy, &focus, &revert);
    if (focus != PointerRoot && focus != None) return;
    trap_begin();
    if (XQueryTree(dpy, DefaultRootWindow(dpy), &root, &parent, &kids, &n)) {
        for (i = (int)n - 1; i >= 0; i--) {   /* top of the stacking order first */
            XWindowAttributes a;
            if (XGetWindowAttributes(dpy, kids[i], &a) && a.map_state == IsViewable &&
                a.class == InputOutput && (a.all_event_masks & KeyPressMask)) {
                XSetInputFocus(dpy, kids[i], RevertToPointerRoot, CurrentTime);
                break;
            }
        }
        if (kids) XFree(kids);
    }
    trap_end();
}

EXPORT void keybd_event(uint8_t bVk, uint8_t bScan, int32_t dwFlags, int32_t dwExtraInfo)
{
    int ev, err, maj, min;
    KeySym sym = vk_to_keysym(bVk);
    KeyCode kc;
    (void)bScan; (void)dwExtraInfo;
    if (sym == NoSymbol || !display()) return;
    if (!XTestQueryExtension(dpy, &ev, &err, &maj, &min)) return;
    kc = XKeysymToKeycode(dpy, sym);
    if (!kc) return;
    ensure_x_focus();
    XTestFakeKeyEvent(dpy, kc, (dwFlags & KEYEVENTF_KEYUP) ? False : True, CurrentTime);
    XFlush(dpy);
}

/* ---------------------------------------------------------------- window DC / BitBlt
 *
 * Mono's Graphics.FromHdc(hdc) hands hdc to libgdiplus GdipCreateFromHDC, which
 * reads it as a GpGraphics* (X11 drawable graphics -> new graphics on that
 * drawable). GetWindowDC therefore returns a GpGraphics for the window; since the
 * declare returns a 32-bit Integer, that object is copied into memory mapped
 * below 2 GB so the pointer survives the Integer round trip: MAP_32BIT on x86-64;
 * elsewhere (e.g. aarch64, which has no MAP_32BIT) each slot asks for its own
 * address from 1 GB up, and a mapping the kernel put elsewhere is given up.
 */
#ifdef MAP_32BIT
#define LOW_ADDRESS(slot) NULL
#else
#define MAP_32BIT 0
#define LOW_ADDRESS(slot) ((void *)(0x40000000UL + (unsigned long)(slot) * 0x100000UL))
#endif
typedef void GpGraphics;
typedef void GpImage;
extern int GdipCreateFromXDrawable_linux(Drawable d, Display *dp, GpGraphics **g);
extern int GdipDeleteGraphics(GpGraphics *g);
extern int GdipGetDC(GpGraphics *g, void **hdc);
extern int GdipReleaseDC(GpGraphics *g, void *hdc);
extern int GdipCreateBitmapFromScan0(int w, int h, int stride, int format, void *scan0, GpImage **bmp);
extern int GdipGetImageGraphicsContext(GpImage *img, GpGraphics **g);
extern int GdipDisposeImage(GpImage *img);
extern int GdipDrawImageRectRectI(GpGraphics *g, GpImage *img, int dx, int dy, int dw, int dh,
                                  int sx, int sy, int sw, int sh, int unit,
                                  const void *attrs, void *abort_cb, void *abort_data);
#define PixelFormat32bppRGB  0x00022009
#define PixelFormat32bppARGB 0x0026200A
#define UnitPixel 2
#define SRCCOPY 0x00CC0020

#define NSLOTS 16
static struct { Window win; void *copy; size_t len; unsigned long used; } dcslot[NSLOTS];
static unsigned long dc_clock;
static Window last_dc_window;

EXPORT int32_t GetWindowDC(int32_t hWnd)
{
    Window w;
    GpGraphics *g = NULL;
    XWindowAttributes a;
    size_t len;
    int i, pick = 0, ok;
    if (!display()) return 0;
    w = hWnd ? outer_window((Window)(uint32_t)hWnd) : DefaultRootWindow(dpy);
    trap_begin();
    ok = XGetWindowAttributes(dpy, w, &a);
    if (trap_end() || !ok) return 0;
    if (GdipCreateFromXDrawable_linux(w, dpy, &g) != 0 || !g) return 0;
    len = malloc_usable_size(g);             /* the whole GpGraphics block */
    for (i = 0; i < NSLOTS; i++) {           /* same window's slot, else least recently used */
        if (dcslot[i].win == w) { pick = i; break; }
        if (dcslot[i].used < dcslot[pick].used) pick = i;
    }
    if (dcslot[pick].copy && dcslot[pick].len < len) {
        munmap(dcslot[pick].copy, dcslot[pick].len);
        dcslot[pick].copy = NULL;
    }
    if (!dcslot[pick].copy) {
        void *p = mmap(LOW_ADDRESS(pick), len, PROT_READ | PROT_WRITE, MAP_PRIVATE | MAP_ANONYMOUS | MAP_32BIT, -1, 0);
        if (p != MAP_FAILED && (uintptr_t)p + len > 0x80000000u) { munmap(p, len); p = MAP_FAILED; }
        if (p == MAP_FAILED) { GdipDeleteGraphics(g); return 0; }
        dcslot[pick].copy = p;
        dcslot[pick].len = len;
    }
    memcpy(dcslot[pick].copy, g, len);       /* GdipCreateFromHDC reads type/display/drawable only */
    GdipDeleteGraphics(g);
    dcslot[pick].win = w;
    dcslot[pick].used = ++dc_clock;
    last_dc_window = w;
    return (int32_t)(intptr_t)dcslot[pick].copy;
}

/* 1 when hDC is a DC that GetWindowDC gave for this window, else 0; its copy stays in its slot
 * for the window's next GetWindowDC. */
EXPORT int32_t ReleaseDC(int32_t hWnd, int32_t hDC)
{
    Window w;
    int i;
    if (!display()) return 0;
    w = hWnd ? outer_window((Window)(uint32_t)hWnd) : DefaultRootWindow(dpy);
    for (i = 0; i < NSLOTS; i++)
        if (dcslot[i].copy && (int32_t)(intptr_t)dcslot[i].copy == hDC)
            return dcslot[i].win == w;
    return 0;
}

/* A Graphics.GetHdc() value passed to an Integer parameter arrives as the low
 * 32 bits of the GpGraphics pointer (Mono truncates IntPtr -> Integer). The
 * full pointer is recovered by trying each writable mapping's high half, and
 * accepted only when it looks like a GpGraphics held by GetHdc: a glibc malloc
 * chunk of a GpGraphics' size and the "busy" state word GdipGetDC sets (offset
 * and value learnt from a graphics of our own). */
static size_t gp_size, gp_chunk, gp_state_off;
static int32_t gp_busy;

static int learn_graphics_layout(void)
{
    GpImage *bmp = NULL;
    GpGraphics *g = NULL;
    unsigned char *before;
    void *hdc;
    size_t i;
    if (gp_size) return 1;
    if (GdipCreateBitmapFromScan0(1, 1, 0, PixelFormat32bppARGB, NULL, &bmp) != 0) return 0;
    if (GdipGetImageGraphicsContext(bmp, &g) != 0) { GdipDisposeImage(bmp); return 0; }
    gp_size = malloc_usable_size(g);
    gp_chunk = ((size_t *)g)[-1] & ~(size_t)7;   /* glibc chunk header */
    before = malloc(gp_size);
    memcpy(before, g, gp_size);
    GdipGetDC(g, &hdc);
    for (i = 0; i + 4 <= gp_size; i += 4)
        if (memcmp(before + i, (char *)g + i, 4) != 0) {
            gp_state_off = i;
            memcpy(&gp_busy, (char *)g + i, 4);
            break;
        }
    GdipReleaseDC(g, hdc);
    free(before);
    GdipDeleteGraphics(g);
    GdipDisposeImage(bmp);
    if (i + 4 > gp_size) { gp_size = 0; return 0; }
    return 1;
}

static int plausible_graphics(uintptr_t c)
{
    int32_t state;
    size_t chunk;
    if (c & 15) return 0;
    /* malloc may hand out a chunk one step (16 bytes) bigger than asked for,
     * when the rest of a free chunk would be too small to keep; that may have
     * happened to the graphics the size was learnt from, or to this one */
    chunk = ((size_t *)c)[-1] & ~(size_t)7;
    if (chunk + 16 < gp_chunk || chunk > gp_chunk + 16) return 0;
    memcpy(&state, (char *)c + gp_state_off, 4);
    return state == gp_busy;
}

static GpGraphics *graphics_from_low32(uint32_t low)
{
    char line[512];
    FILE *f;
    int pass;
    GpGraphics *found = NULL;
    if (!low || !learn_graphics_layout()) return NULL;
    /* pass 0: the main malloc heap; pass 1: every other writable mapping */
    for (pass = 0; pass < 2 && !found; pass++) {
        if (!(f = fopen("/proc/self/maps", "r"))) return NULL;
        while (!found && fgets(line, sizeof line, f)) {
            unsigned long start, end;
            char perms[8];
            uintptr_t hi;
            int isheap = strstr(line, "[heap]") != NULL;
            if (sscanf(line, "%lx-%lx %7s", &start, &end, perms) != 3) continue;
            if (perms[0] != 'r' || perms[1] != 'w' || isheap != (pass == 0)) continue;
            for (hi = start >> 32; hi <= (end - 1) >> 32 && !found; hi++) {
                uintptr_t c = (hi << 32) | low;
                if (c < start + 16 || c + gp_size > end) continue;
                if (plausible_graphics(c) && GdipReleaseDC((void *)c, (void *)c) == 0)
                    found = (void *)c;       /* now released; caller re-takes it */
            }
        }
        fclose(f);
    }
    return found;
}

/* Pixels of the window's rectangle (sx, sy, w, h) as 32-bit BGRX; parts that are
 * outside the window or off screen stay black. */
static uint32_t *capture_window(Window win, int sx, int sy, int w, int h)
{
    XWindowAttributes a;
    Window child;
    int rx, ry, x0, y0, x1, y1, x, y;
    uint32_t *buf = malloc((size_t)w * h * 4);
    XImage *img = NULL;
    size_t k;
    if (!buf) return NULL;
    for (k = 0; k < (size_t)w * h; k++) buf[k] = 0xFF000000u;   /* opaque black */
    trap_begin();
    if (!XGetWindowAttributes(dpy, win, &a) ||
        !XTranslateCoordinates(dpy, win, a.root, 0, 0, &rx, &ry, &child)) {
        trap_end();
        return buf;
    }
    x0 = sx; y0 = sy; x1 = sx + w; y1 = sy + h;  /* clip to window, then to screen */
    if (x0 < 0) x0 = 0;
    if (y0 < 0) y0 = 0;
    if (x1 > a.width) x1 = a.width;
    if (y1 > a.height) y1 = a.height;
    if (rx + x0 < 0) x0 = -rx;
    if (ry + y0 < 0) y0 = -ry;
    if (rx + x1 > WidthOfScreen(a.screen)) x1 = WidthOfScreen(a.screen) - rx;
    if (ry + y1 > HeightOfScreen(a.screen)) y1 = HeightOfScreen(a.screen) - ry;
    if (x1 > x0 && y1 > y0 && a.map_state == IsViewable)
        img = XGetImage(dpy, win, x0, y0, (unsigned)(x1 - x0), (unsigned)(y1 - y0), AllPlanes, ZPixmap);
    trap_end();
    if (!img) return buf;
    for (y = y0; y < y1; y++)
        for (x = x0; x < x1; x++) {
            unsigned long p = XGetPixel(img, x - x0, y - y0);
            unsigned long rm = img->red_mask, gm = img->green_mask, bm = img->blue_mask;
            unsigned r = rm ? (unsigned)((p & rm) >> __builtin_ctzl(rm)) : 0;
            unsigned g = gm ? (unsigned)((p & gm) >> __builtin_ctzl(gm)) : 0;
            unsigned b = bm ? (unsigned)((p & bm) >> __builtin_ctzl(bm)) : 0;
            buf[(size_t)(y - sy) * w + (x - sx)] = 0xFF000000u | (r << 16) | (g << 8) | b;
        }
    XDestroyImage(img);
    return buf;
}

EXPORT int32_t BitBlt(int32_t hDCDest, int32_t XDest, int32_t YDest, int32_t nWidth, int32_t nHeight,
                      int32_t hDCSrc, int32_t XSrc, int32_t YSrc, int32_t dwRop)
{
    Window src = last_dc_window;
    GpGraphics *dst;
    GpImage *bmp = NULL;
    uint32_t *pixels;
    void *hdc;
    int i, st;
    if (dwRop != SRCCOPY || nWidth <= 0 || nHeight <= 0 || !display()) return 0;
    for (i = 0; i < NSLOTS; i++)             /* a GetWindowDC value itself names its window */
        if (dcslot[i].copy && (int32_t)(intptr_t)dcslot[i].copy == hDCSrc)
            src = dcslot[i].win;
    if (!src) return 0;
    dst = graphics_from_low32((uint32_t)hDCDest);
    if (!dst) return 0;
    pixels = capture_window(src, XSrc, YSrc, nWidth, nHeight);
    st = pixels ? GdipCreateBitmapFromScan0(nWidth, nHeight, nWidth * 4, PixelFormat32bppRGB, pixels, &bmp) : -1;
    if (st == 0)
        st = GdipDrawImageRectRectI(dst, bmp, XDest, YDest, nWidth, nHeight, 0, 0, nWidth, nHeight,
                                    UnitPixel, NULL, NULL, NULL);
    if (bmp) GdipDisposeImage(bmp);
    free(pixels);
    GdipGetDC(dst, &hdc);                    /* give the caller its GetHdc state back */
    return st == 0 ? 1 : 0;
}

/* ---------------------------------------------------------------- advapi32
 *
 * Registry read from a text file: $WIN32STUB_REGISTRY, else registry.txt beside
 * this library. Format:
 *   [HKLM\SOFTWARE\Some\Key]
 *   name=sz:text          (string value)
 *   name=dword:123        (DWORD, decimal or 0x hex)
 *   @=sz:text             (@ or an empty name: the key's default value)
 * Lines starting with ';' or '#' are comments. Key and value names ignore case.
 */
#define ERROR_SUCCESS 0
#define ERROR_FILE_NOT_FOUND 2
#define ERROR_INVALID_HANDLE 6
#define ERROR_MORE_DATA 234
#define REG_SZ 1
#define REG_DWORD 4

static const struct { uint32_t hkey; const char *s, *l; } roots[] = {
    { 0x80000000u, "HKCR", "HKEY_CLASSES_ROOT" },
    { 0x80000001u, "HKCU", "HKEY_CURRENT_USER" },
    { 0x80000002u, "HKLM", "HKEY_LOCAL_MACHINE" },
    { 0x80000003u, "HKU",  "HKEY_USERS" },
};

#define NKEYS 64
#define KEYBASE 0x1000
static char *open_keys[NKEYS];

static const char *key_path(int32_t hKey)
{
    unsigned i;
    for (i = 0; i < sizeof roots / sizeof roots[0]; i++)
        if ((uint32_t)hKey == roots[i].hkey) return roots[i].s;
    if (hKey >= KEYBASE && hKey < KEYBASE + NKEYS) return open_keys[hKey - KEYBASE];
    return NULL;
}

static void registry_file(char *out, size_t n)
{
    const char *env = getenv("WIN32STUB_REGISTRY");
    Dl_info info;
    if (env && *env) { snprintf(out, n, "%s", env); return; }
    if (dladdr((void *)registry_file, &info) && info.dli_fname && strchr(info.dli_fname, '/')) {
        const char *slash = strrchr(info.dli_fname, '/');
        snprintf(out, n, "%.*s/registry.txt", (int)(slash - info.dli_fname), info.dli_fname);
        return;
    }
    snprintf(out, n, "registry.txt");
}

static char *trim(char *s)
{
    char *e;
    while (isspace((unsigned char)*s)) s++;
    e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = 0;
    return s;
}

/* Key path from a "[...]" header, with the long root name shortened. */
static void canon_key(char *k)
{
    unsigned i;
    size_t n;
    for (i = 0; i < sizeof roots / sizeof roots[0]; i++) {
        size_t ll = strlen(roots[i].l);
        if (strncasecmp(k, roots[i].l, ll) == 0 && (k[ll] == '\\' || k[ll] == 0)) {
            memmove(k + strlen(roots[i].s), k + ll, strlen(k + ll) + 1);
            memcpy(k, roots[i].s, strlen(roots[i].s));
        }
    }
    n = strlen(k);
    while (n && k[n - 1] == '\\') k[--n] = 0;
}

/* Looks the key up in the file. With name == NULL, tells whether the key exists;
 * otherwise finds the value and returns its line's "type:data" text (static). */
static int reg_lookup(const char *key, const char *name, char *valbuf, size_t valn)
{
    char path[4096], line[4096], section[4096] = "";
    FILE *f;
    int found = 0;
    size_t kl = strlen(key);
    registry_file(path, sizeof path);
    if (!(f = fopen(path, "r"))) return 0;
    while (!found && fgets(line, sizeof line, f)) {
        char *s = trim(line);
        if (*s == 0 || *s == ';' || *s == '#') continue;
        if (*s == '[') {
            char *e = strrchr(s, ']');
            if (e) *e = 0;
            snprintf(section, sizeof section, "%s", trim(s + 1));
            canon_key(section);
            if (!name && (strcasecmp(section, key) == 0 ||
                          (strncasecmp(section, key, kl) == 0 && section[kl] == '\\')))
                found = 1;
            continue;
        }
        if (name && strcasecmp(section, key) == 0) {
            char *eq = strchr(s, '='), *n;
            if (!eq) continue;
            *eq = 0;
            n = trim(s);
            if (strcmp(n, "@") == 0) n = "";
            if (strcasecmp(n, strcmp(name, "@") == 0 ? "" : name) == 0) {
                snprintf(valbuf, valn, "%s", eq + 1);
                found = 1;
            }
        }
    }
    fclose(f);
    return found;
}

EXPORT int32_t RegOpenKeyExA(int32_t hKey, const char *lpSubKey, int32_t ulOptions,
                             int32_t samDesired, int32_t *phkResult)
{
    const char *base = key_path(hKey);
    char full[4096];
    int i;
    (void)ulOptions; (void)samDesired;
    if (phkResult) *phkResult = 0;
    if (!base) return ERROR_INVALID_HANDLE;
    if (lpSubKey && *lpSubKey)
        snprintf(full, sizeof full, "%s\\%s", base, lpSubKey[0] == '\\' ? lpSubKey + 1 : lpSubKey);
    else
        snprintf(full, sizeof full, "%s", base);
    canon_key(full);
    if (!reg_lookup(full, NULL, NULL, 0)) return ERROR_FILE_NOT_FOUND;
    for (i = 0; i < NKEYS; i++)
        if (!open_keys[i]) {
            open_keys[i] = strdup(full);
            if (phkResult) *phkResult = KEYBASE + i;
            return ERROR_SUCCESS;
        }
    return 1450;                             /* ERROR_NO_SYSTEM_RESOURCES */
}

/* lpData is NULL for a size query (one declare passes it as an Integer 0, whose
 * upper register half is not guaranteed, hence the low-32-bit test). */
EXPORT int32_t RegQueryValueExA(int32_t hKey, const char *lpValueName, int32_t lpReserved,
                                int32_t *lpType, void *lpData, int32_t *lpcbData)
{
    const char *key = key_path(hKey);
    char val[4096], *data;
    int32_t type, size;
    uint32_t dword = 0;
    (void)lpReserved;
    if (!key) return ERROR_INVALID_HANDLE;
    if (!reg_lookup(key, lpValueName ? lpValueName : "", val, sizeof val))
        return ERROR_FILE_NOT_FOUND;
    if (strncasecmp(val, "sz:", 3) == 0) {
        type = REG_SZ;
        data = val + 3;
        size = (int32_t)strlen(data) + 1;    /* the terminating NUL counts */
    } else if (strncasecmp(val, "dword:", 6) == 0) {
        type = REG_DWORD;
        dword = (uint32_t)strtoul(trim(val + 6), NULL, 0);
        data = (char *)&dword;
        size = 4;
    } else {
        return ERROR_FILE_NOT_FOUND;         /* unsupported line: treated as absent */
    }
    if (lpType) *lpType = type;
    if ((uint32_t)(uintptr_t)lpData == 0) {
        if (lpcbData) *lpcbData = size;
        return ERROR_SUCCESS;
    }
    if (!lpcbData) return 87;                /* ERROR_INVALID_PARAMETER */
    if (*lpcbData < size) { *lpcbData = size; return ERROR_MORE_DATA; }
    memcpy(lpData, data, (size_t)size);
    *lpcbData = size;
    return ERROR_SUCCESS;
}

EXPORT int32_t RegCloseKey(int32_t hKey)
{
    if (key_path(hKey) && hKey < KEYBASE) return ERROR_SUCCESS;   /* predefined */
    if (hKey >= KEYBASE && hKey < KEYBASE + NKEYS && open_keys[hKey - KEYBASE]) {
        free(open_keys[hKey - KEYBASE]);
        open_keys[hKey - KEYBASE] = NULL;
        return ERROR_SUCCESS;
    }
    return ERROR_INVALID_HANDLE;
}
