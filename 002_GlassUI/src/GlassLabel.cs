/*
 * A label that draws its text and an optional image through GlassUtilities, and sizes itself to
 * that content by default. The image comes either from Image or from ImageList, chosen by
 * ImageIndex or ImageKey. The setters keep those sources exclusive, and OnPaint and
 * GetPreferredSize resolve the image the same way. Changes to Image, ImageIndex, ImageKey,
 * TextImageRelation, Text or Font run OnSizeChanged. While AutoSize is on, OnSizeChanged applies
 * GetPreferredSize to Size.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using GlassUI.Design;
using System.Security.Permissions;
using System.ComponentModel;

namespace GlassUI
{
    [ToolboxBitmap(typeof(Label))]
    [Designer(typeof(AutoSizeControlDesigner))]
    public class GlassLabel : GlassAutoSizeControlBase
    {
        #region Fields

        private Image image;
        private ImageList imageList;
        private ContentAlignment imageAlign = ContentAlignment.MiddleCenter;
        private ContentAlignment textAlign = ContentAlignment.MiddleCenter;
        private TextImageRelation textImageRelation = TextImageRelation.Overlay;
        /// <summary>
        /// -1 means no index. The ImageIndex and ImageKey setters clear each other, so at most one
        /// of imageIndex and imageKey picks a list image.
        /// </summary>
        private int imageIndex = -1;
        private string imageKey = "";
        #endregion

        #region Constructors

        public GlassLabel()
        {
            // Sets the inherited AutoSize directly, so the label sizes to its content from
            // creation on.
            base.AutoSize = true;
        }

        #endregion

        #region Appearance

        [GlassUIDescription("ButtonImageDescr", "System.Windows.Forms")]
        public Image Image
        {
            get
            {
                return image;
                
            }
            set
            {
                // Assigning the image already held does nothing: no resize and no redraw.
                if (value != image)
                {
                    image = value;
                    // A non-null image replaces the ImageList. The ImageList setter likewise
                    // clears Image only for a non-null list, so the two setters never call each
                    // other in a loop.
                    if (value != null) ImageList = null;
                    if (AutoSize) OnSizeChanged(EventArgs.Empty);
                    Invalidate();
                }
            }
        }
        [GlassUIDescription("ButtonImageListDescr", "System.Windows.Forms")]
        [Category("Appearance")]
        [DefaultValue(typeof(ImageList), null)]
        public ImageList ImageList
        {
            get
            {
                return imageList;
            }
            set
            {
                imageList = value;
                if (value != null) Image = null;
                Invalidate();
            }
        }
        [GlassUIDescription("ButtonImageIndexDescr", "System.Windows.Forms")]
        [Editor("System.Windows.Forms.Design.ImageIndexEditor, System.Design", typeof(System.Drawing.Design.UITypeEditor))]
        [TypeConverter(typeof(ImageIndexConverter))]
        [DefaultValue(-1)]
        [Category("Appearance")]
        public int ImageIndex
        {
            get
            {
                if (imageList == null) 
                    return -1;
                // An index at or past the end reads as -1. For example, with three images a stored
                // index of 3 returns -1.
                if (imageList.Images.Count <= imageIndex)
                    return -1;
                return imageIndex;
            }
            set
            {
                imageIndex = value;
                // Choosing by index drops any key, so OnPaint never applies both.
                if (imageKey.Length > 0) imageKey = "";
                if (AutoSize) OnSizeChanged(EventArgs.Empty);
                Invalidate();
            }
        }
        [GlassUIDescription("ButtonImageIndexDescr", "System.Windows.Forms")]
        [TypeConverter(typeof(ImageKeyConverter))]
        [DefaultValue("")]
        [Editor("System.Windows.Forms.Design.ImageIndexEditor, System.Design", typeof(System.Drawing.Design.UITypeEditor))]
        [RefreshProperties(RefreshProperties.All)]
        public string ImageKey
        {
            get
            {
                if (imageList == null) return "";
                // A key missing from the list reads as an empty string, although the stored key is
                // kept.
                if (imageList.Images.ContainsKey(imageKey)) return imageKey;
                return "";
            }
            set
            {
                imageKey = value;
                // Choosing by key drops any index.
                if (imageIndex != -1) imageIndex = -1;
                if (AutoSize) OnSizeChanged(EventArgs.Empty);
                Invalidate();
            }
        }
        [GlassUIDescription("ButtonImageAlignDescr", "System.Windows.Forms")]
        [Category("Appearance")]
        [DefaultValue(typeof(ContentAlignment), "MiddleCenter")]
        public ContentAlignment ImageAlign
        {
            get
            {
                return imageAlign;
            }
            set
            {
                // Enum.IsDefined accepts only single named values. An OR of ContentAlignment
                // values, such as TopLeft | MiddleCenter, therefore throws here.
                if (!Enum.IsDefined(typeof(ContentAlignment), value))
                {
                    throw new InvalidEnumArgumentException("value", (int)value,
                        typeof(ContentAlignment));
                }
                // Setting the current value returns without a redraw.
                if (imageAlign == value) return;
                imageAlign = value;
                Invalidate();
            }
        }
        [GlassUIDescription("ButtonTextAlignDescr", "System.Windows.Forms")]
        [DefaultValue(typeof(ContentAlignment), "MiddleCenter")]
        [Category("Appearance")]
        public ContentAlignment TextAlign
        {
            get
            {
                return textAlign;
            }
            set
            {
                if (!Enum.IsDefined(typeof(ContentAlignment), value))
                {
                    throw new InvalidEnumArgumentException("value", (int)value,
                        typeof(ContentAlignment));
                }
                if (textAlign == value) return;
                textAlign = value;
                Invalidate();
            }
        }
        [DefaultValue(typeof(TextImageRelation), "Overlay")]
        [GlassUIDescription("ButtonTextImageRelationDescr", "System.Windows.Forms")]
        [Category("Behavior")]
        public TextImageRelation TextImageRelation
        {
            get
            {
                return textImageRelation;
            }
            set
            {
                // An unchanged value returns before validation, so only a new value can throw.
                if (textImageRelation != value)
                {
                    if (Enum.IsDefined(typeof(TextImageRelation), value))
                    {
                        textImageRelation = value;
                        // The relation changes how image and text sizes combine in
                        // GetPreferredSize, so an auto-sized label is resized.
                        if (AutoSize) OnSizeChanged(EventArgs.Empty);
                        Invalidate();
                    }
                    else
                    {
                        throw new InvalidEnumArgumentException("value", (int)value,
                            typeof(TextImageRelation));
                    }
                }
            }
        }
        #endregion

        #region Browsing

        /// <summary>
        /// Hidden from the property grid and from IntelliSense; it only passes through to the base
        /// value.
        /// </summary>
        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public new Color GlowColor
        {
            get
            {
                return base.GlowColor;
            }
            set
            {
                base.GlowColor = value;
            }
        }
        #endregion


        #region Methods

        protected override void OnPaintBackground(PaintEventArgs pevent)
        {
            base.OnPaintBackground(pevent);

        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);

            // Image resolution matches GetPreferredSize: the direct Image first, then a list image
            // by index, then a non-empty key last, so the key wins.
            Image i = Image;

            if (ImageList != null)
            {
                if (ImageIndex != -1) i = ImageList.Images[ImageIndex];
                if (imageKey.Length > 0) i = imageList.Images[imageKey];
            }

            GlassUtilities.RenderStandardContent(e.Graphics, ClientRectangle,
                Text, Font, i, TextAlign, ImageAlign, TextImageRelation, ForeColor, true);
            // A list image is a copy made by the lookup.
            if (i != null && i != Image) i.Dispose();
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);

            if (AutoSize)
            {

                // The current Size is the proposal, so its width bounds the text wrapping done in
                // GetPreferredSize.
                Size newSize = GetPreferredSize(Size);
               
                // GrowOnly keeps each dimension at least its current value. For example, a 100x20
                // label with a preferred 80x30 becomes 100x30.
                if (AutoSizeMode == AutoSizeMode.GrowOnly)
                {
                    newSize = new Size(Math.Max(this.Size.Width, newSize.Width),
                        Math.Max(this.Size.Height, newSize.Height));
                }

                // Assigning a different Size raises SizeChanged, which re-enters this method with
                // the new size as the proposal.
                Size = newSize;
            }
        }

        protected override void OnFontChanged(EventArgs e)
        {
            base.OnFontChanged(e);
            // A new font changes the measured text, so auto-sizing runs again. The base call
            // inside also raises SizeChanged even when Size stays the same.
            OnSizeChanged(EventArgs.Empty);
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            
            // New text is remeasured the same way.
            OnSizeChanged(EventArgs.Empty);
        }

        /// <summary>
        /// Measures the image and the text separately, combines them according to
        /// TextImageRelation, then adds Padding.
        /// </summary>
        public override Size GetPreferredSize(Size proposedSize)
        {
            Size imageSize = Size.Empty;
            Size textProposedSize = Size.Empty;
            Size textSize = Size.Empty;
            Rectangle totalSize = Rectangle.Empty;
            // WordBreak lets the text wrap within the room left after the image.
            TextFormatFlags flags = TextFormatFlags.TextBoxControl |
                            TextFormatFlags.WordBreak;

            Image i = Image;

            if (ImageList != null)
            {
                if (ImageIndex != -1) i = ImageList.Images[ImageIndex];
                if (imageKey.Length > 0) i = imageList.Images[imageKey];
            }

            if (i != null)
                imageSize = i.Size;


            // The image's size comes out of the text's room only along the axis where the two are
            // stacked or placed side by side. Overlay gives the text the whole proposal.
            switch (this.TextImageRelation)
            {
                case TextImageRelation.ImageAboveText:
                case TextImageRelation.TextAboveImage:
                    textProposedSize = new Size(proposedSize.Width,
                        proposedSize.Height - imageSize.Height);
                    break;
                case TextImageRelation.ImageBeforeText:
                case TextImageRelation.TextBeforeImage:
                    textProposedSize = new Size(proposedSize.Width - imageSize.Width,
                        proposedSize.Height);
                    break;
                default:
                    textProposedSize = proposedSize;
                    break;
            }

            // Empty text contributes 0x0, and no Graphics is created.
            if (Text.Length > 0)
            {
                using (Graphics g = this.CreateGraphics())
                {
                    textSize = GlassUtilities.MeasureThemedText(g, Text, Font,
                        textProposedSize, flags);
                }
            }
           
            // Stacked layouts add the heights and take the wider width. Side-by-side layouts add
            // the widths and take the taller height. Overlay takes the larger of each. For
            // example, a 16x16 image before 40x13 text gives 56x16.
            switch (this.TextImageRelation)
            {
                case TextImageRelation.ImageAboveText:
                case TextImageRelation.TextAboveImage:
                    totalSize.Width = Math.Max(imageSize.Width, textSize.Width);
                    totalSize.Height = imageSize.Height + textSize.Height;
                    break;
                case TextImageRelation.ImageBeforeText:
                case TextImageRelation.TextBeforeImage:
                    totalSize.Width = imageSize.Width + textSize.Width;
                    totalSize.Height = Math.Max(imageSize.Height, textSize.Height);
                    break;
                default:
                    totalSize.Width = Math.Max(imageSize.Width, textSize.Width);
                    totalSize.Height = Math.Max(imageSize.Height, textSize.Height);
                    break;
            }
            // Padding is added last. With a Padding of 2 on every side, the 56x16 example becomes
            // 60x20.
            totalSize.Width += Padding.Horizontal;
            totalSize.Height += Padding.Vertical;
            return totalSize.Size;
        }
        #endregion
    }
}
