/*
 * Draws a list view by hand so that it can sit on a glass form: rows, subitems, group headers and
 * column headers all get rounded, glowing highlights and themed text. Painting runs through
 * OnPaint, which builds per-item state and calls OnDrawItem and OnDrawSubItem, then walks the
 * native groups and either raises DrawGroup or calls DrawGroupItem. Column headers are drawn when
 * WM_DRAWITEM arrives in WndProc for the header window that WndProc itself captured earlier. The
 * glass-aware colour properties and the private interop helpers are shared by all of these drawing
 * paths.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Security.Permissions;
using System.Text;
using System.Windows.Forms;
using System.Windows.Forms.VisualStyles;
using GlassUI.Design;
using static NativeMethods.USER32;
using static NativeMethods.COMCTL32;
using HorizontalAlignment = System.Windows.Forms.HorizontalAlignment;
using Application = System.Windows.Forms.Application;
using CheckBox = System.Windows.Forms.CheckBox;
using Cursor = System.Windows.Forms.Cursor;
using DrawItemState = System.Windows.Forms.DrawItemState;
using Graphics = System.Drawing.Graphics;
using ImageList = System.Windows.Forms.ImageList;
using ListViewItem = System.Windows.Forms.ListViewItem;
using ListViewItemStates = System.Windows.Forms.ListViewItemStates;
using Message = System.Windows.Forms.Message;
using PaintEventArgs = System.Windows.Forms.PaintEventArgs;
using Point = System.Drawing.Point;
using Rectangle = System.Drawing.Rectangle;
using Size = System.Drawing.Size;
using Color = System.Drawing.Color;
using ContentAlignment = System.Drawing.ContentAlignment;

namespace GlassUI
{
	/// <summary>
	/// The UserPaint style set in the constructor is what makes OnPaint here draw every row,
	/// instead of the native control drawing them.
	/// </summary>
	[ToolboxBitmap(typeof(ListView))]
	public class GlassListView : ListView
	{
		// Fields
		private NativeHeader header;

		// Static Fields
		private static Color defaultGlowColor = SystemColors.Highlight;
		/// <summary>
		/// Empty is the ambient marker: a glow colour equal to it means "inherit from the parent".
		/// It is also the value the designer treats as unset.
		/// </summary>
		private static Color ambientGlowColor = Color.Empty;

		// Events
		/// <devdoc>
		/// <para>Occurs when a ListViewGroup needs be drawn and OwnerDraw is set.</para>
		/// </devdoc>
		public event EventHandler<DrawListViewGroupEventArgs> DrawGroup;

		// Constructor
		public GlassListView()
		{
			// Minimize the chance of flickering cause by
			// Windows Forms drawing controls before they're ready.
			SetStyle(
				ControlStyles.UserPaint
				| ControlStyles.ResizeRedraw
				| ControlStyles.SupportsTransparentBackColor
				| ControlStyles.AllPaintingInWmPaint
				| ControlStyles.OptimizedDoubleBuffer, true);
		}


		/// <summary>
		/// The captured header window is let go only on an explicit dispose, before the base list
		/// view tears down its own handle.
		/// </summary>
		[SecurityPermission(SecurityAction.Demand, Flags = SecurityPermissionFlag.UnmanagedCode)]
		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				if (header != null) header.ReleaseHandle();
			}

			base.Dispose(disposing);
		}

		// Properties
		[GlassUIDescription("DefaultToGlassDescription")]
		[Category("Behavior")]
		[DefaultValue(true)]
		public bool DefaultToGlass { get; set;} = true;

		/// <summary>
		/// On a GlassForm that reports this control as on glass, the getter returns Transparent
		/// whenever DefaultToGlass is true. The stored colour is kept and comes back once either
		/// condition stops holding.
		/// </summary>
		public override Color BackColor
		{
			get
			{
				GlassForm form = FindForm() as GlassForm;
				if (form != null && DefaultToGlass && form.ControlIsOnGlass(this)) return Color.Transparent;
				return base.BackColor;
			}
			set
			{
				base.BackColor = value;
			}
		}
		[AmbientValue(typeof(Color), "Empty")]
		[Category("Appearance")]
		[GlassUIDescription("GlowColorDescription")]
		public Color GlowColor
		{
			// An explicit colour always wins. Otherwise the colour comes from the parent through
			// ReflectedGlowColor, and falls back to the system highlight colour when that is
			// empty. With no parent, the stored value is returned as it is, so it can be Empty.
			get
			{
				if (glowColor != Color.Empty || Parent == null) return glowColor;
				Color parentGlowColor = ReflectedGlowColor(Parent);
				return parentGlowColor.IsEmpty ? defaultGlowColor : parentGlowColor;
			}
			set
			{
				glowColor = value;
			}
		}

		private Color glowColor = ambientGlowColor;

		/// <summary>
		/// Setting the ambient (empty) colour makes the getter inherit again rather than keep a
		/// fixed colour.
		/// </summary>
		public void ResetGlowColor()
		{
			GlowColor = ambientGlowColor;
		}

		/// <summary>
		/// Windows Forms finds this and ResetGlowColor by name, so the designer writes GlowColor
		/// only when it differs from the ambient value.
		/// </summary>
		private bool ShouldSerializeGlowColor()
		{
			return glowColor != ambientGlowColor;
		}

		[GlassUIDescription("ListViewGroupForeColorDescription")]
		[Category("Appearance")]
		[AmbientValue(typeof(Color), "Empty")]
		public Color GroupForeColor
		{
			// The fallback order is the explicit colour, then the visual-style group-heading text
			// colour, then ForeColor when visual styles are off.
			get
			{
				if (!groupForeColor.IsEmpty) return groupForeColor;
				if (Application.RenderWithVisualStyles)
				{
					VisualStyleRenderer renderer = new VisualStyleRenderer(VisualStyleElement.ExplorerBar.NormalGroupHead.Normal);
					return renderer.GetColor(ColorProperty.TextColor);
				}
				return ForeColor;
			}
			set
			{
				// Assigning the same colour returns early and so avoids a repaint.
				if (groupForeColor == value) return;
				groupForeColor = value;
				Invalidate();
			}
		}

		private Color groupForeColor = Color.Empty;

		private bool ShouldSerializeGroupForeColor()
		{
			return !groupForeColor.IsEmpty;
		}

		/// <summary>
		/// This is private but still found by the designer through its name, the same as
		/// ShouldSerializeGroupForeColor.
		/// </summary>
		private void ResetGroupForeColor()
		{
			GroupForeColor = Color.Empty;
		}

		[Category("Appearance")]
		[DefaultValue(typeof(Color), "Control")]
		[GlassUIDescription("ListViewHeaderBackColorDescription")]
		public Color HeaderBackColor
		{
			// Returning Transparent on glass makes DrawHeaderItem, which checks for alpha below
			// 255, paint the parent behind each header cell.
			get
			{
				GlassForm form = FindForm() as GlassForm;
				if (form != null && DefaultToGlass && form.ControlIsOnGlass(this)) return Color.Transparent;
				return headerBackColor;
			}
			set
			{
				// Only the header window is repainted, because the list rows do not use this
				// colour.
				if (headerBackColor == value) return;
				headerBackColor = value;
				if (header != null) header.Invalidate();
			}
		}

		private Color headerBackColor = SystemColors.Control;

		[GlassUIDescription("ListViewHeaderForeColorDescription")]
		[DefaultValue(typeof(Color), "ControlText")]
		[Category("Appearance")]
		public Color HeaderForeColor
		{
			get
			{
				return headerForeColor;
			}
			set
			{
				if (headerForeColor == value) return;
				headerForeColor = value;
				if (header != null) header.Invalidate();
			}
		}

		private Color headerForeColor = SystemColors.ControlText;

		// Methods
		protected override void OnPaint(PaintEventArgs e)
		{
			// The base paint runs first, and each item, subitem and group is then drawn over
			// whatever it produced.
			base.OnPaint(e);

			// Draw all the ListView's item rows.
			foreach (ListViewItem item in Items)
			{
				// Determine state: One of Checked, Default, Focused, Marked, Selected, Hot.
				ListViewItemStates state = ListViewItemStates.Default;
				// The flags are combined, so a checked, selected and hot item carries all three
				// bits; OnDrawItem and DrawItemBackground test them separately.
				if (item.Checked) state |= ListViewItemStates.Checked;
				if (item.Focused) state |= ListViewItemStates.Focused;
				// The hot item comes from the native control, which knows which row the mouse is
				// tracking.
				if (HotItemInternal() == item.Index) state |= ListViewItemStates.Hot;
				if (item.Selected) state |= ListViewItemStates.Selected;

				// Determine full-row bounds.
				Rectangle bounds = FullRowSelect ? item.Bounds : item.GetBounds(ItemBoundsPortion.ItemOnly);

				// Draw the item in master style.
				DrawListViewItemEventArgs drawItemArgs = new DrawListViewItemEventArgs(e.Graphics, item, bounds, item.Index, state);
				// OnDrawItem either forwards to the owner-draw event or draws the item in this
				// control's own style.
				OnDrawItem(drawItemArgs);

				// Draw all of its subitems.
				if (View == View.Details)
				{
					// Subitems are only drawn in Details view; subitem 0 is the item text again,
					// and OnDrawSubItem skips it.
					foreach (ListViewItem.ListViewSubItem subItem in item.SubItems)
					{
						int columnIndex = item.SubItems.IndexOf(subItem);
						// When an item has more subitems than there are columns, the column passed
						// on is null rather than an out-of-range lookup.
						ColumnHeader column = Columns.Count > columnIndex ? Columns[item.SubItems.IndexOf(subItem)] : null;
						DrawListViewSubItemEventArgs drawSubItemArgs = new DrawListViewSubItemEventArgs(e.Graphics, subItem.Bounds, item, subItem, item.Index, item.SubItems.IndexOf(subItem), column, state);
						OnDrawSubItem(drawSubItemArgs);
					}
				}
			}

			// Draw the ListView groups.
			if (ShowGroups && Groups.Count > 0 && View != View.List)
			{
				// The native group count is used for the loop because groups are read by native
				// index through GroupInfoInternal.
				int groupCount = GroupCountInternal();

				for (int iGroup = 0; iGroup < groupCount; ++iGroup)
				{
					ListViewGroupItem groupInfo = GroupInfoInternal(iGroup);

					// Determine bounds.
					Rectangle bounds = GroupBoundsInternal(groupInfo.GroupId);

					// The hot flag is added only when the group under the cursor, found by
					// hit-testing the header, is this one.
					if (groupInfo.GroupId == HotGroupInternal()) groupInfo.State |= ListViewItemStates.Hot;

					if (OwnerDraw)
					{
						// In owner-draw mode, groups are handed to the DrawGroup event with the
						// control's font and the native header text and state.
						DrawListViewGroupEventArgs drawGroupArgs = new DrawListViewGroupEventArgs(e.Graphics, groupInfo.HeaderText, Font, bounds, groupInfo.State);
						OnDrawGroup(drawGroupArgs);
					}
					else
					{
						DrawGroupItem(e.Graphics, groupInfo.HeaderText, bounds, groupInfo.HeaderTextAlign, groupInfo.State);
					}
				}
			}
		}

		/// <summary>
		/// With OwnerDraw set, the standard event path is used and nothing here is drawn.
		/// </summary>
		protected override void OnDrawItem(DrawListViewItemEventArgs e)
		{
			if (OwnerDraw)
			{
				base.OnDrawItem(e);
				return;
			}

			// TextAlign is not for the subitems. All of them are left aligned.

			// Determine fonts.
			Font font = e.Item.Font, altFont = font;
			// The underlined font is created only for hot items with HotTracking on, and it is
			// disposed at the end of this method.
			if ((e.State & ListViewItemStates.Hot) == ListViewItemStates.Hot && HotTracking) font = new Font(e.Item.Font, FontStyle.Underline);
			bool selected = (e.State & ListViewItemStates.Selected) == ListViewItemStates.Selected;

			// High-quality smoothing makes the rounded selection path anti-aliased.
			e.Graphics.SmoothingMode = SmoothingMode.HighQuality;

			// Determine text stuff.
			Rectangle iconRectangle = e.Item.GetBounds(ItemBoundsPortion.Icon);
			if (e.Item.ImageList != null)
			{
				// In LargeIcon view the icon box is resized to the image list size and moved right
				// past the small-icon width plus 3, and also past the check box width plus 6 when
				// check boxes are shown. For example, a 16-pixel small icon width moves it 19
				// pixels.
				if (View == View.LargeIcon)
				{
					iconRectangle.Size = e.Item.ImageList.ImageSize;
					iconRectangle.Offset(SystemInformation.SmallIconSize.Width + 3, 0);
					if (CheckBoxes) iconRectangle.Offset(SystemInformation.MenuCheckSize.Width + 6, 0);
				}
			}
			Rectangle labelRectangle = e.Item.GetBounds(ItemBoundsPortion.Label);
			// Widening the label by 2 pixels on each side gives the rounded selection fill some
			// room around the text.
			labelRectangle.Inflate(2, 0);
			Rectangle subTextRectangle = Rectangle.Empty;
			TextFormatFlags format =
					TextFormatFlags.NoClipping |
					TextFormatFlags.TextBoxControl;
			// Word wrapping applies only to the icon views with LabelWrap on. Every other view
			// draws a single line centred vertically.
			if (LabelWrap && (View == View.LargeIcon || View == View.SmallIcon)) format |= TextFormatFlags.WordBreak;
			else format |= TextFormatFlags.SingleLine | TextFormatFlags.VerticalCenter;

			// Measure the text stuff.
			Size textSize = GlassUtilities.MeasureThemedText(e.Graphics, e.Item.Text, font, labelRectangle.Size, format, 4);
			ListViewItem.ListViewSubItem subItem = null;
			// Tile view shows the first subitem as a second line. Its box starts below the main
			// text and is as wide as the wider of the two texts.
			if (View == View.Tile && e.Item.SubItems.Count > 1)
			{
				subItem = e.Item.SubItems[1];
				altFont = new Font(e.Item.Font, font.Style);
				Size subSize = GlassUtilities.MeasureThemedText(e.Graphics, subItem.Text, altFont, labelRectangle.Size, format, 4);
				subTextRectangle = new Rectangle(labelRectangle.Left, textSize.Height, Math.Max(textSize.Width, subSize.Width), subSize.Height);
			}
			// The label is trimmed to the widest measured text, so the selection fill hugs the
			// text rather than the whole native label bounds.
			labelRectangle.Width = Math.Max(textSize.Width, subTextRectangle.Width);

			// Draw back/shading rectangle.
			if (selected || e.Item.Focused)
			{
				Rectangle bounds = labelRectangle;
				// With FullRowSelect (except in LargeIcon view) the highlight covers the row grown
				// by 2 pixels, minus the icon width on its left.
				if (FullRowSelect && View != View.LargeIcon)
				{
					bounds = e.Item.GetBounds(ItemBoundsPortion.ItemOnly);
					bounds.Inflate(2, 2);
					bounds.X += iconRectangle.Width;
					bounds.Width -= iconRectangle.Width;
				}
				if (selected)
				{
					// The fill uses the glow colour at alpha 192, so the background stays partly
					// visible through the selection.
					using (GraphicsPath backPath = GlassUtilities.RoundedRectangle(bounds, 4))
					using (Brush backBrush = new SolidBrush(Color.FromArgb(192, GlowColor)))
					{
						// First render the big, expansive shading rectangle.
						e.Graphics.FillPath(backBrush, backPath);
					}
				}
				// The focus rectangle needs the control itself to have focus, not only the item,
				// and it is drawn 2 pixels inside the fill.
				if (Focused)
				{
					// Then render the focus lines on top, over last item's shading rectangle.
					bounds.Inflate(-2, -2);
					ControlPaint.DrawFocusRectangle(e.Graphics, bounds);
				}
			}

			// Retrieve icons.
			Image icon = null;
			if (e.Item.ImageList != null)
			{
				// ImageIndex is checked before ImageKey. With neither set, an empty transparent
				// bitmap of the list's image size is used, so the later draw and dispose steps
				// still work the same way.
				if (e.Item.ImageIndex != -1) icon = e.Item.ImageList.Images[e.Item.ImageIndex];
				else if (e.Item.ImageKey.Length > 0) icon = e.Item.ImageList.Images[e.Item.ImageKey];
				else
				{
					Size iconSize = e.Item.ImageList.ImageSize;
					icon = new Bitmap(iconSize.Width, iconSize.Height, PixelFormat.Format32bppPArgb);
				}
			}

			// Retrieve checkbox icons.
			if (CheckBoxes)
			{
				Image checkIcon;
				if (StateImageList != null)
				{
					// A StateImageIndex of -1 falls back to the first state image.
					int checkIndex = e.Item.StateImageIndex == -1 ? 0 : e.Item.StateImageIndex;
					checkIcon = new Bitmap(StateImageList.Images[checkIndex]);
				}
				else
				{
					// Without a state image list, the system check box is drawn into a bitmap
					// sized to the menu check mark size.
					Size checkSize = SystemInformation.MenuCheckSize;
					checkIcon = new Bitmap(checkSize.Width, checkSize.Height, PixelFormat.Format32bppPArgb);
					using (Graphics checkBitmapGraphics = Graphics.FromImage(checkIcon)) CheckBoxRenderer.DrawCheckBox(checkBitmapGraphics, Point.Empty, e.Item.Checked ? CheckBoxState.CheckedNormal : CheckBoxState.UncheckedNormal);
				}
				// The check box sits just left of the icon box, centred vertically: for a 32-pixel
				// icon box and a 16-pixel check box, Y moves down by 8.
				Rectangle checkRectangle = iconRectangle;
				checkRectangle.X -= checkIcon.Width;
				checkRectangle.Y += (iconRectangle.Height - checkIcon.Height) / 2;
				e.Graphics.DrawImageUnscaled(checkIcon, checkRectangle);
				// The check bitmap is always a new one made for this paint, so it is disposed
				// straight away.
				checkIcon.Dispose();
			}

			// Draw icons. The icon is a copy or a blank bitmap made for this paint.
			if (icon != null)
			{
				e.Graphics.DrawImageUnscaled(icon, iconRectangle);
				icon.Dispose();
			}

			// Draw labels.
			GlassUtilities.DrawThemedText(e.Graphics, e.Item.Text, font, labelRectangle, e.Item.ForeColor, format, 4);
			// The Tile second line is drawn only when the native width of the item text fits the
			// label, and it is placed below the main text's measured height.
			if (subItem != null && StringWidthInternal(e.Item.Text) <= labelRectangle.Width)
			{
				Size measuredSize = GlassUtilities.MeasureThemedText(e.Graphics, e.Item.Text, e.Item.Font, labelRectangle.Size, format, 4);
				labelRectangle.Y += measuredSize.Height;
				labelRectangle.Height -= measuredSize.Height;
				GlassUtilities.DrawThemedText(e.Graphics, subItem.Text, altFont, labelRectangle, subItem.ForeColor, format, 4);
			}
			// The underlined and tile fonts are made for this paint.
			if (font != e.Item.Font) font.Dispose();
			if (altFont != e.Item.Font) altFont.Dispose();
		}

		protected override void OnDrawSubItem(DrawListViewSubItemEventArgs e)
		{
			// Owner-draw mode gives subitems to the standard event instead.
			if (OwnerDraw)
			{
				base.OnDrawSubItem(e);
				return;
			}

			// Item columns only.
			if (e.Item.SubItems.IndexOf(e.SubItem) == 0) return;

			// As in OnDrawItem, an underlined copy of the item font is made only for hot rows with
			// HotTracking, and it is disposed after drawing.
			Font font = e.Item.Font;
			if ((e.ItemState & ListViewItemStates.Hot) == ListViewItemStates.Hot && HotTracking) font = new Font(e.Item.Font, FontStyle.Underline);
			const TextFormatFlags flags =
				TextFormatFlags.NoClipping |
				TextFormatFlags.SingleLine |
				TextFormatFlags.TextBoxControl |
				TextFormatFlags.VerticalCenter;
			// Subitems are drawn at their native bounds, single-line and vertically centred, with
			// no selection fill of their own.
			GlassUtilities.DrawThemedText(e.Graphics, e.SubItem.Text, font, e.SubItem.Bounds, e.SubItem.ForeColor, flags, 8);
			if (font != e.Item.Font) font.Dispose();
		}

		protected override void OnDrawColumnHeader(DrawListViewColumnHeaderEventArgs e)
		{
			if (OwnerDraw)
			{
				base.OnDrawColumnHeader(e);
				return;
			}

			// Determine if this columns has an icon.
			Image icon = null;
			// When both an index and a key are set, the key is read second and so its image is the
			// one used.
			if (e.Header.ImageList != null)
			{
				if (e.Header.ImageIndex != -1) icon = e.Header.ImageList.Images[e.Header.ImageIndex];
				if (e.Header.ImageKey.Length > 0) icon = e.Header.ImageList.Images[e.Header.ImageKey];
			}

			// Draw header.
			DrawHeaderItem(e.Graphics, e.Header.Text, icon, e.Bounds, e.Header.TextAlign, e.State);

		}

		/// <summary>
		/// Header windows are created as child windows, so the control watches for the notification
		/// that announces one. It then wraps the handle so the header can be repainted and asked
		/// for its hot item.
		/// </summary>
		[SecurityPermission(SecurityAction.LinkDemand, Flags = SecurityPermissionFlag.UnmanagedCode)]
		[SecurityPermission(SecurityAction.InheritanceDemand, Flags = SecurityPermissionFlag.UnmanagedCode)]
		// We're just giving ListViews access to its header when it needs it.
		protected override void WndProc(ref Message m)
		{
			// A 0x0210 message whose wParam low word is 1 carries a new child window handle in
			// lParam; only a child whose class is SysHeader32 is taken.
			if (m.Msg == 0x0210 && (m.WParam.ToInt32() & 0xFFFF) == 1)
			{
				StringBuilder className = new StringBuilder(16);
				int count = RealGetWindowClass(m.LParam, className, 16);
				// A zero return means the class name could not be read, and the Win32 error is
				// raised.
				if (count == 0) throw new Win32Exception(Marshal.GetLastWin32Error());
				if (className.ToString() == "SysHeader32")
				{
					// This *will* happen more than once during the lifetime of our ListView's handle.
					if (header != null) header.ReleaseHandle();
					header = new NativeHeader(this);
					header.AssignHandle(m.LParam);
				}
			}

			// The base procedure runs first, so the custom header drawing below is done over
			// whatever it produced.
			base.WndProc(ref m);

			switch (m.Msg)
			{
				case 0x002B: // WM_DRAWITEM
					DRAWITEMSTRUCT drawItem = (DRAWITEMSTRUCT)m.GetLParam(typeof(DRAWITEMSTRUCT));
					if (drawItem.CtlType == UIOWNER.HEADER)
					{
						// The native item state flags are cast straight to ListViewItemStates. A
						// zero state becomes Default, and a hot, unselected header cell is set to
						// Hot alone.
						ListViewItemStates state = (ListViewItemStates)drawItem.itemState;
						if (state == 0) state = ListViewItemStates.Default;
						if (drawItem.itemID == header.GetHotItem() && state != ListViewItemStates.Selected) state = ListViewItemStates.Hot;
						if (drawItem.hDC != IntPtr.Zero)
						{
							using (Graphics graphics = Graphics.FromHdc(drawItem.hDC))
							{
								// The column is looked up by the header item ID, and the header
								// colours and the control font are passed on, so
								// OnDrawColumnHeader sees the same values as owner-draw handlers.
								DrawListViewColumnHeaderEventArgs drawArgs = new DrawListViewColumnHeaderEventArgs(graphics, drawItem.rcItem.ToRectangle(), drawItem.itemID, Columns[drawItem.itemID], state, HeaderForeColor, HeaderBackColor, Font);
								OnDrawColumnHeader(drawArgs);
							}
						}
						// A nonzero result marks WM_DRAWITEM as handled for header items, whether
						// or not a device context was supplied.
						m.Result = (IntPtr)(int)TrueFalse.TRUE;
					}
					break;
			}
		}

		/// <summary>
		/// The event is raised only when there are subscribers; OnPaint calls this for each group
		/// in owner-draw mode.
		/// </summary>
		protected virtual void OnDrawGroup(DrawListViewGroupEventArgs e)
		{
			if (DrawGroup != null) DrawGroup(this, e);
		}

		/// <summary>
		/// A hot group first gets the shared glossy background in the default colours. The text is
		/// then inset 10 pixels and aligned, and a two-tone rule is drawn through the rest of the
		/// header at mid-height.
		/// </summary>
		private void DrawGroupItem(Graphics graphics, string text, Rectangle bounds, HorizontalAlignment textAlignment, ListViewItemStates state)
		{
			graphics.SmoothingMode = SmoothingMode.HighQuality;
			if ((state & ListViewItemStates.Hot) == ListViewItemStates.Hot) DrawItemBackground(graphics, bounds, ListViewItemStates.Default);
			bounds.Inflate(-10, 0);

			TextFormatFlags format = TextFormatFlags.EndEllipsis | TextFormatFlags.SingleLine | TextFormatFlags.VerticalCenter;
			if (textAlignment == HorizontalAlignment.Right) format |= TextFormatFlags.Right;
			if (textAlignment == HorizontalAlignment.Center) format |= TextFormatFlags.HorizontalCenter;

			GlassUtilities.DrawThemedText(graphics, text, Font, bounds, GroupForeColor, format, 8);
			Size textSize = GlassUtilities.MeasureThemedText(graphics, text, Font, bounds.Size, format, 8);

			// textBounds rebuilds where the text landed so it can be clipped out. For a
			// 200-pixel-wide area and 60-pixel text, centre alignment moves it 70 pixels and right
			// alignment moves it 140.
			int textMiddle = bounds.Top + bounds.Height / 2;
			Rectangle textBounds = new Rectangle(bounds.Location, new Size(textSize.Width, bounds.Height));
			switch (textAlignment)
			{
				case HorizontalAlignment.Center:
					textBounds.Offset(bounds.Width / 2 - textBounds.Width / 2, 0);
					break;
				case HorizontalAlignment.Right:
					textBounds.Offset(bounds.Width - textBounds.Width, 0);
					break;
			}

			// Excluding the text box keeps the rule from striking through the heading. The clip is
			// reset afterwards so later drawing is not affected.
			graphics.SetClip(textBounds, CombineMode.Exclude);
			using (Pen translucentPen = new Pen(Color.FromArgb(196, GroupForeColor)))
			{
				graphics.DrawLine(translucentPen, new Point(bounds.Left, textMiddle), new Point(bounds.Right - 1, textMiddle));
				// A white line one pixel below the tinted one gives the rule an etched look.
				translucentPen.Color = Color.FromArgb(196, Color.White);
				++textMiddle;
				graphics.DrawLine(translucentPen, new Point(bounds.Left, textMiddle), new Point(bounds.Right - 1, textMiddle));
			}
			graphics.ResetClip();

			textBounds.Inflate(-4, -4);
			// The focus rectangle is drawn 4 pixels inside the text box, so it surrounds the
			// heading and not the whole group row.
			if ((state & ListViewItemStates.Focused) == ListViewItemStates.Focused) ControlPaint.DrawFocusRectangle(graphics, textBounds);
		}

		private void DrawHeaderItem(Graphics graphics, string text, Image image, Rectangle bounds, HorizontalAlignment textAlignment, ListViewItemStates state)
		{
			// A partly transparent header colour (always so on glass, where it is Transparent)
			// needs the parent painted beneath the cell first, clipped to that cell.
			if (HeaderBackColor.A < 255)
			{
				graphics.SetClip(bounds);
				DrawParentBackground(graphics);
				graphics.ResetClip();
			}

			using (Brush backBrush = new SolidBrush(HeaderBackColor))
			{
				graphics.FillRectangle(backBrush, bounds);
			}

			DrawItemBackground(graphics, bounds, state);

			// Content is inset 4 pixels across and 2 down so it stays inside the rounded border
			// drawn by DrawItemBackground.
			bounds.Inflate(-4, -2);

			ContentAlignment alignment = ContentAlignment.MiddleLeft;
			if (textAlignment == HorizontalAlignment.Center) alignment = ContentAlignment.MiddleCenter;
			if (textAlignment == HorizontalAlignment.Right) alignment = ContentAlignment.MiddleRight;

			GlassUtilities.RenderStandardContent(graphics, bounds, text, Font, image, alignment, alignment, TextImageRelation.ImageBeforeText, HeaderForeColor, false, 4, true, TextFormatFlags.EndEllipsis | TextFormatFlags.SingleLine | TextFormatFlags.TextBoxControl | TextFormatFlags.VerticalCenter);
		}

		/// <summary>
		/// This draws a rounded glossy button face shared by header cells and hot group headers. It
		/// is an optional solid fill, then a vertical gradient, then a glow when hot, then an outer
		/// and an inner border.
		/// </summary>
		private void DrawItemBackground(Graphics graphics, Rectangle bounds, ListViewItemStates state)
		{
			// Very small bounds are skipped because the rounded path and gradient cannot be built
			// from them.
			if (bounds.Width < 5 || bounds.Height < 5) return;		// Prevent an an ArgumentException from being thrown.

			graphics.SmoothingMode = SmoothingMode.HighQuality;
			graphics.CompositingQuality = CompositingQuality.HighQuality;

			GlassForm form = FindForm() as GlassForm;
			// The glass test uses the parent, so the solid fill is left out whenever the control
			// sits in a glass region.
			bool onGlass = form != null && form.ControlIsOnGlass(Parent);

			// Only the exact Selected state uses the glow colour on top; any combined state gets
			// the white-to-black sheen.
			Color front = state == ListViewItemStates.Selected ? GlowColor : Color.FromArgb(128, Color.White),
					back = Color.FromArgb(128, Color.Black);
			// Shrinking by one pixel keeps the border stroke, which is centred on the path, inside
			// the cell.
			Rectangle bufferMinusOnePixel = bounds;
			--bufferMinusOnePixel.Width;
			--bufferMinusOnePixel.Height;
			using (GraphicsPath rectanglePath = GlassUtilities.RoundedRectangle(bufferMinusOnePixel, 4))
			{
				if (!onGlass)
				{
					using (Brush brush = new SolidBrush(HeaderBackColor))
					{
						graphics.FillPath(brush, rectanglePath);
					}
				}
				using (LinearGradientBrush glossBrush = new LinearGradientBrush(bufferMinusOnePixel, front, back, LinearGradientMode.Vertical))
				{
					glossBrush.WrapMode = WrapMode.TileFlipX;
					graphics.FillPath(glossBrush, rectanglePath);
				}

				graphics.CompositingMode = CompositingMode.SourceOver;
				if ((state & ListViewItemStates.Hot) == ListViewItemStates.Hot && !DesignMode)
				{
					// The glow is an ellipse moved down half the cell height, so its bright centre
					// rises from the bottom edge. It is clipped to the rounded shape, and the
					// earlier clip is put back afterwards.
					Rectangle glowEllipseBounds = bufferMinusOnePixel;
					glowEllipseBounds.Offset(0, bounds.Height / 2);
					using (GraphicsPath glowPath = new GraphicsPath())
					{
						glowPath.AddEllipse(glowEllipseBounds);
						using (PathGradientBrush pgBrush = new PathGradientBrush(glowPath))
						{
							pgBrush.CenterColor = GlowColor;
							pgBrush.SurroundColors = new[] { Color.Transparent };

							Region clip = graphics.Clip;
							graphics.SetClip(rectanglePath, CombineMode.Replace);
							graphics.FillPath(pgBrush, glowPath);
							graphics.SetClip(clip, CombineMode.Replace);
						}
					}
				}

				// The outer border uses the system glass colour when glass is on, with alpha
				// raised to at least 192 so it stays visible.
				Color color = HeaderBackColor;
				if (GlassUtilities.GlassEnabled) color = GlassUtilities.SystemGlassColor;
				using (Pen borderPen = new Pen(Color.FromArgb(Math.Max(192, (int)color.A), color)))
				{
					graphics.DrawPath(borderPen, rectanglePath);
					// The inner border is a white rounded path one pixel in, with a 3-pixel
					// radius, giving the raised edge.
					bufferMinusOnePixel.Inflate(-1, -1);
					rectanglePath.Reset();
					rectanglePath.AddPath(GlassUtilities.RoundedRectangle(bufferMinusOnePixel, 3), false);

					borderPen.Color = Color.FromArgb(192, Color.White);
					graphics.DrawPath(borderPen, rectanglePath);
				}
			}
		}

		/// <summary>
		/// Replicate drawing part of control's parent that intersects with this control.
		/// </summary>
		/// <param name="graphics">The graphics used to draw the parent background.</param>
		/// <remarks>Used for trick "fake" transparency</remarks>
		internal void DrawParentBackground(Graphics graphics)
		{
			// The container keeps the caller's transform and clip safe, so the translation only
			// applies while the parent is drawn.
			GraphicsContainer container = graphics.BeginContainer();
			Rectangle bounds = this.Bounds;
			checked
			{
				// Translating by minus the control's position maps the parent's coordinates onto
				// this control. Checked arithmetic throws on overflow instead of wrapping.
				graphics.TranslateTransform(-this.Left, -this.Top);
			}

			// It only invoked OnPaintBackground and OnPaint event but not DrawToBitmap.
			// So when some special controls such as HScrollBar and VScrollBar are on
			// the data grid, their contents cannot be drawn.
			PaintEventArgs pea = new PaintEventArgs(graphics, bounds);

			// The parent's own background and paint handlers are run against the control's bounds
			// in parent coordinates, so only the overlapping part of the parent shows.
			InvokePaintBackground(this.Parent, pea);
			InvokePaint(this.Parent, pea);

			graphics.ResetTransform();
			graphics.EndContainer(container);
		}

		[SecurityPermission(SecurityAction.Demand, Flags = SecurityPermissionFlag.UnmanagedCode)]
		private Rectangle GroupBoundsInternal(int groupId)
		{
			// The rectangle is copied into unmanaged memory with top preset to 1 before the
			// message is sent. It is read back afterwards, and the memory is freed before
			// returning.
			RECT rc = default(RECT);
			rc.top = 1;
			IntPtr rcPtr = Marshal.AllocCoTaskMem(Marshal.SizeOf(rc));
			Marshal.StructureToPtr(rc, rcPtr, true);
			SendMessage(Handle, ListViewMessage.LVM_GETGROUPRECT, (IntPtr)groupId, rcPtr);
			rc = (RECT)Marshal.PtrToStructure(rcPtr, typeof(RECT));
			Marshal.FreeCoTaskMem(rcPtr);
			return rc.ToRectangle();
		}

		[SecurityPermission(SecurityAction.Demand, Flags = SecurityPermissionFlag.UnmanagedCode)]
		private ListViewGroupItem GroupInfoInternal(int index)
		{
			ListViewGroupItem group = new ListViewGroupItem();

			LVGROUP groupInfo = default(LVGROUP);
			// The header gets a 256-character buffer. The mask asks for header text, state,
			// alignment and ID, and the state mask limits the returned state to focus and
			// selection.
			groupInfo.cchHeader = 256;
			groupInfo.pszHeader = Marshal.AllocHGlobal(256 * sizeof(char));
			groupInfo.cchFooter = 256;
			groupInfo.pszFooter = Marshal.AllocHGlobal(256);
			groupInfo.cbSize = Marshal.SizeOf(groupInfo);
			groupInfo.mask = LVGROUPMASK.LVGF_HEADER | LVGROUPMASK.LVGF_STATE | LVGROUPMASK.LVGF_ALIGN | LVGROUPMASK.LVGF_GROUPID;
			groupInfo.stateMask = LVGROUPSTATE.LVGS_FOCUSED | LVGROUPSTATE.LVGS_SELECTED;
			IntPtr groupInfoPtr = Marshal.AllocHGlobal(groupInfo.cbSize);
			Marshal.StructureToPtr(groupInfo, groupInfoPtr, true);

			SendMessage(Handle, ListViewMessage.LVM_GETGROUPINFOBYINDEX, (IntPtr)index, groupInfoPtr);
			groupInfo = (LVGROUP)Marshal.PtrToStructure(groupInfoPtr, typeof(LVGROUP));
			group.GroupId = groupInfo.iGroupId;
			// The strings are read at the full buffer length and then cut at the first null
			// character.
			group.HeaderText = Marshal.PtrToStringAuto(groupInfo.pszHeader, groupInfo.cchHeader);
			group.FooterText = Marshal.PtrToStringAnsi(groupInfo.pszFooter, groupInfo.cchFooter);
			group.HeaderText = group.HeaderText.Substring(0, group.HeaderText.IndexOf("\0", StringComparison.Ordinal));
			group.FooterText = group.FooterText.Substring(0, group.FooterText.IndexOf("\0", StringComparison.Ordinal));
			group.HeaderTextAlign = groupInfo.uAlign == LVGROUPALIGN.LVGA_HEADER_CENTER ? HorizontalAlignment.Center : (groupInfo.uAlign == LVGROUPALIGN.LVGA_HEADER_RIGHT ? HorizontalAlignment.Right : HorizontalAlignment.Left);
			// Focus takes priority over selection; a group with neither is Default.
			if ((groupInfo.state & LVGROUPSTATE.LVGS_FOCUSED) == LVGROUPSTATE.LVGS_FOCUSED) group.State = ListViewItemStates.Focused;
			else if ((groupInfo.state & LVGROUPSTATE.LVGS_SELECTED) == LVGROUPSTATE.LVGS_SELECTED) group.State = ListViewItemStates.Selected;
			else group.State = ListViewItemStates.Default;
			Marshal.FreeHGlobal(groupInfoPtr);
			groupInfo.Dispose();

			return group;
		}

		/// <summary>
		/// The count comes from the native control, which may differ from the managed Groups
		/// collection.
		/// </summary>
		private int GroupCountInternal()
		{
			return SendMessage(Handle, ListViewMessage.LVM_GETGROUPCOUNT, IntPtr.Zero, IntPtr.Zero).ToInt32();
		}

		private int HotItemInternal()
		{
			return SendMessage(Handle, ListViewMessage.LVM_GETHOTITEM, IntPtr.Zero, IntPtr.Zero).ToInt32();
		}

		[SecurityPermission(SecurityAction.Demand, Flags = SecurityPermissionFlag.UnmanagedCode)]
		private int HotGroupInternal()
		{
			LVHITTESTINFO hitTestInfo = default(LVHITTESTINFO);
			// The cursor is turned into client coordinates, because the hit test expects a point
			// inside the list view.
			hitTestInfo.pt = PointToClient(Cursor.Position);

			IntPtr hitTestPtr = Marshal.AllocHGlobal(Marshal.SizeOf(hitTestInfo));
			Marshal.StructureToPtr(hitTestInfo, hitTestPtr, true);

			int groupIndex = SendMessage(Handle, ListViewMessage.LVM_HITTEST, (IntPtr)(-1), hitTestPtr).ToInt32();

			hitTestInfo = (LVHITTESTINFO)Marshal.PtrToStructure(hitTestPtr, typeof(LVHITTESTINFO));
			Marshal.FreeHGlobal(hitTestPtr);

			// The result counts as a group index only when the hit lands on a group header;
			// anything else returns -1, which never equals a group ID in OnPaint.
			if (hitTestInfo.flags == ListViewHitTestResult.LVHT_EX_GROUP_HEADER) return groupIndex;
			else return -1;
		}

		[SecurityPermission(SecurityAction.Demand, Flags = SecurityPermissionFlag.UnmanagedCode)]
		private int StringWidthInternal(string text)
		{
			// The text is copied to unmanaged UTF-16 memory for the wide-character message and
			// freed once the width has been read.
			IntPtr textPtr = Marshal.StringToHGlobalUni(text);
			int width = SendMessage(Handle, ListViewMessage.LVM_GETSTRINGWIDTHW, IntPtr.Zero, textPtr).ToInt32();
			Marshal.FreeHGlobal(textPtr);

			return width;
		}

		/// <summary>
		/// The parent is asked by reflection for any public GlowColor property. If there is none,
		/// its GlassForm's colour is used, and otherwise Empty is returned, which lets GlowColor
		/// fall back to the system highlight.
		/// </summary>
		internal static Color ReflectedGlowColor(Control parent)
		{
			PropertyInfo property = parent.GetType().GetProperty("GlowColor");
			if (property != null) return (Color)property.GetValue(parent, null);
			GlassForm form = parent.FindForm() as GlassForm;
			if (form != null) return form.GlowColor;
			return Color.Empty;
		}

	}
}
