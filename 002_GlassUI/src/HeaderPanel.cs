/*
 * Implements a scrollable container that reserves a header band at the top of its own non-client
 * area and draws that band itself. WM_NCCALCSIZE moves the client area down by a height derived
 * from HeaderFont. WM_NCPAINT and WM_PRINT draw the band through an off-screen buffer clipped to
 * the non-client area. Non-client mouse messages become NonClient* events, with the mouseIn and
 * mousePressed fields tracking entry and clicks. Appearance setters call InvokeNCPaint to repaint
 * the band. HeaderFont calls UpdateNonClient so the band height is recalculated. InitTrackmouse
 * runs in OnCreateControl because hover and leave tracking needs the window handle.
 */
#define CODE_ANALYSIS

using System;
using System.Windows.Forms;
using System.Drawing;
using GlassUI.Design;
using System.ComponentModel;
using System.Security.Permissions;
using System.Drawing.Drawing2D;
using System.Runtime.InteropServices;
using System.Diagnostics.CodeAnalysis;

namespace GlassUI
{
    [Docking(DockingBehavior.Ask)]
    [Designer(typeof(NonClientControlDesigner))]
    public class HeaderPanel : ScrollableControl
    {
        public HeaderPanel()
        {
            // AllPaintingInWmPaint with OptimizedDoubleBuffer moves background erasing into
            // WM_PAINT, which fits PreWndProc swallowing WM_ERASEBKGND.
            // SupportsTransparentBackColor is what lets the BackColor getter return
            // Color.Transparent.
            SetStyle(ControlStyles.ResizeRedraw |
                     ControlStyles.SupportsTransparentBackColor |
                     ControlStyles.AllPaintingInWmPaint |
                     ControlStyles.OptimizedDoubleBuffer,
                     true);
        }

        /// <summary>
        /// Raised by OnPaintNonClient after the header is drawn. The Graphics is the off-screen
        /// buffer, clipped so drawing can only reach the non-client band.
        /// </summary>
        public event PaintEventHandler PaintNonClient;
        /// <summary>
        /// Raised on a non-client button-up only if an earlier non-client button-down set
        /// mousePressed.
        /// </summary>
        public event EventHandler NonClientClick;
        public event EventHandler NonClientDoubleClick;
        public event EventHandler NonClientMouseEnter;
        public event EventHandler NonClientMouseHover;
        public event EventHandler NonClientMouseLeave;
        /// <summary>
        /// Mouse events carry coordinates from PointToControl, relative to the window's top-left
        /// corner including the header, and always report zero clicks and zero delta.
        /// </summary>
        public event MouseEventHandler NonClientMouseDown;
        public event MouseEventHandler NonClientMouseMove;
        public event MouseEventHandler NonClientMouseUp;

        /// <summary>
        /// Only read by the BackColor getter; changing it does not trigger a repaint.
        /// </summary>
        private bool defaultToGlass = true;
        [Category("Behavior"), DefaultValue(true)]
        [GlassUIDescription("DefaultToGlassDescription")]
        public bool DefaultToGlass
        {
            get { return defaultToGlass; }
            set { defaultToGlass = value; }
        }

        public override Color BackColor
        {
            get
            {
                // Transparent is reported only when the form is a GlassForm, DefaultToGlass is on
                // and the form says this control sits on glass. The setter still stores the
                // colour, so base.BackColor returns once any condition fails.
                if (FindForm() is GlassForm form && DefaultToGlass && form.ControlIsOnGlass(this))
                    return Color.Transparent;
                return base.BackColor;
            }
            set
            {
                base.BackColor = value;
            }
        }

        private ImageList imageList;
        [
        Category("Appearance"), GlassUIDescription("ButtonImageListDescr", "System.Windows.Forms")
        ]
        public virtual ImageList ImageList
        {
            get { return imageList; }
            set
            {
                // No change check here, so assigning the same list still sends WM_NCPAINT.
                // ImageIndex and ImageKey re-validate against the new list on their next read.
                imageList = value;
                InvokeNCPaint();
            }
        }
        /// <summary>
        /// Found by name by the WinForms designer convention: the list is serialized only when one
        /// is set, and ResetImageList clears it through the property so the header repaints.
        /// </summary>
        protected bool ShouldSerializeImageList()
        {
            return !(imageList is null);
        }
        private void ResetImageList()
        {
            ImageList = null;
        }

