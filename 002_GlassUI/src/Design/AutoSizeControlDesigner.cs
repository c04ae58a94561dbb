using System.Windows.Forms.Design;

namespace GlassUI.Design
{
    /// <summary>
    /// Designer for controls that size themselves: while AutoSize is on, no resize handles are
    /// offered.
    /// </summary>
    internal class AutoSizeControlDesigner : ControlDesigner
    {
        public override SelectionRules SelectionRules
        {
            get
            {
                SelectionRules rules = base.SelectionRules;
                if (Control.AutoSize)
                    rules &= ~SelectionRules.AllSizeable;
                return rules;
            }
        }
    }
}
