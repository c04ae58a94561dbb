/*
 * Draws a check box in glass style on top of the auto-sizing base. The checkState field holds the
 * check value, and Checked is derived from it. Every change goes through the CheckState setter,
 * which raises CheckedChanged only when the checked or unchecked reading flips, raises
 * CheckStateChanged on every change, and then repaints. Mouse, keyboard, focus and enabled
 * handlers move ControlState among Normal, Hot, Pressed, Focused and Disabled, and
 * OnPaintBackground reads it to draw hover glow and the pressed look. A mouse click or a Space
 * release calls OnClick, which steps the check state when AutoCheck is on. GetPreferredSize and
 * DrawText use the same layout: a square of FontHeight, then a 4-pixel gap, then the text, with no
 * square in Button appearance.
 */
using System;
using System.Windows.Forms;
using System.Drawing.Drawing2D;
using System.Drawing;
using System.ComponentModel;
using GlassUI.Design;

namespace GlassUI
{
    /// <summary>
    /// Represents a glass theme check box.
    /// </summary>
    [DefaultBindingProperty("CheckState")]
    [DefaultProperty("Checked")]
    [DefaultEvent("CheckedChanged")]
    [ToolboxBitmap(typeof(CheckBox))]
    public class GlassCheckBox : GlassAutoSizeControlBase
    {
        /// <summary>
        /// Backing delegates for the custom event accessors; OnCheckedChanged and
        /// OnCheckStateChanged invoke them.
        /// </summary>
        private EventHandler checkedChanged;
        private EventHandler checkStateChanged;
        private Appearance appearance = Appearance.Normal;
        private bool threeState = false;
        private Color checkColor = Color.Blue;
        private CheckState checkState = CheckState.Unchecked;
        private bool autoCheck = true;
        /// <summary>
        /// Visual interaction state; the property setter repaints on change, while the paint code
        /// reads this field directly.
        /// </summary>
        private ControlState controlState = ControlState.Normal;

        /// <summary>
        /// Initializes a new instance of the GlassCheckBox class.
        /// </summary>
        public GlassCheckBox()
        {
            // ResizeRedraw repaints after every resize, SupportsTransparentBackColor allows a
            // BackColor with alpha, and the last two flags paint through a back buffer in WM_PAINT
            // only.
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer, true);
            SetStyle(ControlStyles.StandardClick | ControlStyles.Selectable, true);
            // With double-click off, a quick second click is raised as another Click, so it
            // toggles again rather than becoming a DoubleClick.
            SetStyle(ControlStyles.StandardDoubleClick, false);
        }

        #region Events

        public event EventHandler CheckedChanged
        {
            add { checkedChanged += value; }
            remove { checkedChanged -= value; }
        }

        public event EventHandler CheckStateChanged
        {
            add { checkStateChanged += value; }
            remove { checkStateChanged -= value; }
        }

        #endregion

        #region Properties


        [GlassUIDescription("CheckBoxAppearanceDescr", "System.Windows.Forms")]
        [DefaultValue(typeof(Appearance), "Normal")]
        public Appearance Appearance
        {
            get
            {
                return appearance;
            }
            set
            {
                appearance = value;
                // The box square appears or disappears with the appearance, so the size is refit;
                // the Size assignment passes through OnSizeChanged, which applies AutoSizeMode.
                if (AutoSize) Size = GetPreferredSize(Size);
                Invalidate();
            }
        }

        /// <summary>
        /// Hidden from the property grid and IntelliSense.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        [Browsable(false)]
        public override Image BackgroundImage
        {
            get
            {
                return base.BackgroundImage;
            }
            set
            {
                base.BackgroundImage = value;
            }
        }

        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public override ImageLayout BackgroundImageLayout
        {
            get
            {
                return base.BackgroundImageLayout;
            }
            set
            {
                base.BackgroundImageLayout = value;
            }
        }

        [DefaultValue(typeof(Color), "Blue")]
        [GlassUIDescription("CheckBoxCheckColorDescription")]
        public Color CheckColor
        {
            get
            {
                return checkColor;
            }
            set
            {
                // Repaints only when the color actually differs.
                if (!checkColor.Equals(value))
                {
                    checkColor = value;
                    Invalidate();
                }
            }
        }

        [DefaultValue(false)]
        [GlassUIDescription("CheckBoxCheckedDescr", "System.Windows.Forms")]
        public bool Checked
        {
            get
            {
                // Indeterminate counts as checked here, as does Checked.
                return checkState != CheckState.Unchecked;
            }
            set
            {
                // Setting Checked to true leaves an Indeterminate state as it is, because it
                // already reads as checked. CheckState raises CheckedChanged.
                if (value != this.Checked)
                {
                    CheckState = value ? CheckState.Checked : CheckState.Unchecked;
                }
            }
        }

