using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Collections;
using System.Drawing;
using System.Drawing.Design;
using System.Drawing.Drawing2D;
using System.Reflection;
using System.Security.Permissions;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using GlassUI.Design;
using cc = System.Diagnostics.CodeAnalysis;


namespace GlassUI {

    /// <summary>
    /// GlassForm can extend DWM glass or glaze an area of the form.
    /// </summary>
    [ProvideProperty("GlazeDropDowns", typeof(ToolStrip))]
    [ProvideProperty("GlowColor", typeof(ToolStrip))]
    [Designer(typeof(GlassFormDesigner), typeof(IRootDesigner))]
    [ProvideProperty("DefaultToGlass", typeof(ToolStrip))]
    [ProvideProperty("RaisedToolStrip", typeof(ToolStrip))]
    public class GlassForm : Form, IExtenderProvider {
        /// <summary>Occurs when the Margin changes.</summary>
        [EditorBrowsable(EditorBrowsableState.Always)]
        [Browsable(true)]
        public event EventHandler MarginChanged;

        /// <summary>Occurs when the value of GlazeClientArea changes.</summary>
        [GlassUIDescription("GlazeClientAreaChangedDescription")]
        public event EventHandler GlazeClientAreaChanged;

        /// <summary>Occurs when the DWM composition state of the form changes.</summary>
        [cc.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly", MessageId = "DWM")]
        [GlassUIDescription("DWMCompositionChangedDescription")]
        public event EventHandler DWMCompositionChanged;

        internal Padding margin = Padding.Empty;

        private Boolean glazeClientArea = true;
        private Boolean extendCaption = true;
        private Boolean doubleBufferChildren = true;

        private Color glowColorValue = SystemColors.Highlight;

        private Hashtable defaultToGlass = new Hashtable();
        private Hashtable glazeDropDowns = new Hashtable();
        private Hashtable glowColor = new Hashtable();
        private Hashtable raisedToolStrip = new Hashtable();

        /// <summary>Initializes a new instance of the GlassForm class.</summary>
        public GlassForm() {
            // ResizeRedraw repaints the whole form on resize, since the inner rectangle moves with
            // the size. The other two flags paint through one off-screen buffer to avoid flicker
            // over glass.
            this.SetStyle(
                ControlStyles.ResizeRedraw |
                ControlStyles.AllPaintingInWmPaint |
                ControlStyles.OptimizedDoubleBuffer,
                true
            );

            // After this, the static ToolStripManager renderer is replaced, which affects every
            // ToolStrip in the process that takes its renderer from the manager.
            InitializeComponent();

            // ToolStrip Glazes and Raised
            ToolStripManager.Renderer = new GlassToolStripRenderer();
        }

        #region Public Properties

        /// <summary>Gets or sets the margin of the form extender regions.</summary>
        [DefaultValue(typeof(Padding), "Empty")]
        [GlassUIDescription("GlassMarginDescription")]
        [Category("Layout")]
        public Padding GlassMargin {
            get {
                return margin;
            }
            set {
                // Equal values raise nothing, so repeated assignments skip the relayout and
                // repaint.
                if (margin != value) {
                    margin = value;
                    OnMarginChanged(EventArgs.Empty);
                }
            }
        }

        /// <summary>Gets or sets a value indicating whether the form's client area is glazed.</summary>
        [Category("Appearance")]
        [DefaultValue(true)]
        [GlassUIDescription("GlazeClientAreaDescription")]
        public Boolean GlazeClientArea {
            get {
                // A -1 on any side asks DWM to cover the whole window with glass, so the client
                // area reports glazed whatever the stored flag holds. The stored value is kept for
                // when the margin changes back.
                Boolean usingFullGlassMargin =
                    GlassMargin.Left == -1 ||
                    GlassMargin.Top == -1 ||
                    GlassMargin.Right == -1 ||
                    GlassMargin.Bottom == -1;
                if(usingFullGlassMargin) {
                    return true;
                }

                return glazeClientArea;
            }
            set {
                if (glazeClientArea != value) {
                    glazeClientArea = value;
                    OnGlazeClientAreaChanged(EventArgs.Empty);
                }
            }
        }

        /// <summary>Gets or sets a value that determines whether the caption of the form is extended.</summary>
        [DefaultValue(true)]
        [Category("Behavior")]
        [GlassUIDescription("ExtendCaptionDescription")]
        public Boolean ExtendCaption {
            get {
                return extendCaption;
            }
            set {
                extendCaption = value;
            }
        }

        /// <summary>Gets or sets a value that determines whether child controls are also double buffered for a smooth look against glass.</summary>
        [GlassUIDescription("DoubleBufferChildrenDescription")]
        [DefaultValue(true)]
        [Category("Behavior")]
        public Boolean DoubleBufferChildren {
            get {
                return doubleBufferChildren;
            }
            set {
                doubleBufferChildren = value;
            }
        }

        /// <summary>Gets or sets the color of the extended glass glow.</summary>
        [DefaultValue(typeof(Color), "Highlight")]
        [cc.SuppressMessage("Microsoft.Naming", "CA1721:PropertyNamesShouldNotMatchGetMethods")]
        [Category("Appearance")]
        [GlassUIDescription("GlassFormGlowColorDescription")]
        public Color GlowColor {
            get {
                return glowColorValue;
            }
            set {
                glowColorValue = value;
            }
        }
        #endregion

        #region Protected Methods

        ///<summary>Invokes native methods for DoubleBufferChildren styles.</summary>
        protected override void OnHandleCreated(EventArgs e) {
            base.OnHandleCreated(e);
            // Only children present when the handle is created are double-buffered; controls added
            // later are not.
            if(DoubleBufferChildren) DoubleBufferControls(this);
        }

        /// <summary>Raises the MarginChanged event. You need not call this method.</summary>
        protected override void OnMarginChanged(EventArgs e) {
            base.OnMarginChanged(e);
            // This override runs for changes of the inherited Margin as well as GlassMargin.
            // OnResize lays the form out for the new margin before the repaint.
            OnResize(EventArgs.Empty);
            Invalidate();
            if(MarginChanged != null) MarginChanged(this, e);
        }

        /// <summary>Raises the Paint event.</summary>
        protected override void OnPaintBackground(PaintEventArgs e) {
            base.OnPaintBackground(e);
            RenderGlass(e.Graphics);
        }

        /// <summary>Scales the form to a new size and keeps the margin scaled correctly as well.</summary>
        protected override void ScaleControl(SizeF factor, BoundsSpecified specified) {
            base.ScaleControl(factor, specified);
            // Runs after base scaling so the glass region follows the same factor as the form.
            ScaleMargin(factor, specified);
        }

        /// <summary>Processes Windows messages.</summary>
        [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
        protected override void WndProc(ref Message m) {
            // 132 WM_NCHITTEST
            // 133 WM_NCPAINT
            // 131 WM_NCCALCSIZE
            // 165 WM_NCUAHDRAWCAPTION
            // 175 WM_NCUAHDRAWFRAME
            // 174 WM_NCUPDATE
            // 798 WM_DWMCOMPOSITIONCHANGED
            // 799 WM_DWMNCRENDERINGCHANGED

            switch(m.Msg) {
                // DWM drops an extended frame and blur when composition is toggled, so both
                // messages reapply them through OnDWMCompositionChanged.
                case 798:
                case 799: {
                    // Composition or non client rendering changed.
                    OnDWMCompositionChanged(EventArgs.Empty);
                    break;
                }
                case 132: {
                    // Overriding native functionality for DWM window like behavior such as caption dragging.
                    // Default window definition by the system.
                    DefWndProc(ref m);

                    // HTCAPTION is returned if the point is within the margin top region.
                    if(m.Result.ToInt32() == (Int32)NativeMethods.USER32.HitTest.HTCLIENT) {
                        // LParam packs the screen point as two 16-bit words; Point(Int32) takes
                        // the low word as X and the high word as Y, and PointToClient turns it
                        // into form coordinates for the caption test. Only the low 32 bits
                        // count, so a 64-bit LParam with a negative Y does not overflow.
                        Int32 hitTest = OnNonClientHitTest(PointToClient(new Point((Int32)(Int64)m.LParam)));
                        if(hitTest != -1) {
                            m.Result = (IntPtr)hitTest;
                            // Returning here skips base.WndProc, which would run default
                            // processing again and overwrite HTCAPTION.
                            return;
                        }
                    }
                    break;
                }
                case 165: {
                    // WM_NCUAHDRAWCAPTION
                    // wParam 2
                    if(m.WParam.ToInt32() == 2) {
                        // Sends WM_GETSYSMENU with the original LParam, then falls through so
                        // default processing still runs.
                        NativeMethods.USER32.SendMessage(
                            Handle,
                            NativeMethods.USER32.WindowMessage.WM_GETSYSMENU,
                            IntPtr.Zero,
                            m.LParam
                        );
                    }
                    break;
                }
            }

            base.WndProc(ref m);

            // Handled after base.WndProc so the rectangles read back are the ones default
            // processing has just written.
            if(m.Msg == 131) {
                // WPARAM tells whether LPARAM points to a NCCALCSIZE_PARAMS structure or to a rectangle.
                NativeMethods.USER32.NCCALCSIZE_PARAMS ncCalcSizeParams;
                NativeMethods.USER32.RECT ncRect;
                Rectangle[] sizeRectangles;

                // When WParam is TRUE, LParam points to NCCALCSIZE_PARAMS with three rectangles;
                // otherwise it points to a single RECT.
                if(m.WParam.ToInt32() == (Int32)NativeMethods.USER32.TrueFalse.TRUE) {
                    ncCalcSizeParams = (NativeMethods.USER32.NCCALCSIZE_PARAMS)m.GetLParam(typeof(NativeMethods.USER32.NCCALCSIZE_PARAMS));
                    sizeRectangles = new Rectangle[] {
                        ncCalcSizeParams.rgrc0.ToRectangle(),
                        ncCalcSizeParams.rgrc1.ToRectangle(),
                        ncCalcSizeParams.rgrc2.ToRectangle(),
                    };
                } else {
                    ncRect = (NativeMethods.USER32.RECT)m.GetLParam(typeof(NativeMethods.USER32.RECT));
                    sizeRectangles = new Rectangle[] {
                        ncRect.ToRectangle()
                    };
                }
                OnNonClientCalcSize(sizeRectangles);
                // The frame has just been recalculated, so glass and blur are applied again.
                OnDWMCompositionChanged(EventArgs.Empty);
            }
        }
        #endregion

        #region Virtual Methods
        /// <summary>Fires DWMCompositionChanged event or other composition compatible methods.</summary>
        [cc.SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly", MessageId = "DWM")]
        protected virtual void OnDWMCompositionChanged(EventArgs eventArgs) {
            if(GlassUtilities.GlassEnabled) {
                ExtendGlassToClient();
                GlazeClient();
            }
            // The event is raised even when glass is off.
            if(DWMCompositionChanged != null) DWMCompositionChanged(this, eventArgs);
        }

        /// <summary>Fires the GlazeClientAreaChanged event or other glaze client area oriented changes.</summary>
        protected virtual void OnGlazeClientAreaChanged(EventArgs eventArgs) {
            Invalidate();
            if(GlazeClientAreaChanged != null) GlazeClientAreaChanged(this, eventArgs);
        }

        /// <summary>Hit Test for dragging the window by the caption.</summary>
        protected virtual Int32 OnNonClientHitTest(Point pt) {
            // The drag area is the top GlassMargin.Top rows across the full client width; with a
            // top of 40, Y 0 to 39 moves the window.
            if(GlassUtilities.GlassEnabled && ExtendCaption) {
                Rectangle captionRectangle = new Rectangle(0, 0, ClientRectangle.Width, GlassMargin.Top);
                if(captionRectangle.Contains(pt)) return (Int32)NativeMethods.USER32.HitTest.HTCAPTION;
            }
            // -1 means no override, and WndProc keeps the system result.
            return -1;
        }

        /// <summary>Non client calling based on WM_NCCALCSIZE for rectangle overriding.</summary>
        protected virtual void OnNonClientCalcSize(Rectangle[] sizeRectangles) {
        }

        /// <summary>Scales the glass region.</summary>
        protected virtual void ScaleMargin(SizeF factor, BoundsSpecified specified) {
            Single newleft = margin.Left == -1 ? -1 : margin.Left * factor.Width;
            Single newTop = margin.Top == -1 ? -1 : margin.Top * factor.Height;
            Single newRight = margin.Right == -1 ? -1 : margin.Right * factor.Width;
            Single newBottom = margin.Bottom == -1 ? -1 : margin.Bottom * factor.Height;

            // Each side scales by its axis factor and the cast truncates; at factor 1.5 a top of
            // 25 becomes 37. A -1 side, the full glass marker, stays -1. checked throws
            // OverflowException when a result exceeds Int32.
            // Assigning through GlassMargin raises MarginChanged.
            GlassMargin = new Padding(checked((Int32)newleft), checked((Int32)newTop), checked((Int32)newRight), checked((Int32)newBottom));
        }
        #endregion

        #region Internal Methods
        /// <summary>Extends glass to client using a margin.</summary>
        internal Boolean ExtendGlassToClient() {
            // An empty margin makes no DWM call and returns false.
            if(GlassMargin != Padding.Empty) {
                NativeMethods.DWMAPI.MARGINS margins = new NativeMethods.DWMAPI.MARGINS(GlassMargin.Left, GlassMargin.Right, GlassMargin.Top, GlassMargin.Bottom);
                // MARGINS takes left, right, top, bottom in that order. True only when the HRESULT
                // is S_OK (0).
                return NativeMethods.DWMAPI.DwmExtendFrameIntoClientArea(Handle, ref margins) == 0;
            }
            return false;
        }

        /// <summary>Enables blur behind for the window.</summary>
        internal Boolean GlazeClient() {
            if(GlazeClientArea) {
                NativeMethods.DWMAPI.DWM_BLURBEHIND windowBlurred = new NativeMethods.DWMAPI.DWM_BLURBEHIND();
                // Only DWM_BB_ENABLE is set, so no blur region is passed and the blur covers the
                // whole window.
                windowBlurred.dwFlags = NativeMethods.DWMAPI.DwmBlurBehindFlags.DWM_BB_ENABLE;
                windowBlurred.fEnable = true;
                return NativeMethods.DWMAPI.DwmEnableBlurBehindWindow(Handle, ref windowBlurred) == 0;
            }
            return false;
        }

        /// <summary>Paints a glass background color to a graphics.</summary>
        internal void RenderGlass(Graphics graphics) {
            Boolean usingFullGlassMargin =
                GlassMargin.Left == -1 ||
                GlassMargin.Top == -1 ||
                GlassMargin.Right == -1 ||
                GlassMargin.Bottom == -1;

            Rectangle clientArea = ClientRectangle;
            // Inner rectangle inside the margin; a 284x262 client with margin 10,40,10,10 gives X
            // 10, Y 40, 264x212. checked throws OverflowException instead of wrapping.
            clientArea.Offset(GlassMargin.Left, GlassMargin.Top);

            checked {
                clientArea.Width -= GlassMargin.Horizontal;
                clientArea.Height -= GlassMargin.Vertical;
            }
            // Draw extender regions and client management.
            if(GlassUtilities.GlassEnabled && !DesignMode) {
                // Clipping the glaze region leaves any "clear" (transparent) pixels left in the form.
                if(!GlazeClientArea && !usingFullGlassMargin) {
                    // Excluding the inner rectangle limits the clear to the margin strips, so the
                    // unglazed middle keeps the background painted by base.
                    graphics.SetClip(clientArea, CombineMode.Exclude);
                }

                // Color.Empty is black with zero alpha, which DWM shows as glass inside the
                // extended frame.
                graphics.Clear(Color.Empty);
                if(BackColor != Color.Transparent) {
                    // Tint alpha is the glass color's alpha capped at 96 of 255, so glass still
                    // shows through BackColor. While the exclusion clip is set, this rectangle
                    // lies wholly in the excluded area and nothing is drawn.
                    using(Brush brush = new SolidBrush(Color.FromArgb(Math.Min((int)GlassUtilities.SystemGlassColor.A, 96), BackColor))) {
                        graphics.FillRectangle(brush, clientArea);
                    }
                }
                // Clears the clip so later painting on the same Graphics is not limited to the
                // margin strips.
                graphics.ResetClip();
            }
        }

        ///<summary>Modifies the control's paint style to double buffered.</summary>
        internal static void SetDoubleBuffered(Control control) {
            // "System.Windows.Forms.Control.DoubleBuffered"
            PropertyInfo property = control.GetType().GetProperty("DoubleBuffered", BindingFlags.NonPublic | BindingFlags.Instance);
            // DoubleBuffered is protected on Control, so it is found by non-public reflection; if
            // the lookup fails, the control is left unchanged.
            if(property == null) return;
            property.SetValue(control, true, null);
        }

        ///<summary>Loops through all controls and their children and double buffers all child controls added in the form.</summary>
        internal void DoubleBufferControls(Control control) {
            if(control.Controls.Count > 0) {
                foreach(Control childControl in control.Controls) {
                    SetDoubleBuffered(childControl);
                    // Recurses depth-first so the children of nested containers are reached too.
                    if(childControl.Controls.Count > 0) DoubleBufferControls(childControl);
                }
            }
        }

        ///<summary>Determines whether the control lies outside the client area when glazed and would therefore be transparent.</summary>
        internal Boolean ControlIsOnGlass(Control control) {
            if(GlassUtilities.GlassEnabled && !DesignMode) {
                // Controls on other forms are never reported as on glass.
                if(control.FindForm() == this) {
                    // Allow everything regardless of regions.
                    if(GlazeClientArea) return true;

                    Padding thisGlassMargin = GlassMargin;
                    // Any -1 side means full glass, so every control counts as on glass.
                    if(!(thisGlassMargin.Left != -1
                        && thisGlassMargin.Top != -1
                        && thisGlassMargin.Right != -1
                        && thisGlassMargin.Bottom != -1)) {
                        return true;
                    }
                    Rectangle controlGlobalLocation = control.Parent.RectangleToScreen(control.Bounds);

                    Rectangle clientArea = RectangleToScreen(ClientRectangle);

                    checked {
                        clientArea.X += thisGlassMargin.Left;
                        clientArea.Y += thisGlassMargin.Top;
                        clientArea.Height -= thisGlassMargin.Vertical;
                        clientArea.Width -= thisGlassMargin.Horizontal;
                    }
                    // True when the control does not overlap the inner unglazed rectangle.
                    return !clientArea.IntersectsWith(controlGlobalLocation);
                }
            }
            // False when glass is off, in the designer, or for another form's control.
            return false;
        }

        #endregion

        #region Extender Hashtables

        /// <summary>
        /// Extender properties appear only on ToolStrip and its subclasses.
        /// </summary>
        public Boolean CanExtend(Object extendee) {
            return extendee is ToolStrip;
        }

        /// <summary>Gets the Default To Glass state of a tool strip.</summary>
        [DefaultValue(true)]
        [ExtenderProvidedProperty]
        [Category("Behavior")]
        public Boolean GetDefaultToGlass(ToolStrip target) {
            // A first read stores the default, so later reads and the designer find an entry.
            if(defaultToGlass.Contains(target)) return (Boolean)defaultToGlass[target];
            defaultToGlass.Add(target, true);
            return true;
        }

        public void SetDefaultToGlass(ToolStrip target, Boolean value) {
            // Hashtable.Add throws on a duplicate key, so any old entry is removed first.
            if(defaultToGlass.Contains(target)) defaultToGlass.Remove(target);
            defaultToGlass.Add(target, value);
        }

        /// <summary>Gets the Glaze Drop Downs state of a tool strip.</summary>
        [Category("Behavior")]
        [DefaultValue(true)]
        [ExtenderProvidedProperty]
        public Boolean GetGlazeDropDowns(ToolStrip target) {
            if(glazeDropDowns.Contains(target)) return (Boolean)glazeDropDowns[target];
            glazeDropDowns.Add(target, true);
            return true;
        }

        public void SetGlazeDropDowns(ToolStrip target, Boolean value) {
            if(glazeDropDowns.Contains(target)) glazeDropDowns.Remove(target);
            glazeDropDowns.Add(target, value);
        }

        /// <summary>Gets the Glow Color state of a tool strip.</summary>
        [ExtenderProvidedProperty]
        [Category("Appearance")]
        public Color GetGlowColor(ToolStrip target) {
            if(glowColor.Contains(target)) {
                Color returnGlowColor = (Color)glowColor[target];
                // Color.Empty stored for a strip means it follows the form's GlowColor, read at
                // call time.
                if(returnGlowColor.IsEmpty) return GlowColor;
                return returnGlowColor;
            } else {
                // Recorded as Empty rather than the current form color so the strip keeps
                // following later form changes.
                glowColor.Add(target, Color.Empty);
                return glowColorValue;
            }
        }

        public void SetGlowColor(ToolStrip target, Color value) {
            if(glowColor.Contains(target)) glowColor.Remove(target);
            glowColor.Add(target, value);
        }

        /// <summary>
        /// Found by the designer through the ShouldSerialize naming pattern; only explicitly set
        /// colors are written to code.
        /// </summary>
        [cc.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private Boolean ShouldSerializeGlowColor(ToolStrip target) {
            return glowColor.Contains(target) && !((Color)glowColor[target]).IsEmpty;
        }

        /// <summary>
        /// Called by the designer through the Reset naming pattern; restores Empty so the strip
        /// follows the form color again.
        /// </summary>
        [cc.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void ResetGlowColor(ToolStrip target) {
            glowColor[target] = Color.Empty;
        }

        /// <summary>Gets the Raised state of a tool strip.</summary>
        [DefaultValue(false)]
        [ExtenderProvidedProperty]
        [Category("Appearance")]
        public Boolean GetRaisedToolStrip(ToolStrip target) {
            if(raisedToolStrip.Contains(target)) return (Boolean)raisedToolStrip[target];
            raisedToolStrip.Add(target, false);
            return false;
        }

        public void SetRaisedToolStrip(ToolStrip target, Boolean value) {
            if(raisedToolStrip.Contains(target)) raisedToolStrip.Remove(target);
            raisedToolStrip.Add(target, value);
        }

        #endregion

        #region Form Code
        protected override void Dispose(Boolean disposing) {
            if(disposing && components != null) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>Required designer variable.</summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>Required method for Designer support - do not modify the contents of this method with the code editor.</summary>
        private void InitializeComponent() {
            this.SuspendLayout();
            // 
            // GlassForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(284, 262);
            this.Name = "GlassForm";
            this.Text = "GlassForm";
            this.ResumeLayout(false);

        }
        #endregion


    }
}
