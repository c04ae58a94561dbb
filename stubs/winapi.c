/* Stand-in for the Windows DLLs GlassUI calls (dwmapi, uxtheme, user32, gdi32, comctl32), which
 * don't exist here. GlassUI.dll.config maps them to this library under Mono. Each answer is the
 * plain one that is true on this machine: no desktop composition, no themed-text support, Mono's
 * own window class for every window, and 0 for messages to Windows' own list view and header
 * controls (-1, "none", for the hot item). A window's device context is a libgdiplus graphics on
 * its whole X window (non-client area included), which is what Mono's Graphics.FromHdc takes as
 * an HDC; window info is read from X, a clip region is a libgdiplus region (Mono's
 * Region.GetHrgn), and a WM_NCPAINT sent to a window exposes it, so that Mono paints its
 * non-client area. libX11 and libgdiplus are loaded when first needed. */
#include <stdint.h>
#include <dlfcn.h>

typedef void *HANDLE;
#define S_OK 0
#define E_NOTIMPL ((int32_t)0x80004001)
#define DWM_E_COMPOSITIONDISABLED ((int32_t)0x80263001)

/* dwmapi */
int32_t DwmIsCompositionEnabled(int32_t *enabled) { *enabled = 0; return S_OK; }
intptr_t DwmGetColorizationColor(int32_t *color, int32_t *opaque) { *color = 0; *opaque = 1; return DWM_E_COMPOSITIONDISABLED; }
int32_t DwmExtendFrameIntoClientArea(HANDLE hwnd, void *margins) { return DWM_E_COMPOSITIONDISABLED; }
int32_t DwmEnableBlurBehindWindow(HANDLE hwnd, void *blur) { return DWM_E_COMPOSITIONDISABLED; }

/* uxtheme */
intptr_t DrawThemeTextEx(HANDLE theme, HANDLE hdc, int32_t part, int32_t state, const void *text, int32_t length, int32_t flags, void *rect, void *options) { return E_NOTIMPL; }
int32_t GetThemeTextExtent(HANDLE theme, HANDLE hdc, int32_t part, int32_t state, const void *text, int32_t length, int32_t flags, void *bounds, int32_t *extent) { extent[0] = extent[1] = extent[2] = extent[3] = 0; return E_NOTIMPL; }

/* libX11 and libgdiplus, through a display connection of this library's own. Under Mono a window
 * handle is the X window of the client area; its X parent is the whole window. */
typedef unsigned long XWindow;
static void *display;
static void *(*XOpenDisplay)(const char *);
static int (*XQueryTree)(void *, XWindow, XWindow *, XWindow *, XWindow **, unsigned int *);
static int (*XGetGeometry)(void *, XWindow, XWindow *, int *, int *, unsigned int *, unsigned int *, unsigned int *, unsigned int *);
static int (*XTranslateCoordinates)(void *, XWindow, XWindow, int, int, int *, int *, XWindow *);
static int (*XFree)(void *);
static int (*XClearArea)(void *, XWindow, int, int, unsigned int, unsigned int, int);
static int (*XFlush)(void *);
static int32_t (*GdipCreateFromXDrawable_linux)(XWindow, void *, HANDLE *);
static int32_t (*GdipDeleteGraphics)(HANDLE);
static int32_t (*GdipSetClipRegion)(HANDLE, HANDLE, int32_t);
static int32_t (*GdipResetClip)(HANDLE);

static int Connect(void)
{
    void *x11, *gdiplus;
    if (display != 0) return 1;
    x11 = dlopen("libX11.so.6", RTLD_NOW);
    gdiplus = dlopen("libgdiplus.so.0", RTLD_NOW);
    if (x11 == 0 || gdiplus == 0) return 0;
    *(void **)&XOpenDisplay = dlsym(x11, "XOpenDisplay");
    *(void **)&XQueryTree = dlsym(x11, "XQueryTree");
    *(void **)&XGetGeometry = dlsym(x11, "XGetGeometry");
    *(void **)&XTranslateCoordinates = dlsym(x11, "XTranslateCoordinates");
    *(void **)&XFree = dlsym(x11, "XFree");
    *(void **)&XClearArea = dlsym(x11, "XClearArea");
    *(void **)&XFlush = dlsym(x11, "XFlush");
    *(void **)&GdipCreateFromXDrawable_linux = dlsym(gdiplus, "GdipCreateFromXDrawable_linux");
    *(void **)&GdipDeleteGraphics = dlsym(gdiplus, "GdipDeleteGraphics");
    *(void **)&GdipSetClipRegion = dlsym(gdiplus, "GdipSetClipRegion");
    *(void **)&GdipResetClip = dlsym(gdiplus, "GdipResetClip");
    display = XOpenDisplay(0); /* 0: the display named by $DISPLAY */
    return display != 0;
}

