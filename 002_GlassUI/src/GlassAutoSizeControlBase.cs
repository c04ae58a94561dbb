/*
 * Keeps a control sized to its content while AutoSize is on. Changes to AutoSize, AutoSizeMode,
 * Font or Text all call OnSizeChanged. That method asks GetPreferredSize for a size, using the
 * current size as the proposal, and assigns the result. In GrowOnly mode each dimension keeps the
 * larger of the current and preferred values. Assigning Size inside OnSizeChanged raises it again,
 * and this stops once the assigned size equals the current one, because WinForms raises no
 * SizeChanged for an unchanged Size.
 */
using System;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using System.Drawing;
using GlassUI.Design;

namespace GlassUI
{
    /// <summary>
    /// Represents a control capable of automatically adjusting the size according to its content.
    /// </summary>
    [Designer(typeof(GlassUI.Design.AutoSizeControlDesigner))]
    public abstract class GlassAutoSizeControlBase : GlassControlBase
    {
        #region Private Fields

        /// <summary>
        /// Matches the DefaultValue attribute on AutoSizeMode, so the designer serializes only
        /// other modes.
        /// </summary>
        private AutoSizeMode autoSizeMode = AutoSizeMode.GrowAndShrink;

        #endregion

        #region Public Properties

        [Browsable(true)]
        [EditorBrowsable(EditorBrowsableState.Always)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [GlassUIDescription("ControlAutoSizeDescr", "System.Windows.Forms")]
        public override bool AutoSize
        {
            get
            {
                return base.AutoSize;
            }
            set
            {
                base.AutoSize = value;
                // Runs even when the value is unchanged, so setting AutoSize to true refits the
                // control at once.
                OnAutoSizeChanged();
            }
        }

        [SuppressMessage("Microsoft.Naming", "CA1721:PropertyNamesShouldNotMatchGetMethods")]
        [DefaultValue(typeof(AutoSizeMode), "GrowAndShrink")]
        [GlassUIDescription("ControlAutoSizeModeDescr", "System.Windows.Forms")]
        public AutoSizeMode AutoSizeMode
        {
            get
            {
                return autoSizeMode;
            }
            set
            {
                // Skips the refit when the mode is set to its current value.
                if (autoSizeMode != value)
                {
                    autoSizeMode = value;
                    OnAutoSizeModeChanged();
                }
            }
        }

        #endregion

        #region Protected Methods

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            if (AutoSize)
            {
                Size proposedSize = GetPreferredSize(Size);
                if (AutoSizeMode == AutoSizeMode.GrowOnly)
                {
                    // Example: current 120x24 and preferred 100x30 give 120x30, so the control
                    // never shrinks in this mode.
                    proposedSize = new Size(Math.Max(Size.Width, proposedSize.Width), Math.Max(Size.Height, proposedSize.Height));
                }
                Size = proposedSize;
            }
        }

        protected override void OnFontChanged(EventArgs e)
        {
            base.OnFontChanged(e);
            // A new font or text changes the preferred size, so it is routed through the same
            // refit path as a resize.
            OnSizeChanged(EventArgs.Empty);
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            OnSizeChanged(EventArgs.Empty);
        }

        protected virtual void OnAutoSizeChanged()
        {
            OnSizeChanged(EventArgs.Empty);
        }

        protected virtual void OnAutoSizeModeChanged()
        {
            OnSizeChanged(EventArgs.Empty);
        }

        #endregion
    }
}
