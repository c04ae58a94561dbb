/*
 * Hosts GlassUI components on a DesignSurface whose root is a Form, and checks the designers the
 * host hands out for them. The tests cover the stacked panel control's action list and page
 * selection, and the resize handles of the auto-size designer. Components are created through
 * IDesignerHost so that each one is given its designer. Selection goes through ISelectionService,
 * the way a user's click would reach it.
 */
using System.ComponentModel.Design;
using System.Linq;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using GlassUI.Design;
using Xunit;

namespace GlassUI.Tests
{
    /// <summary>The designers GlassUI's controls bring to a design surface.</summary>
    public class DesignerTests
    {
        [Fact]
        public void StackedPanelControlOffersItsPanelActionsAndAnAutoSizedButtonNoResizeHandles() => Ui.Run(() =>
        {
            using (DesignSurface surface = new DesignSurface(typeof(Form)))
            {
                IDesignerHost host = (IDesignerHost)surface.GetService(typeof(IDesignerHost));
                StackedPanelControl stack = (StackedPanelControl)host.CreateComponent(typeof(StackedPanelControl));
                // Assert.IsType checks the exact designer type and returns the designer typed,
                // ready for the calls below.
                StackedPanelControlDesigner stackDesigner = Assert.IsType<StackedPanelControlDesigner>(host.GetDesigner(stack));
                // The action items are read in sorted order, and the list must be exactly these
                // two names.
                DesignerActionItemCollection items = stackDesigner.ActionLists[0].GetSortedActionItems();
                Assert.Equal(new[] { "Add panel", "Remove panel" }, items.Cast<DesignerActionItem>().Select(item => item.DisplayName));

                // Selecting a panel of the stack opens it; a panel inside a panel is no page.
                StackedPanel first = (StackedPanel)host.CreateComponent(typeof(StackedPanel));
                StackedPanel second = (StackedPanel)host.CreateComponent(typeof(StackedPanel));
                StackedPanel nested = (StackedPanel)host.CreateComponent(typeof(StackedPanel));
                stack.StackedPanels.Add(first);
                stack.StackedPanels.Add(second);
                // nested is a child of first, not a member of the stack's StackedPanels
                // collection.
                first.Controls.Add(nested);
                ISelectionService selection = (ISelectionService)surface.GetService(typeof(ISelectionService));
                selection.SetSelectedComponents(new[] { second });
                Assert.Equal(1, stack.SelectedIndex);
                // Selecting the nested panel keeps index 1 from the previous selection instead of
                // switching to first.
                selection.SetSelectedComponents(new[] { nested });
                Assert.Equal(1, stack.SelectedIndex);

                GlassButton button = (GlassButton)host.CreateComponent(typeof(GlassButton));
                AutoSizeControlDesigner buttonDesigner = Assert.IsType<AutoSizeControlDesigner>(host.GetDesigner(button));
                // Masking with AllSizeable keeps only the resize bits. With AutoSize off every
                // side can be dragged, and once AutoSize is on none can.
                Assert.Equal(SelectionRules.AllSizeable, buttonDesigner.SelectionRules & SelectionRules.AllSizeable);
                button.AutoSize = true;
                Assert.Equal(SelectionRules.None, buttonDesigner.SelectionRules & SelectionRules.AllSizeable);
            }
        });
    }
}