        private Image image;
        [
        GlassUIDescription("ButtonImageDescr", "System.Windows.Forms"),
        DefaultValue(typeof(Image), "")
        ]
        public Image Image
        {
            get { return image; }
            set
            {
                // Reference comparison: assigning the same Image instance does nothing. With
                // AutoSize, OnSizeChanged lets layout react to the new image before the header
                // repaints.
                if (value != image)
                {
                    image = value;
                    if (AutoSize)
                        OnSizeChanged(EventArgs.Empty);
                    InvokeNCPaint();
                }
            }
        }

        /// <summary>
        /// -1 means no index. The stored value is kept even when the getter reports -1, so an index
        /// becomes valid again once the list grows.
        /// </summary>
        private int imageIndex = -1;
        [
        Category("Appearance"),
        Editor("System.Windows.Forms.Design.ImageIndexEditor, System.Design", typeof(System.Drawing.Design.UITypeEditor)),
        TypeConverter(typeof(ImageIndexConverter)), DefaultValue(-1),
        GlassUIDescription("ButtonImageIndexDescr", "System.Windows.Forms")
        ]
        public int ImageIndex
        {
            get
            {
                if (ImageList is null)
                    return -1;
                // An out-of-range index reads as -1 without changing the field. For example,
                // imageIndex 3 with a 3-image list returns -1.
                if (ImageList.Images.Count <= imageIndex)
                    return -1;
                return imageIndex;
            }
            set
            {
                imageIndex = value;
                // ImageIndex and ImageKey exclude each other: setting one clears the other, so
                // DrawHeader normally finds at most one of them active.
                if (imageKey.Length > 0) imageKey = "";
                if (AutoSize)
                    OnSizeChanged(EventArgs.Empty);
                InvokeNCPaint();
            }
        }

        private string imageKey = "";
        [
        TypeConverter(typeof(ImageKeyConverter)),
        RefreshProperties(RefreshProperties.All),
        GlassUIDescription("ButtonImageIndexDescr", "System.Windows.Forms"),
        Editor("System.Windows.Forms.Design.ImageIndexEditor, System.Design", typeof(System.Drawing.Design.UITypeEditor)),
        DefaultValue("")
        ]
        public string ImageKey
        {
            get
            {
                if (ImageList is null) return "";
                // The key is reported only while the current list contains it. A key kept for a
                // list that lacks it reads as "", which makes DrawHeader skip the key lookup.
                if (!ImageList.Images.ContainsKey(imageKey)) return "";
                return imageKey;
            }
            set
            {
                imageKey = value;
                // Mirrors ImageIndex: setting a key, even "", drops any index.
                if (imageIndex != -1) imageIndex = -1;
                if (AutoSize)
                    OnSizeChanged(EventArgs.Empty);
                InvokeNCPaint();
            }
        }

        /// <summary>
        /// The defaults follow the system caption colours. The matching DefaultValue attributes
        /// keep unchanged colours out of designer code.
        /// </summary>
        private Color headerBackColor = SystemColors.ActiveCaption;
        [DefaultValue(typeof(Color), "ActiveCaption")]
        [GlassUIDescription("HeaderBackColorDescription")]
        public Color HeaderBackColor
        {
            get { return headerBackColor; }
            set
            {
                // The equality check keeps repeated assignments from sending WM_NCPAINT.
                if (headerBackColor != value)
                {
                    headerBackColor = value;
                    InvokeNCPaint();
                }
            }
        }

        private Color headerForeColor = SystemColors.ActiveCaptionText;
        [GlassUIDescription("HeaderForeColorDescription")]
        [DefaultValue(typeof(Color), "ActiveCaptionText")]
        public Color HeaderForeColor
        {
            get { return headerForeColor; }
            set
            {
                if (headerForeColor != value)
                {
                    headerForeColor = value;
                    InvokeNCPaint();
                }
            }
        }

        /// <summary>
        /// The header height is HeaderFont.Height plus a fixed margin. A new font therefore needs
        /// the frame recalculated through UpdateNonClient, not just a repaint.
        /// </summary>
        private Font headerFont = SystemFonts.CaptionFont;
        [GlassUIDescription("HeaderFontDescription")]
        public Font HeaderFont
        {
            get { return headerFont; }
            set
            {
                if (headerFont != value)
                {
                    headerFont = value;
                    UpdateNonClient();
                }
            }
        }

        private bool ShouldSerializeHeaderFont()
        {
            // Equals compares font values, so only a font that differs from the system caption
            // font is serialized. ResetHeaderFont goes through the setter, so the frame is
            // recalculated too.
            return !HeaderFont.Equals(SystemFonts.CaptionFont);
        }

        private void ResetHeaderFont()
        {
            HeaderFont = SystemFonts.CaptionFont;
        }

