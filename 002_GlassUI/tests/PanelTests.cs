/*
 * Checks header panels and a stack of them by showing them on a form on the Ui thread, then either
 * reading pixels back from the screen or feeding window messages and protected input methods
 * straight to the controls. The header tests check three things: the header shrinks the client
 * area, the header paints its text and image, and non-client mouse messages turn into the panel's
 * NonClient events in a fixed order. The stack tests check how opened and collapsed panels are
 * laid out, how keys and header clicks move the selection, and what happens when the open panel is
 * removed.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Xunit;

namespace GlassUI.Tests
{
    /// <summary>HeaderPanel and StackedPanelControl.</summary>
    public class PanelTests
    {
        /// <summary>
        /// The height these tests expect the header to take is the header font's height plus 12.
        /// For example, a font 13 pixels high gives 25, so a 100-high panel keeps 75 client rows.
        /// </summary>
        private static int HeaderHeight(HeaderPanel panel) => panel.HeaderFont.Height + 12;

        [Fact]
        public void HeaderPanelPaintsItsHeaderTextAndImageOnScreenAboveTheClientArea() => Ui.Run(() =>
        {
            HeaderPanel panel = new HeaderPanel { Text = "Header", Bounds = new Rectangle(10, 20, 150, 100), HeaderBackColor = Color.Navy, HeaderForeColor = Color.Yellow, BackColor = Color.White };
            bool handlerPainted = false;
            panel.PaintNonClient += (sender, e) => handlerPainted = true;
            using (Ui.Show(panel))
            {
                int header = HeaderHeight(panel);
                // The header lies outside the client area, so it takes rows off the height only;
                // the width stays 150.
                Assert.Equal(new Size(150, 100 - header), panel.ClientSize);

                // Waiting for the PaintNonClient handler makes sure the header has been drawn
                // before the screen is copied.
                Assert.True(Ui.WaitFor(() => handlerPainted));
                // Yellow text passes this test because its red and green are high and its blue is
                // low. The navy header background fails it on red, so only text pixels are
                // counted.
                Func<Color, bool> text = color => color.R > 200 && color.G > 200 && color.B < 100;
                using (Bitmap bitmap = OnScreen(panel))
                {
                    Assert.True(Ui.Count(bitmap, new Rectangle(0, 0, 150, header), text) > 5);
                    // A point 10 rows below the header in the middle of the panel lies in the
                    // client area, so it must show the white BackColor.
                    Assert.Equal(Color.White.ToArgb(), bitmap.GetPixel(75, header + 10).ToArgb());
                }

                // The image sits at the header's left: Image, replaced by a valid ImageIndex of
                // the ImageList, replaced by a key found in it.
                Point imagePoint = new Point(4 + 8, header / 2);
                // The solid images are 16x16, and imagePoint is 12 pixels in and halfway down the
                // header.
                panel.Image = Ui.Solid(Color.Red);
                Assert.Equal(Color.Red.ToArgb(), PixelOf(panel, imagePoint));
                ImageList images = new ImageList { ColorDepth = ColorDepth.Depth32Bit };
                images.Images.Add(Ui.Solid(Color.Blue));
                images.Images.Add("green", Ui.Solid(Color.Lime));
                panel.ImageList = images;
                // Index 0 is the blue image that was added without a key. Seeing blue shows that a
                // valid ImageIndex wins over Image.
                panel.ImageIndex = 0;
                Assert.Equal(Color.Blue.ToArgb(), PixelOf(panel, imagePoint));
                // The key "green" names the second, lime image. Seeing lime shows that the key
                // wins over the index.
                panel.ImageKey = "green";
                Assert.Equal(Color.Lime.ToArgb(), PixelOf(panel, imagePoint));
            }
        });

        /// <summary>Reads the panel, header included, back from the screen once it has painted.</summary>
        private static Bitmap OnScreen(HeaderPanel panel)
        {
            // The condition is always false, so this just pumps messages for about 100 ms so
            // pending paints land before the copy; the result is ignored.
            Ui.WaitFor(() => false, 100);
            Bitmap bitmap = new Bitmap(panel.Width, panel.Height);
            // The copy starts at the panel's outer top-left on screen, so bitmap (0,0) is the
            // header's corner, not the client's. The panel must be visible and uncovered.
            using (Graphics graphics = Graphics.FromImage(bitmap))
                graphics.CopyFromScreen(panel.Parent.PointToScreen(panel.Location), Point.Empty, panel.Size);
            return bitmap;
        }

        /// <summary>
        /// ToArgb is compared because Color.Equals also compares names, so a named colour and the
        /// same read-back pixel would differ.
        /// </summary>
        private static int PixelOf(HeaderPanel panel, Point point)
        {
            using (Bitmap bitmap = OnScreen(panel))
                return bitmap.GetPixel(point.X, point.Y).ToArgb();
        }

        [Fact]
        public void HeaderPanelRaisesNonClientEventsFromTheHeader() => Ui.Run(() =>
        {
            HeaderPanel panel = new HeaderPanel { Text = "Header", Bounds = new Rectangle(10, 20, 150, 100) };
            using (Ui.Show(panel))
            {
                List<string> events = new List<string>();
                // The location shown is relative to the panel's outer top-left, not the screen,
                // although the messages carry screen coordinates.
                panel.NonClientMouseDown += (sender, e) => events.Add("down " + e.Button + " " + e.Location);
                panel.NonClientMouseUp += (sender, e) => events.Add("up " + e.Button);
                panel.NonClientClick += (sender, e) => events.Add("click");
                panel.NonClientDoubleClick += (sender, e) => events.Add("double");
                panel.NonClientMouseEnter += (sender, e) => events.Add("enter");
                panel.NonClientMouseMove += (sender, e) => events.Add("move " + e.Location);
                panel.NonClientMouseLeave += (sender, e) => events.Add("leave");
                IntPtr point = Ui.ScreenPoint(panel, 5, 7);

                // wParam 2 is the Windows hit-test code HTCAPTION.
                Ui.Send(panel, 0x00A1, (IntPtr)2, point);      // WM_NCLBUTTONDOWN
                Ui.Send(panel, 0x00A2, (IntPtr)2, point);      // WM_NCLBUTTONUP
                // The expected log puts the click before "up Left", and a right-button release
                // with no press gives "up Right" but no click.
                Ui.Send(panel, 0x00A5, (IntPtr)2, point);      // WM_NCRBUTTONUP without a press
                // A double-click message raises only the double-click event, with no down event
                // first.
                Ui.Send(panel, 0x00A3, (IntPtr)2, point);      // WM_NCLBUTTONDBLCLK
                // The first move raises enter before move, the second raises move alone, and after
                // the leave message the next move raises enter again.
                Ui.Send(panel, 0x00A0, (IntPtr)2, point);      // WM_NCMOUSEMOVE
                Ui.Send(panel, 0x00A0, (IntPtr)2, point);
                Ui.Send(panel, 0x02A2, IntPtr.Zero, IntPtr.Zero); // WM_NCMOUSELEAVE
                Ui.Send(panel, 0x00A0, (IntPtr)2, point);
                Assert.Equal(new[]
                {
                    "down Left {X=5,Y=7}", "click", "up Left", "up Right", "double",
                    "enter", "move {X=5,Y=7}", "move {X=5,Y=7}", "leave", "enter", "move {X=5,Y=7}",
                }, events.ToArray());
            }
        });

        /// <summary>
        /// Builds a 120x300 stack with three panels that have no bounds of their own. They are
        /// handed back through the out array so tests can reach them after the stack is given to
        /// Show.
        /// </summary>
        private static StackedPanelControl NewStack(out StackedPanel[] panels)
        {
            StackedPanelControl stack = new StackedPanelControl { Size = new Size(120, 300) };
            panels = new StackedPanel[3];
            for (int i = 0; i < panels.Length; i++)
            {
                panels[i] = new StackedPanel { Text = "Panel " + i };
                stack.StackedPanels.Add(panels[i]);
            }
            return stack;
        }

        [Fact]
        public void StackedPanelControlOpensTheSelectedPanelAndCollapsesTheOthers() => Ui.Run(() =>
        {
            using (Ui.Show(NewStack(out StackedPanel[] panels)))
            {
                // The stack is passed straight to Show, so it is recovered here as the panels'
                // parent.
                StackedPanelControl stack = (StackedPanelControl)panels[0].Parent;
                // All three panels use the default header font, so one header height h serves for
                // all of them.
                int h = HeaderHeight(panels[0]);
                // With nothing selected, every panel collapses to its header and they stack from
                // the top.
                Assert.Equal(-1, stack.SelectedIndex);
                Assert.Equal(new[] { new Rectangle(0, 0, 120, h), new Rectangle(0, h, 120, h), new Rectangle(0, 2 * h, 120, h) },
                    Array.ConvertAll(panels, panel => panel.Bounds));

                // The open panel takes 300 less the other two headers, and the panels after it
                // move to the bottom. For example, with h = 25 panel 1 is 250 high and panel 2
                // sits at 275.
                stack.SelectedIndex = 1;
                Assert.Same(panels[1], stack.StackedPanels[1]);
                Assert.Equal(new[] { new Rectangle(0, 0, 120, h), new Rectangle(0, h, 120, 300 - 2 * h), new Rectangle(0, 300 - h, 120, h) },
                    Array.ConvertAll(panels, panel => panel.Bounds));

                // Removing the open panel leaves none open.
                stack.Controls.Remove(panels[1]);
                // The control notices a removal made through Controls, not only through
                // StackedPanels.
                Assert.Equal(-1, stack.SelectedIndex);
                // Panel 2 moves up into the freed second slot, still collapsed.
                Assert.Equal(new Rectangle(0, h, 120, h), panels[2].Bounds);
            }
        });

        [Fact]
        public void StackedPanelControlMovesTheSelectionByKeysAndHeaderClicks() => Ui.Run(() =>
        {
            // The button lets focus be elsewhere before the header click; at Left 130 it sits
            // beside the 120-wide stack.
            GlassButton button = new GlassButton { Left = 130 };
            using (GlassForm form = Ui.Show(NewStack(out StackedPanel[] panels), button))
            {
                StackedPanelControl stack = (StackedPanelControl)panels[0].Parent;
                // Because IsInputKey accepts arrow keys, they reach OnKeyDown instead of moving
                // the focus.
                Assert.True((bool)Ui.Call(stack, "IsInputKey", Keys.Down));
                List<int> selected = new List<int>();
                foreach (Keys key in new[] { Keys.Down, Keys.Down, Keys.Down, Keys.Down, Keys.Up, Keys.Home, Keys.Up, Keys.End })
                {
                    Ui.Call(stack, "OnKeyDown", new KeyEventArgs(key));
                    selected.Add(stack.SelectedIndex);
                }
                // Starting from -1, Down gives 0, 1 and 2, then stays at 2 with no wrap. Up gives
                // 1, Home gives 0, Up stays at 0, and End gives 2.
                Assert.Equal(new[] { 0, 1, 2, 2, 1, 0, 0, 2 }, selected.ToArray());

                // A click on a header opens that panel and gives the control the focus.
                button.Focus();
                // Point (20,5) is measured from panel 0's outer corner, so it lies inside that
                // panel's header.
                IntPtr point = Ui.ScreenPoint(panels[0], 20, 5);
                Ui.Send(panels[0], 0x00A1, (IntPtr)2, point);   // WM_NCLBUTTONDOWN
                Ui.Send(panels[0], 0x00A2, (IntPtr)2, point);   // WM_NCLBUTTONUP
                Assert.Equal(0, stack.SelectedIndex);
                // Focus moves from the button to the stack, not to the clicked panel.
                Assert.True(stack.Focused);
            }
        });
    }
}
