using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using Xunit;

namespace GlassUI.Tests
{
    public class UtilitiesTests
    {
        [Fact]
        public void RoundedRectangleRoundsOnlyTheChosenCornersWithinItsBounds()
        {
            // The path stays one pixel inside the right and bottom edges.
            using (GraphicsPath path = GlassUtilities.RoundedRectangle(new Rectangle(0, 0, 40, 20), 10, Corners.TopLeft))
            {
                Assert.Equal(new Rectangle(0, 0, 39, 19), Rectangle.Round(path.GetBounds()));
                Assert.False(path.IsVisible(0, 0));
                Assert.True(path.IsVisible(38, 0));
                Assert.True(path.IsVisible(38, 18));
                Assert.True(path.IsVisible(0, 18));
            }

            // A radius beyond the shorter side is cut to it; 0 gives a plain rectangle.
            using (GraphicsPath path = GlassUtilities.RoundedRectangle(new Rectangle(0, 0, 100, 20), 30))
            {
                Assert.Equal(new Rectangle(0, 0, 99, 19), Rectangle.Round(path.GetBounds()));
                Assert.False(path.IsVisible(1, 1));
                Assert.True(path.IsVisible(50, 1));
            }
            using (GraphicsPath path = GlassUtilities.RoundedRectangle(new Rectangle(0, 0, 40, 20), 0, Corners.All))
                Assert.True(path.IsVisible(0, 0));
        }

        [Fact]
        public void StandardContentPlacesImageAndTextByRelationAndAlignment()
        {
            Font font = SystemFonts.DefaultFont;
            const TextFormatFlags flags = TextFormatFlags.TextBoxControl | TextFormatFlags.SingleLine;
            using (Bitmap bitmap = new Bitmap(200, 60))
            using (Graphics graphics = Graphics.FromImage(bitmap))
            using (Bitmap image = Ui.Solid(Color.Red))
            {
                // Without glass, text is measured as TextRenderer measures it, with no glow added.
                Size text = GlassUtilities.MeasureThemedText(graphics, "Text", font, new Size(200, 60), flags);
                Assert.Equal(TextRenderer.MeasureText(graphics, "Text", font, new Size(200, 60), flags), text);

                Func<Color, bool> red = color => color.R > 200 && color.G < 60 && color.B < 60;
                Func<Color, bool> blue = color => color.B > 150 && color.R < 100 && color.G < 100;
                Action<ContentAlignment, TextImageRelation> render = (alignment, relation) =>
                {
                    graphics.Clear(Color.White);
                    GlassUtilities.RenderStandardContent(graphics, new Rectangle(0, 0, 200, 60), "Text", font, image, alignment, alignment, relation, Color.Blue, false);
                };

                // Image first, both at the left middle: image at the left, text right after it.
                render(ContentAlignment.MiddleLeft, TextImageRelation.ImageBeforeText);
                Assert.Equal(256, Ui.Count(bitmap, new Rectangle(0, 22, 16, 16), red));
                Assert.True(Ui.Count(bitmap, new Rectangle(16, 0, text.Width + 4, 60), blue) > 5);
                Assert.Equal(0, Ui.Count(bitmap, new Rectangle(16 + text.Width + 4, 0, 200, 60), blue));

                // Text first at the right: the image ends at the right edge, the text before it.
                render(ContentAlignment.MiddleRight, TextImageRelation.TextBeforeImage);
                Assert.Equal(256, Ui.Count(bitmap, new Rectangle(184, 22, 16, 16), red));
                Assert.Equal(0, Ui.Count(bitmap, new Rectangle(0, 0, 184 - text.Width - 4, 60), blue));

                // Image above text at the top centre: image centred at the top, text below it.
                render(ContentAlignment.TopCenter, TextImageRelation.ImageAboveText);
                Assert.Equal(256, Ui.Count(bitmap, new Rectangle(92, 0, 16, 16), red));
                Assert.Equal(0, Ui.Count(bitmap, new Rectangle(0, 0, 200, 16), blue));
                Assert.True(Ui.Count(bitmap, new Rectangle(80, 16, 40, text.Height), blue) > 5);
            }
        }

        [Fact]
        public void WordHelpersSplitAndPackMessageParameters()
        {
            Assert.Equal(-2, GlassUtilities.HIWORD(unchecked((int)0xFFFE0001)));
            Assert.Equal(0x5678, GlassUtilities.HIWORD(0x56781234));
            Assert.Equal(0x1234, GlassUtilities.LOWORD(0x56781234));
            Assert.Equal(0x56781234, GlassUtilities.MAKELONG(0x1234, 0x5678));
            Assert.Equal(new IntPtr(0x0000FFFF), GlassUtilities.MAKELPARAM(-1, 0));
        }
    }
}
