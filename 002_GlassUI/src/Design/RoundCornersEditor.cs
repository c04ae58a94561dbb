/*
 * Lets a property grid edit a Corners flags value through a drop-down checked list. GetEditStyle
 * asks for a drop-down, and EditValue shows one check box per corner, waits for the user, then
 * rebuilds the flags from the checked boxes.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;
using System.Security.Permissions;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace GlassUI.Design {
    /// <summary>Represents a class to modify the value of properties of type Corners using a drop-down checked list.</summary>
    [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]
    public class RoundCornersEditor : UITypeEditor {
        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context) {
            return UITypeEditorEditStyle.DropDown;
        }

        public override Object EditValue(ITypeDescriptorContext context, IServiceProvider provider, Object value) {
            // Values of any other type, or a call without a service provider, come back unchanged.
            if(value.GetType() != typeof(Corners) || provider == null) return value;

            IWindowsFormsEditorService pnEditorService = (IWindowsFormsEditorService)provider.GetService(typeof(IWindowsFormsEditorService));
            if(pnEditorService != null) {
                // The starting flags are read from the edited property on the component.
                Corners valueMask = (Corners)context.PropertyDescriptor.GetValue(context.Instance);

                CheckedListBox checkedListBox = new CheckedListBox();
                checkedListBox.BorderStyle = BorderStyle.None;
                checkedListBox.CheckOnClick = true;
                // A box starts checked only when its bit is set; with TopLeft and BottomRight set,
                // the first and fourth boxes are checked.
                checkedListBox.Items.Add("TopLeft", (valueMask & Corners.TopLeft) == Corners.TopLeft);
                checkedListBox.Items.Add("TopRight", (valueMask & Corners.TopRight) == Corners.TopRight);
                checkedListBox.Items.Add("BottomLeft", (valueMask & Corners.BottomLeft) == Corners.BottomLeft);
                checkedListBox.Items.Add("BottomRight", (valueMask & Corners.BottomRight) == Corners.BottomRight);

                // This call blocks until the drop-down closes, so the checked items read
                // afterwards are the user's final choice.
                pnEditorService.DropDownControl(checkedListBox);

                Corners roundedCorners = Corners.None;

                foreach(Object checkedItem in checkedListBox.CheckedItems) {
                    // Item texts match Corners member names, so Enum.Parse turns each one back
                    // into its flag; with nothing checked the result stays None.
                    roundedCorners |= (Corners)Enum.Parse(typeof(Corners), checkedItem.ToString());
                }

                checkedListBox.Dispose();
                pnEditorService.CloseDropDown();
                return roundedCorners;
            }
            return value;
        }
    }
}
