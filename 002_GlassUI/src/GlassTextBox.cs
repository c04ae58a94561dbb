using System.Drawing;
using System.Windows.Forms;

namespace GlassUI
{
    /// <summary>
    /// TextBox that accepts a transparent BackColor.
    /// </summary>
    [ToolboxBitmap(typeof(TextBox))]
    public class GlassTextBox : TextBox
    {
        public GlassTextBox()
        {
            // Without this style, setting BackColor to Color.Transparent throws.
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
        }
    }
}
