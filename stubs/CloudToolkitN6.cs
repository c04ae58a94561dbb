// Stand-in for the third-party CloudToolkitN6 controls that WordMachine's designer files use.
// Only the members those files set; built on the WinForms controls so that Click, Checked, Text
// and layout really work. The look is plain.
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace CloudToolkitN6.Windows.Vista
{
    /// <summary>Container panel painted with a vertical gradient of the four fill colours.</summary>
    public class CloudStartMenu : Panel
    {
        public enum ControlOrientation { Horizontal, Vertical }

        public short ButtonsStartPosition { get; set; }
        public short ControlOpacity { get; set; }
        public Color FillColor1 { get; set; }
        public Color FillColor2 { get; set; }
        public Color FillColor3 { get; set; }
        public Color FillColor4 { get; set; }
        public Color LineColor1 { get; set; }
        public Color LineColor2 { get; set; }
        public int HorizontalButtonSpacing { get; set; }
        public int VerticalButtonSpacing { get; set; }
        public ControlOrientation Orientation { get; set; }
        public string TaskbarText { get; set; }

        protected override void OnPaintBackground(PaintEventArgs e)
        {
            base.OnPaintBackground(e);
            if (Width <= 0 || Height <= 0) return;
            using (var brush = new LinearGradientBrush(ClientRectangle, FillColor1, FillColor4, LinearGradientMode.Vertical))
            {
                brush.InterpolationColors = new ColorBlend { Colors = new[] { FillColor1, FillColor2, FillColor3, FillColor4 }, Positions = new[] { 0f, 0.5f, 0.5f, 1f } };
                e.Graphics.FillRectangle(brush, ClientRectangle);
            }
            using (var top = new Pen(LineColor2)) e.Graphics.DrawLine(top, 0, 0, Width, 0);
            using (var bottom = new Pen(LineColor1)) e.Graphics.DrawLine(bottom, 0, Height - 1, Width, Height - 1);
        }
    }
}

namespace CloudToolkitN6
{
    /// <summary>A button whose ButtonText is its caption.</summary>
    public class CloudButton : Button
    {
        public enum IconBitmapAlign { Left, LeftOfText }
        public enum ButtonTextImageRelation { ImageBeforeText, TextBeforeImage }

        public string ButtonText { get { return Text; } set { Text = value; } }
        public Image Icon { get { return Image; } set { Image = value; } }
        public IconBitmapAlign IconAlign { get; set; }
        public int IconSpacingX { get; set; }
        public int IconSpacingY { get; set; }
        public float IconTransparency { get; set; }
        public int TextSpacingX { get; set; }
        public int TextSpacingY { get; set; }
        public new ButtonTextImageRelation TextImageRelation { get; set; }
        public Color[] DisabledColors { get; set; }
        public Color[] MouseDown_Colors { get; set; }
        public Color[] MouseOn_Colors { get; set; }
        public Color[] Normal_Colors { get; set; }
    }

    public class CloudRadioButton : RadioButton
    {
    }
}