        [DefaultValue(typeof(CheckState), "Unchecked")]
        [GlassUIDescription("CheckBoxCheckStateDescr", "System.Windows.Forms")]
        public CheckState CheckState
        {
            get
            {
                return checkState;
            }
            set
            {
                // Rejects values outside the enum, for example a cast integer 5, before any state
                // or event changes.
                if (!Enum.IsDefined(typeof(CheckState), value)) throw new InvalidEnumArgumentException("value", (int)value, typeof(CheckState));
                if (checkState != value)
                {
                    // Example: Checked to Indeterminate keeps Checked true, so only
                    // CheckStateChanged fires; Unchecked to Checked fires CheckedChanged first,
                    // then CheckStateChanged.
                    bool wasChecked = Checked;
                    checkState = value;
                    if (wasChecked != Checked) OnCheckedChanged(EventArgs.Empty);
                    OnCheckStateChanged(EventArgs.Empty);
                    Invalidate();
                }
            }
        }

        [DefaultValue(true)]
        [GlassUIDescription("CheckBoxAutoCheckDescr", "System.Windows.Forms")]
        public bool AutoCheck
        {
            get
            {
                return autoCheck;
            }
            set
            {
                // Only consulted in OnClick; it does not stop code from setting CheckState.
                autoCheck = value;
            }
        }

        [GlassUIDescription("CheckBoxThreeStateDescr", "System.Windows.Forms")]
        [DefaultValue(false)]
        public bool ThreeState
        {
            get
            {
                return threeState;
            }
            set
            {
                // Affects only the click cycle; Indeterminate can still be set through CheckState
                // when this is false.
                threeState = value;
            }
        }

        #endregion

        #region Protected Properties

        protected override Size DefaultSize
        {
            get
            {
                return new Size(104, 24);
            }
        }

        #endregion

        #region Internal Properties

        /// <summary>
        /// Each change repaints, so every mouse, key and focus handler that assigns this also
        /// refreshes the look.
        /// </summary>
        internal ControlState ControlState
        {
            get
            {
                return controlState;
            }
            set
            {
                if (controlState != value)
                {
                    controlState = value;
                    Invalidate();
                }
            }
        }

        #endregion

        #region Public Methods

        public override Size GetPreferredSize(Size proposedSize)
        {
            // Button appearance has no box square, so only text and padding count.
            int size = Appearance == Appearance.Button ? 0 : FontHeight;
            Size checkBoxSize = new Size(size, size);
            Size constraintSize = Size.Empty;
            Size textSize = Size.Empty;
            Rectangle result = Rectangle.Empty;

            const TextFormatFlags flags = TextFormatFlags.SingleLine | TextFormatFlags.TextBoxControl | TextFormatFlags.NoPadding;
            // The text may use the proposed width minus the square's width.
            constraintSize = new Size(proposedSize.Width - checkBoxSize.Width, proposedSize.Height);
            // Empty text skips creating a Graphics, so textSize stays 0x0 and the size is just the
            // square plus gap and padding.
            if (Text.Length > 0)
            {
                using (Graphics g = CreateGraphics())
                {
                    textSize = GlassUtilities.MeasureThemedText(g, Text, Font, constraintSize, flags, 8);
                }
            }

            // Example: FontHeight 15, text 60x15 and Padding 3 on every side give 15+60+4+6 = 85
            // by max(15,15)+6 = 21.
            result.Width = checkBoxSize.Width + textSize.Width + 4;
            result.Height = Math.Max(checkBoxSize.Height, textSize.Height);

            result.Width = result.Width + Padding.Horizontal;
            result.Height = result.Height + Padding.Vertical;

            return result.Size;
        }

        #endregion

        #region Protected Methods

