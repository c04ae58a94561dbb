/*
 * Declares the Win32 structures, constants and entry points that GlassUI calls, grouped by
 * exporting library: user32, gdi32, uxtheme, dwmapi and comctl32. Each structure uses sequential
 * layout, so its fields must stay in the native order. Each enum holds only the values the
 * library's callers pass or compare. RECT and MARGINS have constructors for building them from
 * managed values, and LVGROUP is the only one that frees unmanaged memory. The class keeps no
 * state; every method goes straight to its DLL export.
 */
using System;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;

/// <summary>
/// Win32 declarations used by GlassUI, grouped by the library that exports them.
/// </summary>
/// <remarks>Kept in the global namespace so files can import the nested classes with
/// <c>using static</c> before their namespace block.</remarks>
internal static class NativeMethods
{
    #region USER32

    internal static class USER32
    {
        /// <summary>Win32 RECT: edges, not a size.</summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct RECT
        {
            public int left;
            public int top;
            public int right;
            public int bottom;

            /// <summary>
            /// Converts size to edges, e.g. Rectangle(10, 20, 100, 50) gives left 10, top 20, right
            /// 110, bottom 70.
            /// </summary>
            public RECT(Rectangle rectangle)
            {
                left   = rectangle.Left;
                top    = rectangle.Top;
                right  = rectangle.Right;
                bottom = rectangle.Bottom;
            }

            public Rectangle ToRectangle()
            {
                // Back to a size: width = right - left, height = bottom - top.
                return Rectangle.FromLTRB(left, top, right, bottom);
            }
        }

        /// <summary>lParam of WM_NCCALCSIZE when wParam is TRUE.</summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct NCCALCSIZE_PARAMS
        {
            /// <summary>
            /// With wParam TRUE, rgrc0 holds the proposed window rectangle on input and the client
            /// rectangle on return.
            /// </summary>
            public RECT rgrc0;
            public RECT rgrc1;
            public RECT rgrc2;
            public IntPtr lppos;
        }

        [StructLayout(LayoutKind.Sequential)]
        public struct TRACKMOUSEEVENT
        {
            /// <summary>
            /// Must be set to Marshal.SizeOf of this struct before the call, as NativeHeader does.
            /// </summary>
            public int cbSize;
            public TRACKMOUSEEVENTFLAGS dwFlags;
            public IntPtr hwndTrack;
            /// <summary>
            /// Read only when HOVER is among the flags.
            /// </summary>
            public int dwHoverTime;
        }

        [StructLayout(LayoutKind.Sequential)]
        public struct WINDOWINFO
        {
            /// <summary>
            /// Must hold the struct's size before GetWindowInfo fills the rest.
            /// </summary>
            public int cbSize;
            public RECT rcWindow;
            public RECT rcClient;
            public uint dwStyle;
            public uint dwExStyle;
            public uint dwWindowStatus;
            public uint cxWindowBorders;
            public uint cyWindowBorders;
            public ushort atomWindowType;
            public ushort wCreatorVersion;
        }

        /// <summary>lParam of WM_DRAWITEM.</summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct DRAWITEMSTRUCT
        {
            public UIOWNER CtlType;
            public int CtlID;
            public int itemID;
            public int itemAction;
            public int itemState;
            public IntPtr hwndItem;
            /// <summary>
            /// hDC is the device context to draw this item into, and rcItem is the item's area on
            /// it.
            /// </summary>
            public IntPtr hDC;
            public RECT rcItem;
            public IntPtr itemData;
        }

        /// <summary>Owner-drawn control types (ODT_*).</summary>
        public enum UIOWNER
        {
            /// <summary>
            /// ODT_HEADER, the CtlType a header control reports.
            /// </summary>
            HEADER = 100,
        }

        /// <summary>WM_NCHITTEST results (HT*).</summary>
        public enum HitTest
        {
            /// <summary>
            /// HTCLIENT is what NonClientControlDesigner turns an HTBORDER header hit into.
            /// </summary>
            HTCLIENT  = 1,
            HTCAPTION = 2,
        }

