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

        /// <summary>
        /// Paints as a button does, except for the background: that comes from the renderer's
        /// DrawItemBackground, which GlassToolStripRenderer draws as a tab. ToolStripButton's own
        /// painting would cover it with a button face.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            if (Owner == null) return;
            ToolStripRenderer renderer = Owner.Renderer;
            renderer.DrawItemBackground(new ToolStripItemRenderEventArgs(e.Graphics, this));

            // The image sits at the left of the content area and the text takes the rest.
            Rectangle content = ContentRectangle;
            if ((DisplayStyle & ToolStripItemDisplayStyle.Image) != 0 && Image != null)
            {
                Size size = ImageScaling == ToolStripItemImageScaling.SizeToFit ? Owner.ImageScalingSize : Image.Size;
                renderer.DrawItemImage(new ToolStripItemImageRenderEventArgs(e.Graphics, this,
                    new Rectangle(content.Left, content.Top + (content.Height - size.Height) / 2, size.Width, size.Height)));
                content.X += size.Width;
                content.Width -= size.Width;
            }
            if ((DisplayStyle & ToolStripItemDisplayStyle.Text) != 0)
                renderer.DrawItemText(new ToolStripItemTextRenderEventArgs(e.Graphics, this, Text, content,
                    Enabled ? ForeColor : SystemColors.GrayText, Font, TextAlign));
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