        protected override void OnCreateControl()
        {
            base.OnCreateControl();
            // Runs once the handle exists, because InitTrackmouse reads Handle into the tracking
            // structure.
            InitTrackmouse();
        }

        /// <summary>
        /// One structure reused for every tracking request. cbSize is set only in InitTrackmouse;
        /// the WM_NCMOUSEMOVE handler refreshes the flags and window handle before each request.
        /// </summary>
        private NativeMethods.USER32.TRACKMOUSEEVENT trackMouse;

        [SecurityPermission(SecurityAction.Demand,
            Flags = SecurityPermissionFlag.UnmanagedCode)]
        private void InitTrackmouse()
        {
            trackMouse = new NativeMethods.USER32.TRACKMOUSEEVENT();
            // TrackMouseEvent requires cbSize to hold the unmanaged size of the structure, which
            // Marshal.SizeOf supplies.
            trackMouse.cbSize = Marshal.SizeOf(trackMouse);
            trackMouse.dwHoverTime = -1;
            trackMouse.hwndTrack = Handle;
        }

        [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
        protected override void WndProc(ref Message m)
        {
            // If PreWndProc returns false, the message is fully consumed: neither base.WndProc nor
            // PostWndProc sees it. Otherwise PostWndProc runs after base, so it can inspect or
            // override base's result, as it does for WM_NCHITTEST.
            if (PreWndProc(ref m))
            {
                base.WndProc(ref m);
                PostWndProc(ref m);
            }
        }

        [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
        private bool PreWndProc(ref Message m)
        {
            switch (m.Msg)
            {
                case 0x14: // WM_ERASEBKGND
                    // Swallowed so nothing erases the background; all background drawing happens
                    // during WM_PAINT.
                    return false;

                case 0x83: // WM_NCCALCSIZE
                    // If wParam is zero, lParam points to a single RECT. Otherwise it points to
                    // NCCALCSIZE_PARAMS, whose first rectangle is the one to shrink. Both paths
                    // pass the rectangle to OnNonClientCalcSize and marshal it back in place.
                    if (m.WParam.Equals(IntPtr.Zero))
                    {
                        var rect = (NativeMethods.USER32.RECT)m.GetLParam(
                            typeof(NativeMethods.USER32.RECT));
                        var rectangle = rect.ToRectangle();
                        OnNonClientCalcSize(ref rectangle);
                        Marshal.StructureToPtr(
                            new NativeMethods.USER32.RECT(rectangle),
                            m.LParam, true);
                    }
                    else
                    {
                        var calcSizeParams = (NativeMethods.USER32.NCCALCSIZE_PARAMS)m.GetLParam(
                            typeof(NativeMethods.USER32.NCCALCSIZE_PARAMS));
                        var rectangle = calcSizeParams.rgrc0.ToRectangle();
                        OnNonClientCalcSize(ref rectangle);
                        calcSizeParams.rgrc0 = new NativeMethods.USER32.RECT(rectangle);
                        Marshal.StructureToPtr(
                            calcSizeParams, m.LParam, true);
                    }
                    // The code breaks here instead of returning false, so base.WndProc still
                    // handles the message and works on the rectangle already reduced by the
                    // header. For example, header 28 turns top 100 and height 200 into top 128 and
                    // height 172.
                    m.Result = IntPtr.Zero;
                    break;

                case 0x85: // WM_NCPAINT
                    // The caption is drawn first. wParam is then replaced by a region covering the
                    // whole window so DefWndProc paints the rest of the frame. The region is
                    // deleted afterwards because GetHRegion created it for this call only, and the
                    // message is then done: base.WndProc does not paint the frame again.
                    NCPaint();
                    m.WParam = GetHRegion();
                    base.DefWndProc(ref m);
                    NativeMethods.GDI32.DeleteObject(m.WParam);
                    m.Result = IntPtr.Zero;
                    return false;

                case 0x317: // WM_PRINT
                    // Only the NONCLIENT flag starts work here. With CHECKVISIBLE set, a hidden
                    // control draws nothing; with CLIENT also set, the client area is drawn first
                    // into the same DC.
                    var options = (NativeMethods.USER32.PRINTFLAGS)m.LParam.ToInt32();
                    if ((options & NativeMethods.USER32.PRINTFLAGS.NONCLIENT) ==
                        NativeMethods.USER32.PRINTFLAGS.NONCLIENT)
                    {
                        if ((options & NativeMethods.USER32.PRINTFLAGS.CHECKVISIBLE) !=
                            NativeMethods.USER32.PRINTFLAGS.CHECKVISIBLE || Visible)
                        {
                            if ((options & NativeMethods.USER32.PRINTFLAGS.CLIENT) ==
                                NativeMethods.USER32.PRINTFLAGS.CLIENT)
                            {
                                using var graphics = Graphics.FromHdc(m.WParam);
                                var container = graphics.BeginContainer();
                                var bounds = new Rectangle(Location, Size);
                                var paintEventArgs = new PaintEventArgs(graphics, bounds);
                                checked
                                {
                                    // The origin is moved by -Left,-Top. checked makes negating
                                    // extreme values throw OverflowException instead of wrapping
                                    // silently.
                                    graphics.TranslateTransform(-Left, -Top);
                                }
                                InvokePaintBackground(this, paintEventArgs);
                                InvokePaint(this, paintEventArgs);
                                graphics.ResetTransform();
                                graphics.EndContainer(container);
                            }
                            // The header is drawn after any client content, onto the caller's DC.
                            // NCPaint(nint) clips its output to the non-client band.
                            NCPaint(m.WParam);
                        }
                    }
                    break;

                case 0x84: // WM_NCHITTEST
                    break;
            }
            return true;
        }

        [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
        private void PostWndProc(ref Message m)
        {
            // The WM_NC* mouse messages pack the screen point in the low 32 bits of lParam; a
            // 64-bit lParam with a negative Y is above Int32.MaxValue, so it is truncated.
            var point = Point.Empty;
            switch (m.Msg)
            {
                case 0x46: // WM_WINDOWPOSCHANGING
                case 0x47: // WM_WINDOWPOSCHANGED
                    // A move or resize changes where the non-client band is, so the band is
                    // repainted after both the changing and changed notifications.
                    InvokeNCPaint();
                    break;

                case 0x84: // WM_NCHITTEST
                    // If base leaves the hit-test result zero, the point is reported as the
                    // border. The header area then produces the WM_NC* mouse messages handled
                    // below.
                    if (m.Result.ToInt32() == 0)
                        m.Result = new IntPtr(0x12); // HTBORDER
                    break;

                // WM_NCLBUTTONDBLCLK
                // WM_NCMBUTTONDBLCLK
                // WM_NCRBUTTONDBLCLK
                // WM_NCXBUTTONDBLCLK
                case 0xa3:
                case 0xa6:
                case 0xa9:
                case 0xad:
                    // All four double-click messages raise the same event without button
                    // information, and they leave mousePressed alone.
                    OnNonClientDoubleClick(EventArgs.Empty);
                    break;

                case 0xa1: // WM_NCLBUTTONDOWN
                    // mousePressed is shared by all buttons. Left down followed by right up still
                    // raises NonClientClick.
                    mousePressed = true;
                    // Point(int) takes X from the low word and Y from the high word of lParam.
                    // PointToControl then turns that screen point into window-relative
                    // coordinates.
                    point = PointToControl(
                            new Point((int)(long)m.LParam));
                    OnNonClientMouseDown(
                        new MouseEventArgs(MouseButtons.Left, 0,
                        point.X, point.Y, 0));
                    break;

                case 0xa2: // WM_NCLBUTTONUP
                    if (mousePressed)
                    {
                        mousePressed = false;
                        // The click is raised before NonClientMouseUp, and only once per press
                        // because the flag is cleared first.
                        OnNonClientClick(EventArgs.Empty);
                    }
                    point = PointToControl(
                            new Point((int)(long)m.LParam));
                    OnNonClientMouseUp(
                        new MouseEventArgs(MouseButtons.Left, 0,
                        point.X, point.Y, 0));
                    break;

                case 0xa7: // WM_NCMBUTTONDOWN
                    mousePressed = true;
                    point = PointToControl(
                            new Point((int)(long)m.LParam));
                    OnNonClientMouseDown(
                        new MouseEventArgs(MouseButtons.Middle, 0,
                        point.X, point.Y, 0));
                    break;

                case 0xa8: // WM_NCMBUTTONUP
                    if (mousePressed)
                    {
                        mousePressed = false;
                        OnNonClientClick(EventArgs.Empty);
                    }
                    point = PointToControl(
                            new Point((int)(long)m.LParam));
                    OnNonClientMouseUp(
                        new MouseEventArgs(MouseButtons.Middle, 0,
                        point.X, point.Y, 0));
                    break;

                case 0x2a0: // WM_NCMOUSEHOVER
                    // TrackMouseEvent tracking is one-shot, so hover is reported once per entry
                    // until the next WM_NCMOUSEMOVE re-arms it.
                    OnNonClientMouseHover(EventArgs.Empty);
                    break;

                case 0x2a2: // WM_NCMOUSELEAVE
                    // Clearing mouseIn makes the next non-client move raise NonClientMouseEnter
                    // again and request new tracking.
                    mouseIn = false;
                    OnNonClientMouseLeave(EventArgs.Empty);
                    break;

                case 0x00a0: // WM_NCMOUSEMOVE
                    // The enter event and the tracking request happen only on the first move after
                    // entry or leave, not on every move.
                    if (!mouseIn)
                    {
                        mouseIn = true;
                        OnNonClientMouseEnter(EventArgs.Empty);
                        trackMouse.dwFlags =
                            NativeMethods.USER32.TRACKMOUSEEVENTFLAGS.HOVER |
                            NativeMethods.USER32.TRACKMOUSEEVENTFLAGS.LEAVE |
                            NativeMethods.USER32.TRACKMOUSEEVENTFLAGS.NONCLIENT;
                        // The handle is re-read because a recreated window would leave the stored
                        // one stale.
                        trackMouse.hwndTrack = Handle;
                        NativeMethods.COMCTL32._TrackMouseEvent(
                            ref trackMouse);
                    }
                    point = PointToControl(
                        new Point((int)(long)m.LParam));
                    OnNonClientMouseMove(
                        new MouseEventArgs(MouseButtons.None, 0,
                        point.X, point.Y, 0));
                    break;

                case 0x00a4: // WM_NCRBUTTONDOWN
                    mousePressed = true;
                    point = PointToControl(
                            new Point((int)(long)m.LParam));
                    OnNonClientMouseDown(
                        new MouseEventArgs(MouseButtons.Right, 0,
                        point.X, point.Y, 0));
                    break;

                case 0x00a5: // WM_NCRBUTTONUP
                    // The point is computed before the context menu opens. RaiseContextMenu itself
                    // reads Control.MousePosition.
                    point = PointToControl(
                            new Point((int)(long)m.LParam));
                    // The menu is suppressed in the designer. The menu opens before NonClientClick
                    // and NonClientMouseUp are raised.
                    if (!DesignMode)
                        RaiseContextMenu();
                    if (mousePressed)
                    {
                        mousePressed = false;
                        OnNonClientClick(EventArgs.Empty);
                    }
                    OnNonClientMouseUp(
                        new MouseEventArgs(MouseButtons.Right, 0,
                        point.X, point.Y, 0));
                    break;

                case 0x00ab: // WM_NCXBUTTONDOWN
                    mousePressed = true;
                    point = PointToControl(
                            new Point((int)(long)m.LParam));
                    // The high word of wParam names the extra button: 1 maps to XButton1, and any
                    // other value maps to XButton2.
                    var button = (GlassUtilities.HIWORD(
                            m.WParam.ToInt32()) == 1) ?
                            MouseButtons.XButton1 :
                            MouseButtons.XButton2;
                    OnNonClientMouseDown(
                        new MouseEventArgs(button, 0,
                        point.X, point.Y, 0));
                    break;

                case 0x00ac: // WM_NCXBUTTONUP
                    if (mousePressed)
                    {
                        mousePressed = false;
                        OnNonClientClick(EventArgs.Empty);
                    }
                    point = PointToControl(
                            new Point((int)(long)m.LParam));
                    button = (GlassUtilities.HIWORD(
                            m.WParam.ToInt32()) == 1) ?
                            MouseButtons.XButton1 :
                            MouseButtons.XButton2;
                    OnNonClientMouseUp(
                        new MouseEventArgs(button, 0,
                        point.X, point.Y, 0));
                    break;

                case 0x00aa:
                    break;

                case 0x2a1: // WM_MOUSEHOVER
                    break;
            }
        }

        /// <summary>
        /// Builds a GDI region covering the window rectangle reported by GetWindowInfo, or returns
        /// zero without a parent. The caller owns the returned handle and must delete it, as the
        /// WM_NCPAINT case does.
        /// </summary>
        private nint GetHRegion()
        {
            if (Parent is null) return IntPtr.Zero;
            var info = new NativeMethods.USER32.WINDOWINFO();
            info.cbSize = Marshal.SizeOf(info);
            NativeMethods.USER32.GetWindowInfo(Handle, ref info);
            var window = new Region(info.rcWindow.ToRectangle());
            using var graphics = CreateGraphics();
            nint hrgn = window.GetHrgn(graphics);
            // GetHrgn hands out a separate GDI handle, so the managed Region can be disposed while
            // the handle stays valid.
            window.Dispose();
            return hrgn;
        }

        private void NCPaint()
        {
            if (Parent is null) return;
            if (!(Width > 0 && Height > 0))
                return; // exit if window hasn't been created yet and
            // avoid an exception when using Graphics.FromHdc
            nint hdc = NativeMethods.USER32.GetDCEx(Handle, IntPtr.Zero,
                NativeMethods.USER32.DCXFLAGS.WINDOW |
                NativeMethods.USER32.DCXFLAGS.CACHE |
                NativeMethods.USER32.DCXFLAGS.CLIPSIBLINGS |
                NativeMethods.USER32.DCXFLAGS.PARENTCLIP |
                NativeMethods.USER32.DCXFLAGS.LOCKWINDOWUPDATE);
            if (hdc.Equals(IntPtr.Zero)) return;
            NCPaint(hdc);

            // A failed release is reported by throwing OperationCanceledException.
            if (NativeMethods.USER32.ReleaseDC(Handle, hdc) == 0)
                throw new OperationCanceledException("NCPaint " +
                    "Device Context was not released.");
        }

        [SuppressMessage("Microsoft.Usage", "CA1806:DoNotIgnoreMethodResults",
            MessageId = "GlassUI.NativeMethods+GDI32.SelectClipRgn(System.IntPtr,System.IntPtr)")]
        private void NCPaint(nint hdc)
        {
            using var graphics = Graphics.FromHdc(hdc);
            using var context = BufferedGraphicsManager.Current;
            using var buffer = context.Allocate(graphics,
            new Rectangle(Point.Empty, Size));
            // now draw header with clipregion set to nonclientarea of control
            // (use buffered graphics to avoid repainting issues)
            var clientRectangle = new Rectangle();
            // We need to calculate the offset of the client rectangle
            // in respect to the windows rectangle
            var info = new NativeMethods.USER32.WINDOWINFO();
            info.cbSize = Marshal.SizeOf(info);
            NativeMethods.USER32.GetWindowInfo(Handle, ref info);
            checked
            {
                // The client offset is measured inside the window rectangle. For example, a window
                // at (100,50) sized 200x150 with client at (100,78) sized 200x122 gives
                // (0,28,200,122).
                clientRectangle.X = info.rcClient.left - info.rcWindow.left;
                clientRectangle.Y = info.rcClient.top - info.rcWindow.top;
                clientRectangle.Width = info.rcClient.right - info.rcClient.left;
                clientRectangle.Height = info.rcClient.bottom - info.rcClient.top;
            }
            var windowBounds = info.rcWindow.ToRectangle();
            var clientBounds = info.rcClient.ToRectangle();
            var clip = new Region(RectangleToControl(windowBounds));
            // The excluded band spans the full window width over the client's rows. With the
            // example above, the clip keeps only control rows 0 to 27, which is the header.
            var clientBand = new Rectangle(windowBounds.Left, clientBounds.Top,
                windowBounds.Width, clientBounds.Height);
            clip.Exclude(RectangleToControl(clientBand));
            nint hclip = clip.GetHrgn(buffer.Graphics);
            // The region is selected on the target DC, not the buffer, so Render can only write
            // pixels outside the client band.
            if (!hclip.Equals(IntPtr.Zero))
                NativeMethods.GDI32.SelectClipRgn(hdc, hclip);
            var paintEventArgs = new PaintEventArgs(buffer.Graphics,
                clientRectangle);
            OnPaintNonClient(paintEventArgs);
            // Rendering must follow OnPaintNonClient and precede resetting the clip, otherwise the
            // copy could overwrite the client area.
            buffer.Render(hdc);
            NativeMethods.GDI32.SelectClipRgn(hdc, IntPtr.Zero);
            NativeMethods.GDI32.DeleteObject(hclip);
            clip.Dispose();
        }

        /// <summary>
        /// Only for a created, undisposed control, because reading Handle would otherwise create or
        /// touch a window. SendMessage is synchronous, so the header has been repainted when this
        /// returns.
        /// </summary>
        internal void InvokeNCPaint()
        {
            if (Created && !IsDisposed)
            {
                NativeMethods.USER32.SendMessage(Handle,
                        NativeMethods.USER32.WindowMessage.WM_NCPAINT,
                        (IntPtr)1, IntPtr.Zero);
            }
        }

        private void RaiseContextMenu()
        {
            // The cursor position is read in screen coordinates. The menus get it converted to
            // client coordinates, while WM_CONTEXTMENU gets it packed unconverted into lParam.
            var point = Control.MousePosition;
            // ContextMenu wins over ContextMenuStrip. With neither set, the request is forwarded
            // to the parent with this control's handle as wParam.
            if (ContextMenu != null)
            {
                ContextMenu.Show(this,
                    PointToClient(point));
            }
            else if (ContextMenuStrip != null)
            {
                ContextMenuStrip.Show(this,
                    PointToClient(point));
            }
            else
                NativeMethods.USER32.SendMessage(Parent.Handle,
                    NativeMethods.USER32.WindowMessage.WM_CONTEXTMENU,
                    Handle, GlassUtilities.MAKELPARAM(
                    point.X, point.Y));
        }

        private bool mousePressed;
        internal bool mouseIn;

        /// <summary>
        /// Converts a screen point to coordinates relative to the window's top-left corner, header
        /// included. For example, a control at (10,20) in a parent whose client origin is at screen
        /// (300,200) maps (325,230) to (15,10). Parent must be non-null here.
        /// </summary>
        internal Point PointToControl(Point point)
        {
            var virtualPoint = Parent.PointToScreen(Bounds.Location);
            // For right-to-left layout, the reference origin is shifted left by the control's
            // width.
            if (RightToLeft == RightToLeft.Yes)
                virtualPoint.Offset(checked(-Bounds.Width), 0);
            checked
            {
                point.Offset(-virtualPoint.X, -virtualPoint.Y);
            }
            return point;
        }

        internal Rectangle RectangleToControl(Rectangle rectangle)
        {
            // Unlike PointToControl, a missing parent yields Rectangle.Empty instead of an
            // exception.
            if (Parent is null) return Rectangle.Empty;
            var virtualPoint = Parent.PointToScreen(Bounds.Location);
            if (RightToLeft == RightToLeft.Yes)
                virtualPoint.Offset(checked(-Bounds.Width), 0);
            checked
            {
                rectangle.Offset(-virtualPoint.X, -virtualPoint.Y);
            }
            return rectangle;
        }

        /// <summary>
        /// Maps a client-area rectangle into window-relative coordinates. With a 28-pixel header,
        /// ClientRectangle starts at (0,28).
        /// </summary>
        internal Rectangle RectangleToNonClient(Rectangle rectangle)
        {
            var nonClient = RectangleToControl(
                    RectangleToScreen(rectangle));
            if (RightToLeft == RightToLeft.Yes)
                nonClient.Offset(0, 0);
            return nonClient;
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        [SuppressMessage("Microsoft.Design",
            "CA1045:DoNotPassTypesByReference",
            MessageId = "0#")]
        protected virtual void OnNonClientCalcSize(ref Rectangle rc)
        {
            // For example, a font height of 16 reserves 28 pixels. OnPaintNonClient computes the
            // drawn height with the same formula separately, so an override that changes the
            // reserved height also needs the drawing to match.
            var headerSize = checked(HeaderFont.Height + 12);
            rc.Y += headerSize;
            rc.Height -= headerSize;
        }

        protected virtual void OnPaintNonClient(PaintEventArgs pe)
        {
            // Excludes the client area from drawing, so the parent background and header cannot
            // spill into it.
            pe.Graphics.SetClip(RectangleToNonClient(ClientRectangle),
                CombineMode.Exclude);
            // The parent is painted first so that areas the header leaves uncovered, such as its
            // rounded corners, show what lies behind the control.
            DrawParentBackground(pe.Graphics);
            var headerBounds = new Rectangle(0, 0, Width,
                checked(headerFont.Height + 12));
            DrawHeader(pe.Graphics, headerBounds);
            // Handlers run after the header is drawn, with the client area still excluded, so they
            // draw on top of it.
            PaintNonClient?.Invoke(this, pe);
            pe.Graphics.ResetClip();
        }

        protected virtual void OnNonClientClick(EventArgs e)
        {
            NonClientClick?.Invoke(this, e);
        }

        protected virtual void OnNonClientDoubleClick(EventArgs e)
        {
            NonClientDoubleClick?.Invoke(this, e);
        }

        protected virtual void OnNonClientMouseEnter(EventArgs e)
        {
            NonClientMouseEnter?.Invoke(this, e);
            // The header is repainted on entry and, in OnNonClientMouseLeave, on exit.
            InvokeNCPaint();
        }

        protected virtual void OnNonClientMouseHover(EventArgs e)
        {
            NonClientMouseHover?.Invoke(this, e);
        }

        protected virtual void OnNonClientMouseLeave(EventArgs e)
        {
            NonClientMouseLeave?.Invoke(this, e);
            InvokeNCPaint();
        }

        protected virtual void OnNonClientMouseDown(MouseEventArgs e)
        {
            NonClientMouseDown?.Invoke(this, e);
        }

        protected virtual void OnNonClientMouseMove(MouseEventArgs e)
        {
            NonClientMouseMove?.Invoke(this, e);
        }

        protected virtual void OnNonClientMouseUp(MouseEventArgs e)
        {
            NonClientMouseUp?.Invoke(this, e);
        }

        protected void UpdateNonClient()
        {
            if (Created)
            {
                // FRAMECHANGED makes Windows send WM_NCCALCSIZE again, so the header height is
                // recomputed. The NOSIZE, NOMOVE and NOZORDER flags keep the window's position,
                // size and order unchanged.
                NativeMethods.USER32.SetWindowPos(Handle, new IntPtr(-2), 0, 0, 0, 0,
                    NativeMethods.USER32.SETWINDOWPOS.NOSIZE |
                    NativeMethods.USER32.SETWINDOWPOS.NOMOVE |
                    NativeMethods.USER32.SETWINDOWPOS.NOZORDER |
                    NativeMethods.USER32.SETWINDOWPOS.NOACTIVATE |
                    NativeMethods.USER32.SETWINDOWPOS.FRAMECHANGED);
            }
        }

        /// <summary>
        /// Paints the parent's background and foreground under the header. The translation by
        /// -Left,-Top makes the parent's coordinates line up with this control's origin, and the
        /// container restores the caller's Graphics state afterwards.
        /// </summary>
        internal void DrawParentBackground(Graphics graphics)
        {
            if (Parent is null) return;
            var container = graphics.BeginContainer();
            var bounds = Bounds;
            checked
            {
                graphics.TranslateTransform(-Left, -Top);
            }
            var paintEventArgs =
                new PaintEventArgs(graphics, bounds);
            InvokePaintBackground(Parent, paintEventArgs);
            InvokePaint(Parent, paintEventArgs);
            graphics.ResetTransform();
            graphics.EndContainer(container);
        }

        internal virtual void DrawHeader(Graphics graphics, Rectangle bounds)
        {
            graphics.SmoothingMode = SmoothingMode.HighQuality;
            graphics.CompositingQuality = CompositingQuality.HighQuality;
            var form = FindForm() as GlassForm;
            // Glass is judged on the parent, and then the back colour is drawn with alpha 128 out
            // of 255 so the glass shows through.
            var isPanelOnGlass = (form != null &&
                form.ControlIsOnGlass(Parent));
            var borderBounds = new Rectangle(bounds.Location,
                new Size(bounds.Width - 1, bounds.Height - 1));
            {
                // The glow gradient is clipped to a rounded rectangle with radius 2, then the
                // rounded border is drawn without that clip.
                using var path = GlassUtilities.RoundedRectangle(bounds, 2);
                graphics.SetClip(path, CombineMode.Replace);
                GlassUtilities.DrawGlowGradient(graphics, bounds,
                    isPanelOnGlass ?
                    Color.FromArgb(128, HeaderBackColor) :
                    HeaderBackColor, Color.Empty, ControlState.Normal);
                graphics.ResetClip();
                GlassUtilities.DrawRoundedBorder(graphics, bounds, 2,
                    Corners.All, Color.Empty);
            }
            // The content area loses 4 pixels on the left and 8 on the right. For example, width
            // 200 at x 0 becomes width 188 at x 4.
            bounds.Inflate(-4, 0);
            bounds.Width -= 4;
            // Image is the fallback. A valid ImageIndex overrides it, and a valid ImageKey
            // overrides both.
            var image = Image;
            if (ImageList != null)
            {
                if (ImageIndex != -1)
                {
                    // The bound is checked again before indexing.
                    if (ImageList.Images.Count > ImageIndex)
                        image = ImageList.Images[ImageIndex];
                }
                // The ImageKey getter returns a non-empty key only if the list contains it, so
                // this lookup finds an entry.
                if (ImageKey.Length > 0)
                    image = ImageList.Images[ImageKey];
            }
            GlassUtilities.RenderStandardContent(graphics,
                bounds, Text, HeaderFont, image,
                ContentAlignment.MiddleCenter,
                ContentAlignment.MiddleLeft,
                TextImageRelation.ImageBeforeText,
                HeaderForeColor, false, 8, Enabled,
                TextFormatFlags.EndEllipsis);
            // A focus rectangle inset from the border is drawn only when the parent
            // StackedPanelControl has focus, shows focus cues, is a tab stop and has this panel
            // selected. For a 200x28 header that rectangle is (1,1,197,25).
            if (Parent is StackedPanelControl panel)
            {
                borderBounds.Inflate(-1, -1);
                if (panel.Focused && ShowFocusCues && panel.TabStop &&
                        (panel.StackedPanels[panel.SelectedIndex]) == this)
                    ControlPaint.DrawFocusRectangle(graphics,
                            borderBounds, ForeColor, BackColor);
            }
        }
    }
}
