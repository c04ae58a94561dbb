/*
 * Design-time support for a StackedPanel hosted in a StackedPanelControl. Initialize hooks the
 * host's selection service. Releasing the left button inside the panel selects the parent
 * container when the pointer is in the header, and makes this panel the container's SelectedIndex.
 * Picking a panel elsewhere in the designer does the same through SelectionChanged. The designer
 * shows the panel as selectable but offers no move or resize handles.
 */
using GlassUI;
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace GlassUI.Design {
    internal class StackedPanelDesigner : ScrollableControlDesigner {

        /// <summary>
        /// Null when the host offers no ISelectionService; every use checks for that first.
        /// </summary>
        private ISelectionService selectionService;


        public override void Initialize(IComponent component) {
            base.Initialize(component);
            selectionService = GetService(typeof(ISelectionService)) as ISelectionService;
            if (selectionService != null)
                selectionService.SelectionChanged += new EventHandler(SelectionChanged);

        }

        /// <summary>
        /// Visible alone gives the panel a selection border with no grab handles, so it can't be
        /// dragged or resized on the design surface.
        /// </summary>
        public override SelectionRules SelectionRules {
            get {
                return SelectionRules.Visible;
            }
        }

        /// <summary>
        /// pt arrives in screen coordinates, so it is converted to client coordinates, and points
        /// outside the client rectangle are refused before the base check runs.
        /// </summary>
        protected override bool GetHitTest(Point pt) {
            if (!Control.ClientRectangle.Contains(Control.PointToClient(pt))) 
                return false;
            return base.GetHitTest(pt);

        }


        protected override void WndProc(ref Message m) {
            // The base handles the message first, so its hit-test result is already in m.Result
            // when it is checked below.
            base.WndProc(ref m);

            if (m.Msg == 0x0202) { //WM_LBUTTONUP
                if (((StackedPanel)Control).MouseInHeader())
                    if (selectionService != null) selectionService.SetSelectedComponents(new IComponent[] { ParentComponent }, SelectionTypes.Auto);
                // Whether or not the header was hit, the released panel becomes the container's
                // SelectedIndex; IndexOf gives -1 when it is not among the container's controls.
                StackedPanelControl panel = ParentComponent as StackedPanelControl;
                int i = panel.Controls.IndexOf(Control);
                if (i != -1)
                    panel.SelectedIndex = i;


            } else if (m.Msg == 0x0084) { //WM_NCHITTEST 
                // A base result of 18 is reported as HTCLIENT, so the point counts as client area.
                if (m.Result.ToInt32() == 18) m.Result = new IntPtr((int)NativeMethods.USER32.HitTest.HTCLIENT);

            }

        }

        /// <summary>
        /// Runs for every selection change on the design surface, not only for changes that involve
        /// this panel.
        /// </summary>
        private void SelectionChanged(object sender, EventArgs e) {
            if (selectionService != null)
            {

                if (selectionService.PrimarySelection is StackedPanel)
                {
                    StackedPanel panelSelection = (StackedPanel)selectionService.PrimarySelection;

                    // Only a panel of this panel's own container changes SelectedIndex.
                    StackedPanelControl container = this.Control.Parent as StackedPanelControl;
                    if (container != null && container.Controls.Contains(panelSelection))
                        container.SelectedIndex = container.Controls.IndexOf(panelSelection);

                }
            };

            
        }
  
    }
}
