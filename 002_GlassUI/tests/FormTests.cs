using System.Drawing;
using System.Windows.Forms;
using Xunit;

namespace GlassUI.Tests
{
    /// <summary>GlassForm, its tool strip extender properties and the tool strip renderer.</summary>
    public class FormTests
    {
        [Fact]
        public void GlassMarginAndGlazeClientAreaRaiseTheirEventsOnChange() => Ui.Run(() =>
        {
            using (GlassForm form = new GlassForm())
            {
                int margins = 0, glazes = 0;
                form.MarginChanged += (sender, e) => margins++;
                form.GlazeClientAreaChanged += (sender, e) => glazes++;

                form.GlassMargin = new Padding(10, 40, 10, 10);
                form.GlassMargin = new Padding(10, 40, 10, 10);
                form.GlazeClientArea = false;
                form.GlazeClientArea = false;
                Assert.Equal(1, margins);
                Assert.Equal(1, glazes);
                Assert.False(form.GlazeClientArea);

                // A -1 side is glass over the whole window: the client area reads glazed while it
                // lasts, and the stored setting comes back after.
                form.GlassMargin = new Padding(-1);
                Assert.True(form.GlazeClientArea);
                form.GlassMargin = new Padding(10, 40, 10, 10);
                Assert.False(form.GlazeClientArea);
                Assert.Equal(3, margins);

                // Scaling the form scales the margin with it; full glass stays full glass.
                form.Scale(new SizeF(1.5f, 2f));
                Assert.Equal(new Padding(15, 80, 15, 20), form.GlassMargin);
                form.GlassMargin = new Padding(-1);
                form.Scale(new SizeF(2f, 2f));
                Assert.Equal(new Padding(-1), form.GlassMargin);
            }
        });

        [Fact]
        public void ToolStripExtenderPropertiesKeepAValuePerStrip() => Ui.Run(() =>
        {
            using (GlassForm form = new GlassForm { GlowColor = Color.Red })
            {
                ToolStrip a = new ToolStrip(), b = new ToolStrip();
                Assert.True(form.CanExtend(new MenuStrip()));
                Assert.False(form.CanExtend(new Button()));
                // The designer may ask about a strip whose colour was never read or set.
                Assert.False((bool)Ui.Call(form, "ShouldSerializeGlowColor", a));

                // Without its own colour a strip follows the form's, also after the form's changes.
                Assert.Equal(Color.Red, form.GetGlowColor(a));
                form.GlowColor = Color.Blue;
                Assert.Equal(Color.Blue, form.GetGlowColor(a));
                form.SetGlowColor(a, Color.Green);
                Assert.Equal(Color.Green, form.GetGlowColor(a));
                Assert.Equal(Color.Blue, form.GetGlowColor(b));
                form.SetGlowColor(a, Color.Empty);
                Assert.Equal(Color.Blue, form.GetGlowColor(a));

                Assert.False(form.GetRaisedToolStrip(a));
                Assert.True(form.GetDefaultToGlass(a));
                Assert.True(form.GetGlazeDropDowns(a));
                form.SetRaisedToolStrip(a, true);
                form.SetDefaultToGlass(a, false);
                form.SetGlazeDropDowns(a, false);
                Assert.True(form.GetRaisedToolStrip(a));
                Assert.False(form.GetDefaultToGlass(a));
                Assert.False(form.GetGlazeDropDowns(a));
                Assert.False(form.GetRaisedToolStrip(b));
                Assert.True(form.GetDefaultToGlass(b));
                Assert.True(form.GetGlazeDropDowns(b));
            }
        });

        [Fact]
        public void RendererPaintsTheCheckedTabOfAStripAsATab() => Ui.Run(() =>
        {
            ToolStripTab one = new ToolStripTab { Text = "One" };
            ToolStripTab two = new ToolStripTab { Text = "Two" };
            ToolStripButton plain = new ToolStripButton("Plain") { Checked = true };
            // (Mono's ToolStrip(params ToolStripItem[]) leaves the items without an Owner.)
            ToolStrip strip = new ToolStrip();
            strip.Items.AddRange(new ToolStripItem[] { one, two, plain });
            using (Ui.Show(strip))
            {
                // A GlassForm makes the glass renderer the one tool strips take by default.
                Assert.IsType<GlassToolStripRenderer>(strip.Renderer);

                one.PerformClick();
                two.PerformClick();
                Assert.False(one.Checked);
                Assert.True(two.Checked);
                Assert.True(plain.Checked);

                // The checked tab fades from near white at its outer edge; the other is not
                // painted, and neither gets a button face in the highlight colour.
                Color background;
                using (Bitmap bitmap = Paint(strip))
                {
                    background = bitmap.GetPixel(one.Bounds.Left + 2, one.Bounds.Top + 2);
                    Assert.True(Light(bitmap.GetPixel(two.Bounds.Left + 4, two.Bounds.Top + 2)));
                    Assert.True(Near(background, bitmap.GetPixel(two.Bounds.Left + 4, two.Bounds.Bottom - 1)));
                    Assert.Equal(0, Ui.Count(bitmap, two.Bounds, Highlight));
                    Assert.True(Ui.Count(bitmap, plain.Bounds, Highlight) > 20);
                }

                // A bottom tab opens upward: the light edge is at its bottom.
                two.TabOrientation = TabAlignment.Bottom;
                using (Bitmap bitmap = Paint(strip))
                {
                    Assert.True(Light(bitmap.GetPixel(two.Bounds.Left + 4, two.Bounds.Bottom - 3)));
                    Assert.True(Near(background, bitmap.GetPixel(two.Bounds.Left + 4, two.Bounds.Top)));
                }

                // Text set above or below an image that is not there is still drawn.
                plain.TextImageRelation = TextImageRelation.ImageAboveText;
                using (Bitmap bitmap = Paint(strip))
                    Assert.True(Ui.Count(bitmap, plain.Bounds, color => color.R < 100 && color.G < 100 && color.B < 100) > 5);
            }
        });

        private static Bitmap Paint(ToolStrip strip)
        {
            Bitmap bitmap = new Bitmap(strip.Width, strip.Height);
            strip.DrawToBitmap(bitmap, new Rectangle(Point.Empty, strip.Size));
            return bitmap;
        }

        private static bool Near(Color a, Color b) => System.Math.Abs(a.R - b.R) + System.Math.Abs(a.G - b.G) + System.Math.Abs(a.B - b.B) < 12;

        private static bool Light(Color color) => color.R > 235 && color.G > 235 && color.B > 235;

        private static bool Highlight(Color color) =>
            System.Math.Abs(color.R - SystemColors.Highlight.R) < 40 && System.Math.Abs(color.G - SystemColors.Highlight.G) < 40 && System.Math.Abs(color.B - SystemColors.Highlight.B) < 40;
    }
}
