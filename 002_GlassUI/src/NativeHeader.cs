using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace GlassUI
{
	/// <summary>
	/// Subclasses the column header of a GlassListView to know which column is under the mouse.
	/// </summary>
	internal class NativeHeader : NativeWindow
	{
		private readonly GlassListView owner;
		private int hotItem = -1;
		private bool tracking;

		public NativeHeader(GlassListView owner)
		{
			this.owner = owner;
		}

		/// <summary>
		/// Index of the column under the mouse, or -1.
		/// </summary>
		public int GetHotItem()
		{
			return hotItem;
		}

		/// <summary>
		/// Repaints the whole header.
		/// </summary>
		public void Invalidate()
		{
			// A zero handle would invalidate every window on the desktop.
			if (Handle != IntPtr.Zero)
				NativeMethods.USER32.InvalidateRect(Handle, IntPtr.Zero, true);
		}

		protected override void WndProc(ref Message m)
		{
			switch (m.Msg)
			{
				case 0x0200: // WM_MOUSEMOVE
					// A leave report is asked for once per entry, so the hot column can be cleared.
					if (!tracking)
					{
						NativeMethods.USER32.TRACKMOUSEEVENT trackMouse = new NativeMethods.USER32.TRACKMOUSEEVENT();
						trackMouse.cbSize = Marshal.SizeOf(trackMouse);
						trackMouse.dwFlags = NativeMethods.USER32.TRACKMOUSEEVENTFLAGS.LEAVE;
						trackMouse.hwndTrack = Handle;
						tracking = NativeMethods.COMCTL32._TrackMouseEvent(ref trackMouse);
					}
					// The low word of lParam is the signed x of the pointer.
					SetHotItem(ColumnAt((short)(long)m.LParam));
					break;

				case 0x02A3: // WM_MOUSELEAVE
					tracking = false;
					SetHotItem(-1);
					break;
			}

			base.WndProc(ref m);
		}

		private void SetHotItem(int index)
		{
			if (hotItem == index) return;
			hotItem = index;
			Invalidate();
		}

		/// <summary>
		/// Columns are laid out in display order from the header's left edge.
		/// </summary>
		private int ColumnAt(int x)
		{
			ColumnHeader[] columns = new ColumnHeader[owner.Columns.Count];
			foreach (ColumnHeader column in owner.Columns)
				columns[column.DisplayIndex] = column;

			int left = 0;
			foreach (ColumnHeader column in columns)
			{
				if (x >= left && x < left + column.Width) return column.Index;
				left += column.Width;
			}
			return -1;
		}
	}
}
