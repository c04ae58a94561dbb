using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using GlassUI.Design;

namespace GlassUI
{
    /// <summary>
    /// An accordion of StackedPanels: the selected panel fills the space left by the headers of
    /// the others, which show their header only.
    /// </summary>
    [Designer(typeof(StackedPanelControlDesigner))]
    public class StackedPanelControl : Control
    {
        private readonly StackedPanelCollection stackedPanels;
        private StackedPanel selectedPanel;

        public StackedPanelControl()
        {
            stackedPanels = new StackedPanelCollection(this);
        }

        /// <summary>
        /// The panels, index for index the same as Controls.
        /// </summary>
        [Category("Behavior")]
        [GlassUIDescription("StackedPanelsDescription")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public StackedPanelCollection StackedPanels
        {
            get { return stackedPanels; }
        }

        /// <summary>
        /// Index of the open panel, or -1 when every panel shows only its header.
        /// </summary>
        [Category("Behavior")]
        [DefaultValue(-1)]
        public int SelectedIndex
        {
            get { return Controls.IndexOf(selectedPanel); }
            set
            {
                StackedPanel panel = StackedPanels[value];
                if (panel == selectedPanel) return;

                StackedPanel oldPanel = selectedPanel;
                selectedPanel = panel;
                PerformLayout();

                // The focus rectangle moves from the old header to the new one.
                oldPanel?.InvokeNCPaint();
                panel?.InvokeNCPaint();
            }
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);

            Rectangle area = DisplayRectangle;
            int headers = 0;
            foreach (StackedPanel panel in StackedPanels)
                headers += panel.HeaderHeight;

            // Top to bottom in Controls order; the selected panel also takes the space left over.
            int y = area.Top;
            foreach (StackedPanel panel in StackedPanels)
            {
                int height = panel.HeaderHeight;
                if (panel == selectedPanel)
                    height += Math.Max(0, area.Height - headers);
                panel.SetBounds(area.Left, y, area.Width, height);
                y += height;
            }
        }

        protected override void OnControlRemoved(ControlEventArgs e)
        {
            // Removing the open panel leaves none open.
            if (e.Control == selectedPanel)
                selectedPanel = null;
            base.OnControlRemoved(e);
        }

        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            selectedPanel?.InvokeNCPaint();
        }

        protected override void OnLostFocus(EventArgs e)
        {
            base.OnLostFocus(e);
            selectedPanel?.InvokeNCPaint();
        }

        protected override bool IsInputKey(Keys keyData)
        {
            // Up and Down move the selection instead of the focus.
            switch (keyData)
            {
                case Keys.Up:
                case Keys.Down:
                    return true;
                default:
                    return base.IsInputKey(keyData);
            }
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            switch (e.KeyCode)
            {
                case Keys.Up:
                    if (SelectedIndex > 0)
                        SelectedIndex--;
                    break;
                case Keys.Down:
                    if (SelectedIndex < Controls.Count - 1)
                        SelectedIndex++;
                    break;
                case Keys.Home:
                    if (Controls.Count > 0)
                        SelectedIndex = 0;
                    break;
                case Keys.End:
                    SelectedIndex = Controls.Count - 1;
                    break;
            }
        }
    }

    /// <summary>
    /// The StackedPanels of a StackedPanelControl, kept in its Controls.
    /// </summary>
    public class StackedPanelCollection : ICollection
    {
        private readonly StackedPanelControl owner;

        internal StackedPanelCollection(StackedPanelControl owner)
        {
            this.owner = owner;
        }

        /// <summary>
        /// The panel at Controls[index]; -1, the "none" of SelectedIndex, gives null.
        /// </summary>
        public StackedPanel this[int index]
        {
            get { return index == -1 ? null : (StackedPanel)owner.Controls[index]; }
        }

        public int Count
        {
            get { return owner.Controls.Count; }
        }

        public void Add(StackedPanel panel)
        {
            owner.Controls.Add(panel);
        }

        public void CopyTo(Array array, int index)
        {
            ((ICollection)owner.Controls).CopyTo(array, index);
        }

        public IEnumerator GetEnumerator()
        {
            return owner.Controls.GetEnumerator();
        }

        bool ICollection.IsSynchronized
        {
            get { return false; }
        }

        object ICollection.SyncRoot
        {
            get { return this; }
        }
    }
}
