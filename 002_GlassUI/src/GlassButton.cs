/*
 * Implements a Windows Forms button that paints a rounded, glowing face and keeps a visual state
 * (normal, hot, pressed, focused, disabled) driven by mouse, keyboard, focus and enabled events.
 * Each handler writes buttonState and then calls OnStateChange, which repaints only when that
 * state differs from the last one recorded. OnPaintBackground and OnPaint read ButtonState to pick
 * the gradient and border, and draw the text and an image taken either from Image or from
 * ImageList by index or key. GetPreferredSize measures that same content for auto sizing. Clicks
 * from mouse, Space and mnemonics all set the owning form's DialogResult before raising Click.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Drawing.Design;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Security.Permissions;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using System.Windows.Forms.ComponentModel;
using GlassUI.Design;

namespace GlassUI
{
    [ToolboxBitmap( typeof( System.Windows.Forms.Button ) )]
    [Designer( typeof( AutoSizeControlDesigner ) )]
    public class GlassButton : GlassAutoSizeControlBase, IButtonControl
    {
        #region Fields

        /// <summary>
        /// The state the next paint will show, written by every input handler and read back through
        /// ButtonState.
        /// </summary>
        private ControlState buttonState = ControlState.Normal;
        private DialogResult dialogResult;
        /// <summary>
        /// Set on gaining focus and read by the border drawing, so a default button keeps its glow
        /// border while not pressed.
        /// </summary>
        private bool isDefault;
        private ImageList imageList;
        private Image image;
        private ContentAlignment imageAlign = ContentAlignment.MiddleCenter;
        /// <summary>
        /// -1 means no index is chosen. ImageIndex and ImageKey clear each other, so at most one of
        /// the two list selectors is in effect.
        /// </summary>
        private int imageIndex = -1;
        private string imageKey = "";
        private ContentAlignment textAlign = ContentAlignment.MiddleCenter;
        private TextImageRelation textImageRelation = TextImageRelation.Overlay;
        /// <summary>
        /// True between Space down and Space up; while set, mouse enter, leave and move leave the
        /// Pressed state alone.
        /// </summary>
        private bool keyPressed;
        /// <summary>
        /// The last state that triggered a repaint; it starts at the enum's default value, so the
        /// first differing state always causes an Invalidate.
        /// </summary>
        private ControlState currentState;
        #endregion

        #region Constructors. Public
        public GlassButton()
        {
            // Selectable lets the button take focus, which drives the Focused state and the
            // default border; StandardClick has the base control raise Click from mouse input.
            this.SetStyle( ControlStyles.StandardClick | ControlStyles.Selectable, true );
        }
        #endregion

        #region Public Methods
        public void NotifyDefault( bool value )
        {
            if ( this.isDefault != value )
                this.isDefault = value;

            // Repaints even when the flag did not change, because the border drawn in
            // OnPaintBackground depends on IsDefault.
            this.Invalidate();
        }

        public void PerformClick()
        {
            // CanSelect is false for a hidden or disabled button, so no Click is raised then. As
            // for any IButtonControl, the form takes the button's DialogResult first.
            if ( this.CanSelect )
            {
                // FindForm is called twice; a button with no owning form still raises Click but
                // sets no DialogResult.
                if ( this.FindForm() != null ) this.FindForm().DialogResult = this.dialogResult;
                base.OnClick( EventArgs.Empty );
            }
        }
        #endregion

        #region Public properties
        [Browsable( false )]
        public ControlState ButtonState
        {
            get { return this.buttonState; }
        }

        [DefaultValue( typeof( DialogResult ), "None" )]
        [Category( "Behavior" )]
        [GlassUIDescription( "ButtonDialogResultDescr", "System.Windows.Forms" )]
        public DialogResult DialogResult
        {
            get { return this.dialogResult; }
            set
            {
                // Undefined values are ignored silently, whereas ImageAlign, TextAlign and
                // TextImageRelation throw for them.
                if ( Enum.IsDefined( typeof( DialogResult ), value ) )
                    this.dialogResult = value;
            }
        }

        protected override Size DefaultSize
        {
            get { return new Size( 75, 23 ); }
        }

        [Browsable( false )]
        public bool IsDefault
        {
            get { return this.isDefault; }
        }

        [GlassUIDescription( "ButtonImageDescr", "System.Windows.Forms" )]
        public Image Image
        {
            get { return this.image; }
            set
            {
                if ( this.image != value )
                {
                    this.image = value;

                    // Choosing a direct image drops the list; setting ImageList to null here does
                    // not loop back, since the ImageList setter only clears Image for a non-null
                    // list.
                    if ( value != null )
                        this.ImageList = null;

                    // Going through OnSizeChanged reaches OnAutoSizeChanged, so the control can
                    // resize to the new image.
                    if ( this.AutoSize )
                        this.OnSizeChanged( EventArgs.Empty );

                    this.Invalidate();
                }
            }
        }

        [Category( "Appearance" )]
        [GlassUIDescription( "ButtonImageListDescr", "System.Windows.Forms" )]
        [DefaultValue( typeof( ImageList ), null )]
        public ImageList ImageList
        {
            get { return this.imageList; }
            set
            {
                // Unlike the other setters, this one has no equality check and always repaints.
                this.imageList = value;

                if ( value != null )
                    this.Image = null;

                this.Invalidate();
            }
        }

        [Category( "Appearance" )]
        [TypeConverter( typeof( ImageIndexConverter ) )]
        [Editor( "System.Windows.Forms.Design.ImageIndexEditor, System.Design", typeof( UITypeEditor ) )]
        [GlassUIDescription( "ButtonImageIndexDescr", "System.Windows.Forms" )]
        [DefaultValue( -1 )]
        public int ImageIndex
        {
            get
            {
                // Returns -1 both without a list and when the stored index is past the end of the
                // list, so a stale index reads as no image.
                if ( this.imageList == null )
                    return -1;
                else if ( imageIndex >= this.imageList.Images.Count )
                    return -1;

                return this.imageIndex;
            }
            set
            {
                this.imageIndex = value;

                // Picking an index discards any key, so OnPaint and GetPreferredSize do not let a
                // key override it.
                if ( this.imageKey.Length > 0 )
                    this.imageKey = "";

                if ( this.AutoSize )
                    this.OnSizeChanged( EventArgs.Empty );

                this.Invalidate();
            }
        }

        [Category( "Appearance" )]
        [TypeConverter( typeof( ImageKeyConverter ) )]
        [Editor( "System.Windows.Forms.Design.ImageIndexEditor, System.Design", typeof( UITypeEditor ) )]
        [GlassUIDescription( "ButtonImageIndexDescr", "System.Windows.Forms" )]
        [DefaultValue( "" )]
        [RefreshProperties( RefreshProperties.All )]
        public string ImageKey
        {
            get
            {
                // Reads as empty when the stored key is not in the current list, though the stored
                // key itself is kept.
                if ( this.imageList == null )
                    return "";
                else if ( !this.imageList.Images.ContainsKey( this.imageKey ) )
                    return "";
                else return this.imageKey;
            }
            set
            {
                this.imageKey = value;

                // Picking a key discards any index; the two selectors never hold at the same time
                // through these setters.
                if ( this.imageIndex != -1 )
                    this.imageIndex = -1;

                if ( this.AutoSize )
                    this.OnSizeChanged( EventArgs.Empty );

                this.Invalidate();
            }
        }

        [Category( "Appearance" )]
        [GlassUIDescription( "ButtonImageAlignDescr", "System.Windows.Forms" )]
        [DefaultValue( typeof( ContentAlignment ), "MiddleCenter" )]
        public ContentAlignment ImageAlign
        {
            get { return this.imageAlign; }
            set
            {
                // Checks the value before the equality test, so an undefined value throws even if
                // it would match nothing stored.
                if ( !Enum.IsDefined( typeof( ContentAlignment ), value ) )
                    throw new InvalidEnumArgumentException( "value", (int)value, typeof( ContentAlignment ) );

                if ( this.imageAlign == value )
                    return;

                this.imageAlign = value;
                this.Invalidate();
            }
        }

        [Category( "Appearance" )]
        [GlassUIDescription( "ButtonTextAlignDescr", "System.Windows.Forms" )]
        [DefaultValue( typeof( ContentAlignment ), "MiddleCenter" )]
        public ContentAlignment TextAlign
        {
            get { return this.textAlign; }
            set
            {
                if ( !Enum.IsDefined( typeof( ContentAlignment ), value ) )
                    throw new InvalidEnumArgumentException( "value", (int)value, typeof( ContentAlignment ) );

                if ( this.textAlign == value )
                    return;

                this.textAlign = value;
                this.Invalidate();
            }
        }

        [Category( "Behavior" )]
        [GlassUIDescription( "ButtonTextImageRelationDescr", "System.Windows.Forms" )]
        [DefaultValue( typeof( TextImageRelation ), "Overlay" )]
        public TextImageRelation TextImageRelation
        {
            get { return textImageRelation; }
            set
            {
                // An equal value returns without validating, and only a new, defined value is
                // stored and repainted.
                if ( textImageRelation != value )
                {
                    if ( Enum.IsDefined( typeof( TextImageRelation ), value ) )
                    {
                        textImageRelation = value;
                        Invalidate();
                    }
                    else throw new InvalidEnumArgumentException( "value", (int)value, typeof( TextImageRelation ) );
                }
            }
        }

        #endregion

        #region Protected methods

        protected override void OnKeyDown( KeyEventArgs e )
        {
            base.OnKeyDown( e );

            // Only Space presses the button; other keys still pass through OnStateChange but leave
            // the state as it is.
            if ( e.KeyCode == Keys.Space )
            {
                this.keyPressed = true;
                this.buttonState = ControlState.Pressed;
            }

            // Called for every key, but it repaints only when buttonState actually changed.
            this.OnStateChange( EventArgs.Empty );
        }

        protected override void OnKeyUp( KeyEventArgs e )
        {
            base.OnKeyUp( e );

            if ( e.KeyCode == Keys.Space )
            {
                // A click fires only if the button is still Pressed at release, so a mouse move
                // that reset the state while Space was held cancels it.
                if ( this.ButtonState == ControlState.Pressed )
                    this.PerformClick();

                this.keyPressed = false;
                // Release always lands on Focused, since the keyboard implies the button holds
                // focus.
                this.buttonState = ControlState.Focused;
            }
            this.OnStateChange( EventArgs.Empty );
        }

        protected override void OnMouseEnter( EventArgs e )
        {
            base.OnMouseEnter( e );
            // The hit test uses the rounded outline, so entering through a cut corner does not
            // light the button until the pointer reaches the shape.
            if ( GetHitTest( PointToClient( Cursor.Position ) ) )
            {
                if ( !this.keyPressed )
                    this.buttonState = ControlState.Hot;

                this.OnStateChange( EventArgs.Empty );
            }
        }

        protected override void OnMouseLeave( EventArgs e )
        {
            base.OnMouseLeave( e );
            // While Space holds the button down, leaving with the mouse keeps it Pressed;
            // otherwise a default button falls back to Focused rather than Normal.
            if ( !this.keyPressed )
            {
                if ( this.IsDefault )
                    this.buttonState = ControlState.Focused;
                else this.buttonState = ControlState.Normal;
            }

            this.OnStateChange( EventArgs.Empty );
        }

        protected override void OnMouseDown( MouseEventArgs e )
        {
            base.OnMouseDown( e );
            if ( GetHitTest( PointToClient( Cursor.Position ) ) )
            {
                // Only the left button presses and takes focus; other buttons just re-run the
                // state check.
                if ( e.Button == MouseButtons.Left )
                {
                    this.Focus();
                    this.buttonState = ControlState.Pressed;
                }
                this.OnStateChange( EventArgs.Empty );
            }
        }

        protected override void OnMouseUp( MouseEventArgs e )
        {
            base.OnMouseUp( e );

            if ( GetHitTest( PointToClient( Cursor.Position ) ) )
            {
                // Releasing inside the shape shows Focused; releasing outside leaves the state
                // untouched here.
                this.buttonState = ControlState.Focused;
                this.OnStateChange( EventArgs.Empty );
            }
        }

        protected override void OnMouseMove( MouseEventArgs e )
        {
            base.OnMouseMove( e );

            if ( GetHitTest( PointToClient( Cursor.Position ) ) )
            {
                // Inside the shape, a held left button shows Pressed, as when dragging back in
                // after leaving.
                if ( new Rectangle( Point.Empty, this.Size ).Contains( e.X, e.Y ) &&
                    ( e.Button == MouseButtons.Left ) )
                    this.buttonState = ControlState.Pressed;

                else if ( this.keyPressed ) return;

                else this.buttonState = ControlState.Hot;
            }
            else this.buttonState = ControlState.Normal;

            this.OnStateChange( EventArgs.Empty );
        }

        protected override void OnGotFocus( EventArgs e )
        {
            base.OnGotFocus( e );
            // OnStateChange is not called; the repaint comes from the Invalidate in NotifyDefault.
            this.buttonState = ControlState.Focused;
            this.NotifyDefault( true );
        }

        protected override void OnLostFocus( EventArgs e )
        {
            base.OnLostFocus( e );
            // The default flag is cleared only when the form itself takes focus; focus moving to
            // another control leaves this button drawn as default.
            if ( this.FindForm().Focused )
                this.NotifyDefault( false );
            this.buttonState = ControlState.Normal;
        }

        protected override void OnEnabledChanged( EventArgs e )
        {
            base.OnEnabledChanged( e );

            // Re-enabling always returns to Normal, whatever the pointer or focus is doing.
            if ( this.Enabled )
                this.buttonState = ControlState.Normal;
            else this.buttonState = ControlState.Disabled;

            this.OnStateChange( EventArgs.Empty );
        }

        protected override void OnClick( EventArgs e )
        {
            // Overrides the base click so nothing is raised unless the pointer is inside the
            // rounded shape and the button is Pressed; Click then goes out through PerformClick.
            if ( GetHitTest( PointToClient( Cursor.Position ) ) )
            {
                if ( this.ButtonState == ControlState.Pressed )
                {
                    this.Focus();
                    this.PerformClick();
                }
            }
        }

        /// <summary>
        /// A fast second click is handled like a single click, so each click of a double click can
        /// fire Click.
        /// </summary>
        protected override void OnDoubleClick( EventArgs e )
        {
            if ( GetHitTest( PointToClient( Cursor.Position ) ) )
            {
                if ( this.ButtonState == ControlState.Pressed )
                {
                    this.Focus();
                    this.PerformClick();
                }
            }
        }

        [UIPermission( SecurityAction.LinkDemand, Window = UIPermissionWindow.AllWindows )]
        [UIPermission( SecurityAction.InheritanceDemand, Window = UIPermissionWindow.AllWindows )]
        protected override bool ProcessMnemonic( char charCode )
        {
            // A matching mnemonic sets the form's DialogResult and raises Click directly, without
            // the CanSelect check in PerformClick, then returns true to mark the key handled.
            if ( Control.IsMnemonic( charCode, this.Text ) )
            {
                if ( this.FindForm() != null ) this.FindForm().DialogResult = this.dialogResult;
                base.OnClick( EventArgs.Empty );
                return true;
            }
            else return base.ProcessMnemonic( charCode );
        }

        protected override void OnTextChanged( EventArgs e )
        {
            base.OnTextChanged( e );
            this.Invalidate();
        }

        protected override void OnPaintBackground( PaintEventArgs pevent )
        {
            base.OnPaintBackground( pevent );
            pevent.Graphics.SmoothingMode = SmoothingMode.HighQuality;
            pevent.Graphics.CompositingQuality = CompositingQuality.HighQuality;

            // The parent's background is drawn first so the area outside the rounded corners
            // matches what is behind the button.
            DrawParentBackground( pevent.Graphics );

            using ( GraphicsPath buttonPath = GlassUtilities.RoundedRectangle( this.ClientRectangle, this.CornerRadius, this.RoundedCorners ) )
            {
                // Clipping to the rounded path keeps the gradient inside the corners; the clip is
                // reset before the border so the outline is not cut off.
                pevent.Graphics.SetClip( buttonPath, CombineMode.Replace );
                GlassUtilities.DrawGlowGradient( pevent.Graphics,
                    this.ClientRectangle,
                    this.BackColor,
                    GlowColor,
                    this.ButtonState );

                pevent.Graphics.ResetClip();

                // The glow-colored border appears while pressed or while the button is the
                // default; otherwise Color.Empty is passed.
                bool drawBorder = this.ButtonState == ControlState.Pressed || this.IsDefault;
                GlassUtilities.DrawRoundedBorder( pevent.Graphics, this.ClientRectangle, this.CornerRadius, this.RoundedCorners, drawBorder ? this.GlowColor : Color.Empty );
            }
        }

        protected override void OnPaint( PaintEventArgs e )
        {
            base.OnPaint( e );
            Rectangle clientRect = this.ClientRectangle;
            // Shrinks the clip area by 2 pixels on each side; a 75x23 button clips content to
            // 71x19 starting at (2,2).
            clientRect.Inflate( -2, -2 );

            // The content area is the bounds less Margin, not the shrunken client area, so content
            // is laid out in one rectangle and clipped by another.
            Rectangle imageRect = Rectangle.FromLTRB( this.Margin.Left,
                this.Margin.Top,
                this.Width - this.Margin.Right,
                this.Height - this.Margin.Bottom ) ;

            Image img = this.Image;

            // Index is read first and a non-empty key then overrides it; because the setters clear
            // each other only one of them is normally set.
            if ( this.ImageList != null )
            {
                if ( this.ImageIndex != -1 )
                    img = this.ImageList.Images[ImageIndex];
                if ( this.imageKey.Length > 0 )
                    img = imageList.Images[ imageKey] ;
            }

            using ( GraphicsPath buttonPath = GlassUtilities.RoundedRectangle( clientRect, this.CornerRadius, this.RoundedCorners ) )
            {
                e.Graphics.SetClip( buttonPath, CombineMode.Replace );

                // Disabled buttons draw text in the system gray color regardless of ForeColor.
                Color textColor = Enabled ? this.ForeColor : SystemColors.GrayText;

                GlassUtilities.RenderStandardContent( e.Graphics, imageRect, this.Text,
                this.Font, img, this.TextAlign, this.ImageAlign, this.TextImageRelation,
                textColor, true, 8, Enabled );
                e.Graphics.ResetClip();
            }
            // A list image is a copy made by the lookup.
            if ( img != null && img != this.Image ) img.Dispose();
            // The focus rectangle is drawn after the clip is reset, on the shrunken client area,
            // and only when cues are shown and the button is a tab stop.
            if ( this.Focused && this.ShowFocusCues && this.TabStop )
                ControlPaint.DrawFocusRectangle( e.Graphics, clientRect, this.ForeColor, this.BackColor );

        }

        protected override void OnParentBackColorChanged( EventArgs e )
        {
            base.OnParentBackColorChanged( e );
            // The parent's color shows through the corners, so the button must repaint when it
            // changes.
            this.Invalidate();
        }

        protected override void OnParentBackgroundImageChanged( EventArgs e )
        {
            base.OnParentBackgroundImageChanged( e );
            this.Invalidate();
        }

        protected override void OnSizeChanged( EventArgs e )
        {
            base.OnSizeChanged( e );
            // Setters that change image content call this method to rerun auto sizing even when
            // the size itself did not change.
            if ( this.AutoSize )
                this.OnAutoSizeChanged( e );
        }
        #endregion

        #region Method overrides

        #region GetPreferredSize
        public override Size GetPreferredSize( Size proposedSize )
        {
            Size imageSize = Size.Empty;
            Size maxSize = Size.Empty;
            Size textSize = Size.Empty;
            Rectangle contentRect = Rectangle.Empty;
            // WordBreak lets text wrap inside the space left by the image.
            TextFormatFlags flags = TextFormatFlags.TextBoxControl | TextFormatFlags.WordBreak;
            Image img = this.Image;
            if ( this.ImageList != null )
            {
                if ( this.ImageIndex != -1 )
                    img = this.ImageList.Images[ImageIndex];
                if ( this.imageKey.Length > 0 )
                    img = imageList.Images[ imageKey] ;
            }

            if ( img != null )
                imageSize = img.Size;

            switch ( this.TextImageRelation )
            {
                case TextImageRelation.ImageAboveText:
                case TextImageRelation.TextAboveImage:
                    // Stacked layouts take the image height from the space offered to the text,
                    // and side-by-side layouts take the image width, so the text is measured only
                    // in what remains.
                    maxSize = new Size( proposedSize.Width, proposedSize.Height - imageSize.Height );
                    break;
                case TextImageRelation.ImageBeforeText:
                case TextImageRelation.TextBeforeImage:
                    maxSize = new Size( proposedSize.Width - imageSize.Width, proposedSize.Height );
                    break;
                default:
                    maxSize = proposedSize;
                    break;
            }

            // Empty text measures as zero, so the size comes from the image and padding alone.
            if ( this.Text.Length > 0 )
            {
                // A temporary Graphics from the control is needed to measure the themed text and
                // is disposed right after.
                using ( Graphics g = this.CreateGraphics() )
                {
                    textSize = GlassUtilities.MeasureThemedText( g, this.Text, this.Font, maxSize, flags, 8 );
                }
            }

            switch ( this.TextImageRelation )
            {
                case TextImageRelation.ImageAboveText:
                case TextImageRelation.TextAboveImage:
                    contentRect.Width = Math.Max( imageSize.Width, textSize.Width );
                    contentRect.Height = imageSize.Height + textSize.Height;
                    break;
                case TextImageRelation.ImageBeforeText:
                case TextImageRelation.TextBeforeImage:
                    // Example: a 16x16 image before text measured at 40x15 gives 56x16; with zero
                    // Padding the extra 8 each way makes a preferred size of 64x24.
                    contentRect.Width = imageSize.Width + textSize.Width;
                    contentRect.Height = Math.Max( imageSize.Height, textSize.Height );
                    break;
                default:
                    contentRect.Width = Math.Max( imageSize.Width, textSize.Width );
                    contentRect.Height = Math.Max( imageSize.Height, textSize.Height );
                    break;
            }
            // The fixed 8 pixels add room beyond Padding for the face around the content.
            contentRect.Width += this.Padding.Horizontal + 8;
            contentRect.Height += this.Padding.Vertical + 8;

            return contentRect.Size;
        }
        #endregion

        #endregion

        #region Helper methods
        private bool GetHitTest( Point point )
        {
            // A fresh rounded path is built for each test from the current size and corner
            // settings, so corner clicks outside the curve miss.
            using ( GraphicsPath gp = GlassUtilities.RoundedRectangle( this.ClientRectangle, this.CornerRadius, this.RoundedCorners ) )
            {
                return gp.IsVisible( point );
            }
        }

        protected virtual void OnStateChange( EventArgs e )
        {
            // Repeated events in one state, such as many mouse moves while hot, cause no extra
            // repaint.
            if ( this.ButtonState == this.currentState )
                return;

            this.currentState = this.ButtonState;
            this.Invalidate();
        }
        #endregion
    }
}