        public enum TrueFalse
        {
            TRUE = 1,
        }

        public enum WindowMessage
        {
            WM_CONTEXTMENU = 0x007B,
            WM_NCPAINT     = 0x0085,
            WM_GETSYSMENU  = 0x0313,
        }

        /// <summary>WM_PRINT options (PRF_*).</summary>
        [Flags]
        public enum PRINTFLAGS
        {
            /// <summary>
            /// Combined as flags, e.g. NONCLIENT | CLIENT = 0x0006.
            /// </summary>
            CHECKVISIBLE = 0x0001,
            NONCLIENT    = 0x0002,
            CLIENT       = 0x0004,
        }

        /// <summary>TrackMouseEvent flags (TME_*).</summary>
        [Flags]
        public enum TRACKMOUSEEVENTFLAGS
        {
            HOVER     = 0x0001,
            /// <summary>
            /// One LEAVE request yields one WM_MOUSELEAVE, after which tracking has to be requested
            /// again; NativeHeader resets its flag for that reason.
            /// </summary>
            LEAVE     = 0x0002,
            NONCLIENT = 0x0010,
        }

        /// <summary>GetDCEx flags (DCX_*).</summary>
        [Flags]
        public enum DCXFLAGS
        {
            /// <summary>
            /// WINDOW gives a DC covering the whole window, non-client area included.
            /// </summary>
            WINDOW           = 0x0001,
            CACHE            = 0x0002,
            CLIPSIBLINGS     = 0x0010,
            PARENTCLIP       = 0x0020,
            LOCKWINDOWUPDATE = 0x0400,
        }

        /// <summary>SetWindowPos flags (SWP_*).</summary>
        [Flags]
        public enum SETWINDOWPOS
        {
            /// <summary>
            /// NOSIZE | NOMOVE | NOZORDER | FRAMECHANGED (0x0027) makes the window recalculate its
            /// frame without moving or resizing.
            /// </summary>
            NOSIZE       = 0x0001,
            NOMOVE       = 0x0002,
            NOZORDER     = 0x0004,
            NOACTIVATE   = 0x0010,
            FRAMECHANGED = 0x0020,
        }

        [DllImport("user32.dll")]
        public static extern IntPtr SendMessage(IntPtr hWnd, WindowMessage msg, IntPtr wParam, IntPtr lParam);

        /// <summary>
        /// A second overload of the same export, typed so list view messages can be passed by name.
        /// </summary>
        [DllImport("user32.dll")]
        public static extern IntPtr SendMessage(IntPtr hWnd, COMCTL32.ListViewMessage msg, IntPtr wParam, IntPtr lParam);

        /// <summary>
        /// A DC obtained here is handed back with ReleaseDC.
        /// </summary>
        [DllImport("user32.dll")]
        public static extern IntPtr GetDCEx(IntPtr hWnd, IntPtr hrgnClip, DCXFLAGS flags);

        [DllImport("user32.dll")]
        public static extern int ReleaseDC(IntPtr hWnd, IntPtr hDC);

        [DllImport("user32.dll")]
        [return: MarshalAs(UnmanagedType.Bool)]
        public static extern bool GetWindowInfo(IntPtr hwnd, ref WINDOWINFO pwi);

        [DllImport("user32.dll")]
        [return: MarshalAs(UnmanagedType.Bool)]
        public static extern bool SetWindowPos(IntPtr hWnd, IntPtr hWndInsertAfter, int X, int Y, int cx, int cy, SETWINDOWPOS uFlags);

        /// <summary>
        /// lpRect is a pointer so IntPtr.Zero can mean the whole client area, as
        /// NativeHeader.Invalidate passes.
        /// </summary>
        [DllImport("user32.dll")]
        [return: MarshalAs(UnmanagedType.Bool)]
        public static extern bool InvalidateRect(IntPtr hWnd, IntPtr lpRect, [MarshalAs(UnmanagedType.Bool)] bool bErase);