        protected override void OnPaintBackground(PaintEventArgs pevent)
        {
            base.OnPaintBackground(pevent);
            pevent.Graphics.SmoothingMode = SmoothingMode.HighQuality;
            int size = FontHeight;
            // Example: Height 24 and FontHeight 15 give the box (2, 12-7=5, 15, 15), vertically
            // centred 2 pixels from the left.
            Rectangle drawingRect = Appearance == Appearance.Button ? ClientRectangle : new Rectangle(2, Height / 2 - size / 2, size, size);

            // A partly transparent BackColor needs the parent painted underneath first, which the
            // base does where the control supports a transparent BackColor.
            if (BackColor.A < 255 && !GetStyle(ControlStyles.SupportsTransparentBackColor)) DrawParentBackground(pevent.Graphics);

            if (Appearance == Appearance.Button)
            {
                pevent.Graphics.CompositingQuality = CompositingQuality.HighQuality;
                using (GraphicsPath path = GlassUtilities.RoundedRectangle(drawingRect, CornerRadius, RoundedCorners))
                {
                    // Clipping to the rounded path keeps the gradient inside the corners; the clip
                    // is reset before the border so the border is not cut off.
                    pevent.Graphics.SetClip(path, CombineMode.Replace);
                    ControlState cs = this.ControlState;
                    // A checked button always looks pressed, whatever the hover or focus state.
                    if (Checked) cs = ControlState.Pressed;
                    GlassUtilities.DrawGlowGradient(pevent.Graphics, drawingRect, Checked ? CheckColor : BackColor, GlowColor, cs);
                    pevent.Graphics.ResetClip();
                    // The border takes the glow color only when the look is pressed, which
                    // includes every checked button.
                    GlassUtilities.DrawRoundedBorder(pevent.Graphics, drawingRect, CornerRadius, RoundedCorners, cs == ControlState.Pressed ? GlowColor : Color.Empty);
                }
            }
            else
            {
                // The brush's starting colors are placeholders; LinearColors is replaced before
                // each use. The pen's color is set before its first draw, so the brush only takes
                // effect once it is reassigned to the pen.
                using (LinearGradientBrush brush = new LinearGradientBrush(drawingRect, Color.Empty, BackColor, LinearGradientMode.ForwardDiagonal))
                using (Pen pen = new Pen(brush))
                {
                    Color borderShade = Color.FromArgb(192, Color.Black);
                    // On hover a path gradient fills the whole client area, glowing at the centre
                    // and fading to transparent at the rounded edges.
                    if (controlState == ControlState.Hot)
                    {
                        Rectangle rect = ClientRectangle;
                        using (GraphicsPath glowPath = GlassUtilities.RoundedRectangle(rect, 2))
                        using (PathGradientBrush glowBrush = new PathGradientBrush(glowPath))
                        {
                            glowBrush.CenterColor = GlowColor;
                            glowBrush.SurroundColors = new Color[] { Color.Transparent };
                            pevent.Graphics.FillRectangle(glowBrush, rect);
                        }
                    }

                    pen.Color = borderShade;
                    pevent.Graphics.DrawRectangle(pen, drawingRect);
                    // Each Inflate(-1,-1) moves one pixel inward on every side, so the three
                    // outlines nest: dark outer, then light (or glow when hot), then a gradient
                    // ring, and finally the filled interior.
                    drawingRect.Inflate(-1, -1);
                    Color borderLight = Color.FromArgb(192, Color.White);
                    pen.Color = controlState == ControlState.Hot ? GlowColor : borderLight;
                    pevent.Graphics.DrawRectangle(pen, drawingRect);
                    drawingRect.Inflate(-1, -1);
                    brush.LinearColors = new Color[] { borderShade, BackColor };
                    pen.Brush = brush;
                    pevent.Graphics.DrawRectangle(pen, drawingRect);
                    brush.LinearColors = new Color[] { borderShade, borderLight };
                    pevent.Graphics.FillRectangle(brush, drawingRect);

                    if (Checked)
                    {
                        // Both gradient stops are the check color, so the mark is solid.
                        brush.LinearColors = new Color[] { checkColor, checkColor };
                        if (CheckState == CheckState.Checked)
                        {
                            // The tick is a closed five-point polygon. Example: a 15-pixel box at
                            // (2,5) shrinks to (4,7,11,11), giving (4,12), (7,18), (15,7), (7,14)
                            // and back to (4,12), with 11*0.7 truncated to 7.
                            Point[] points = new Point[]{ 
                            new Point(drawingRect.Left, drawingRect.Top + drawingRect.Height / 2),
                        new Point(drawingRect.Left + drawingRect.Width / 3, drawingRect.Top + drawingRect.Height),
                        new Point(drawingRect.Left + drawingRect.Width, drawingRect.Top), 
                        new Point(drawingRect.Left + drawingRect.Width / 3, drawingRect.Top + (int)(drawingRect.Height * 0.7)),
                        new Point(drawingRect.Left, drawingRect.Top + drawingRect.Height / 2),   
                    };
                            using (GraphicsPath path = new GraphicsPath())
                            {
                                path.AddLines(points);
                                path.CloseFigure();
                                pevent.Graphics.FillPath(brush, path);
                            }
                        }
                        else
                        {
                            // The Indeterminate state is drawn as a rounded square shading from
                            // light to the check color instead of a tick.
                            using (GraphicsPath path = GlassUtilities.RoundedRectangle(drawingRect, 2))
                            {
                                brush.LinearColors = new Color[] { borderLight, checkColor };
                                pevent.Graphics.FillPath(brush, path);
                            }
                        }
                    }
                }
            }
            // Text and focus cue are drawn in the background pass, after the box.
            DrawText(pevent.Graphics);
            // The focus rectangle spans the whole client area, text included.
            if (Focused && ShowFocusCues) ControlPaint.DrawFocusRectangle(pevent.Graphics, ClientRectangle, ForeColor, BackColor);
        }

