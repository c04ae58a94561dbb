using System;
using GlassUI.Design;
using System.ComponentModel;

namespace GlassUI
{
    /// <summary>
    /// Defines the different states a control can be in
    /// </summary>
    ///
    /// <remarks>
    /// <see cref="Normal"/> means nothing special just regular state
    /// <see cref="Hot"/> means when the cursor is hovering over the control
    /// <see cref="Pressed"/> when a button or input is in use
    /// <see cref="Disabled"/> when the control is disabled
    /// <see cref="Focused"/>" when the cursor is hovering over the control that has focus
    /// </remarks>
    public enum ControlState
    {
        /// <summary>
        /// No specific state
        /// </summary>
        [Browsable( false )]
        None,

        /// <summary>
        /// Regular state
        /// </summary>
        Normal,

        /// <summary>
        /// Where the cursor is hovering over the control
        /// </summary>
        Hot,

        /// <summary>
        /// Where the control is in use
        /// </summary>
        Pressed,

        /// <summary>
        /// Where the control is disabled
        /// </summary>
        Disabled,

        /// <summary>
        /// Where the control has focus and currently hot
        /// </summary>
        Focused,
    }

    /// <summary>
    /// Corners that when used as flags can control which corner has a specific radius
    /// </summary>
    /// <remarks>
    /// <see cref="TopLeft"/> The Top Left corner of a box
    /// <see cref="TopRight"/> The Top Right corner of a box
    /// <see cref="BottomLeft"/> The Bottom Left corner of a box
    /// <see cref="BottomRight"/> The Bottom Right corner of a box
    /// <see cref="All"/> All the corners of a box
    /// </remarks>
    [Editor( typeof( RoundCornersEditor ), typeof( System.Drawing.Design.UITypeEditor ) )]
    [Flags()]
    public enum Corners
    {
        /// <summary>
        /// No corners should be adjusted
        /// </summary>
        None        = 0x0000,

        /// <summary>
        /// The top left corner of the box
        /// </summary>
        TopLeft     = 0x0001,

        /// <summary>
        /// The top right corner of the box
        /// </summary>
        TopRight    = 0x0002,

        /// <summary>
        /// The bottom left corner of the box
        /// </summary>
        BottomLeft  = 0x0004,

        /// <summary>
        /// The bottom right corner of the box
        /// </summary>
        BottomRight = 0x0008,

        /// <summary>
        /// All the corners of the box
        /// </summary>
        All         = 0x000F,
    }

}