        /// <summary>
        /// Copies at most cchType characters of the class name into pszType and returns the count
        /// copied. SetLastError lets Marshal.GetLastWin32Error explain a zero result.
        /// </summary>
        [DllImport("user32.dll", CharSet = CharSet.Auto, SetLastError = true)]
        public static extern int RealGetWindowClass(IntPtr hwnd, StringBuilder pszType, int cchType);
    }

    #endregion

    #region GDI32

    internal static class GDI32
    {
        [StructLayout(LayoutKind.Sequential)]
        public struct BITMAPINFOHEADER
        {
            /// <summary>
            /// The header's own size, 40 bytes with these fields.
            /// </summary>
            public int biSize;
            public int biWidth;
            /// <summary>
            /// A negative height makes the bitmap top-down.
            /// </summary>
            public int biHeight;
            public short biPlanes;
            public short biBitCount;
            public BITMAPCOMPRESSION biCompression;
            public int biSizeImage;
            public int biXPelsPerMeter;
            public int biYPelsPerMeter;
            public int biClrUsed;
            public int biClrImportant;
        }

        [StructLayout(LayoutKind.Sequential)]
        public struct BITMAPINFO
        {
            public BITMAPINFOHEADER biHdr;
            /// <summary>
            /// A single 4-byte slot where the native struct begins its color table.
            /// </summary>
            public int bmiColors;
        }

        public enum BITMAPCOMPRESSION
        {
            RGB = 0,
        }

        public enum TernaryRasterOperations : uint
        {
            /// <summary>
            /// SRCCOPY copies source pixels; SRCPAINT ORs them with the destination.
            /// </summary>
            SRCCOPY  = 0x00CC0020,
            SRCPAINT = 0x00EE0086,
        }

        /// <summary>
        /// Such a DC is freed with DeleteDC.
        /// </summary>
        [DllImport("gdi32.dll")]
        public static extern IntPtr CreateCompatibleDC(IntPtr hdc);

        /// <summary>
        /// ppvBits is a plain pointer so a caller can pass zero when it does not want the bits
        /// address. The section returned is freed with DeleteObject.
        /// </summary>
        [DllImport("gdi32.dll")]
        public static extern IntPtr CreateDIBSection(IntPtr hdc, ref BITMAPINFO pbmi, uint usage, IntPtr ppvBits, IntPtr hSection, uint offset);

        /// <summary>
        /// Returns the object previously selected into the DC, so it can be selected back.
        /// </summary>
        [DllImport("gdi32.dll")]
        public static extern IntPtr SelectObject(IntPtr hdc, IntPtr h);

        [DllImport("gdi32.dll")]
        [return: MarshalAs(UnmanagedType.Bool)]
        public static extern bool BitBlt(IntPtr hdc, int x, int y, int cx, int cy, IntPtr hdcSrc, int x1, int y1, uint rop);

        [DllImport("gdi32.dll")]
        [return: MarshalAs(UnmanagedType.Bool)]
        public static extern bool DeleteObject(IntPtr ho);

        [DllImport("gdi32.dll")]
        [return: MarshalAs(UnmanagedType.Bool)]
        public static extern bool DeleteDC(IntPtr hdc);

        /// <summary>
        /// A zero hrgn removes the DC's clip region.
        /// </summary>
        [DllImport("gdi32.dll")]
        public static extern int SelectClipRgn(IntPtr hdc, IntPtr hrgn);
    }

    #endregion

    #region UXTHEME

    internal static class UXTHEME
    {
        [StructLayout(LayoutKind.Sequential)]
        public struct DTTOPTS
        {
            /// <summary>
            /// dwSize must be the struct's size; dwFlags names which of the following fields are
            /// read, e.g. DTT_COMPOSITED | DTT_GLOWSIZE = 0x2800.
            /// </summary>
            public int dwSize;
            public DrawThemeTextFlags dwFlags;
            /// <summary>
            /// A COLORREF, laid out as 0x00BBGGRR.
            /// </summary>
            public int crText;
            public int crBorder;
            public int crShadow;
            public int iTextShadowType;
            public Point ptShadowOffset;
            public int iBorderSize;
            public int iFontPropId;
            public int iColorPropId;
            public int iStateId;
            [MarshalAs(UnmanagedType.Bool)]
            public bool fApplyOverlay;
            public int iGlowSize;
            public IntPtr pfnDrawTextCallback;
            public IntPtr lParam;
        }