        protected override void OnClick(EventArgs e)
        {
            // Cycle: Unchecked to Checked, Checked to Indeterminate when ThreeState is on and
            // otherwise to Unchecked, Indeterminate to Unchecked. CheckState + 1 relies on the
            // enum values Unchecked 0, Checked 1, Indeterminate 2.
            if (AutoCheck)
            {
                switch (checkState)
                {
                    case CheckState.Indeterminate:
                        CheckState = CheckState.Unchecked;
                        break;
                    case CheckState.Checked:
                        if (ThreeState) CheckState = CheckState + 1;
                        else CheckState = CheckState.Unchecked;
                        break;
                    default:
                        CheckState = CheckState + 1;
                        break;
                }
            }
            // The base call comes after the state change, so Click handlers see the new
            // CheckState.
            base.OnClick(e);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.KeyCode == Keys.Space)
            {
                ControlState = ControlState.Pressed;
            }
            // Called on every key down, not only Space.
            OnControlStateChanged(EventArgs.Empty);
        }

        protected override void OnKeyUp(KeyEventArgs e)
        {
            base.OnKeyUp(e);
            if (e.KeyCode == Keys.Space)
            {
                // A click happens only if the state is still Pressed at release; a mouse move
                // while Space is held sets Hot and cancels it.
                if (ControlState == ControlState.Pressed)
                {
                    PerformClick();
                }
                ControlState = ControlState.Focused;
            }
            OnControlStateChanged(EventArgs.Empty);
        }

        protected override void OnMouseEnter(EventArgs e)
        {
            base.OnMouseEnter(e);
            ControlState = ControlState.Hot;
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            ControlState = ControlState.Normal;
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (e.Button == MouseButtons.Left)
            {
                // Takes focus on a left press so the focus cue and Space handling follow the
                // mouse.
                Focus();
                ControlState = ControlState.Pressed;
            }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            // Mouse up ends the pressed look; the click itself comes from the standard click
            // handling enabled in the constructor.
            ControlState = ControlState.Focused;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            // A left-button drag inside the bounds keeps the pressed look; any other move,
            // including one outside the bounds with the button held, shows Hot.
            if (new Rectangle(Point.Empty, Size).Contains(e.X, e.Y) && e.Button == MouseButtons.Left) ControlState = ControlState.Pressed;
            else
            {
                ControlState = ControlState.Hot;
            }
        }

        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            ControlState = ControlState.Focused;
        }

        protected override void OnLostFocus(EventArgs e)
        {
            base.OnLostFocus(e);
            ControlState = ControlState.Normal;
        }

        protected override void OnEnabledChanged(EventArgs e)
        {
            base.OnEnabledChanged(e);
            // Re-enabling always returns to Normal, even if the mouse is over the control.
            if (Enabled) ControlState = ControlState.Normal;
            else ControlState = ControlState.Disabled;
        }

        #endregion

        #region Public Methods

        public override string ToString()
        {
            // CheckState appears as its integer value, for example 1 for Checked.
            return base.ToString() + ", CheckState: " + (int)CheckState;
        }

        public void PerformClick()
        {
            // CanSelect is false for a hidden or disabled control, so PerformClick does nothing
            // then.
            if (CanSelect) OnClick(EventArgs.Empty);
        }

        #endregion

        #region Protected Event Handlers

        protected virtual void OnCheckedChanged(EventArgs eventArgs)
        {
            // Raised with this control as the sender.
            if (checkedChanged != null) checkedChanged(this, eventArgs);
        }

        protected virtual void OnCheckStateChanged(EventArgs eventArgs)
        {
            if (checkStateChanged != null) checkStateChanged(this, eventArgs);
        }

        /// <summary>
        /// No event belongs to the control state: ControlState repaints, and derived classes can
        /// react here.
        /// </summary>
        protected virtual void OnControlStateChanged(EventArgs eventArgs)
        {
        }

        #endregion

        #region Private Methods

        private void DrawText(Graphics g)
        {
            Color color = ForeColor;

            bool isButton = Appearance == Appearance.Button;
            int size = isButton ? 0 : FontHeight;
            // The text area begins after the square plus the same 4-pixel gap that
            // GetPreferredSize adds.
            Rectangle rect = Rectangle.FromLTRB(isButton ? 0 : size + 4, 0, Width, Height);

            if (!Enabled) color = SystemColors.GrayText;

            TextFormatFlags flags = TextFormatFlags.EndEllipsis | TextFormatFlags.SingleLine | TextFormatFlags.VerticalCenter | TextFormatFlags.NoPadding;
            // When keyboard cues are hidden, the mnemonic underline is not drawn.
            if (!ShowKeyboardCues) flags |= TextFormatFlags.HidePrefix;

            GlassUtilities.DrawThemedText(g, Text, Font, rect, color, flags, 8);
        }

        #endregion
    }
}
