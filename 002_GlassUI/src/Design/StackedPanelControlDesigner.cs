/*
 * Provides design-time support for StackedPanelControl. The designer exposes the control's
 * StackedPanels as associated components and gives the smart-tag panel an action list with "add"
 * and "remove" verbs. The verb captions come from the resource manager for the current UI culture.
 * Each verb runs inside a designer transaction and wraps its edit in component-change
 * notifications, so the designer's undo and serialization see the change. Adding creates a panel
 * through the designer host and selects it, while removing destroys the currently selected panel.
 */
using System;
using System.Collections;
using System.ComponentModel.Design;
using System.Windows.Forms.Design;
using System.Windows.Forms;
using System.Resources;
using System.Globalization;

namespace GlassUI.Design
{
    class StackedPanelControlDesigner : ControlDesigner
    {
        /// <summary>
        /// Hides the base Control with a typed view; the as cast yields null if the designed
        /// component is not a StackedPanelControl.
        /// </summary>
        public new StackedPanelControl Control {
            get {
                return base.Control as StackedPanelControl;
            }
        }

        /// <summary>
        /// The designer host treats these panels as belonging to the control, so copying or
        /// deleting the control in the designer carries its panels along.
        /// </summary>
        public override ICollection AssociatedComponents {
            get {
                return Control.StackedPanels;
            }
        }

        /// <summary>
        /// A fresh collection and action list are built on every query, so the captions are re-read
        /// from resources each time the smart tag opens.
        /// </summary>
        public override DesignerActionListCollection ActionLists {
            get {
                DesignerActionListCollection l = new DesignerActionListCollection();
                l.Add(new StackedPanelControlActionList(this));

                return l;
            }
        }
        
        protected override void WndProc(ref Message m) {
            base.WndProc(ref m);
        }

    }

    /// <summary>
    /// Smart-tag actions for a StackedPanelControl; the methods are bound by name rather than
    /// called directly.
    /// </summary>
    class StackedPanelControlActionList : DesignerActionList
    {
        readonly IDesignerHost host;
        
        readonly ResourceManager rm;
        
        readonly DesignerActionUIService actionUIService;
        
        /// <summary>
        /// Services are looked up once through the owner component's site; if the host is missing,
        /// both verbs do nothing.
        /// </summary>
        public StackedPanelControlActionList(System.Windows.Forms.Design.ControlDesigner owner)
            : base(owner.Component) {
            host = GetService(typeof(IDesignerHost)) as IDesignerHost;

            rm = Properties.Resources.ResourceManager;

            actionUIService = GetService(typeof(DesignerActionUIService)) as DesignerActionUIService;
        }
        
        /// <summary>
        /// Maps a verb key to its localized caption, which also serves as the transaction
        /// description; any other key, or a missing resource, yields null.
        /// </summary>
        string GetActionName(string action) {
            if (action == "Add")
                return rm.GetString("AddPanel", CultureInfo.CurrentUICulture);
            if (action == "Remove")
                return rm.GetString("RemovePanel", CultureInfo.CurrentUICulture);

            return null;
        }

        /// <summary>
        /// An item is offered only when its caption resolves. DesignerActionMethodItem finds the
        /// method by the string name given, so renaming OnAddActionClick or OnRemoveActionClick
        /// silently breaks the item; true also lists it as a designer verb.
        /// </summary>
        public override DesignerActionItemCollection GetSortedActionItems() {
            DesignerActionItemCollection l = new DesignerActionItemCollection();

            if (GetActionName("Add") != null)
                l.Add(new DesignerActionMethodItem(this, "OnAddActionClick", GetActionName("Add"), true));

            if (GetActionName("Remove") != null)
                l.Add(new DesignerActionMethodItem(this, "OnRemoveActionClick", GetActionName("Remove"), true));

            return l;
        }

        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        void OnAddActionClick() {

            if (host != null) {
                IComponentChangeService cs = (IComponentChangeService) GetService(typeof(IComponentChangeService));
                DesignerTransaction transaction = host.CreateTransaction(GetActionName("Add"));

                try {
                    // The host gives the new component a unique site name, which becomes the
                    // panel's visible caption.
                    StackedPanel c = (StackedPanel) host.CreateComponent(typeof(StackedPanel));
                    c.Text = c.Name;

                    // Changing must be raised before the mutation and Changed after it, or the
                    // designer misses the edit.
                    cs.OnComponentChanging(Component, null);
                    ((StackedPanelControl) Component).StackedPanels.Add(c);
                    ((StackedPanelControl) Component).SelectedIndex = ((StackedPanelControl) Component).Controls.IndexOf(c);
                    cs.OnComponentChanged(Component, null, null, null);

                    // Commit before refreshing so the smart-tag panel re-reads the updated state.
                    transaction.Commit();
                    actionUIService.Refresh(Component);
                }
                finally {
                    // Disposing a transaction that was never committed cancels it, so an exception
                    // during the add rolls back the partial edit.
                    if (transaction != null)
                        ((IDisposable) transaction).Dispose();
                }
            }
        }

        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        void OnRemoveActionClick() {
            
            if (host != null) {
                StackedPanelControl control = Component as StackedPanelControl;

                // With no child controls nothing happens; with SelectedIndex -1 the transaction is
                // opened and disposed without commit, which cancels it.
                if (control.Controls.Count > 0) {
                    StackedPanel panel = control.SelectedIndex == -1 ? null : control.StackedPanels[control.SelectedIndex];
                    IComponentChangeService cs = (IComponentChangeService) GetService(typeof(IComponentChangeService));

                    DesignerTransaction transaction = host.CreateTransaction(GetActionName("Remove"));

                    try {
                        if (panel != null) {
                            
                            cs.OnComponentChanging(Component, null);
                            // The panel leaves the control's Controls before DestroyComponent
                            // removes it from the design container.
                            control.Controls.Remove(panel);

                            host.DestroyComponent(panel);

                            cs.OnComponentChanged(Component, null, null, null);

                            transaction.Commit();
                        }
                    }
                    finally {
                        if (transaction != null)
                            ((IDisposable) transaction).Dispose();
                    }
                }
            }
        }
    }
}