        /// <summary>DTTOPTS flags (DTT_*).</summary>
        [Flags]
        public enum DrawThemeTextFlags
        {
            DTT_TEXTCOLOR  = 0x0001,
            DTT_GLOWSIZE   = 0x0800,
            /// <summary>
            /// DTT_COMPOSITED draws the text with alpha, for surfaces under the glass frame.
            /// </summary>
            DTT_COMPOSITED = 0x2000,
        }

        /// <summary>
        /// Returns an HRESULT; TextFormatFlags values match the DT_* flags this call expects.
        /// </summary>
        [DllImport("uxtheme.dll", CharSet = CharSet.Unicode)]
        public static extern IntPtr DrawThemeTextEx(IntPtr hTheme, IntPtr hdc, int iPartId, int iStateId, string pszText, int cchText, TextFormatFlags dwTextFlags, ref USER32.RECT pRect, ref DTTOPTS pOptions);

        /// <summary>
        /// Returns an HRESULT; pExtentRect receives the measured text box.
        /// </summary>
        [DllImport("uxtheme.dll", CharSet = CharSet.Unicode)]
        public static extern int GetThemeTextExtent(IntPtr hTheme, IntPtr hdc, int iPartId, int iStateId, string pszText, int cchCharCount, int dwTextFlags, ref USER32.RECT pBoundingRect, out USER32.RECT pExtentRect);
    }

    #endregion

    #region DWMAPI

    internal static class DWMAPI
    {
        [StructLayout(LayoutKind.Sequential)]
        public struct MARGINS
        {
            /// <summary>
            /// Field order is left, right, top, bottom, and the constructor takes its arguments in
            /// that order, not as a Rectangle's left, top, right, bottom.
            /// </summary>
            public int cxLeftWidth;
            public int cxRightWidth;
            public int cyTopHeight;
            public int cyBottomHeight;

            public MARGINS(int left, int right, int top, int bottom)
            {
                cxLeftWidth    = left;
                cxRightWidth   = right;
                cyTopHeight    = top;
                cyBottomHeight = bottom;
            }
        }

        [StructLayout(LayoutKind.Sequential)]
        public struct DWM_BLURBEHIND
        {
            /// <summary>
            /// With DWM_BB_ENABLE, only fEnable is read from the struct.
            /// </summary>
            public DwmBlurBehindFlags dwFlags;
            [MarshalAs(UnmanagedType.Bool)]
            public bool fEnable;
            public IntPtr hRgnBlur;
            [MarshalAs(UnmanagedType.Bool)]
            public bool fTransitionOnMaximized;
        }

        [Flags]
        public enum DwmBlurBehindFlags
        {
            DWM_BB_ENABLE = 0x0001,
        }

        /// <summary>
        /// Returns an HRESULT; pfEnabled is meaningful only when that is zero.
        /// </summary>
        [DllImport("dwmapi.dll")]
        public static extern int DwmIsCompositionEnabled([MarshalAs(UnmanagedType.Bool)] out bool pfEnabled);

        /// <summary>
        /// The colorization color comes back as 0xAARRGGBB.
        /// </summary>
        [DllImport("dwmapi.dll")]
        public static extern IntPtr DwmGetColorizationColor(out int pcrColorization, [MarshalAs(UnmanagedType.Bool)] out bool pfOpaqueBlend);

        [DllImport("dwmapi.dll")]
        public static extern int DwmExtendFrameIntoClientArea(IntPtr hWnd, ref MARGINS pMarInset);

        [DllImport("dwmapi.dll")]
        public static extern int DwmEnableBlurBehindWindow(IntPtr hWnd, ref DWM_BLURBEHIND pBlurBehind);
    }

    #endregion

    #region COMCTL32

