using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace GlassUI
{
    /// <summary>
    /// Tool strip button that acts as a tab: a click checks it, and checking it unchecks the
    /// other tabs on the same strip.
    /// </summary>
    [ToolboxBitmap(typeof(TabControl))]
    public class ToolStripTab : ToolStripButton
    {
        private TabAlignment tabOrientation = TabAlignment.Top;

        /// <summary>
        /// Gets or sets the side of the tab that faces away from its page; the renderer leaves the
        /// opposite side open.
        /// </summary>
        [Category("Appearance")]
        [DefaultValue(typeof(TabAlignment), "Top")]
        public TabAlignment TabOrientation
        {
            get { return tabOrientation; }
            set
            {
                if (tabOrientation == value) return;
                tabOrientation = value;
                Invalidate();
            }
        }

        protected override void OnClick(EventArgs e)
        {
            Checked = true;
            base.OnClick(e);
        }

        protected override void OnCheckedChanged(EventArgs e)
        {
            if (Checked && Owner != null)
            {
                foreach (ToolStripItem item in Owner.Items)
                {
                    if (item != this && item is ToolStripTab tab)
                        tab.Checked = false;
                }
            }
            base.OnCheckedChanged(e);
        }
    }
}
