using System.ComponentModel;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace GlassUI.Design
{
    /// <summary>
    /// Root designer for GlassForm.
    /// </summary>
    internal class GlassFormDesigner : DocumentDesigner
    {
        public override void Initialize(IComponent component)
        {
            // The design view hosts the form as a child window, so it must not be top level.
            Form form = (Form)component;
            form.TopLevel = false;
            form.Visible = true;
            base.Initialize(component);
        }
    }
}
