using System;
using System.Drawing;
using System.Windows.Forms;

namespace GlassUI
{
	/// <summary>
	/// Data for GlassListView.DrawGroup: what to draw for one group header, and where.
	/// </summary>
	public class DrawListViewGroupEventArgs : EventArgs
	{
		public DrawListViewGroupEventArgs(Graphics graphics, string headerText, Font font, Rectangle bounds, ListViewItemStates state)
		{
			Graphics = graphics;
			HeaderText = headerText;
			Font = font;
			Bounds = bounds;
			State = state;
		}

		/// <summary>The surface to draw on.</summary>
		public Graphics Graphics { get; }

		/// <summary>The group's header text.</summary>
		public string HeaderText { get; }

		/// <summary>The list view's font.</summary>
		public Font Font { get; }

		/// <summary>The bounds of the group header.</summary>
		public Rectangle Bounds { get; }

		/// <summary>Focused, Selected or Default, with Hot added under the mouse.</summary>
		public ListViewItemStates State { get; }
	}
}
