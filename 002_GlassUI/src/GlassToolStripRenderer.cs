/*
 * Paints tool strips, menus, status strips and ToolStripTab items with semi-transparent white and
 * black overlays, rounded borders and a coloured glow, changing its output when a strip sits on a
 * GlassForm's glass area. Most overrides find the top-level strip with TopMostToolStrip, look up
 * the GlassForm that hosts it, and ask that form for the glow colour and for its glass-hosting,
 * raised, glaze and default-to-glass settings. Without a GlassForm they fall back to
 * SystemColors.Highlight and the strip's own BackColor. Button-like items share
 * RenderButtonInternal and every arrow goes through RenderArrowInternal. Tabs are painted by the
 * virtual OnRenderTabBackground, which is reached from OnRenderItemBackground or from the public
 * DrawTabBackground and outlines each tab with TabPath.
 */
#define CODE_ANALYSIS

using System;
using System.Drawing;
using System.Windows.Forms;
using System.Drawing.Drawing2D;
using System.Resources;

namespace GlassUI
{
    /// <summary>
    /// SuppressMessageAttribute is conditional on the CODE_ANALYSIS symbol, so the #define above is
    /// what keeps this CA1704 suppression for the word Renderer in the compiled class.
    /// </summary>
    [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId = "Renderer")]
    public class GlassToolStripRenderer : ToolStripRenderer
    {
        #region Single-Instance Rendering Routines

        /// <summary>
        /// Arrows are always drawn in black through the shared arrow routine, whatever arrow colour
        /// the event carries, so they get the same white glow as the overflow and split-button
        /// arrows.
        /// </summary>
        protected override void OnRenderArrow(ToolStripArrowRenderEventArgs e)
        {
            RenderArrowInternal(e.Graphics, e.ArrowRectangle, e.Direction, Color.Black);
        }

        protected override void OnRenderButtonBackground(ToolStripItemRenderEventArgs e)
        {
            base.OnRenderButtonBackground(e);

            // A ToolStripButton takes its filled look from Checked. Any other item, such as a
            // drop-down button routed here from OnRenderDropDownButtonBackground, uses Pressed
            // instead, so an open drop-down keeps the solid highlight.
            bool isChecked = (e.Item is ToolStripButton) ? ((ToolStripButton)e.Item).Checked : e.Item.Pressed;
            // The bounds start at (0,0) with the item's size, the same item-local frame every item
            // painter in this renderer uses.
            Rectangle itemBounds = new Rectangle(Point.Empty, e.Item.Size);

            RenderButtonInternal(e.Graphics, e.ToolStrip, itemBounds, e.Item.Selected, isChecked, e.Item.Pressed);            
        }

        protected override void OnRenderDropDownButtonBackground(ToolStripItemRenderEventArgs e)
        {
            base.OnRenderDropDownButtonBackground(e);

            // Drop-down buttons get exactly the same rounded background as plain buttons.
            OnRenderButtonBackground(e);
        }

        protected override void OnRenderGrip(ToolStripGripRenderEventArgs e)
        {
            Graphics graphics = e.Graphics;
            Rectangle bounds = e.GripBounds;
            ToolStrip toolStrip = e.ToolStrip;
            bool rightToLeft = e.ToolStrip.RightToLeft == RightToLeft.Yes;
            int gripThickness = (toolStrip.Orientation == Orientation.Horizontal) ? bounds.Height : bounds.Width;
            int otherThickness = (toolStrip.Orientation == Orientation.Horizontal) ? bounds.Width : bounds.Height;

            // Each dot takes a 4-pixel step and 8 pixels of the grip's length stay empty. A grip
            // 24 pixels long gives (24 - 8) / 4 = 4 dots. Anything shorter than 12 pixels gives
            // zero or a negative count, and the test below skips drawing, which also avoids
            // allocating an array of negative size.
            int dotCount = (gripThickness - 8) / 4;

            if (dotCount > 0)
            {
                // Dots on a MenuStrip start 2 pixels further in. The loop places them at 5, 9, 13,
                // 17 on a plain strip and at 7, 11, 15, 19 on a menu strip. They sit across the
                // grip's middle (otherThickness / 2) along the other axis.
                int offsetFromEdge = ((toolStrip as MenuStrip) != null) ? 2 : 0;

                Rectangle[] dots = new Rectangle[dotCount];
                
                for (int i = 0, pos = 5 + offsetFromEdge, otherPos = otherThickness / 2; i < dotCount; i++, pos += 4)
                    dots[i] = (toolStrip.Orientation == Orientation.Horizontal) ? new Rectangle(otherPos, pos, 2, 2) : new Rectangle(pos, otherPos, 2, 2);

                // Each dot is painted twice to look embossed: a white square, then a black square
                // one pixel up and one pixel sideways. Left to right, the white dot stays at x and
                // the black copy goes to (x-1, y-1). Right to left, the dots are first moved to
                // x-1 for the white pass and then back by +1 and up 1, so black lands at (x, y-1).
                // This mirrors the shading.
                int offset = rightToLeft ? 1 : -1;

                if (rightToLeft)
                    for (int i = 0; i < dotCount; i++)
                        dots[i].Offset(-offset, 0);

                using (Brush whiteBrush = new SolidBrush(Color.FromArgb(128, Color.White)))
                    graphics.FillRectangles(whiteBrush, dots);

                for (int i = 0; i < dotCount; i++)
                    dots[i].Offset(offset, -1);

                using (Brush blackBrush = new SolidBrush(Color.FromArgb(128, Color.Black)))
                    graphics.FillRectangles(blackBrush, dots);
            }
        }

        protected override void OnRenderImageMargin(ToolStripRenderEventArgs e)
        {
            // The image margin of a drop-down menu is darkened with black at alpha 64, whatever
            // the menu's colours.
            using (Brush b = new SolidBrush(Color.FromArgb(64, Color.Black)))
                e.Graphics.FillRectangle(b, e.AffectedBounds);
        }

        protected override void OnRenderItemBackground(ToolStripItemRenderEventArgs e)
        {
            // ToolStripTab items take the virtual tab painter, so a subclass that overrides
            // OnRenderTabBackground changes tab painting here too. Every other item keeps the base
            // behaviour.
            if (e.Item is ToolStripTab)
                OnRenderTabBackground(e);
            else
                base.OnRenderItemBackground(e);
        }

        protected override void OnRenderItemCheck(ToolStripItemImageRenderEventArgs e)
        {
            // The check mark is drawn as a vector shape only when a check image is supplied, the
            // menu item has no image of its own and the item is a ToolStripMenuItem. In every
            // other case nothing is drawn.
            if (e.Image != null && e.Item.Image == null && e.Item is ToolStripMenuItem)
            {
                var menuItem = e.Item as ToolStripMenuItem;

                if (menuItem.CheckState != CheckState.Unchecked)
                {
                    // The check image area is first covered with the item's BackColor and then
                    // shrunk by 2 on each side. A 16x16 area at (0,0) becomes 12x12 at (2,2).
                    Rectangle r = e.ImageRectangle;
                    using (Brush b = new SolidBrush(e.Item.BackColor))
                        e.Graphics.FillRectangle(b, r);
                    r.Inflate(-2, -2);

                    using (Brush b = new SolidBrush(e.Item.ForeColor))
                    {
                        switch (menuItem.CheckState)
                        {
                            case CheckState.Indeterminate:
                                {
                                    // Indeterminate draws a 6x6 dot centred in the shrunk
                                    // rectangle. For (2,2,12,12) the dot is at (5,5), so its
                                    // centre is (8,8).
                                    Rectangle d = new Rectangle(r.Left + r.Width / 2 - 3, r.Top + r.Height / 2 - 3, 6, 6);
                                    e.Graphics.FillEllipse(b, d);
                                }
                                break;
                            case CheckState.Checked:
                                {
                                    // This is a closed check-mark outline: left middle, down to a
                                    // third across at the bottom, up to the top-right corner, back
                                    // to an inner notch at 70 percent of the height. For
                                    // (2,2,12,12) the points are (2,8), (6,14), (14,2), (6,10),
                                    // (2,8). The 70 percent value truncates: (int)(12 * 0.7) = 8.
                                    Point[] pt = new Point[]
                                    {
                                        new Point(r.Left, r.Top + r.Height/2),
                                        new Point(r.Left + r.Width/3, r.Top + r.Height),
                                        new Point(r.Left + r.Width, r.Top),
                                        new Point(r.Left + r.Width/3, r.Top + (int)(r.Height*0.7)),
                                        new Point(r.Left, r.Top + r.Height/2)
                                    };
                                    using (GraphicsPath p = new GraphicsPath())
                                    {
                                        p.AddLines(pt);
                                        p.CloseFigure();
                                        e.Graphics.FillPath(b, p);
                                    }
                                }
                                break;
                        }
                    }
                }
            }
        }

        protected override void OnRenderItemImage(ToolStripItemImageRenderEventArgs e)
        {
            if (e.Image != null)
            {
                // A disabled item draws a greyed copy made by CreateDisabledImage. That copy is
                // disposed right after drawing, while the item's own image is drawn directly and
                // left alone.
                Image image = e.Item.Enabled ? e.Image : CreateDisabledImage(e.Image);
                e.Graphics.DrawImage(image, e.ImageRectangle);
                if (image != e.Image) image.Dispose();
            }
        }

        protected override void OnRenderItemText(ToolStripItemTextRenderEventArgs e)
        {
            Rectangle r = e.TextRectangle;
            // Inflate(4, 0) widens the text rectangle by 4 pixels on each side, 8 in all. Only the
            // height is then replaced by the measured height of the text within that wider size.
            // The same trailing 8 is passed to the draw call below.
            r.Inflate(4, 0);

            Size constraint = r.Size;
            r.Height = GlassUtilities.MeasureThemedText(e.Graphics, e.Text, e.TextFont, constraint, e.TextFormat, 8).Height;

            // Centres the text vertically in the item. Default: (24 - 16) / 2 = 4. TextAboveImage
            // centres text and image as one block: with height 48, image 16, text 16 the text top
            // is (48 - 16 - 16) / 2 = 8. ImageAboveText puts it below the image: (48 + 16 - 16) /
            // 2 = 24. An item without an image counts a height of 0.
            int imageHeight = e.Item.Image == null ? 0 : e.Item.Image.Height;
            switch (e.Item.TextImageRelation)
            {
                case TextImageRelation.TextAboveImage:
                    r.Y = (e.Item.Bounds.Height - imageHeight - r.Height) / 2;
                    break;
                case TextImageRelation.ImageAboveText:
                    r.Y = (e.Item.Bounds.Height + imageHeight - r.Height) / 2;
                    break;
                default:
                    r.Y = (e.Item.Bounds.Height - r.Height) / 2;
                    break;
            }

            // Disabled items always use GrayText. Enabled menu items use their own ForeColor, and
            // every other item uses the colour the event supplies.
            Color textColor = (!e.Item.Enabled) ? SystemColors.GrayText : e.Item is ToolStripMenuItem ? e.Item.ForeColor : e.TextColor;

            GlassUtilities.DrawThemedText(e.Graphics, e.Text, e.TextFont, r, textColor, e.TextFormat, 8, e.TextDirection);
        }

        protected override void OnRenderLabelBackground(ToolStripItemRenderEventArgs e)
        {
            // Labels keep the base background. Glass handling for labels lives in the status-label
            // override instead.
            base.OnRenderLabelBackground(e);
        }

        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1800:DoNotCastUnnecessarily")]
        protected override void OnRenderMenuItemBackground(ToolStripItemRenderEventArgs e)
        {
            e.Graphics.SmoothingMode = SmoothingMode.HighQuality;

            // The glow colour belongs to the form hosting the top-level strip. A ContextMenuStrip
            // is looked up through the control it was opened from. When it has no SourceControl,
            // or the form is not a GlassForm, SystemColors.Highlight is used.
            ToolStrip toolStrip = TopMostToolStrip(e.ToolStrip);
            Control sourceControl = (toolStrip as ContextMenuStrip) != null ? ((ContextMenuStrip)toolStrip).SourceControl : toolStrip;

            GlassForm form = sourceControl == null ? null : sourceControl.FindForm() as GlassForm;

            Color systemHighlightColor = SystemColors.Highlight;
            if (form != null)
            {
                systemHighlightColor = form.GetGlowColor(toolStrip);
                // GetGlowColor returns Color.Empty when the strip has no colour of its own, and
                // the form-wide GlowColor is used then.
                if (systemHighlightColor.IsEmpty)
                    systemHighlightColor = form.GlowColor;
            }

            // Because && binds tighter than ||, this reads Selected || (Pressed && !DesignMode).
            // Hovered items are always highlighted, but items that are only pressed are skipped in
            // the designer.
            if (e.Item.Selected || e.Item.Pressed && !DesignMode(e.ToolStrip))
            {
                // Drop-down items highlight only their ContentRectangle. Items on a top-level
                // strip use their full size, one pixel shorter at top and bottom. A 40x24 item
                // gives (0,1,40,22).
                Rectangle bounds = e.ToolStrip.IsDropDown ? e.Item.ContentRectangle : new Rectangle(Point.Empty, e.Item.Size);
                if (!e.ToolStrip.IsDropDown)
                    bounds.Inflate(0, -1);

                Color endColor = systemHighlightColor;

                using (GraphicsPath path = GlassUtilities.RoundedRectangle(bounds, 4))
                {
                    // An angle of 90 runs the gradient top to bottom on a horizontal strip, and 0
                    // runs it left to right on a vertical one. Both go from half-transparent white
                    // to the glow colour.
                    int angle = (e.ToolStrip.Orientation == Orientation.Horizontal) ? 90 : 0;
                    using (Brush b = new LinearGradientBrush(bounds, Color.FromArgb(128, Color.White), endColor, angle))
                        e.Graphics.FillPath(b, path);

                    // The border alpha is raised to at least 192, so a glow colour at alpha 64
                    // still gives a visible border. The same pen is then reused at white 192 for
                    // an inner outline inset by one pixel with radius 3.
                    using (Pen p = new Pen(Color.FromArgb(Math.Max(192, (int)endColor.A), endColor)))
                    {
                        e.Graphics.DrawPath(p, path);

                        bounds.Inflate(-1, -1);
                        path.Reset();
                        using (GraphicsPath inner = GlassUtilities.RoundedRectangle(bounds, 3))
                            path.AddPath(inner, false);

                        p.Color = Color.FromArgb(192, Color.White);
                        e.Graphics.DrawPath(p, path);
                    }
                }
            }
        }

        protected override void OnRenderOverflowButtonBackground(ToolStripItemRenderEventArgs e)
        {
            base.OnRenderOverflowButtonBackground(e);

            Graphics g = e.Graphics;
            // The normal button background is painted first and the overflow glyph on top of it.
            OnRenderButtonBackground(e);

            bool horz = e.ToolStrip.Orientation == Orientation.Horizontal;

            Rectangle arrowRectangle = new Rectangle(Point.Empty, e.Item.Size);
            // The glyph box is 10x10, centred across the item and 14 pixels above its bottom.
            // Bottom is read before Y and Height change, so a 16x24 item gives X = 8 - 5 = 3 and Y
            // = 24 - 14 = 10, which is (3,10,10,10). The arrow is centred at (8,15).
            arrowRectangle.X = (arrowRectangle.Width / 2) - 5;
            arrowRectangle.Width = 10;
            arrowRectangle.Y = arrowRectangle.Bottom - 14;
            arrowRectangle.Height = 10;

            // Horizontal strips overflow downward and vertical strips to the right, and the arrow
            // points to match.
            ArrowDirection arrowDirection = horz ? ArrowDirection.Down : ArrowDirection.Right;

            e.Graphics.CompositingMode = CompositingMode.SourceOver;
            RenderArrowInternal(g, arrowRectangle, arrowDirection, Color.Black);

            using (Pen p = new Pen(Color.Black))
            {
                // A short black bar is drawn beside the arrow: along the top of the box on
                // horizontal strips, and along its left side on vertical ones.
                if (horz)
                    g.DrawLine(p, arrowRectangle.X + 2, arrowRectangle.Y + 1, arrowRectangle.Right - 2, arrowRectangle.Y + 1);
                else
                    g.DrawLine(p, arrowRectangle.X, arrowRectangle.Y + 2, arrowRectangle.X, arrowRectangle.Bottom - 2);
            }
        }

        protected override void OnRenderSeparator(ToolStripSeparatorRenderEventArgs e)
        {
            bool disposeDarkPen = true;
            bool disposeLightPen = true;

            Color darkColor = Color.FromArgb(128, Color.Black);
            Color lightColor = Color.FromArgb(128, Color.White);
            
            Pen darkPen = new Pen(darkColor);
            Pen lightPen = new Pen(lightColor);
            
            Rectangle bounds = new Rectangle(Point.Empty, e.Item.Size);

            // This is true for every ToolStripSeparator. The false case only arises when another
            // item type is passed here, and then the double line below is always drawn.
            bool isContextSeparator = e.Item as ToolStripSeparator != null;
            bool isMenuSeparator = false;

            if (isContextSeparator)
            {
                if (e.Vertical)
                {
                    if (!e.Item.IsOnDropDown)
                    {
                        // truly vertical - only happens in ToolStrip case, as Menus have vertical orientation on vertical separators.
                        bounds.Y += 3;
                        // Vertical separators on a plain ToolStrip lose 3 pixels at each end.
                        // Math.Max keeps the height from going negative when the item is shorter
                        // than 6 pixels.
                        bounds.Height = Math.Max(0, bounds.Height - 6);
                    }
                }
                else
                {
                    ToolStripDropDownMenu dropDownMenu = e.Item.GetCurrentParent() as ToolStripDropDownMenu;

                    if (dropDownMenu != null)
                    {
                        if (dropDownMenu.RightToLeft == RightToLeft.No)
                        {
                            // In a drop-down menu the line starts past the image margin held in
                            // Padding.Left and runs to the menu's right edge. With Padding.Left 30
                            // and width 200 it covers X = 28 to 200, a width of 172. Right to
                            // left, it starts at 2 and stops before Padding.Right.
                            bounds.X += dropDownMenu.Padding.Left - 2;
                            bounds.Width = dropDownMenu.Width - bounds.X;
                        }
                        else
                        {

                            bounds.X += 2;
                            bounds.Width = (dropDownMenu.Width - bounds.X) - dropDownMenu.Padding.Right;
                        }
                    }
                    else
                    {
                        // A horizontal separator whose parent is not a ToolStripDropDownMenu is
                        // drawn as a menu separator: shortened by 2 at each end and given the
                        // light second line.
                        isMenuSeparator = true;
                    }
                }
            }
            try
            {
                if (e.Vertical)
                {
                    // the pens run along the following axis (which is the Width of the separator):
                    //
                    // |OOOOO|
                    // |OOOOO|------- Width
                    // |OOOOO|
                    //
                    // we want to deflate the rect in the other axis (height)
                    //  to give the line a nice thin look:
                    //     
                    // O
                    //|O|------ leave this much room vertically so the width is aligned.
                    // O

                    if (bounds.Height >= 4)
                    {
                        // The 2-pixel trim only happens when at least 4 pixels are left, so the
                        // line never gets a negative length.
                        bounds.Inflate(0, -2);
                    }
                    bool rightToLeft = e.Item.RightToLeft == RightToLeft.Yes;
                    Pen penTop = (rightToLeft) ? lightPen : darkPen;
                    Pen penBottom = (rightToLeft) ? darkPen : lightPen;

                    // Two one-pixel lines are drawn side by side, the second one pixel right and
                    // one pixel lower. For a width of 6 they fall at x = 3 and x = 4. Right to
                    // left swaps the dark and light pens.
                    int midPoint = bounds.Width / 2;
                    e.Graphics.DrawLine(penTop, midPoint, bounds.Top, midPoint, bounds.Bottom - 1);
                    midPoint++;

                    e.Graphics.DrawLine(penBottom, midPoint, bounds.Top + 1, midPoint, bounds.Bottom);
                }
                else
                {
                    // the pens run along the following axis (which is the Width of the separator):
                    //
                    // OOOOO
                    // OOOOO------ Width
                    // OOOOO        
                    //       ---- leave this much room horizontally so the width is aligned.

                    if (isMenuSeparator)
                    {
                        // Only menu separators are trimmed horizontally, and only when at least 4
                        // pixels wide.
                        if (bounds.Width >= 4)
                        {
                            bounds.Inflate(-2, 0);
                        }
                    }

                    int midPoint = bounds.Height / 2;
                    e.Graphics.DrawLine(darkPen, bounds.Left, midPoint, bounds.Right - 1, midPoint);

                    // Separators inside drop-down menus get just the single dark line. Menu
                    // separators and non-separator items also get the light line one pixel below
                    // it.
                    if (!isContextSeparator || isMenuSeparator)
                    {
                        midPoint++;
                        e.Graphics.DrawLine(lightPen, bounds.Left + 1, midPoint, bounds.Right - 1, midPoint);
                    }
                }
            }
            finally
            {
                // Both pens are released here even if a DrawLine call throws.
                if (disposeDarkPen && darkPen != null)
                {
                    darkPen.Dispose();
                }
                if (disposeLightPen && lightPen != null)
                {
                    lightPen.Dispose();
                }
            }
        }

        protected override void OnRenderSplitButtonBackground(ToolStripItemRenderEventArgs e)
        {
            base.OnRenderSplitButtonBackground(e);

            // The item is used as a ToolStripSplitButton without a null check, so this override
            // expects only split buttons.
            ToolStripSplitButton splitButton = e.Item as ToolStripSplitButton;

            Rectangle buttonBounds = new Rectangle(Point.Empty, splitButton.ButtonBounds.Size);
            // The arrow area runs from the right edge of the button part to 3 pixels short of the
            // drop-down part's right edge. Vertically it is inset 2 at the top and 3 at the
            // bottom.
            Rectangle arrowBounds = Rectangle.FromLTRB(buttonBounds.Right, buttonBounds.Top + 2, splitButton.DropDownButtonBounds.Right - 3, buttonBounds.Bottom - 3);

            // Excluding the button part lets the first call paint the whole item's rounded
            // background but show it only over the drop-down part. That part is checked when the
            // drop-down is pressed, and pressed when either part is.
            e.Graphics.SetClip(buttonBounds, CombineMode.Exclude);
            RenderButtonInternal(e.Graphics, e.ToolStrip, new Rectangle(Point.Empty, e.Item.Size),
                splitButton.DropDownButtonSelected, splitButton.DropDownButtonPressed, splitButton.DropDownButtonPressed || splitButton.ButtonPressed);
            e.Graphics.ResetClip();
            // After the clip is reset, the button part is painted on its own, on top. Its state
            // comes only from ButtonSelected and ButtonPressed.
            RenderButtonInternal(e.Graphics, e.ToolStrip, buttonBounds, splitButton.ButtonSelected, false, splitButton.ButtonPressed);
            RenderArrowInternal(e.Graphics, arrowBounds, ArrowDirection.Down, splitButton.ForeColor);   
        }


        protected override void OnRenderStatusStripSizingGrip(ToolStripRenderEventArgs e)
        {
            StatusStrip statusStrip = e.ToolStrip as StatusStrip;
            if (statusStrip != null)
            {
                Rectangle bounds = statusStrip.SizeGripBounds;
                // A zero-sized grip means it isn't shown, and nothing is painted.
                if (bounds.Width > 0 && bounds.Height > 0)
                {
                    Rectangle[] whiteRectangles = new Rectangle[baseSizeGripRectangles.Length];
                    Rectangle[] darkRectangles = new Rectangle[baseSizeGripRectangles.Length];

                    for (int i = 0; i < baseSizeGripRectangles.Length; i++)
                    {
                        // Rectangle is a struct, so r is a copy and the base layout in the field
                        // stays unchanged between paints.
                        Rectangle r = baseSizeGripRectangles[i];
                        if (statusStrip.RightToLeft == RightToLeft.Yes)
                        {
                            // Right to left mirrors each square within the grip's width. With
                            // width 12, a square at X 8 with width 2 moves to 12 - 8 - 2 = 2.
                            r.X = bounds.Width - r.X - r.Width;
                        }
                        r.Offset(bounds.X, bounds.Bottom - 12); // remember this is rendered BEFORE the border.
                        whiteRectangles[i] = r;

                        // The dark copy sits one pixel up and one pixel toward the strip's
                        // interior: left for left-to-right, right for right-to-left. White is
                        // filled first and dark second, so the dark square overlaps it.
                        if (statusStrip.RightToLeft == RightToLeft.Yes)
                        {
                            r.Offset(1, -1);
                        }
                        else
                        {
                            r.Offset(-1, -1);
                        }
                        darkRectangles[i] = r;
                    }

                    using (Brush whiteBrush = new SolidBrush(Color.FromArgb(128, Color.White)))
                    using (Brush darkBrush = new SolidBrush(Color.FromArgb(128, Color.Black)))
                    {
                        e.Graphics.FillRectangles(whiteBrush, whiteRectangles);
                        e.Graphics.FillRectangles(darkBrush, darkRectangles);
                    }
                }
            }
        }

        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1800:DoNotCastUnnecessarily")]
        protected override void OnRenderToolStripBackground(ToolStripRenderEventArgs e)
        {
            ToolStrip toolStrip = TopMostToolStrip(e.ToolStrip);
            // As with menu items, a context menu is traced to its source control before looking
            // for the GlassForm.
            Control sourceControl = (toolStrip as ContextMenuStrip) != null ? ((ContextMenuStrip)toolStrip).SourceControl : toolStrip;
            
            GlassForm form = sourceControl == null ? null : sourceControl.FindForm() as GlassForm;
            Color backColor = e.ToolStrip.BackColor;
            // The design-mode check uses the form's site when a GlassForm was found, and the
            // strip's own site otherwise.
            bool inDesignMode = form == null ? DesignMode(e.ToolStrip) : DesignMode(form);
            bool hostedOnGlass = form != null && form.ControlIsOnGlass(e.ToolStrip);
            bool glazeDropDowns = form != null && form.GetGlazeDropDowns(toolStrip);
            bool raised = form != null && form.GetRaisedToolStrip(e.ToolStrip);
            bool isActualGlass = form != null && form.GetDefaultToGlass(e.ToolStrip);

            // On glass the strip is cleared to transparent. If the form also defaults this strip
            // to actual glass, backColor becomes Color.Empty, so the final Clear below paints no
            // colour over the glass.
            if (hostedOnGlass)
            {
                e.Graphics.Clear(Color.Transparent);

                // clear last if we're trying to use actual glass
                if (isActualGlass)
                    backColor = Color.Empty;
            }
            
            // see if we're a strip that hosted on the glass - going to do this by walking (necessary)
            // up the tree.
            else if (e.ToolStrip.IsDropDown && GlassUtilities.GlassEnabled && !inDesignMode)
            {
                // This branch only runs for drop-downs when DWM composition is on and outside the
                // designer. Drop-downs that are not glazed fall through and are cleared with
                // backColor below.
                if (toolStrip != null && glazeDropDowns)
                {
                    // here's the secret sauce - if you want to "Glaze" DO NOT do a FillRectangle - DWM 
                    // Doesn't really support ARGB transparency - it alpha blends the black of the standard GDI.
                    
                    // if you DWMAPI.DwmExtendFrameIntoClientArea on the GripBounds of the DropDown
                    // then you can display actual glass.
                    NativeMethods.DWMAPI.MARGINS margins = new NativeMethods.DWMAPI.MARGINS(-1, 0, 0, 0);
                    // One margin is -1. DWM treats a negative margin as extending the frame across
                    // the whole client area of the drop-down's window.
                    NativeMethods.DWMAPI.DwmExtendFrameIntoClientArea(e.ToolStrip.Handle, ref margins);

                    // Paint in the same color the region we can't display
                    // if you do this alpha blending works as you might expect.
                    e.Graphics.Clear(GlassUtilities.SystemGlassColor);

                    return; // return w/o the .ControlPaint() as this otherwise will negate the glaze.
                }
            }
            else
            {
                using (Brush b = new SolidBrush(backColor))
                    e.Graphics.FillRectangle(b, e.ToolStrip.ClientRectangle);
            }

            if (e.ToolStrip.IsDropDown)
            {
                // Drop-downs, including unglazed ones on glass systems, end with a plain Clear in
                // backColor.
                e.Graphics.Clear(backColor);
            }
            else if (raised)
            {
                // Raised strips get a rounded rectangle of radius 4 filled with backColor. It is
                // overlaid by a gradient from white at alpha 192 to black at alpha 64, top to
                // bottom on horizontal strips.
                e.Graphics.SmoothingMode = SmoothingMode.HighQuality;

                using (GraphicsPath path = GlassUtilities.RoundedRectangle(e.AffectedBounds, 4))
                {
                    using (Brush b = new SolidBrush(backColor))
                        e.Graphics.FillPath(b, path);

                    int angle = (e.ToolStrip.Orientation == Orientation.Horizontal) ? 90 : 0;
                    using (Brush b = new LinearGradientBrush(e.AffectedBounds, Color.FromArgb(192, 255, 255, 255), Color.FromArgb(64, 0, 0, 0), angle))
                        e.Graphics.FillPath(b, path);
                }
            }
            else
            {
                // A flat strip off glass is filled twice with the same colour: by the
                // FillRectangle above and then by this Clear.
                e.Graphics.Clear(backColor);
            }
        }

        protected override void OnRenderToolStripBorder(ToolStripRenderEventArgs e)
        {
            Rectangle bounds = e.ToolStrip.ClientRectangle;

            if (e.ToolStrip.IsDropDown)
            {
                // drop down borders aren't rendered - the Region is something altogether different.
                bounds.Width -= 1;
                // DrawRectangle covers Width + 1 by Height + 1 pixels, so taking one off each
                // keeps the right and bottom edges inside the client area.
                bounds.Height -= 1;
                // notice the border is over system color (which is set to the window color too)
                // to keep transparency on the border - this means only 
                // glassed sections will show glass.
                Color borderColor = GlassUtilities.SystemGlassColor;
                // The drop-down border uses the system glass colour with its alpha raised to at
                // least 192.
                using (Pen border = new Pen(Color.FromArgb(Math.Max(192, (int)borderColor.A), borderColor)))
                    e.Graphics.DrawRectangle(border, bounds);
            }
            else
            {
                // determine the correct host to ask to glaze.
                ToolStrip toolStripHost = TopMostToolStrip(e.ToolStrip);

                // does it want to be raised?
                GlassForm form = toolStripHost == null ? null : toolStripHost.FindForm() as GlassForm;
                // Only raised strips get a border. Flat, non-drop-down strips draw nothing here.
                bool raised = form != null && form.GetRaisedToolStrip(e.ToolStrip);

                if (raised)
                {
                    Color outerColor = e.ToolStrip.BackColor;
                    // The outer rounded border uses the glass colour when composition is on, and
                    // the strip's BackColor otherwise. A white inner line inset by one pixel with
                    // radius 3 follows.
                    Color innerColor = GlassUtilities.GlassEnabled ? GlassUtilities.SystemGlassColor : outerColor;

                    using (GraphicsPath path = GlassUtilities.RoundedRectangle(bounds, 4))
                    using (Pen p = new Pen(Color.FromArgb(Math.Max(192, (int)innerColor.A), innerColor)))
                    {
                        e.Graphics.DrawPath(p, path);

                        bounds.Inflate(-1, -1);
                        path.Reset();
                        path.AddPath(GlassUtilities.RoundedRectangle(bounds, 3), false);

                        p.Color = Color.FromArgb(192, Color.White);
                        e.Graphics.DrawPath(p, path);
                    }
                }
            }
        }

        protected override void OnRenderToolStripContentPanelBackground(ToolStripContentPanelRenderEventArgs e)
        {
            GlassForm form = e.ToolStripContentPanel.FindForm() as GlassForm;
            // A panel on glass is filled with Color.Empty so glass shows through. Setting Handled
            // then keeps the default panel painting from drawing over it.
            Color backColor = form != null && form.ControlIsOnGlass(e.ToolStripContentPanel) ? Color.Empty : e.ToolStripContentPanel.BackColor;

            using (Brush b = new SolidBrush(backColor))
                e.Graphics.FillRectangle(b, e.ToolStripContentPanel.ClientRectangle);
            e.Handled = true;
        }

        protected override void OnRenderToolStripPanelBackground(ToolStripPanelRenderEventArgs e)
        {
            GlassForm form = e.ToolStripPanel.FindForm() as GlassForm;
            // Same rule as the content panel: transparent on glass, BackColor otherwise, and the
            // default painting is suppressed.
            Color backColor = form != null && form.ControlIsOnGlass(e.ToolStripPanel) ? Color.Empty : e.ToolStripPanel.BackColor;

            using (Brush b = new SolidBrush(backColor))
                e.Graphics.FillRectangle(b, e.ToolStripPanel.ClientRectangle);
            e.Handled = true;
        }

        protected override void OnRenderToolStripStatusLabelBackground(ToolStripItemRenderEventArgs e)
        {
            GlassForm form = e.ToolStrip.FindForm() as GlassForm;
            bool hostedOnGlass = (form != null && form.ControlIsOnGlass(e.ToolStrip));

            // Status labels on glass get no background so the glass stays visible. Elsewhere they
            // are filled with their BackColor.
            if (!hostedOnGlass)
            {
                Rectangle bounds = new Rectangle(Point.Empty, e.Item.Size);
                using (Brush b = new SolidBrush(e.Item.BackColor))
                    e.Graphics.FillRectangle(b, bounds);
            }
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Draws a ToolStripTab to the specified Graphics canvas.
        /// </summary>
        /// <param name="e">arguments to the painting routine.</param>
        /// <remarks>
        /// Exposing this method allows ToolStripTabs to be custom-painted while
        /// still retaining Glass functionality.
        /// </remarks>
        public void DrawTabBackground(ToolStripItemRenderEventArgs e)
        {
            // The call goes through the virtual method, so an override in a subclass is also used
            // by callers of this method.
            OnRenderTabBackground(e);
        }

        #endregion

        #region Virtualized Rendering Routines

        /// <summary>
        /// Renders the tab background
        /// </summary>
        /// <param name="e">event arguments detailing the ToolStripTab to be painted and the ToolStrip the event originated from.</param>
        protected virtual void OnRenderTabBackground(ToolStripItemRenderEventArgs e)
        {
            // The item is assumed to be a ToolStripTab. OnRenderItemBackground only routes such
            // items here.
            ToolStripTab item = e.Item as ToolStripTab;
            bool hostedOnGlass = false;
            e.Graphics.SmoothingMode = SmoothingMode.HighQuality;
            e.Graphics.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality;

            ToolStrip toolStrip = TopMostToolStrip(e.ToolStrip);
            GlassForm form = toolStrip.FindForm() as GlassForm;

            Color systemHighlightColor = SystemColors.Highlight;
            Color tabEdgeColor = Color.FromArgb(192, Color.White);
            // The gradient fades to the tab's BackColor. On glass it fades to Transparent instead,
            // so the glass shows through the tab.
            Color transparentColor = item.BackColor;

            if (form != null)
            {
                systemHighlightColor = form.GetGlowColor(toolStrip);
                if (systemHighlightColor.IsEmpty)
                    systemHighlightColor = form.GlowColor;

                hostedOnGlass = form.ControlIsOnGlass(e.ToolStrip);
            }

            if (hostedOnGlass)
            {
                transparentColor = Color.Transparent;
            }

            // Only checked or hovered tabs are painted. Other tabs leave the strip's background
            // untouched.
            if (item.Checked || item.Selected)
            {
                Rectangle scaleTransform = new Rectangle(Point.Empty, e.Item.Size);
                GraphicsPath scalePath = TabPath(scaleTransform, 8, item.TabOrientation);

                float angle;
                Rectangle fillRectangle;

                // The angle puts the white end of the gradient on the tab's rounded side. Top tabs
                // fade downward at 90, bottom tabs upward at 270, left tabs left to right at 0,
                // and right tabs right to left at 180.
                switch (item.TabOrientation)
                {
                    case TabAlignment.Left:
                        angle = 0f;
                        break;
                    case TabAlignment.Right:
                        angle = 180f;
                        break;
                    case TabAlignment.Bottom:
                        angle = 270f;
                        break;
                    default:
                        angle = 90f;
                        break;
                }


                // On glass, SourceCopy makes the gradient's transparent end replace pixels instead
                // of blending over them. SourceOver is restored right after the fill so the glow
                // and borders blend normally.
                if (hostedOnGlass)
                    e.Graphics.CompositingMode = System.Drawing.Drawing2D.CompositingMode.SourceCopy;
                
                fillRectangle = scaleTransform;
                fillRectangle.Height = fillRectangle.Height + 1;
                fillRectangle.Width = fillRectangle.Width + 1;

                using (Brush b = new LinearGradientBrush(fillRectangle, tabEdgeColor, transparentColor, angle))
                    e.Graphics.FillPath(b, scalePath);

                e.Graphics.CompositingMode = System.Drawing.Drawing2D.CompositingMode.SourceOver;

                // Hovered tabs that aren't checked get a glow: an ellipse the size of the tab,
                // shifted down by half its height and clipped to the tab outline. On a 60x24 tab
                // it is (0,12,60,24), so the bright centre sits at (30,24) on the bottom edge.
                if (!item.Checked)
                {
                    Rectangle glowTransform = scaleTransform;
                    glowTransform.Offset(0, glowTransform.Height / 2);
                    using (GraphicsPath glowPath = new GraphicsPath())
                    {
                        glowPath.AddEllipse(glowTransform);
                        using (PathGradientBrush glow = new PathGradientBrush(glowPath))
                        {
                            glow.CenterColor = systemHighlightColor;
                            glow.SurroundColors = new Color[] { Color.Transparent };

                            e.Graphics.SetClip(scalePath, CombineMode.Replace);
                            e.Graphics.FillPath(glow, glowPath);
                            e.Graphics.ResetClip();
                        }
                    }
                }

                // The border uses the glass colour when composition is on, and the top-level
                // strip's BackColor otherwise. Its alpha is raised to at least 192.
                Color borderColor = toolStrip.BackColor;
                if (GlassUtilities.GlassEnabled)
                    borderColor = GlassUtilities.SystemGlassColor;
                using (Pen p = new Pen(Color.FromArgb(Math.Max(192, (int)borderColor.A), borderColor)))
                {
                    e.Graphics.DrawPath(p, scalePath);

                    // The inner white outline is inset by one pixel on the three rounded sides and
                    // shares the open side. For a Top tab the outer path spans x 0..W-1 and y
                    // 0..H-1. The inner rectangle (1,1,W-2,H-1) gives x 1..W-2 and y 1..H-1,
                    // reaching the same bottom edge.
                    switch (item.TabOrientation)
                    {
                        case TabAlignment.Bottom:

                            // Bottom Right
                            scaleTransform.Width = scaleTransform.Width - 2;
                            scaleTransform.Height = scaleTransform.Height - 1;

                            scaleTransform.Offset(1, 0);
                            break;
                        case TabAlignment.Left:

                            // Left Bottom
                            scaleTransform.Width = scaleTransform.Width - 1;
                            scaleTransform.Height = scaleTransform.Height - 2;
                            scaleTransform.Offset(1, 1);
                            break;
                        case TabAlignment.Right:

                            scaleTransform.Width = scaleTransform.Width - 1;
                            scaleTransform.Height = scaleTransform.Height - 2;
                            scaleTransform.Offset(0, 1);
                            break;
                        default:

                            scaleTransform.Width = scaleTransform.Width - 2;
                            scaleTransform.Height = scaleTransform.Height - 1;
                            scaleTransform.Offset(1, 1);
                            break;
                    }


                    scalePath.Reset();
                    using (GraphicsPath inner = TabPath(scaleTransform, 7, item.TabOrientation))
                        scalePath.AddPath(inner, false);
                    p.Color = Color.FromArgb(192, Color.White);
                    e.Graphics.DrawPath(p, scalePath);
                }
                scalePath.Dispose();
            }
        }


        #endregion

        #region Internal Rendering Helpers

        internal static bool DesignMode(System.ComponentModel.Component component)
        {
            // DesignMode is sealed, which prevents tests - we're testing for null.
            if (component.Site == null)
                return false;
            return component.Site.DesignMode;
        }

        /// <summary>
        /// Walks from a nested drop-down through OwnerItem.Owner until it reaches a strip that is
        /// not a drop-down. A submenu of a MenuStrip's File menu resolves to the MenuStrip. A
        /// drop-down with no owner item or owner strip, such as a context menu, returns itself.
        /// </summary>
        internal ToolStrip TopMostToolStrip(ToolStrip toolStrip)
        {
            if (toolStrip.IsDropDown)
            {
                ToolStripItem ownerItem = ((ToolStripDropDown)toolStrip).OwnerItem;
                if (ownerItem != null)
                {
                    ToolStrip owner = ownerItem.Owner;
                    if (owner != null)
                    {
                        if (owner.IsDropDown)
                        {
                            return TopMostToolStrip(owner);
                        }
                        return owner;
                    }
                }
            }
            return toolStrip;
        }

        /// <summary>
        /// Grip squares are 2x2. Their positions are relative to the grip's left edge and a point
        /// 12 pixels above its bottom, and each paint mirrors or offsets copies of them.
        /// </summary>
        private Rectangle[] baseSizeGripRectangles = new Rectangle[] {
            new Rectangle(0x08, 0x00, 2, 2),
            new Rectangle(0x08, 0x04, 2, 2),
            new Rectangle(0x08, 0x08, 2, 2),
            new Rectangle(0x04, 0x04, 2, 2),
            new Rectangle(0x04, 0x08, 2, 2),
            new Rectangle(0x00, 0x08, 2, 2)};

        internal static GraphicsPath TabPath(Rectangle bounds, int radius, TabAlignment tabAlignment)
        {
            // The width and height shrink by one so the right and bottom strokes fall inside the
            // item. The radius is then clamped to both: 8 on a 6-pixel-tall item becomes 5.
            bounds.Width = bounds.Width - 1;
            bounds.Height = bounds.Height - 1;
            if (radius > bounds.Width)
                radius = bounds.Width;

            if (radius > bounds.Height)
                radius = bounds.Height;

            GraphicsPath path = new GraphicsPath();
            // Each case builds an open figure of three sides with two rounded corners, leaving the
            // side that faces the strip undrawn. The radius is passed to AddArc as the ellipse's
            // width and height, so each corner curves with half that value. The caller owns and
            // must dispose the returned path.
            switch (tabAlignment)
            {
                case TabAlignment.Left:
                    path.AddLine(bounds.Right, bounds.Bottom, bounds.Left + radius, bounds.Bottom);
                    path.AddArc(bounds.Left, bounds.Bottom - radius, radius, radius, 90f, 90f);
                    path.AddArc(bounds.Left, bounds.Top, radius, radius, 180f, 90f);
                    path.AddLine(bounds.Left + radius, bounds.Top, bounds.Right, bounds.Top);
                    break;

                case TabAlignment.Right:
                    path.AddLine(bounds.Left, bounds.Top, bounds.Right - radius, bounds.Top);
                    path.AddArc(bounds.Right - radius, bounds.Top, radius, radius, 270f, 90f);
                    path.AddArc(bounds.Right - radius, bounds.Bottom - radius, radius, radius, 0f, 90f);
                    path.AddLine(bounds.Right - radius, bounds.Bottom, bounds.Left, bounds.Bottom);
                    break;

                case TabAlignment.Bottom:
                    path.AddLine(bounds.Right, bounds.Top, bounds.Right, bounds.Bottom - radius);
                    path.AddArc(bounds.Right - radius, bounds.Bottom - radius, radius, radius, 0f, 90f);
                    path.AddArc(bounds.Left, bounds.Bottom - radius, radius, radius, 90f, 90f);
                    path.AddLine(bounds.Left, bounds.Bottom - radius, bounds.Left, bounds.Top);
                    break;
                default:
                    path.AddLine(bounds.Left, bounds.Bottom, bounds.Left, bounds.Top + radius);
                    path.AddArc(bounds.Left, bounds.Top, radius, radius, 180f, 90f);
                    path.AddArc(bounds.Right - radius, bounds.Top, radius, radius, 270f, 90f);
                    path.AddLine(bounds.Right, bounds.Top + radius, bounds.Right, bounds.Bottom);
                    break;
            }
            return path;
        }


        internal void RenderButtonInternal(Graphics graphics, ToolStrip toolStrip, Rectangle itemBounds, bool selected, bool isChecked, bool pressed)
        {
            // Nothing is drawn unless the item is hovered or checked, so idle buttons show the
            // strip's background.
            if (selected || isChecked)
            {
                graphics.SmoothingMode = SmoothingMode.HighQuality;
                graphics.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality;

                // The glow colour comes from the form hosting the top-level strip. Unlike the
                // menu-item path, no context-menu source control is consulted.
                ToolStrip strip = TopMostToolStrip(toolStrip);
                GlassForm form = strip.FindForm() as GlassForm;

                Color systemHighlightColor = SystemColors.Highlight;
                if (form != null)
                {
                    systemHighlightColor = form.GetGlowColor(strip);
                    if (systemHighlightColor.IsEmpty)
                        systemHighlightColor = form.GlowColor;
                }

                Color gradientTop = Color.FromArgb(128, Color.White);
                Color gradientBottom = Color.FromArgb(128, Color.Black);

                Rectangle bounds = itemBounds;
                bounds.Width = bounds.Width - 1;
                bounds.Height = bounds.Height - 1;
                GraphicsPath path = GlassUtilities.RoundedRectangle(bounds, 4);

                // Pressed or checked buttons get a solid glow-coloured gradient, with the top end
                // at alpha 192. Buttons that are only hovered get white at alpha 192 fading to
                // black at alpha 128.
                if (pressed || isChecked)
                {
                    gradientTop = systemHighlightColor;
                    gradientBottom = systemHighlightColor;
                }

                using (Brush b = new LinearGradientBrush(bounds, Color.FromArgb(192, gradientTop), gradientBottom, LinearGradientMode.Vertical) { WrapMode = WrapMode.TileFlipX })
                    graphics.FillPath(b, path);

                // SourceOver is set so the glow below blends over the gradient even if the caller
                // left another compositing mode.
                graphics.CompositingMode = System.Drawing.Drawing2D.CompositingMode.SourceOver;

                if (selected)
                {
                    Rectangle glowTransform = bounds;
                    glowTransform.Offset(0, glowTransform.Height / 2);
                    using (GraphicsPath glowPath = new GraphicsPath())
                    {
                        glowPath.AddEllipse(glowTransform);
                        using (var glow = new PathGradientBrush(glowPath)
                        {
                            CenterColor = systemHighlightColor,
                            SurroundColors = new Color[] { Color.Transparent }
                        })
                        {
                            // Graphics.Clip returns a copy, so the caller's clip survives the glow
                            // and is restored afterwards. The split-button renderer relies on this
                            // to keep its excluded button part. The copy is disposed once
                            // restored.
                            Region clip = graphics.Clip;
                            graphics.SetClip(path, CombineMode.Replace);
                            graphics.FillPath(glow, glowPath);
                            graphics.SetClip(clip, CombineMode.Replace);
                            clip.Dispose();
                        }
                    }
                }

                // Same border rule as tabs: glass colour when composition is on, the strip's
                // BackColor otherwise, and alpha at least 192. A white inner outline inset by one
                // pixel with radius 3 follows.
                Color borderColor = strip.BackColor;
                if (GlassUtilities.GlassEnabled)
                    borderColor = GlassUtilities.SystemGlassColor;
                using (Pen p = new Pen(Color.FromArgb(Math.Max(192, (int)borderColor.A), borderColor)))
                {
                    graphics.DrawPath(p, path);

                    bounds.Inflate(-1, -1);
                    path.Reset();
                    using (GraphicsPath inner = GlassUtilities.RoundedRectangle(bounds, 3))
                        path.AddPath(inner, false);

                    p.Color = Color.FromArgb(192, Color.White);
                    graphics.DrawPath(p, path);
                }
                path.Dispose();
            }
        }

        internal static void RenderArrowInternal(Graphics g, Rectangle bounds, ArrowDirection direction, Color arrowColor)
        {
            // Compositing quality and smoothing mode are saved here and restored at the end, so
            // callers keep their graphics settings.
            CompositingQuality cq = g.CompositingQuality;
            SmoothingMode sm = g.SmoothingMode;
            g.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality;
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality;

            Point middle = new Point(bounds.Left + (bounds.Width / 2), bounds.Top + (bounds.Height / 2));
            Point[] arrow = null;

            // Each arrow is a small triangle 6 pixels across and 4 deep around the box's centre. A
            // Down arrow centred at (8,15) has points (5,13), (11,13) and (8,17). Any direction
            // other than Left, Up or Right, including Down, takes the default.
            switch (direction)
            {
                case ArrowDirection.Left:
                    arrow = new Point[] { new Point(middle.X + 2, middle.Y - 3), new Point(middle.X + 2, middle.Y + 3), new Point(middle.X - 2, middle.Y) };
                    break;
                case ArrowDirection.Up:
                    arrow = new Point[] { new Point(middle.X - 3, middle.Y + 2), new Point(middle.X + 3, middle.Y + 2), new Point(middle.X, middle.Y - 2) };
                    break;
                case ArrowDirection.Right:
                    arrow = new Point[] { new Point(middle.X - 2, middle.Y - 3), new Point(middle.X - 2, middle.Y + 3), new Point(middle.X + 2, middle.Y) };
                    break;
                default:
                    arrow = new Point[] { new Point(middle.X - 3, middle.Y - 2), new Point(middle.X + 3, middle.Y - 2), new Point(middle.X, middle.Y + 2) };
                    break;
            }

            // A 12x12 white glow sits behind the arrow. In a PathGradientBrush blend, position 0
            // is the ellipse's edge and 1 its centre, so the white stays at 20 percent up to 90
            // percent of the way in and then rises to full alpha 96 at the centre.
            Rectangle glowTransform = new Rectangle(middle.X - 6, middle.Y - 6, 12, 12);
            using (GraphicsPath glowPath = new GraphicsPath())
            {
                glowPath.AddEllipse(glowTransform);
                using (var glow = new PathGradientBrush(glowPath)
                {
                    CenterColor = Color.FromArgb(96, Color.White),
                    SurroundColors = new Color[] { Color.Transparent },
                    Blend = new Blend(2)
                    {
                        Factors = new float[] { 0, 0.2f, 1 },
                        Positions = new float[] { 0, 0.9f, 1 }
                    }
                })
                {
                    g.FillEllipse(glow, glowPath.GetBounds());
                }
            }

            // The arrow is filled after the glow so it sits on top of it.
            using (Brush b = new SolidBrush(arrowColor))
                g.FillPolygon(b, arrow);

            g.CompositingQuality = cq;
            g.SmoothingMode = sm;
        }

        #endregion
    }
}
