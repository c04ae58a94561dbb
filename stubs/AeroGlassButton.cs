// Stand-in for the third-party Glass.AeroGlassButton that WordMachine's Form1 uses: a WinForms
// button with the colour settings the designer sets, drawn as a plain button.
using System.Drawing;
using System.Windows.Forms;

namespace Glass
{
    public class AeroGlassButton : Button
    {
        public Color GlowColor { get; set; }
        public Color InnerBorderColor { get; set; }
        public Color OuterBorderColor { get; set; }
    }
}
