/*
 * A radio button drawn by GlassUtilities, either as a round glyph followed by text or, with
 * Appearance.Button, as a rounded glowing button that fills the control. Mouse, keyboard, focus
 * and enabled changes move ControlState between Normal, Hot, Pressed, Focused and Disabled, and
 * each change causes a redraw. While AutoCheck is on, a click sets Checked, whether it comes from
 * the mouse, a Space key release, PerformClick or Select. OnCheckedChanged then clears every other
 * GlassRadioButton with the same parent before raising CheckedChanged. All drawing, including the
 * text and the focus cue, happens in OnPaintBackground.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Runtime.CompilerServices;
using System.Security.Permissions;
using System.Windows.Forms;
using GlassUI.Design;

namespace GlassUI
{
    [DefaultEvent("CheckedChanged")]
    [ToolboxBitmap(typeof(RadioButton))]
    [DefaultBindingProperty("Checked")]
    [DefaultProperty("Checked")]
    public class GlassRadioButton : GlassAutoSizeControlBase
    {

        #region Fields

        /// <summary>
        /// Backing delegate for CheckedChanged; it stays null until a handler is added.
        /// </summary>
        private EventHandler checkedChanged;
        private bool _checked = false;
        private Appearance appearance = Appearance.Normal;
        private Color checkColor = Color.CornflowerBlue;
        private bool autoCheck = true;
        /// <summary>
        /// Drives the painted look. The ControlState property redraws only when the value actually
        /// changes.
        /// </summary>
        private ControlState controlState = ControlState.Normal;

        #endregion


        #region Constructors

        public GlassRadioButton()
        {
            // The control is double-buffered, painted fully in WM_PAINT and redrawn on every
            // resize, and it accepts a BackColor with alpha below 255.
            SetStyle(ControlStyles.ResizeRedraw |
                     ControlStyles.SupportsTransparentBackColor | 
                     ControlStyles.AllPaintingInWmPaint |
                     ControlStyles.OptimizedDoubleBuffer, true);

            // StandardClick makes the control raise Click itself; with StandardDoubleClick off, no
            // DoubleClick event is raised.
            SetStyle(ControlStyles.StandardClick | ControlStyles.Selectable, true);
            SetStyle(ControlStyles.StandardDoubleClick, false);
        }

        #endregion

        #region Events

        public event EventHandler CheckedChanged
        {
            // Synchronized locks the instance while the handler list changes.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                checkedChanged += value;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                checkedChanged -= value;
            }
        }

        #endregion

        #region Properties

        [DefaultValue(typeof(Appearance), "Normal")]
        [GlassUIDescription("RadioButtonAppearanceDescr", "System.Windows.Forms")]
        public Appearance Appearance
        {
            get
            {
                return appearance;
            }
            set
            {
                // Button mode drops the glyph from the preferred width, so an auto-sized control
                // is resized at once.
                appearance = value;
                if (AutoSize)
                    Size = GetPreferredSize(Size);
                Invalidate();
            }
        }
        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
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
        [DefaultValue(typeof(Color), "CornflowerBlue")]
        [GlassUIDescription("CheckBoxCheckColorDescription")]
        public Color CheckColor
        {
            get
            {
                return checkColor;
            }
            set
            {
                if (!checkColor.Equals(value))
                {
                    checkColor = value;
                    Invalidate();
                }
            }
        }
        [DefaultValue(false)]
        [GlassUIDescription("RadioButtonCheckedDescr", "System.Windows.Forms")]
        public bool Checked
        {
            get
            {
                return this._checked;
            }
            set
            {
                // Only a real change runs OnCheckedChanged, and this stops sibling unchecking from
                // looping. A sibling set to false finds itself unchecked and clears no one else.
                if (this._checked != value)
                {
                    this._checked = value;
                    OnCheckedChanged(EventArgs.Empty);
                    Invalidate();
                }
            }
        }
        [DefaultValue(true)]
        [GlassUIDescription("RadioButtonAutoCheckDescr", "System.Windows.Forms")]
        public bool AutoCheck
        {
            get
            {
                return this.autoCheck;
            }
            set
            {
                // This flag only gates OnClick; code can still set Checked directly.
                this.autoCheck = value;
            }
        }
        internal ControlState ControlState
        {
            get
            {
                return this.controlState;
            }
            set
            {
                if (controlState != value)
                {
                    this.controlState = value;
                    this.Invalidate();
                }
            }
        }

        protected override Size DefaultSize
        {
            get
            {
                return new Size(104, 24);
            }
        }
        #endregion

        #region Methods

        public override Size GetPreferredSize(Size proposedSize)
        {
            // The glyph is a FontHeight square, or nothing at all in button mode.
            int glyphSize = Appearance == Appearance.Button ? 0 : FontHeight;
            Size checkSize = new Size(glyphSize, glyphSize);

            Size textProposedSize = Size.Empty;
            Size textSize = Size.Empty;
            Rectangle totalSize = Rectangle.Empty;

            // Measures on a single line without padding, the way DrawText draws the text.
            TextFormatFlags flags =
                    TextFormatFlags.SingleLine | TextFormatFlags.TextBoxControl |
                    TextFormatFlags.NoPadding;

            textProposedSize = new Size(proposedSize.Width - checkSize.Width, proposedSize.Height);

            if (Text.Length > 0)
            {
                using (Graphics g = this.CreateGraphics())
                {
                    textSize = GlassUtilities.MeasureThemedText(g, Text, Font, textProposedSize, flags);
                }
            }


            // The 4 is the gap DrawText leaves after the glyph. For example, FontHeight 15 and
            // text measuring 60x15 give 79x15 before Padding.
            totalSize.Width = checkSize.Width + textSize.Width + 4; 
            totalSize.Height = Math.Max(checkSize.Height, textSize.Height);
                                   
            totalSize.Width += Padding.Horizontal;
            totalSize.Height += Padding.Vertical;
            return totalSize.Size;
        }

        protected override void OnPaintBackground(PaintEventArgs pevent)
        {
            base.OnPaintBackground(pevent);
            pevent.Graphics.SmoothingMode = SmoothingMode.HighQuality;
            int glyphSize = Appearance == Appearance.Button ? 0 : FontHeight;
            // The glyph sits at x = 2 and is centred vertically with integer division. For
            // example, Height 24 and a glyph of 15 give y = 12 - 7 = 5.
            Rectangle glyphRectangle = Appearance == Appearance.Button ?
                ClientRectangle : new Rectangle(2, Height / 2 - glyphSize / 2, glyphSize, glyphSize);

            // A translucent BackColor needs the parent's pixels drawn underneath first, which the
            // base does where the control supports a transparent BackColor.
            if (BackColor.A < 255 && !GetStyle(ControlStyles.SupportsTransparentBackColor))
                DrawParentBackground(pevent.Graphics);


            if (Appearance == Appearance.Button)
            {

                GraphicsPath gp;
                pevent.Graphics.CompositingQuality =
                    System.Drawing.Drawing2D.CompositingQuality.HighQuality;

                // The glow is clipped to the rounded outline. The clip is reset before the border
                // is drawn, so the border itself isn't cut.
                gp = GlassUtilities.RoundedRectangle(glyphRectangle, CornerRadius, RoundedCorners);
                try
                {
                    pevent.Graphics.SetClip(gp, CombineMode.Replace);
                    
                    ControlState state = this.ControlState;
                    // A checked button always draws as pressed, in CheckColor rather than
                    // BackColor, and so also gets the GlowColor border.
                    if(Checked)
                        state = ControlState.Pressed;

                    GlassUtilities.DrawGlowGradient(pevent.Graphics, glyphRectangle,
                        Checked ? CheckColor : BackColor, GlowColor, state);

                    pevent.Graphics.ResetClip();

                    GlassUtilities.DrawRoundedBorder(pevent.Graphics,
                        glyphRectangle, CornerRadius, RoundedCorners, state == ControlState.Pressed ?
                        GlowColor : Color.Empty);
                }
                finally
                {
                    if(gp != null)
                        gp.Dispose();
                }
            }
            else
            {
                // The brush spans the outer glyph square. Its colors are replaced before it fills
                // the unchecked centre.
                LinearGradientBrush gb = new LinearGradientBrush(glyphRectangle,
                    Color.Empty, BackColor, LinearGradientMode.ForwardDiagonal);
                try
                {
                    // The pen is built from the brush, but its color is set explicitly before each
                    // ring is drawn.
                    Pen p = new Pen(gb);
                    try
                    {
                Color outerColor = Color.FromArgb(192, Color.Black);

                // On hover, a radial glow from GlowColor fading to transparent fills the whole
                // client area under the glyph.
                if (controlState == ControlState.Hot)
                {
                    Rectangle r = ClientRectangle;

                            using (GraphicsPath hotPath = GlassUtilities.RoundedRectangle(r, 2))
                            using (PathGradientBrush hotGB = new PathGradientBrush(hotPath))
                            {
                                hotGB.CenterColor = GlowColor;
                                hotGB.SurroundColors = new Color[] { Color.Transparent };
                                pevent.Graphics.FillRectangle(hotGB, r);
                            }

                }

                // The outer ring is drawn in translucent black. The rectangle then shrinks by one
                // pixel on each side for the inner ring.
                p.Color = outerColor;
                pevent.Graphics.DrawEllipse(p, glyphRectangle);
                glyphRectangle.Inflate(-1, -1);

                Color innerColor = Color.FromArgb(192, Color.White);
                // The inner ring takes GlowColor while the pointer is over the control.
                p.Color = controlState == ControlState.Hot ? GlowColor : innerColor;


                pevent.Graphics.DrawEllipse(p, glyphRectangle);
                glyphRectangle.Inflate(-1, -1);

                // The centre, two pixels in from the outer edge, gets the stone in checkColor when
                // checked. Otherwise it gets a diagonal fill from the outer color to the inner
                // color.
                if (Checked)
                        GlassUtilities.DrawStone(pevent.Graphics, glyphRectangle, checkColor);
                else
                {
                    gb.LinearColors = new Color[] { outerColor, innerColor };
                    pevent.Graphics.FillEllipse(gb, glyphRectangle);
                }
            }
                    finally
                    {
                        if(p != null)
                            p.Dispose();
                    }
                }
                finally
                {
                    if(gb != null)
                        gb.Dispose();
                }
            }

            // Text is drawn here, on top of the glyph or button background, rather than in
            // OnPaint.
            DrawText(pevent.Graphics);

            // The focus rectangle surrounds the whole client area, not just the text.
            if (Focused && ShowFocusCues)
                ControlPaint.DrawFocusRectangle(pevent.Graphics, ClientRectangle, ForeColor, BackColor);
        }
        
        protected override void OnClick(EventArgs e)
        {
            // Checked is set before base.OnClick raises Click, so Click handlers already see the
            // new state.
            if (AutoCheck)
                this.Checked = true;
            base.OnClick(e);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            // Pressing Space only shows the pressed look; the click comes when the key is
            // released.
            if (e.KeyCode == Keys.Space)
            {
                ControlState = ControlState.Pressed;
            }
        }

        protected override void OnKeyUp(KeyEventArgs e)
        {
            base.OnKeyUp(e);

            if (e.KeyCode == Keys.Space)
            {
                // The click fires only if nothing reset the state in between. For example, losing
                // focus sets Normal, which cancels it.
                if (ControlState == ControlState.Pressed)
                {
                    PerformClick();
                }
                ControlState = ControlState.Focused;
            }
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
                Focus();
                ControlState = ControlState.Pressed;
            }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);

            ControlState = ControlState.Focused;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);

            // During a left-button drag, leaving the bounds shows Hot and returning shows Pressed
            // again. Moving without the left button held shows Hot.
            if (!new Rectangle(Point.Empty, Size).Contains(e.X, e.Y) || e.Button != MouseButtons.Left)
                ControlState = ControlState.Hot;
            else
            {
                ControlState = ControlState.Pressed;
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
            if (Enabled)
                this.ControlState = ControlState.Normal;
            else
                this.ControlState = ControlState.Disabled;
        }

        /// <summary>
        /// Every selection through this overload also clicks. Moving focus here by keyboard
        /// therefore checks the button when AutoCheck is on.
        /// </summary>
        protected override void Select(bool directed, bool forward)
        {
            base.Select(directed, forward);
            OnClick(EventArgs.Empty);
        }
        
        public void PerformClick()
        {
            // CanSelect is false for a hidden or disabled control, and then nothing happens.
            if (CanSelect)
                OnClick(EventArgs.Empty);
        }

        public override string ToString()
        {
            return base.ToString() + ", Checked: " + this.Checked.ToString(CultureInfo.CurrentCulture);
        }

        protected virtual void OnCheckedChanged(EventArgs eventArgs)
        {
            // Only a check spreads to siblings. Grouping is by parent, so buttons in separate
            // containers act independently.
            if (this.Checked && Parent != null)
            {
                foreach (Control child in Parent.Controls)
                {
                    // Controls that are not GlassRadioButton become null through the cast, and
                    // UnCheckChild skips them.
                    if(child != this)
                        UnCheckChild(child as GlassRadioButton);
                }
            }
            // Handlers run after the siblings have already been cleared.
            if (checkedChanged != null)
            {
                checkedChanged(this, eventArgs);
            }
        }
        private static void UnCheckChild(GlassRadioButton child)
        {
            if(child != null)
                child.Checked = false;
        }

        #endregion

        #region Helper Functions

        private void DrawText(Graphics g)
        {
            Color textColor = ForeColor;
            bool buttonStyle = Appearance == Appearance.Button;
            int glyphSize = buttonStyle ? 0 : FontHeight;
            // Text starts after the glyph plus the same 4-pixel gap that GetPreferredSize counts.
            // In button mode it spans the full width.
            Rectangle textRect = Rectangle.FromLTRB(buttonStyle ? 0 : glyphSize + 4, 0, Width, Height);

            if (!Enabled)
                textColor = SystemColors.GrayText;

            // Text that doesn't fit ends in an ellipsis, on a single vertically centred line.
            TextFormatFlags flags =
                TextFormatFlags.EndEllipsis | TextFormatFlags.SingleLine |
                TextFormatFlags.VerticalCenter |
                TextFormatFlags.NoPadding;

            // Hides the underline under & mnemonics while keyboard cues are off.
            if (!ShowKeyboardCues)
                flags |= TextFormatFlags.HidePrefix;


            GlassUtilities.DrawThemedText(g, Text, Font, textRect, textColor, flags);
            
            
        }

        #endregion
    }
}