    internal static class COMCTL32
    {
        /// <summary>List view messages (LVM_FIRST + n).</summary>
        public enum ListViewMessage
        {
            /// <summary>
            /// Each value is LVM_FIRST (0x1000) plus an offset, e.g. LVM_GETGROUPRECT = 0x1062.
            /// </summary>
            LVM_HITTEST               = 0x1000 + 18,
            LVM_GETHOTITEM            = 0x1000 + 61,
            LVM_GETSTRINGWIDTHW       = 0x1000 + 87,
            LVM_GETGROUPRECT          = 0x1000 + 98,
            LVM_GETGROUPCOUNT         = 0x1000 + 152,
            LVM_GETGROUPINFOBYINDEX   = 0x1000 + 153,
        }

        /// <summary>LVGROUP up to uAlign; cbSize tells the control which fields exist.</summary>
        /// <remarks>Dispose frees the header and footer buffers the caller allocated with
        /// AllocHGlobal.</remarks>
        [StructLayout(LayoutKind.Sequential)]
        public struct LVGROUP : IDisposable
        {
            /// <summary>
            /// Because two fields are pointers, Marshal.SizeOf of this struct differs between
            /// 32-bit and 64-bit processes.
            /// </summary>
            public int cbSize;
            public LVGROUPMASK mask;
            /// <summary>
            /// pszHeader points to a buffer of cchHeader characters for the control to fill.
            /// </summary>
            public IntPtr pszHeader;
            public int cchHeader;
            public IntPtr pszFooter;
            public int cchFooter;
            public int iGroupId;
            public LVGROUPSTATE stateMask;
            public LVGROUPSTATE state;
            public LVGROUPALIGN uAlign;

            /// <summary>
            /// LVGROUP is a struct, so zeroing the pointers only affects the copy Dispose runs on.
            /// On that copy, a second Dispose passes IntPtr.Zero, which FreeHGlobal ignores.
            /// </summary>
            public void Dispose()
            {
                Marshal.FreeHGlobal(pszHeader);
                Marshal.FreeHGlobal(pszFooter);
                pszHeader = IntPtr.Zero;
                pszFooter = IntPtr.Zero;
            }
        }

        /// <summary>LVGF_* flags.</summary>
        [Flags]
        public enum LVGROUPMASK
        {
            /// <summary>
            /// Combined to request fields, e.g. all four give 0x001D.
            /// </summary>
            LVGF_HEADER  = 0x0001,
            LVGF_STATE   = 0x0004,
            LVGF_ALIGN   = 0x0008,
            LVGF_GROUPID = 0x0010,
        }

        /// <summary>LVGS_* flags.</summary>
        [Flags]
        public enum LVGROUPSTATE
        {
            /// <summary>
            /// stateMask picks which of these bits the control reports in state.
            /// </summary>
            LVGS_FOCUSED  = 0x0010,
            LVGS_SELECTED = 0x0020,
        }

        /// <summary>LVGA_* values.</summary>
        public enum LVGROUPALIGN
        {
            LVGA_HEADER_CENTER = 0x0002,
            LVGA_HEADER_RIGHT  = 0x0004,
        }

        [StructLayout(LayoutKind.Sequential)]
        public struct LVHITTESTINFO
        {
            /// <summary>
            /// pt is in the list view's client coordinates.
            /// </summary>
            public Point pt;
            public ListViewHitTestResult flags;
            public int iItem;
            public int iSubItem;
            public int iGroup;
        }

        /// <summary>LVHT_* flags.</summary>
        [Flags]
        public enum ListViewHitTestResult
        {
            /// <summary>
            /// Set in flags when the point lies on a group header; iGroup then names the group.
            /// </summary>
            LVHT_EX_GROUP_HEADER = 0x10000000,
        }

        /// <summary>
        /// Returns false when the request fails; NativeHeader stores the result as its tracking
        /// flag.
        /// </summary>
        [DllImport("comctl32.dll")]
        [return: MarshalAs(UnmanagedType.Bool)]
        public static extern bool _TrackMouseEvent(ref USER32.TRACKMOUSEEVENT lpEventTrack);
    }

    #endregion
}
