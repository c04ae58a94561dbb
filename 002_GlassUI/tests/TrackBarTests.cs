/*
 * Checks TrackBar by calling its protected key, wheel, mouse and paint methods through Ui.Call on
 * a bar shown on a form. The log from NewBar lists each ValueChanged with the new value followed
 * by its Scroll, so the log's order and length show which inputs really changed the value. The
 * tests cover clamping at the ends, key directions that flip with orientation, wheel notches,
 * dragging and hover painting of the thumb, and paging while the button is held.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Xunit;

namespace GlassUI.Tests
{
    public class TrackBarTests
    {
        /// <summary>A 0..10 track bar that logs its ValueChanged and Scroll events.</summary>
        private static TrackBar NewBar(List<string> log)
        {
            // No range is set here, so the 0..10 range comes from TrackBar's defaults. The red
            // glow lets IsRed detect the hover highlight.
            TrackBar bar = new TrackBar { GlowColor = Color.Red };
            bar.ValueChanged += (sender, e) => log.Add("changed " + bar.Value);
            bar.Scroll += (sender, e) => log.Add("scroll");
            return bar;
        }

        [Fact]
        public void KeysMoveTheValueWithinItsRange() => Ui.Run(() =>
        {
            List<string> log = new List<string>();
            TrackBar bar = NewBar(log);
            using (Ui.Show(bar))
            {
                Assert.True((bool)Ui.Call(bar, "IsInputKey", Keys.Right));
                List<int> values = new List<int>();
                foreach (Keys key in new[] { Keys.Right, Keys.PageDown, Keys.End, Keys.Right, Keys.Left, Keys.PageUp, Keys.Home, Keys.Up })
                {
                    Ui.Call(bar, "OnKeyDown", new KeyEventArgs(key));
                    values.Add(bar.Value);
                }
                // Horizontally, Right gives 1, PageDown adds 5 to reach 6, and End gives 10. Right
                // stays at 10, Left gives 9, PageUp takes 5 to reach 4, and Home gives 0. Up stays
                // at 0, so Up lowers the value here.
                Assert.Equal(new[] { 1, 6, 10, 10, 9, 4, 0, 0 }, values.ToArray());
                Assert.Equal(new[] { "changed 1", "scroll", "changed 6", "scroll" }, log.GetRange(0, 4).ToArray());
                // Twelve entries come from six changes of two entries each; the keys that left the
                // value unchanged logged nothing.
                Assert.Equal(12, log.Count);

                // Upright, the maximum is at the top: Up and PageUp raise the value, Home goes to it.
                bar.Orientation = Orientation.Vertical;
                values.Clear();
                foreach (Keys key in new[] { Keys.Up, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.Down, Keys.End })
                {
                    Ui.Call(bar, "OnKeyDown", new KeyEventArgs(key));
                    values.Add(bar.Value);
                }
                // Upright, Up gives 1, PageUp gives 6, PageDown gives 1, Home gives 10, Down gives
                // 9 and End gives 0.
                Assert.Equal(new[] { 1, 6, 1, 10, 9, 0 }, values.ToArray());
            }
        });

        [Fact]
        public void WheelMovesTheValueByWholeNotches() => Ui.Run(() =>
        {
            List<string> log = new List<string>();
            TrackBar bar = NewBar(log);
            // The larger maximum keeps two notches' worth of lines from being clamped; the usual 3
            // lines give 6.
            bar.Maximum = 100;
            using (Ui.Show(bar))
            {
                int notch = SystemInformation.MouseWheelScrollDelta;
                int lines = SystemInformation.MouseWheelScrollLines;
                // With the usual delta of 120 and 3 lines, a delta of 240 moves the value up 6.
                Ui.Call(bar, "OnMouseWheel", Ui.Mouse(MouseButtons.None, 10, 10, 2 * notch));
                Assert.Equal(2 * lines, bar.Value);
                Ui.Call(bar, "OnMouseWheel", Ui.Mouse(MouseButtons.None, 10, 10, notch / 2));
                Ui.Call(bar, "OnMouseWheel", Ui.Mouse(MouseButtons.None, 10, 10, -notch));
                // The value ends one notch below, so the half notch neither moved the bar nor took
                // anything off the full notch after it.
                Assert.Equal(lines, bar.Value);
                Assert.Equal(new[] { "changed " + 2 * lines, "scroll", "changed " + lines, "scroll" }, log.ToArray());
            }
        });

        [Fact]
        public void DraggingTheThumbSetsTheValue() => Ui.Run(() =>
        {
            List<string> log = new List<string>();
            TrackBar bar = NewBar(log);
            using (Ui.Show(bar))
            {
                // At 100x46 and 0..10 the thumb (10x20) starts at (6, 13); a value is 7.4 pixels
                // of drag. Over it, the thumb turns the glow colour.
                Assert.False(IsRed(bar, 11, 23));
                Ui.Call(bar, "OnMouseMove", Ui.Mouse(MouseButtons.None, 11, 23));
                Assert.True(IsRed(bar, 11, 23));

                Ui.Call(bar, "OnMouseDown", Ui.Mouse(MouseButtons.Left, 11, 23));
                // The mouse moves 34 pixels right, and 34 / 7.4 is about 4.6, which rounds to the
                // value 5.
                Ui.Call(bar, "OnMouseMove", Ui.Mouse(MouseButtons.Left, 45, 23));
                Assert.Equal(5, bar.Value);
                // The thumb now starts at about 6 + 5 × 7.4 = 43, so its 10 pixels cover x = 50,
                // and it is still lit.
                Assert.True(IsRed(bar, 50, 23));
                Ui.Call(bar, "OnMouseUp", Ui.Mouse(MouseButtons.Left, 45, 23));
                // After the release, a move with no button held does not drag any more.
                Ui.Call(bar, "OnMouseMove", Ui.Mouse(MouseButtons.None, 90, 23));
                Assert.Equal(5, bar.Value);
                Assert.Equal(new[] { "changed 5", "scroll" }, log.ToArray());

                // Upright (46x100) with 10..20, the thumb starts at the bottom, (13, 84).
                bar.Orientation = Orientation.Vertical;
                bar.Minimum = 10;
                bar.Maximum = 20;
                // The press at y = 89 falls inside the thumb, which spans 84 to 94; dragging
                // upward raises the value because the maximum is at the top.
                Ui.Call(bar, "OnMouseDown", Ui.Mouse(MouseButtons.Left, 23, 89));
                Ui.Call(bar, "OnMouseMove", Ui.Mouse(MouseButtons.Left, 23, 45));
                Ui.Call(bar, "OnMouseUp", Ui.Mouse(MouseButtons.Left, 23, 45));
                Assert.Equal(15, bar.Value);

                // With no range left and no tick frequency the bar still paints.
                bar.Maximum = bar.Minimum;
                bar.TickFrequency = 0;
                // The bitmap is thrown away; the check is that painting with an empty range and
                // zero tick frequency throws nothing.
                Ui.Paint(bar).Dispose();
            }
        });

        [Fact]
        public void PressingBesideTheThumbPagesTowardThePress() => Ui.Run(() =>
        {
            List<string> log = new List<string>();
            TrackBar bar = NewBar(log);
            using (Ui.Show(bar))
            {
                // The real pointer is moved onto the press point, so it stays over the track while
                // the bar keeps paging with no further mouse calls.
                Ui.Pointer(bar, 90, 23);
                Ui.Call(bar, "OnMouseDown", Ui.Mouse(MouseButtons.Left, 90, 23));
                // The press itself does not move the value; the pages come later while WaitFor
                // pumps messages, 0 then 5 then 10 with a page of 5, and stop at the maximum.
                Assert.Equal(0, bar.Value);
                Assert.True(Ui.WaitFor(() => bar.Value == 5, 2000));
                Assert.True(Ui.WaitFor(() => bar.Value == 10, 2000));
                Ui.Call(bar, "OnMouseUp", Ui.Mouse(MouseButtons.Left, 90, 23));
            }
        });

        private static bool IsRed(TrackBar bar, int x, int y)
        {
            using (Bitmap bitmap = Ui.Paint(bar))
            {
                Color color = bitmap.GetPixel(x, y);
                // These thresholds accept a shaded red and reject the bar's other colours.
                return color.R > 150 && color.G < 100 && color.B < 100;
            }
        }
    }
}
