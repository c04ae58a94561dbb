using System;
using System.ComponentModel;
using System.Drawing;
using GlassUI.Design;

namespace GlassUI
{
    /// <summary>
    /// A page of a StackedPanelControl: a HeaderPanel whose header selects it.
    /// </summary>
    [ToolboxItem(false)]
    [Designer(typeof(StackedPanelDesigner))]
    public class StackedPanel : HeaderPanel
    {
        public StackedPanel()
        {
        }

        /// <summary>
        /// Height of the header, the same as HeaderPanel cuts from the window's top.
        /// </summary>
        internal int HeaderHeight
        {
            get { return checked(HeaderFont.Height + 12); }
        }

        /// <summary>
        /// Whether the mouse pointer is over the header.
        /// </summary>
        internal bool MouseInHeader()
        {
            Point point = PointToControl(MousePosition);
            return point.X >= 0 && point.X < Width && point.Y >= 0 && point.Y < HeaderHeight;
        }

        protected override void OnNonClientClick(EventArgs e)
        {
            base.OnNonClientClick(e);

            // A click on the header selects this panel and gives its container the focus.
            if (Parent is StackedPanelControl control)
            {
                control.SelectedIndex = control.Controls.IndexOf(this);
                control.Focus();
            }
        }
    }
}
