using System.Drawing;
using System.Windows.Forms;
using System.Drawing.Drawing2D;
using System.Reflection;
using System.ComponentModel;
using GlassUI.Design;

namespace GlassUI {
    /// <summary>
    /// Base for glass controls. BackColor reads as transparent on the glass area of a GlassForm,
    /// and the parent is then painted underneath.
    /// </summary>
    public abstract class GlassControlBase : Control {

        /// <summary>
        /// The internal constructor restricts subclasses to this assembly.
        /// SupportsTransparentBackColor is needed for Color.Transparent to be accepted as
        /// BackColor, and double buffering keeps the parent repaint below from flickering.
        /// </summary>
        internal GlassControlBase()
        {
            // http://msdn.microsoft.com/en-us/library/system.windows.forms.control.setstyle.aspx

            SetStyle(ControlStyles.ResizeRedraw |
                    ControlStyles.SupportsTransparentBackColor |
                    ControlStyles.AllPaintingInWmPaint |
                    ControlStyles.OptimizedDoubleBuffer, true);
        }

        Corners m_RoundCorners;
        int m_CornerRadius = 5;

        /// <summary>
        /// Gets or sets the corner radius, in pixels.
        /// </summary>
        [GlassUIDescription("CornerRadiusDescription")]
        [Category("Appearance")]
        [DefaultValue(5)]
        public virtual int CornerRadius {
            get {
                return m_CornerRadius;
            }
            set {
                // Skipping equal values avoids a needless repaint.
                if (m_CornerRadius == value)
                    return;
                m_CornerRadius = value;
                Invalidate();
            }
        }

        /// <summary>
        /// Gets or sets which corners should be rounded.
        /// </summary>
        [GlassUIDescription("RoundedCornersDescription")]
        [Category("Appearance")]
        [DefaultValue(typeof(Corners), "None")]
        public virtual Corners RoundedCorners {
            get {
                return m_RoundCorners;
            }
            set
            {
                if (m_RoundCorners == value)
                    return;
                m_RoundCorners = value;
                Invalidate();
            }
        }

        bool defaultToGlass = true;

        /// <summary>
        /// Gets or sets whether the BackColor property defaults to
        /// transparent when placed on a GlassForm.
        /// </summary>
        [DefaultValue(true)]
        [GlassUIDescription("DefaultToGlassDescription")]
        [Category("Behavior")]
        public bool DefaultToGlass {
            get {
                return defaultToGlass;
            }
            set {
                defaultToGlass = value;
            }
        }

        static Color defaultGlowColor = SystemColors.Highlight;
        static Color ambientGlowColor = Color.Empty;
        /// <summary>
        /// Color.Empty stands for "follow the ambient color". The getter resolves it each time it
        /// is read.
        /// </summary>
        Color glowColor = ambientGlowColor;

        /// <summary>
        /// Gets or sets the color of the glow surrounding the control.
        /// </summary>
        [GlassUIDescription("GlowColorDescription")]
        [Category("Appearance")]
        [AmbientValue(typeof(Color), "Empty")]
        public Color GlowColor {
            get {
                // Resolution order is the parent's GlowColor, then the GlassForm's, then
                // SystemColors.Highlight. With no parent, Empty is returned as is.
                if (glowColor == Color.Empty && Parent != null) {
                    Color ambientColor = ReflectedGlowColor(Parent);

                    if (!ambientColor.IsEmpty)
                        return ambientColor;

                    return defaultGlowColor;
                }

                return glowColor;
            }

            set {
                glowColor = value;
            }
        }

        /// <summary>
        /// Resets GlowColor back to the ambient color.
        /// </summary>
        public void ResetGlowColor() {
            // Storing Empty makes later reads follow the parent again.
            GlowColor = ambientGlowColor;
        }

        /// <summary>
        /// Determines whether the GlowColor property should be serialized.  Returns
        /// true if GlowColor is different from the ambient value.
        /// </summary>
        /// <returns></returns>
        bool ShouldSerializeGlowColor() {
            // Only an explicitly set color is written to designer code; the ambient value is not
            // persisted.
            return glowColor != ambientGlowColor;
        }

        /// <summary>
        /// Computed on every read. The stored value is kept while Transparent is reported, and
        /// comes back once the control leaves the glass or DefaultToGlass is false.
        /// </summary>
        public override Color BackColor {
            get {
                /* First try to find a form. If that doesn't work, give up and
                 * just use this control's own BackColor. */
                GlassForm form = FindForm() as GlassForm;

                if (form != null) {
                    if (DefaultToGlass && form.ControlIsOnGlass(this)) {
                        return Color.Transparent;
                    }
                }

                return base.BackColor;
            }
            set {
                base.BackColor = value;
            }
        }

        /// <summary>
        /// Draws the background of this control's parent.  Meant to be used with
        /// transparent control backgrounds, so the parent's background shows through.
        /// </summary>
        /// <param name="graphics"></param>
        protected void DrawParentBackground(Graphics graphics) {
            // The container isolates the transform from the caller's Graphics.
            GraphicsContainer graphicsContainer = graphics.BeginContainer();
            Rectangle bounds = Bounds;
            // Shifts into the parent's coordinates. For a control at (20,30), the parent's pixel
            // (20,30) lands at this control's (0,0). checked makes an overflow throw instead of
            // wrapping.
            checked { graphics.TranslateTransform(-Left, -Top); }
            // Bounds is in parent coordinates, so after the shift it covers exactly this control's
            // client area.
            PaintEventArgs args = new PaintEventArgs(graphics, bounds);
            InvokePaintBackground(Parent, args);
            InvokePaint(Parent, args);
            graphics.ResetTransform();
            graphics.EndContainer(graphicsContainer);
        }

        /// <summary>
        /// Locates an ambient matching GlowColor property by reflection.  Looks for a public
        /// property on the parent control called "GlowColor."  If there is none and the parent
        /// is on a GlassForm, then the GlassForm is used.
        /// </summary>
        /// <param name="parent"></param>
        /// <returns></returns>
        internal static Color ReflectedGlowColor(Control parent) {
            // Any public property named GlowColor is used, and it must be of type Color or the
            // cast throws. When the parent is a glass control, its own getter may resolve further
            // up the chain.
            PropertyInfo glowProperty = parent.GetType().GetProperty("GlowColor");

            if (glowProperty != null)
                return (Color) glowProperty.GetValue(parent, null);

            /* Some controls don't have a public GlowColor property.  Check
             * for a parent form and see if that has a GlowColor property instead. */
            GlassForm form = parent.FindForm() as GlassForm;

            if (form != null)
                return form.GlowColor;

            return Color.Empty;
        }

        protected override void OnPaintBackground(PaintEventArgs pevent)
		{
			base.OnPaintBackground(pevent);

            // The parent shows through only when BackColor is not fully opaque. Transparent, with
            // alpha 0, is the case on glass. A control that supports a transparent BackColor has
            // the parent drawn under the tint by the base already.
            if (BackColor.A < 255 && !GetStyle(ControlStyles.SupportsTransparentBackColor))
                DrawParentBackground(pevent.Graphics);

		}
    }
}
