/*
 * Implements a trackbar that draws itself on top of GlassControlBase. Minimum, Maximum, Value and
 * the step sizes live in plain fields, and input changes to the value go through the Value setter.
 * That setter clamps the value, repositions the thumb through LayoutTrackBarParts, then raises
 * ValueChanged and Scroll. All painting happens in OnPaintBackground: ticks first, then the track,
 * then the nested TrackBarThumb, whose bounds drive hit-testing, clipping and drawing. Input comes
 * from keys, the wheel, dragging the thumb, and a repeating timer that pages toward the cursor
 * while the mouse is held on the track.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Drawing.Drawing2D;
using System.ComponentModel;
using GlassUI.Design;

namespace GlassUI {

    [ToolboxBitmap(typeof(System.Windows.Forms.TrackBar))]
    [DefaultEvent("Scroll")]
    [DefaultProperty("Value")]
    public class TrackBar : GlassControlBase {

        public TrackBar()
        {
            SetStyle(ControlStyles.Selectable | ControlStyles.UserMouse |
                     ControlStyles.SupportsTransparentBackColor |
                     ControlStyles.AllPaintingInWmPaint |
                     ControlStyles.OptimizedDoubleBuffer, true);

            // The thumb must exist before layout, since LayoutTrackBarParts returns early while
            // Thumb is null.
            Thumb = new TrackBarThumb(this);
			LayoutTrackBarParts();
        }

        protected override Size DefaultSize
		{
			get
			{
				return new Size(100, 46);
			}
		}

        /// <summary>
        /// Backing delegate for Scroll; it is raised only from OnValueChanged, so any value change
        /// that passes the setter's equality check fires Scroll.
        /// </summary>
        EventHandler scrollDel;

        public event EventHandler Scroll {
            add {
                scrollDel += value;
            }
            remove {
                scrollDel -= value;
            }
        }

        EventHandler valueChangeDel;
        public event EventHandler ValueChanged {
            add {
                valueChangeDel += value;
            }
            remove {
                valueChangeDel -= value;
            }
        }

        Orientation orientation = Orientation.Horizontal;

        int maximum = 10;
        int minimum;
        int smallChange = 1;
        int largeChange = 5;
        /// <summary>
        /// The getter reports minimum while _value lies below it; the setter clamps to both bounds.
        /// </summary>
        int _value;

        /// <summary>
        /// Image, corner and text properties are hidden from the property grid and IntelliSense but
        /// still forward to the base.
        /// </summary>
        [Browsable(false), EditorBrowsable(EditorBrowsableState.Never)]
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

        [Browsable(false), EditorBrowsable(EditorBrowsableState.Never)]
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

        [Browsable(false), EditorBrowsable(EditorBrowsableState.Never)]
        public override int CornerRadius
        {
            get
            {
                return base.CornerRadius;
            }
            set
            {
                base.CornerRadius = value;
            }
        }

        [Browsable(false), EditorBrowsable(EditorBrowsableState.Never)]
        public override Corners RoundedCorners
        {
            get
            {
                return base.RoundedCorners;
            }
            set
            {
                base.RoundedCorners = value;
            }
        }

        [DefaultValue(typeof(Orientation), "Horizontal")]
        [GlassUIDescription("TrackBarOrientationDescr", "System.Windows.Forms")]
        public Orientation Orientation {
            get {
                return orientation;
            }
            set {
                if (orientation == value)
                    return;

                orientation = value;

                // Swapping width and height turns a 100x46 horizontal bar into a 46x100 vertical
                // one; orientation is set first, so the layout run by the resize already uses the
                // new direction.
                int height = Height;
                int width = Width;
                Size = new Size(height, width);

                LayoutTrackBarParts();
                Invalidate();
            }
        }

        [RefreshProperties(RefreshProperties.All)]
        [DefaultValue(0)]
        [GlassUIDescription("TrackBarMinimumDescr", "System.Windows.Forms")]
        public int Minimum {
            get {
                return minimum;
            }
            set {
                if (minimum == value)
                    return;

                // Raising the minimum to or past the maximum drags Maximum along (min 0, max 10,
                // Minimum = 15 gives range 0); the Maximum setter then calls Minimum with the
                // equal value, which returns at once, so the mutual calls end.
                minimum = value;

                if (maximum <= value)
                    Maximum = value;

                LayoutTrackBarParts();
                Invalidate();
            }
        }

        [GlassUIDescription("TrackBarMaximumDescr", "System.Windows.Forms")]
        [DefaultValue(10)]
        public int Maximum {
            get {
                return maximum;
            }
            set {
                if (maximum == value)
                    return;

                // Mirror of Minimum: lowering Maximum to or below the minimum pulls Minimum down
                // to it.
                maximum = value;

                if (minimum >= value)
                    Minimum = value;

                LayoutTrackBarParts();
                Invalidate();
            }
        }

        /// <summary>
        /// SmallChange is used by the arrow keys; LargeChange is used by PageUp/PageDown and by
        /// each timer step.
        /// </summary>
        [DefaultValue(1)]
        [GlassUIDescription("TrackBarSmallChangeDescr", "System.Windows.Forms")]
        public int SmallChange {
            get {
                return smallChange;
            }
            set {
                if (smallChange == value)
                    return;

                smallChange = value;
            }
        }

        [DefaultValue(5)]
        [GlassUIDescription("TrackBarLargeChangeDescr", "System.Windows.Forms")]
        public int LargeChange {
            get {
                return largeChange;
            }
            set {
                if (largeChange == value)
                    return;

                largeChange = value;
            }
        }

        [GlassUIDescription("TrackBarValueDescr", "System.Windows.Forms")]
        public int Value {
            get {
                if (_value < minimum)
                    return minimum;

                return _value;
            }
            set {
                // Clamps before the equality test: with min 0 and max 10, Value = 14 stores 10
                // and, if the value was already 10, raises nothing.
                if (value < minimum)
                    value = minimum;

                if (value > maximum)
                    value = maximum;

                if (value == _value)
                    return;

                _value = value;

                LayoutTrackBarParts();

                OnValueChanged(EventArgs.Empty);
            }
        }

        /// <summary>
        /// The designer finds ShouldSerializeValue and ResetValue by naming convention; the reset
        /// writes the field directly, so it raises no event and runs no layout.
        /// </summary>
        bool ShouldSerializeValue() {
            return _value != minimum;
        }

        void ResetValue() {
            _value = minimum;
        }

        [DefaultValue(false)]
        public new bool TabStop
        {
            get
            {
                return base.TabStop;
            }
            set
            {
                base.TabStop = value;
            }
        }

        [Browsable(false), EditorBrowsable(EditorBrowsableState.Never)]
        [DefaultValue("")]
        public override string Text
        {
            get
            {
                // Text is always empty, whatever is assigned.
                return "";
            }
            set
            {
                base.Text = "";
            }
        }

        TickStyle tickStyle = TickStyle.BottomRight;

        [DefaultValue(typeof(TickStyle), "BottomRight")]
        [GlassUIDescription("TrackBarTickStyleDescr", "System.Windows.Forms")]
        public TickStyle TickStyle {
            get
            {
                return tickStyle;
            }
            set
            {
                if (tickStyle == value)
                    return;

                tickStyle = value;
                Invalidate();
            }
        }

        int tickFrequency = 1;

        [GlassUIDescription("TrackBarTickFrequencyDescr", "System.Windows.Forms")]
        [DefaultValue(1)]
        public int TickFrequency {
            get
            {
                return tickFrequency;
            }
            set
            {
                if (tickFrequency == value)
                    return;

                tickFrequency = value;

                // Tick frequency only affects painting, so a repaint is needed only when ticks are
                // shown.
                if (TickStyle != TickStyle.None)
                    Invalidate();
            }
        }

        Color thumbColor = SystemColors.Control;

        [DefaultValue(typeof(Color), "Control")]
        [GlassUIDescription("TrackBarThumbColorDescription")]
        public Color ThumbColor {
            // Once the thumb exists, its color field is the source of truth; the setter compares
            // against the local field and writes both.
            get {
                if (Thumb == null)
                    return thumbColor;

                return Thumb.color;
            }

            set {
                if (thumbColor == value)
                    return;
                
                thumbColor = value;

                if (Thumb != null)
                    Thumb.color = thumbColor;

                Invalidate();
            }
        }

        /// <summary>
        /// Internal so TrackBarThumb.Draw can show the glow colour while dragging; scrollUp holds
        /// the paging direction chosen at mouse-down.
        /// </summary>
        internal bool thumbDragging;
        bool scrollUp;
        TrackBarThumb Thumb;

        /// <summary>
        /// The wheel settings are read once when the control is created.
        /// </summary>
        int wheelDelta = SystemInformation.MouseWheelScrollDelta;
        int wheelLines = SystemInformation.MouseWheelScrollLines;

        private bool Horizontal {
            get {
                return orientation == Orientation.Horizontal;
            }
        }

        protected override void OnPaintBackground(PaintEventArgs pevent)
        {
			// Draw order matters: ticks, then track, then thumb, then the focus rectangle on top.
			// The quality modes are set only after the ticks, so they apply to the track and
			// thumb.
			base.OnPaintBackground(pevent);
            DrawTicks(pevent.Graphics);
            pevent.Graphics.SmoothingMode = SmoothingMode.HighQuality;
            pevent.Graphics.CompositingQuality = CompositingQuality.HighQuality;
            DrawTrack(pevent.Graphics);
            Thumb.Draw(pevent.Graphics);
            if (Focused && ShowFocusCues)
                ControlPaint.DrawFocusRectangle(pevent.Graphics, ClientRectangle);
        }

        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);

            // Passes on whether focus cues should show; the focus-lost path sends false because
            // Focused is already cleared.
            if (Thumb != null)
                Thumb.ChangeFocus(Focused && ShowFocusCues);

            Invalidate();
        }

        protected override void OnLostFocus(EventArgs e)
        {
            base.OnLostFocus(e);

            if (Thumb != null)
                Thumb.ChangeFocus(Focused && ShowFocusCues);

            Invalidate();
        }

        /// <summary>
        /// Reporting the arrows as input keys keeps them from moving focus, so they reach
        /// OnKeyDown.
        /// </summary>
        protected override bool IsInputKey(Keys keyData)
        {
            switch (keyData)
            {
                case Keys.Left:
                case Keys.Up:
                case Keys.Right:
                case Keys.Down:
                    return true;
                default:
                    return base.IsInputKey(keyData);
            }
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            // Horizontally, Left/Up decrease and PageDown increases; vertically the top is the
            // maximum, so Up increases. For example, a horizontal bar at 3 with LargeChange 5 goes
            // to 8 on PageDown. Home goes to the minimum horizontally and to the maximum
            // vertically.
            switch (e.KeyCode)
            {
                case Keys.Left:
                case Keys.Up:
                    Value += Horizontal ? -smallChange : smallChange;
                    break;
                case Keys.Right:
                case Keys.Down:
                    Value += Horizontal ? smallChange : -smallChange;
                    break;
                case Keys.PageDown:
                    Value += Horizontal ? largeChange : -largeChange;
                    break;
                case Keys.PageUp:
                    Value += Horizontal ? -largeChange : largeChange;
                    break;
                case Keys.Home:
                    Value = Horizontal ? minimum : maximum;
                    break;
                case Keys.End:
                    Value = Horizontal ? maximum : minimum;
                    break;
            }
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);

            // Dividing first gives whole notches: a delta of 120 with wheelDelta 120 and 3 lines
            // adds 3, while a partial delta below 120 adds 0. The step ignores SmallChange.
            Value += e.Delta / wheelDelta * wheelLines;
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);

            // A left press on the thumb starts a drag. Anywhere else it picks the paging
            // direction: right of the thumb, or above it when vertical, counts as up. The timer is
            // created on first use, and its first step comes only after one 500 ms interval.
            if (e.Button == MouseButtons.Left) {
                thumbDragging = Thumb.HitTest(e.Location);
                if (!thumbDragging) {
                    scrollUp = Horizontal ? e.X > Thumb.Right : e.Y < Thumb.Top;

                    if (scrollTimer == null)
                        InitTimer();

                    scrollTimer.Start();
                }
            }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            // Releasing the mouse ends both dragging and paging.
            thumbDragging = false;

            if (scrollTimer != null)
                scrollTimer.Stop();
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);

            if (thumbDragging) {
                // While dragging, the value follows the pointer; positions past either end are
                // clamped by the Value setter.
                Value = ValueFromPoint(e.Location);
            }
        }

        protected override void OnVisibleChanged(EventArgs e)
        {
            base.OnVisibleChanged(e);

            if (Visible)
                LayoutTrackBarParts();
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            LayoutTrackBarParts();
        }

        protected virtual void OnScroll(EventArgs e)
        {
            if (scrollDel != null)
                scrollDel(this, e);
        }

        /// <summary>
        /// Order: ValueChanged handlers, relayout, Scroll, then repaint; the setter has already
        /// laid out once, so this layout repeats it.
        /// </summary>
        protected virtual void OnValueChanged(EventArgs eventArgs)
        {
            if (valueChangeDel != null)
                valueChangeDel(this, eventArgs);

            LayoutTrackBarParts();
            OnScroll(eventArgs);
            Invalidate();
        }

        private void LayoutTrackBarParts()
		{
            if (Thumb == null)
                return;

			// Thumb is 10x20 horizontally, 20x10 vertically.
			Thumb.Size = Horizontal ? new Size(10, 20) : new Size(20, 10);

            // Example: width 100, range 0..10, value 5 gives size 78, 7.8 pixels per value, offset
            // 39, so the thumb is at x 45 and y 46/2-10 = 13. A zero range gives 0 pixels per
            // value, which keeps the thumb at the start.
            float size = Horizontal ? Width - 22 : Height - 22; 
            float range = Maximum - Minimum; 
			
            float pixelsPerValue = range > 0 ? size / range : 0;
			float pixelOffset = pixelsPerValue * (Value - minimum);

            // Vertically, the offset is subtracted from the far end, so the maximum sits at the
            // top.
            Thumb.Location = Horizontal ? Point.Round(new PointF(6 + pixelOffset, (Height / 2) - 10)) : Point.Round(new PointF((Width / 2) - 10, size - pixelOffset + 6));
        }

        Timer scrollTimer;

        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Mobility", "CA1601:DoNotUseTimersThatPreventPowerStateChanges")]
        private void InitTimer() {
            scrollTimer = new Timer();
            scrollTimer.Interval = 500;
            scrollTimer.Tick += scrollTimer_Tick;
        }

        /// <summary>
        /// Each tick steps LargeChange toward the press point. It stops at either bound or once the
        /// value passes the value under the current cursor. From 0 toward a cursor worth 7 on
        /// 0..10, the steps are 5 and then 10, where the bound stops it.
        /// </summary>
        private void scrollTimer_Tick(object sender, EventArgs e) {
            Value += scrollUp ? largeChange : -largeChange;

            if (_value == minimum || _value == maximum)
                scrollTimer.Stop();

            int clickValue = ValueFromPoint(PointToClient(Cursor.Position));

            if (scrollUp && (_value > clickValue))
                scrollTimer.Stop();

            if (!scrollUp && (_value < clickValue))
                scrollTimer.Stop();
        }

        /// <summary>
        /// Uses a 26-pixel margin with a 7-pixel start offset. Example: width 100, range 10 gives
        /// 7.4 pixels per value; x 44 becomes 37, and 37/7.4 gives value 5. The result can fall
        /// outside the range; callers either clamp it through Value or only compare with it.
        /// </summary>
        private int ValueFromPoint(Point point) {
            float size = Horizontal ? Width - 26 : Height - 26;
            float range = maximum - minimum;
			
            float pixelsPerValue = range > 0 ? size / range : 0;

            if (Horizontal) {
                point.Offset(-7, 0);
                return (int) (point.X / pixelsPerValue) + minimum;
            }
            else {
                point.Offset(0, -7);
                return maximum - (int) (point.Y / pixelsPerValue);
            }
        }

        private void DrawTicks(Graphics graphics)
        {
            if (tickStyle == TickStyle.None)
                return;

            // Example: range 10 with frequency 2 gives count 6; the loop runs i from 0 to count,
            // and positions past the end are held at the edge by Math.Min.
            int range = Maximum - Minimum;
            // A frequency of 0 means a single interval spanning the whole range. A negative
            // frequency is treated as positive. A zero range has no interval at all.
            int freq = TickFrequency == 0 ? range : Math.Abs(TickFrequency);
            int count = freq == 0 ? 0 : range / freq;

            count++; // Tickcount should always be range/frequency + 1

            bool horizontal = Horizontal;
            // Insetting by half the thumb keeps the first and last ticks under the thumb's centre
            // at its extreme positions.
            int xOffset = horizontal ? ( Thumb.Width / 2 ) : 0;
            int yOffset = horizontal ? 0 : ( Thumb.Height / 2 );

            // With width 100, the rectangle is 88 wide; inset by 5 it spans 78 from x 11, so ticks
            // fall 78/10*2 = 15.6 pixels apart.
            RectangleF rect = new Rectangle(6, 6, this.Width - 12, this.Height - 12);
            rect.Inflate(-xOffset, -yOffset);

            // With a zero range every tick sits at the start, where the thumb is.
            float distance = range == 0 ? 0 : horizontal ? rect.Width / range * freq : rect.Height / range * freq;

            // Each tick is a dark half-transparent line with a light one beside it.
            Color foreColor = Color.FromArgb(128, Color.Black);
            Color backColor = Color.FromArgb(128, Color.White);

            for (int i = 0; i <= count; i++) {
                if (horizontal) {
                    float x = Math.Min(distance * i + rect.X, rect.Right);
                    for(int j = 0; j < 2; j++)
                    {
                        // For the second line we need to be at the next horizontal pixel
                        if (j == 1)
                            x += 1;

                        using (Pen p = new Pen(j == 0? foreColor : backColor))
                        {
                            if ((TickStyle & TickStyle.TopLeft) == TickStyle.TopLeft)
                                graphics.DrawLine(p, new PointF(x, rect.Top), new PointF(x, Thumb.Top - 3));

                            // TickStyle is None 0, TopLeft 1, BottomRight 2 and Both 3, so this
                            // test covers BottomRight and Both, and the bit test above covers
                            // TopLeft and Both.
                            if (TickStyle >= TickStyle.BottomRight)
                                graphics.DrawLine(p, new PointF(x, Thumb.Bottom + 3), new PointF(x, rect.Bottom));
                        }
                    }
                }
                else {
                    float y = Math.Min(distance * i + rect.Y, rect.Bottom);
                    for (int j = 0; j < 2; j++)
                    {
                        // For the second line we need to be at the next vertical pixel
                        if (j == 1)
                            y += 1;

                        using (Pen p = new Pen(j == 0 ? foreColor : backColor))
                        {
                            if ((TickStyle & TickStyle.TopLeft) == TickStyle.TopLeft)
                                graphics.DrawLine(p, new PointF(rect.X, y), new PointF(Thumb.Left - 3, y));

                            if (TickStyle >= TickStyle.BottomRight)
                                graphics.DrawLine(p, new PointF(Thumb.Right + 3, y), new PointF(rect.Right, y));
                        }
                    }
                }
            }
        }

        /// <summary>
        /// The track is a 4-pixel rounded bar centred across the control.
        /// </summary>
        private void DrawTrack(Graphics graphics) {
            Rectangle rect = Horizontal ?
                new Rectangle(6, Height / 2 - 2, Width - 13, 4) :
                new Rectangle(Width / 2 - 2, 6, 4, Height - 13);

            graphics.SetClip(Thumb.Bounds, CombineMode.Exclude); // So we don't see a line thru the Thumb

            using (GraphicsPath path = GlassUtilities.RoundedRectangle(rect, 3)) {
                using (Brush g = new SolidBrush(Color.FromArgb(128, Color.White)))
                    graphics.FillPath(g, path);
                using (Pen p = new Pen(Color.FromArgb(196, Color.Black)))
                    graphics.DrawPath(p, path);
            }
            // The clip is reset so the thumb, drawn next, is not itself excluded.
            graphics.ResetClip();
        }

        /// <summary>
        /// Lightweight thumb drawn by the owning TrackBar; its color field is kept in step by
        /// ThumbColor.
        /// </summary>
        internal class TrackBarThumb : LiteControlBase {

            public TrackBarThumb(TrackBar owner) : base(owner) {}

            internal Color color = SystemColors.Control;

            public override void Draw(Graphics graphics) {
                Rectangle rect = Bounds;

                // The fill switches to the glow colour while the thumb is hot or being dragged.
                Color c = (State == ControlState.Hot || ((TrackBar) owner).thumbDragging) ?
                    owner.GlowColor :
                    color;

                using (GraphicsPath path = GlassUtilities.RoundedRectangle(rect, 3)) {
                    using (Brush b = new SolidBrush(c))
                        graphics.FillPath(b, path);
                    // A translucent diagonal white-to-black gradient over the fill gives the
                    // shading; a dark outline follows, then a light outline one pixel inside,
                    // drawn by reusing the same path.
                    using (Brush b = new LinearGradientBrush(rect, Color.FromArgb(64, Color.White), Color.FromArgb(64, Color.Black), LinearGradientMode.ForwardDiagonal))
                        graphics.FillPath(b, path);
                    using (Pen p = new Pen(Color.FromArgb(192, Color.Black))) {
                        graphics.DrawPath(p, path);
                        rect.Inflate(-1, -1);
                        path.Reset();
                        using (GraphicsPath inner = GlassUtilities.RoundedRectangle(rect, 2))
                            path.AddPath(inner, false);
                        p.Color = Color.FromArgb(192, Color.White);
                        graphics.DrawPath(p, path);
                    }
                }
            }

            protected override void OnMouseUp(System.Windows.Forms.MouseEventArgs mev) {
                base.OnMouseUp(mev);
                // Only the thumb's area of the owner is repainted so its hot or pressed look
                // updates.
                owner.Invalidate(Bounds);
            }
        }
    }
}