static XWindow WholeWindow(HANDLE hwnd)
{
    XWindow root, parent = 0, *children = 0;
    unsigned int count;
    if (!XQueryTree(display, (XWindow)hwnd, &root, &parent, &children, &count)) return 0;
    if (children != 0) XFree(children);
    return parent;
}

typedef struct { int32_t left, top, right, bottom; } RECT;

/* The window's rectangle in screen coordinates. */
static void ScreenRect(XWindow window, RECT *rect)
{
    XWindow root, child;
    int x, y;
    unsigned int width, height, border, depth;
    XGetGeometry(display, window, &root, &x, &y, &width, &height, &border, &depth);
    XTranslateCoordinates(display, window, root, 0, 0, &x, &y, &child);
    rect->left = x; rect->top = y; rect->right = x + (int32_t)width; rect->bottom = y + (int32_t)height;
}

/* user32 */
HANDLE GetDCEx(HANDLE hwnd, HANDLE clip, uint32_t flags)
{
    HANDLE graphics = 0;
    XWindow whole;
    if (!Connect() || (whole = WholeWindow(hwnd)) == 0) return 0;
    if (GdipCreateFromXDrawable_linux(whole, display, &graphics) != 0) return 0;
    return graphics;
}

int32_t ReleaseDC(HANDLE hwnd, HANDLE hdc)
{
    if (hdc == 0 || !Connect()) return 0;
    GdipDeleteGraphics(hdc);
    XFlush(display);
    return 1;
}

/* WINDOWINFO: cbSize, then rcWindow and rcClient. */
int32_t GetWindowInfo(HANDLE hwnd, void *info)
{
    RECT *rects = (RECT *)((char *)info + sizeof(uint32_t));
    XWindow whole;
    if (!Connect() || (whole = WholeWindow(hwnd)) == 0) return 0;
    ScreenRect(whole, &rects[0]);
    ScreenRect((XWindow)hwnd, &rects[1]);
    return 1;
}

#define LVM_GETHOTITEM (0x1000 + 61)
#define WM_NCPAINT 0x85
/* No list view here tracks a hot item, and for LVM_GETHOTITEM "none" is -1 (0 is the first item).
 * WM_NCPAINT: the whole window is exposed, so Mono sends the window its own WM_NCPAINT. */
intptr_t SendMessage(HANDLE hwnd, uint32_t msg, intptr_t wparam, intptr_t lparam)
{
    XWindow whole;
    if (msg == WM_NCPAINT && Connect() && (whole = WholeWindow(hwnd)) != 0)
    {
        XClearArea(display, whole, 0, 0, 0, 0, 1);
        XFlush(display);
    }
    return msg == LVM_GETHOTITEM ? -1 : 0;
}
int32_t SetWindowPos(HANDLE hwnd, HANDLE after, int32_t x, int32_t y, int32_t cx, int32_t cy, uint32_t flags) { return 1; }
int32_t InvalidateRect(HANDLE hwnd, void *rect, int32_t erase) { return 1; }
/* Every window here belongs to one of Mono's own window classes (named "SWFClass..."), never to a
 * Windows common control such as SysHeader32. An empty name would come with a count of 0, which
 * callers read as failure (GlassListView throws on it), so the class family's name is given. */
int32_t RealGetWindowClass(HANDLE hwnd, char *name, int32_t size)
{
    const char *family = "SWFClass";
    int32_t count = 0;
    if (name == 0 || size <= 0) return 0;
    while (family[count] != 0 && count < size - 1) { name[count] = family[count]; count++; }
    name[count] = 0;
    return count;
}

/* gdi32 */
HANDLE CreateCompatibleDC(HANDLE hdc) { return 0; }
HANDLE CreateDIBSection(HANDLE hdc, void *info, uint32_t usage, void *bits, HANDLE section, uint32_t offset) { return 0; }
HANDLE SelectObject(HANDLE hdc, HANDLE object) { return 0; }
int32_t BitBlt(HANDLE hdc, int32_t x, int32_t y, int32_t cx, int32_t cy, HANDLE source, int32_t x1, int32_t y1, uint32_t rop) { return 0; }
/* The only objects deleted are Mono's own regions (Region.GetHrgn), which Mono frees itself. */
int32_t DeleteObject(HANDLE object) { return 0; }
int32_t DeleteDC(HANDLE hdc) { return 0; }
/* Returns the region's kind as Windows does: NULLREGION (1) for no clip, else SIMPLEREGION (2). */
int32_t SelectClipRgn(HANDLE hdc, HANDLE region)
{
    if (!Connect()) return 0;
    if (region == 0) return GdipResetClip(hdc) == 0 ? 1 : 0;
    return GdipSetClipRegion(hdc, region, 0 /* CombineModeReplace */) == 0 ? 2 : 0;
}

/* comctl32 */
int32_t _TrackMouseEvent(void *track) { return 1; }
