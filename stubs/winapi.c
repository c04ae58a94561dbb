/* Stand-in for the Windows DLLs GlassUI calls (dwmapi, uxtheme, user32, gdi32, comctl32), which
 * don't exist here. GlassUI.dll.config maps them to this library under Mono. Each answer is the
 * plain one that is true on this machine: no desktop composition, no themed-text support, no
 * device context for a window's non-client area, empty window info, Mono's own window class for
 * every window, and 0 for messages to Windows' own list view and header controls (-1, "none", for
 * the hot item). */
#include <stdint.h>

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

/* user32 */
#define LVM_GETHOTITEM (0x1000 + 61)
/* No list view here tracks a hot item, and for LVM_GETHOTITEM "none" is -1 (0 is the first item). */
intptr_t SendMessage(HANDLE hwnd, uint32_t msg, intptr_t wparam, intptr_t lparam) { return msg == LVM_GETHOTITEM ? -1 : 0; }
HANDLE GetDCEx(HANDLE hwnd, HANDLE clip, uint32_t flags) { return 0; }
int32_t ReleaseDC(HANDLE hwnd, HANDLE hdc) { return 0; }
int32_t GetWindowInfo(HANDLE hwnd, void *info) { return 0; }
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
int32_t DeleteObject(HANDLE object) { return 0; }
int32_t DeleteDC(HANDLE hdc) { return 0; }
int32_t SelectClipRgn(HANDLE hdc, HANDLE region) { return 0; }

/* comctl32 */
int32_t _TrackMouseEvent(void *track) { return 1; }
