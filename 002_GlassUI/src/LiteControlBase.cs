using System.Drawing;
using System.Windows.Forms;

namespace GlassUI
{
    /// <summary>
    /// A light-weight, windowless part of a control, such as a track bar's thumb. The owner draws
    /// it and hit-tests it; the part follows the owner's mouse for its state (normal, hot,
    /// pressed).
    /// </summary>
    internal abstract class LiteControlBase
    {
        protected readonly GlassControlBase owner;

        private Rectangle bounds;
        private ControlState state = ControlState.Normal;

        protected LiteControlBase(GlassControlBase owner)
        {
            this.owner = owner;
            owner.MouseMove  += OwnerMouseMove;
            owner.MouseDown  += OwnerMouseDown;
            owner.MouseUp    += OwnerMouseUp;
            owner.MouseLeave += OwnerMouseLeave;
        }

        #region Bounds

        public Rectangle Bounds
        {
            get { return bounds; }
        }

        public Point Location
        {
            get { return bounds.Location; }
            set { bounds.Location = value; }
        }

        public Size Size
        {
            get { return bounds.Size; }
            set { bounds.Size = value; }
        }

        public int Left { get { return bounds.Left; } }

        public int Top { get { return bounds.Top; } }

        public int Right { get { return bounds.Right; } }

        public int Bottom { get { return bounds.Bottom; } }

        public int Width { get { return bounds.Width; } }

        public int Height { get { return bounds.Height; } }

        #endregion

        #region State

        /// <summary>Normal, Hot (mouse over) or Pressed (left button went down on it).</summary>
        public ControlState State
        {
            get { return state; }
        }

        /// <summary>Whether the owner shows focus cues for this part.</summary>
        protected bool Focused { get; private set; }

        /// <summary>
        /// Called by the owner when its focus changes.
        /// </summary>
        public void ChangeFocus(bool focused)
        {
            if (Focused == focused) return;
            Focused = focused;
            owner.Invalidate(bounds);
        }

        public bool HitTest(Point point)
        {
            return bounds.Contains(point);
        }

        private void SetState(ControlState value)
        {
            if (state == value) return;
            state = value;
            owner.Invalidate(bounds);
        }

        #endregion

        #region Owner Mouse

        private void OwnerMouseMove(object sender, MouseEventArgs e)
        {
            // A pressed part stays pressed until the button is released.
            if (state != ControlState.Pressed)
                SetState(HitTest(e.Location) ? ControlState.Hot : ControlState.Normal);
        }

        private void OwnerMouseDown(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left && HitTest(e.Location))
                SetState(ControlState.Pressed);
        }

        private void OwnerMouseUp(object sender, MouseEventArgs e)
        {
            // Only a part that was pressed gets OnMouseUp, as a control with mouse capture would.
            bool pressed = state == ControlState.Pressed;
            SetState(HitTest(e.Location) ? ControlState.Hot : ControlState.Normal);
            if (pressed)
                OnMouseUp(e);
        }

        private void OwnerMouseLeave(object sender, System.EventArgs e)
        {
            if (state != ControlState.Pressed)
                SetState(ControlState.Normal);
        }

        #endregion

        public abstract void Draw(Graphics graphics);

        protected virtual void OnMouseUp(MouseEventArgs mev)
        {
        }
    }
}
