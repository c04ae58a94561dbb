/*
 * Checks how GlassListView draws in Details view: the selected row in the glow colour, item labels
 * in their own fore colours, and column headers in HeaderBackColor and HeaderForeColor. With
 * OwnerDraw set, the tests check that all of this passes to the DrawItem, DrawSubItem and
 * DrawColumnHeader handlers instead. NativeHeader is also driven directly with window messages,
 * once through the list's WM_DRAWITEM handling and once through the header's own WndProc, to check
 * column drawing and hot-column tracking. NewList gives every test the same two-column, two-row
 * list.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Xunit;

namespace GlassUI.Tests
{
    public class ListViewTests
    {
        /// <summary>
        /// Each call returns a new list, so the tests share no state. The columns are 100 pixels
        /// wide, so the first spans x 0 to 99 and the second x 100 to 199.
        /// </summary>
        private static GlassListView NewList()
        {
            GlassListView list = new GlassListView { View = View.Details, Size = new Size(220, 120) };
            list.Columns.Add("Name", 100);
            list.Columns.Add("Size", 100);
            list.Items.Add(new ListViewItem(new[] { "one", "1 KB" }));
            list.Items.Add(new ListViewItem(new[] { "two", "2 KB" }));
            return list;
        }

        /// <summary>
        /// Matches the red glow used below, with room for blending and anti-aliasing.
        /// </summary>
        private static bool Reddish(Color color) => color.R > 150 && color.G < 100 && color.B < 100;

        [Fact]
        public void ListViewPaintsItsItemsOrHandsThemToOwnerDrawEvents() => Ui.Run(() =>
        {
            GlassListView list = NewList();
            list.GlowColor = Color.Red;
            list.Items[0].ForeColor = Color.Blue;
            using (Ui.Show(list))
            {
                // Only the second row is selected, so the first row serves as the unhighlighted
                // comparison.
                list.Items[1].Selected = true;
                using (Bitmap bitmap = Ui.Paint(list))
                {
                    // The selected item gets a glow-coloured highlight, the other none; each
                    // label is in its item's own colour.
                    Assert.True(Ui.Count(bitmap, list.Items[1].Bounds, Reddish) > 20);
                    Assert.Equal(0, Ui.Count(bitmap, list.Items[0].Bounds, Reddish));
                    Assert.True(Ui.Count(bitmap, list.Items[0].GetBounds(ItemBoundsPortion.Label), color => color.B > 150 && color.R < 100 && color.G < 100) > 5);
                }

                // With OwnerDraw on, painting passes to the handlers. They draw nothing, so the
                // red highlight must be gone.
                list.OwnerDraw = true;
                List<string> items = new List<string>();
                List<string> subItems = new List<string>();
                // Each handler records what it was asked to draw. GetRange reads only the first
                // entries, because later paints may append more.
                list.DrawItem += (sender, e) => items.Add(e.Item.Text + ((e.State & ListViewItemStates.Selected) != 0 ? " selected" : ""));
                list.DrawSubItem += (sender, e) => subItems.Add(e.SubItem.Text + " in " + e.Header.Text);
                using (Bitmap bitmap = Ui.Paint(list))
                {
                    Assert.Equal(0, Ui.Count(bitmap, list.Items[1].Bounds, Reddish));
                    Assert.Equal(new[] { "one", "two selected" }, items.GetRange(0, 2).ToArray());
                    Assert.Equal(new[] { "one in Name", "1 KB in Size", "two in Name", "2 KB in Size" }, subItems.GetRange(0, 4).ToArray());
                }
            }
        });

        [Fact]
        public void ListViewPaintsColumnHeadersInTheHeaderColours() => Ui.Run(() =>
        {
            GlassListView list = NewList();
            list.HeaderBackColor = Color.Navy;
            list.HeaderForeColor = Color.Yellow;
            using (Ui.Show(list))
            using (Bitmap bitmap = new Bitmap(100, 24))
            {
                Rectangle cell = new Rectangle(0, 0, 100, 24);
                Func<Color, bool> text = color => color.R > 200 && color.G > 200 && color.B < 100;
                // A colour counts as background when its blue part is more than 40 above both red
                // and green.
                Func<Color, bool> back = color => color.B > color.R + 40 && color.B > color.G + 40;
                using (Graphics graphics = Graphics.FromImage(bitmap))
                    Ui.Call(list, "OnDrawColumnHeader", new DrawListViewColumnHeaderEventArgs(graphics, cell, 0, list.Columns[0], ListViewItemStates.Default, list.HeaderForeColor, list.HeaderBackColor, list.Font));
                Assert.True(Ui.Count(bitmap, cell, text) > 5);
                // More than half of the 100 by 24 cell, that is over 1200 pixels, must be
                // background.
                Assert.True(Ui.Count(bitmap, cell, back) > cell.Width * cell.Height / 2);

                // With OwnerDraw the header is left to the DrawColumnHeader handlers.
                list.OwnerDraw = true;
                ColumnHeader drawn = null;
                list.DrawColumnHeader += (sender, e) => drawn = e.Header;
                using (Graphics graphics = Graphics.FromImage(bitmap))
                {
                    graphics.Clear(Color.White);
                    Ui.Call(list, "OnDrawColumnHeader", new DrawListViewColumnHeaderEventArgs(graphics, cell, 1, list.Columns[1], ListViewItemStates.Default, list.HeaderForeColor, list.HeaderBackColor, list.Font));
                }
                Assert.Same(list.Columns[1], drawn);
                Assert.Equal(0, Ui.Count(bitmap, cell, back));

                // The native header asks for its columns with WM_DRAWITEM; other owner-drawn
                // items are not columns.
                typeof(GlassListView).GetField("header", BindingFlags.Instance | BindingFlags.NonPublic).SetValue(list, new NativeHeader(list));
                // Builds a DRAWITEMSTRUCT with only the control type and item id set, and copies
                // it to unmanaged memory for lParam. The memory is freed even if sending throws.
                Func<NativeMethods.USER32.UIOWNER, int, IntPtr> drawItem = (type, id) =>
                {
                    NativeMethods.USER32.DRAWITEMSTRUCT item = new NativeMethods.USER32.DRAWITEMSTRUCT { CtlType = type, itemID = id };
                    IntPtr lParam = Marshal.AllocHGlobal(Marshal.SizeOf(item));
                    try
                    {
                        Marshal.StructureToPtr(item, lParam, false);
                        return Ui.Send(list, 0x002B, IntPtr.Zero, lParam);    // WM_DRAWITEM
                    }
                    finally
                    {
                        Marshal.FreeHGlobal(lParam);
                    }
                };
                // A list-view item returns 0, meaning not handled, while a header item returns 1.
                Assert.Equal(IntPtr.Zero, drawItem((NativeMethods.USER32.UIOWNER)102, 5));   // ODT_LISTVIEW
                Assert.Equal((IntPtr)1, drawItem(NativeMethods.USER32.UIOWNER.HEADER, 0));
            }
        });

        [Fact]
        public void HeaderTracksTheColumnUnderTheMouseInDisplayOrder() => Ui.Run(() =>
        {
            GlassListView list = NewList();
            using (Ui.Show(list))
            using (Control window = new Control())
            {
                // Moving the second column to display position 0 puts column index 1 in the
                // leftmost 100 pixels.
                list.Columns[1].DisplayIndex = 0;
                // The header is attached to a plain window's handle, so messages can be fed
                // straight to its WndProc.
                NativeHeader header = new NativeHeader(list);
                header.AssignHandle(window.Handle);
                try
                {
                    // Passes one message to the header's WndProc and returns the column index the
                    // header then reports as hot.
                    Func<int, IntPtr, int> send = (msg, lParam) =>
                    {
                        object[] args = { Message.Create(window.Handle, msg, IntPtr.Zero, lParam) };
                        Ui.Call(header, "WndProc", args);
                        return header.GetHotItem();
                    };
                    // x 10 falls in the first displayed slot, which is column 1. x 150 falls in
                    // column 0. x 250 lies past both 100-pixel columns, which gives -1.
                    Assert.Equal(1, send(0x0200, GlassUtilities.MAKELPARAM(10, 5)));   // WM_MOUSEMOVE
                    Assert.Equal(0, send(0x0200, GlassUtilities.MAKELPARAM(150, 5)));
                    Assert.Equal(-1, send(0x0200, GlassUtilities.MAKELPARAM(250, 5)));
                    Assert.Equal(0, send(0x0200, GlassUtilities.MAKELPARAM(150, 5)));
                    // Leaving the window clears the hot column.
                    Assert.Equal(-1, send(0x02A3, IntPtr.Zero));                      // WM_MOUSELEAVE
                }
                finally
                {
                    // Releasing the handle in finally detaches the header before the using block
                    // disposes the window.
                    header.ReleaseHandle();
                }
            }
        });
    }
}
