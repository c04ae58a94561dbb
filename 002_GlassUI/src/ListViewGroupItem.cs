using System.Windows.Forms;

namespace GlassUI
{
	/// <summary>
	/// One group as the native list view reports it.
	/// </summary>
	internal class ListViewGroupItem
	{
		public int GroupId { get; set; }

		public string HeaderText { get; set; }

		public string FooterText { get; set; }

		public HorizontalAlignment HeaderTextAlign { get; set; }

		public ListViewItemStates State { get; set; }
	}
}
