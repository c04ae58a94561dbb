using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.Windows.Forms.VisualStyles;
using System.Diagnostics.CodeAnalysis;
using GlassUI.Design;

namespace GlassUI
{
    /// <summary>
    /// Provides some general purpose Glass utility methods for use in
    /// applying custom rendering
    /// </summary>
    public static class GlassUtilities
    {

        /// <summary>
        /// HiWord function used to get the upper order bit from a DWORD value
        /// </summary>
        /// <remarks>Pinvoke.net does not provide a version for 4-byte integers.
        /// So we're creating our own to accept a DWORD as an integer and return
        /// an integer</remarks>
        /// <param name="value">DWORD value in integer form</param>
        /// <returns>An integer with the upper word</returns>
        [SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly", MessageId = "HIWORD")]
        public static int HIWORD(int value)
        {
            // When the top bit is set, the arithmetic shift keeps the sign, so the upper word
            // comes back negative: 0xFFFE0001 gives -2. Otherwise the mask yields 0 to 65535.
            if ((value & 0x80000000) == 0x80000000)
                return value >> 16;
            else
                return (value >> 16) & 0xffff;
        }

        /// <summary>
        /// HiWord function used to get the upper order bit from a DWORD value
        /// </summary>
        /// <remarks>Pinvoke.net does not provide a version for 4-byte integers.
        /// So we're creating our own to accept a DWORD as an IntPtr and return
        /// an integer</remarks>
        /// <param name="value">DWORD value as an IntPtr</param>
        /// <returns>An integer with the upper word</returns>
        [SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly", MessageId = "HIWORD")]
        public static int HIWORD(IntPtr value)
        {
            // The pointer must fit in 32 bits; IntPtr.ToInt32 throws OverflowException on a 64-bit
            // process when it does not.
            return HIWORD(value.ToInt32());
        }

        /// <summary>
        /// LoWord function used to get the lower order bit from a DWORD value
        /// </summary>
        /// <remarks>Pinvoke.net does not provide a version for 4-byte integers.
        /// So we're creating our own to accept a DWORD as an integer and return
        /// an integer</remarks>
        /// <param name="value">DWORD value in integer form</param>
        /// <returns>An integer with the lower word</returns>
        [SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly", MessageId = "LOWORD")]
        public static int LOWORD(int value)
        {
            return (value & 0xffff);
        }

        /// <summary>
        /// Gets the low word of the specified value.
        /// </summary>
        /// <param name="value">The value.</param>
        /// <returns></returns>
        [SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly", MessageId = "LOWORD")]
        public static int LOWORD(IntPtr value)
        {
            // The pointer must fit in 32 bits; IntPtr.ToInt32 throws OverflowException on a 64-bit
            // process when it does not.
            return LOWORD(value.ToInt32());
        }

        /// <summary>
        /// Packs two words into one int. Only the low 16 bits of lo are kept, and bits of hi above
        /// 16 are shifted out: MAKELONG(0x1234, 0x5678) is 0x56781234, and lo = -1 becomes 0xFFFF.
        /// </summary>
        [SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly", MessageId = "MAKELONG")]
        public static int MAKELONG(int lo, int hi)
        {
            return (hi << 16) | (lo & 0xFFFF);
        }

        /// <summary>
        /// Same packing as MAKELONG, wrapped in an IntPtr for use as a message parameter.
        /// </summary>
        [SuppressMessage("Microsoft.Naming", "CA1709:IdentifiersShouldBeCasedCorrectly", MessageId = "MAKELPARAM")]
        public static IntPtr MAKELPARAM(int lo, int hi)
        {
            return new IntPtr(((hi << 16) | (lo & 0xFFFF)));
        }

        /// <summary>
        /// Determines whether Glass is supported on the system.
        /// </summary>
        /// <remarks>Glass is available on all version of Windows 6 (i.e. Windows Vista, Windows 7, ...)</remarks>
        /// <value>
        /// 	<c>true</c> if Glass is supported; otherwise, <c>false</c>.
        /// </value>
        public static bool GlassSupported
        {
            get
            {
                // Major version 6 and later are treated as able to use glass.
                return Environment.OSVersion.Version.Major >= 6;
            }
        }

        /// <summary>
        /// Determines whether Glass is currently enabled
        /// </summary>
        /// <value>
        /// 	<c>true</c> if Glass is enabled; otherwise, <c>false</c>.
        /// </value>
        public static bool GlassEnabled
        {
            get
            {
                bool value = false;

                // The DWM call is only made when the version check passes, because dwmapi is not
                // present on earlier Windows versions. On those systems the result stays false.
                if( GlassSupported )
                {
                    NativeMethods.DWMAPI.DwmIsCompositionEnabled( out value );
                }

                return value;
            }
        }

        /// <summary>
        /// Gets the system Glass color.
        /// </summary>
        /// <remarks>This color is the system-user's currently specified Aero
        /// color. This color can be modified at run-time</remarks>
        /// <value>The system color.</value>
        public static Color SystemGlassColor
        {
            get
            {
                int color;
                bool opaque;

                if( GlassEnabled )
                {
                    // DwmGetColorizationColor returns an HRESULT, and zero means success. The
                    // color comes back as 0xAARRGGBB, so Color.FromArgb(int) maps it directly. The
                    // opaque flag is not used.
                    if( NativeMethods.DWMAPI.DwmGetColorizationColor( out color, out opaque ) == IntPtr.Zero )
                        return Color.FromArgb( color );
                }

                // Returned when glass is off or the call fails, so callers can test IsEmpty.
                return Color.Empty;
            }
        }

        /// <summary>
        /// Gets a rounded rectangle <see cref="GraphicsPath"/> for all corners at the specified radius.
        /// </summary>
        /// <param name="bounds">The bounds.</param>
        /// <param name="radius">The radius.</param>
        /// <returns>A GraphicsPath describing a rounded rectangle</returns>
        public static GraphicsPath RoundedRectangle( Rectangle bounds, int radius )
        {
            return RoundedRectangle( bounds, radius, Corners.All );
        }

        /// <summary>
        /// Gets a rounded rectangle <see cref="GraphicsPath"/> for the specified corners at the specified radius.
        /// </summary>
        /// <param name="bounds">The bounds.</param>
        /// <param name="radius">The radius.</param>
        /// <param name="corners">The corners.</param>
        /// <returns>A GraphicsPath describing a rounded rectangle</returns>
        public static GraphicsPath RoundedRectangle( Rectangle bounds, int radius, Corners corners )
        {
            // The right and bottom edges shrink by one so that a one-pixel pen drawn on
            // Right/Bottom stays inside the original rectangle.
            bounds.Width  -= 1;
            bounds.Height -= 1;

            GraphicsPath path;

            // The radius is used as the width and height of each corner arc, so it is capped to
            // the shrunken size. For example, 100x20 bounds with radius 30 become 99x19 with
            // radius 19.
            if( radius > bounds.Width ) radius = bounds.Width;
            if( radius > bounds.Height ) radius = bounds.Height;

            path = new GraphicsPath();

            // Zero or negative radius gives a plain rectangle and ignores corners.
            if( radius <= 0 )
                path.AddRectangle( bounds );
            else
            {
                // Segments are added clockwise from the top left, and GraphicsPath joins each one
                // to the previous, so this order must be kept. A square corner adds a zero-length
                // line so the edge runs exactly into that corner.
                if( ( corners & Corners.TopLeft ) == Corners.TopLeft )
                    path.AddArc( bounds.Left, bounds.Top, radius, radius, 180, 90 );
                else
                    path.AddLine( bounds.Left, bounds.Top, bounds.Left, bounds.Top );

                if( ( corners & Corners.TopRight ) == Corners.TopRight )
                    path.AddArc( bounds.Right - radius, bounds.Top, radius, radius, 270, 90 );
                else
                    path.AddLine( bounds.Right, bounds.Top, bounds.Right, bounds.Top );

                if( ( corners & Corners.BottomRight ) == Corners.BottomRight )
                    path.AddArc( bounds.Right - radius, bounds.Bottom - radius, radius, radius, 0, 90 );
                else
                    path.AddLine( bounds.Right, bounds.Bottom, bounds.Right, bounds.Bottom );

                if( ( corners & Corners.BottomLeft ) == Corners.BottomLeft )
                    path.AddArc( bounds.Left, bounds.Bottom - radius, radius, radius, 90, 90 );
                else
                    path.AddLine( bounds.Left, bounds.Bottom, bounds.Left, bounds.Bottom );
            }

            // Closes the outline from the bottom-left segment back to the top left. The caller
            // owns the returned path and must dispose it.
            path.CloseFigure();

            return path;
        }

        /// <summary>
        /// Given a color, a darkened color is returned based on the percentage specified
        /// </summary>
        /// <remarks>Mainly used with raw RGB derived colors. Values passed should be an numerical value
        /// between 0 and 255. No direct error checking is the performed</remarks>
        /// <param name="colorIn">The color.</param>
        /// <param name="percent">The percentage of the darkness (0 - 100)</param>
        /// <returns>A darkened version of the base color specifed</returns>
        public static Color DarkenColor( Color colorIn, int percent )
        {
            // Anything outside 0 to 100 throws before any color math.
            if( percent < 0 || percent > 100 )
                throw new ArgumentOutOfRangeException( "percent" );

            int alpha = colorIn.A;

            // Each channel loses its own percentage, truncated by the int cast, so results stay in
            // 0 to 255. R = 200 at 25 gives 150, and R = 255 at 10 gives 255 - 25 = 230. Alpha is
            // kept.
            int red   = colorIn.R - ( int ) ( ( colorIn.R / 100f ) * percent );
            int green = colorIn.G - ( int ) ( ( colorIn.G / 100f ) * percent );
            int blue  = colorIn.B - ( int ) ( ( colorIn.B / 100f ) * percent );

            return Color.FromArgb( alpha, red, green, blue );
        }

        /// <summary>
        /// Given a color, a brighter color is returned based upon the percentage specified
        /// </summary>
        /// <remarks>Mainly used with raw RGB derived colors. Values passed should be an numerical value
        /// between 0 and 255. No direct error checking is the performed</remarks>
        /// <param name="colorIn">The color.</param>
        /// <param name="percent">The percentage of brightness (0 - 100)</param>
        /// <returns>A brighter version of the color specified</returns>
        public static Color LightenColor( Color colorIn, int percent )
        {
            if( percent < 0 || percent > 100 )
                throw new ArgumentOutOfRangeException( "percent" );

            int alpha = colorIn.A;

            // Each channel moves toward 255 by a percentage of the remaining distance, so it never
            // exceeds 255. R = 100 at 50 gives 100 + 77 = 177.
            int red   = colorIn.R + ( int ) ( ( 255f - colorIn.R ) / 100f * percent );
            int green = colorIn.G + ( int ) ( ( 255f - colorIn.G ) / 100f * percent );
            int blue  = colorIn.B + ( int ) ( ( 255f - colorIn.B ) / 100f * percent );

            return Color.FromArgb( alpha, red, green, blue );
        }

        /// <summary>
        /// Draws the themed text with the default glow size of 8.
        /// </summary>
        public static IntPtr DrawThemedText( Graphics graphics, string text, Font font, Rectangle bounds, Color textColor, TextFormatFlags format )
        {
            return DrawThemedText( graphics, text, font, bounds, textColor, format, 8 );
        }

        /// <summary>
        /// Draws the themed text.
        /// </summary>
        /// <remarks>This function draws glowed text based on the VisualStyle of the application</remarks>
        /// <param name="graphics">The graphics.</param>
        /// <param name="text">The text.</param>
        /// <param name="font">The font.</param>
        /// <param name="bounds">The bounds.</param>
        /// <param name="textColor">Color of the text.</param>
        /// <param name="format">The format.</param>
        /// <param name="glowSize">Size of the glow.</param>
        /// <returns></returns>
        public static IntPtr DrawThemedText( Graphics graphics, string text, Font font, Rectangle bounds, Color textColor, TextFormatFlags format, int glowSize )
        {
            // Horizontal text is the default direction.
            return DrawThemedText( graphics, text, font, bounds, textColor, format, glowSize, ToolStripTextDirection.Horizontal );
        }


        /// <summary>
        /// Draws the themed text.
        /// </summary>
        /// <remarks>This function draws glowed text based on the VisualStyle of the application
        /// and allows for text rotation to support vertical text</remarks>
        /// <param name="graphics">The graphics.</param>
        /// <param name="text">The text.</param>
        /// <param name="font">The font.</param>
        /// <param name="bounds">The bounds.</param>
        /// <param name="textColor">Color of the text.</param>
        /// <param name="format">The format.</param>
        /// <param name="glowSize">Size of the glow.</param>
        /// <param name="textDirection">The text direction.</param>
        /// <returns></returns>
        [System.Security.Permissions.PermissionSet( System.Security.Permissions.SecurityAction.Demand, Name = "FullTrust" )]
        public static IntPtr DrawThemedText( Graphics graphics, string text, Font font, Rectangle bounds, Color textColor, TextFormatFlags format, int glowSize, ToolStripTextDirection textDirection )
        {
            IntPtr retVal = IntPtr.Zero;

            // Without composition the text is drawn by TextRenderer with no glow, and IntPtr.Zero
            // is returned.
            if( GlassEnabled == false )
            {
                TextRenderer.DrawText( graphics, text, font, bounds, textColor, format );
                return retVal;
            }

            // The clip region is read through the Graphics before GetHdc. The Graphics cannot be
            // used again until ReleaseHdc.
            Region clip = graphics.Clip;
            IntPtr clipHrgn = clip.GetHrgn( graphics );
            IntPtr hdc = graphics.GetHdc();
            IntPtr mDC = NativeMethods.GDI32.CreateCompatibleDC( hdc );

            NativeMethods.GDI32.BITMAPINFOHEADER bitmapInfo = new NativeMethods.GDI32.BITMAPINFOHEADER();
            bitmapInfo.biSize   = Marshal.SizeOf( bitmapInfo );
            bitmapInfo.biBitCount = 32;
            bitmapInfo.biWidth  = bounds.Width;
            // A negative height makes a top-down DIB, so row 0 is the top line, matching the text
            // coordinates used below.
            bitmapInfo.biHeight = -bounds.Height;
            bitmapInfo.biPlanes = 1;
            bitmapInfo.biBitCount = 32;
            bitmapInfo.biCompression = NativeMethods.GDI32.BITMAPCOMPRESSION.RGB;

            NativeMethods.GDI32.BITMAPINFO biRgb = new NativeMethods.GDI32.BITMAPINFO();
            biRgb.biHdr = bitmapInfo;

            // The glow is drawn into this 32-bit section so DTT_COMPOSITED can write per-pixel
            // alpha.
            IntPtr mhBitmap = NativeMethods.GDI32.CreateDIBSection( hdc, ref biRgb, 0, IntPtr.Zero, IntPtr.Zero, 0 );
            IntPtr oBitmap = NativeMethods.GDI32.SelectObject( mDC, mhBitmap );
            // Copies the area of the target under bounds into the memory bitmap with SRCPAINT
            // (OR), so the glow is laid over what is already painted.
            NativeMethods.GDI32.BitBlt( mDC, 0, 0, bounds.Width, bounds.Height, hdc, 
                                        bounds.Left, bounds.Top, ( uint ) NativeMethods.GDI32.TernaryRasterOperations.SRCPAINT );

            // ToHfont creates a new GDI font handle, which must be freed with DeleteObject.
            IntPtr hFont = font.ToHfont();
            IntPtr oFont = NativeMethods.GDI32.SelectObject( mDC, hFont );

            // The "globals" element only supplies a theme handle for DrawThemeTextEx.
            VisualStyleRenderer renderer = new VisualStyleRenderer( VisualStyleElement.CreateElement( "globals", 0, 0 ) );

            NativeMethods.UXTHEME.DTTOPTS dttOpts = new NativeMethods.UXTHEME.DTTOPTS();
            dttOpts.dwSize  = Marshal.SizeOf( dttOpts );
            dttOpts.dwFlags = NativeMethods.UXTHEME.DrawThemeTextFlags.DTT_TEXTCOLOR |
                              NativeMethods.UXTHEME.DrawThemeTextFlags.DTT_GLOWSIZE  |
                              NativeMethods.UXTHEME.DrawThemeTextFlags.DTT_COMPOSITED;

            // ToWin32 produces a COLORREF, so the alpha of textColor is dropped.
            dttOpts.crText     = ColorTranslator.ToWin32( textColor );
            dttOpts.iGlowSize  = glowSize;
            // The text rectangle is inset by half the glow on each side so the glow fits in the
            // bitmap. For example, 120x30 bounds with glow 10 give (5, 5, 110, 20).
            int offset         = glowSize / 2;
            NativeMethods.USER32.RECT textBounds = new NativeMethods.USER32.RECT( new Rectangle( offset, offset, bounds.Width - glowSize, bounds.Height - glowSize ) );

            retVal = NativeMethods.UXTHEME.DrawThemeTextEx( renderer.Handle, mDC, 0, 0, text, -1, format, ref textBounds, ref dttOpts );

            // The result is an HRESULT, and only a zero (success) result is copied back. Selecting
            // the clip region into the target DC limits the blit to the Graphics clip.
            if( retVal.ToInt32() == 0 )
            {
                NativeMethods.GDI32.SelectObject( hdc, clipHrgn );
                NativeMethods.GDI32.BitBlt( hdc, bounds.Left, bounds.Top, bounds.Width, bounds.Height, mDC, 0, 0,
                    ( uint ) NativeMethods.GDI32.TernaryRasterOperations.SRCCOPY );
            }
            NativeMethods.GDI32.DeleteObject( clipHrgn );
            clip.Dispose();

            // The memory DC gets its own font and bitmap back, so both can be deleted.
            NativeMethods.GDI32.SelectObject( mDC, oFont );
            NativeMethods.GDI32.SelectObject( mDC, oBitmap );
            NativeMethods.GDI32.DeleteObject( hFont );
            NativeMethods.GDI32.DeleteObject( mhBitmap );
            NativeMethods.GDI32.DeleteDC( mDC );

            // The Graphics can be used again only after this release.
            graphics.ReleaseHdc( hdc );

            return retVal;
        }

        /// <summary>
        /// Measures the themed text with the default glow size of 8.
        /// </summary>
        public static Size MeasureThemedText( Graphics graphics, string text, Font font, Size size, TextFormatFlags format )
        {
            return MeasureThemedText( graphics, text, font, size, format, 8 );
        }

        /// <summary>
        /// Measures the themed text.
        /// </summary>
        /// <remarks>Given the text, font, and constraints, the dimensions of the text is returned, but
        /// taking into effect the glow factor</remarks>
        /// <param name="graphics">The graphics.</param>
        /// <param name="text">The text.</param>
        /// <param name="font">The font.</param>
        /// <param name="size">The size.</param>
        /// <param name="format">The format.</param>
        /// <param name="glowSize">Size of the glow.</param>
        /// <returns></returns>
        [System.Security.Permissions.PermissionSet( System.Security.Permissions.SecurityAction.Demand, Name = "FullTrust" )]
        public static Size MeasureThemedText( Graphics graphics, string text, Font font, Size size, TextFormatFlags format, int glowSize )
        {
            Size retVal = Size.Empty;

            if( GlassEnabled )
            {
                VisualStyleRenderer renderer = new VisualStyleRenderer( VisualStyleElement.TextBox.TextEdit.Normal );

                IntPtr hTheme   = renderer.Handle;
                IntPtr hdc      = graphics.GetHdc();
                IntPtr hFont    = font.ToHfont();
                IntPtr oldFont  = NativeMethods.GDI32.SelectObject( hdc, hFont );
                NativeMethods.USER32.RECT textBounds = new NativeMethods.USER32.RECT( new Rectangle( Point.Empty, size ) );
                NativeMethods.USER32.RECT extentBounds;

                // The result is an HRESULT. On failure the size stays empty, so only the glow
                // padding below is returned.
                if( NativeMethods.UXTHEME.GetThemeTextExtent( hTheme, hdc, 0, 0, text, -1, ( int ) format, ref textBounds, out extentBounds ) == 0 )
                    retVal = extentBounds.ToRectangle().Size;

                NativeMethods.GDI32.SelectObject( hdc, oldFont );
                NativeMethods.GDI32.DeleteObject( hFont );
                graphics.ReleaseHdc();

                // The glow is added once per axis. An 80x16 extent with glow 8 gives 88x24.
                retVal.Width  += glowSize;
                retVal.Height += glowSize;
            }
            else
            {
                // Without glass no glow padding is added.
                retVal = TextRenderer.MeasureText( text, font, size, format );
            }

            return retVal;
        }

        /// <summary>
        /// Renders the standard content with the default glow size of 8.
        /// </summary>
        public static void RenderStandardContent( Graphics graphics, Rectangle bounds, string text, Font font, Image image, System.Drawing.ContentAlignment textAlignment, System.Drawing.ContentAlignment imageAlignment, TextImageRelation textImageRelation, Color textColor, bool wordWrap )
        {
            RenderStandardContent( graphics, bounds, text, font, image, textAlignment, imageAlignment, textImageRelation, textColor, wordWrap, 8 );
        }

        /// <summary>
        /// Renders the standard content.
        /// </summary>
        /// <remarks>This function handles rendering of content like <see cref="ButtonBase"/> where the
        /// content contains an image and text with user controllable alignment options</remarks>
        /// <param name="graphics">The graphics.</param>
        /// <param name="bounds">The bounds.</param>
        /// <param name="text">The text.</param>
        /// <param name="font">The font.</param>
        /// <param name="image">The image.</param>
        /// <param name="textAlignment">The text alignment.</param>
        /// <param name="imageAlignment">The image alignment.</param>
        /// <param name="textImageRelation">The text image relation.</param>
        /// <param name="textColor">Color of the text.</param>
        /// <param name="wordWrap">if set to <c>true</c> [word wrap].</param>
        /// <param name="glowSize">Size of the glow.</param>
        public static void RenderStandardContent( Graphics graphics, Rectangle bounds, string text, Font font, Image image, System.Drawing.ContentAlignment textAlignment, System.Drawing.ContentAlignment imageAlignment, TextImageRelation textImageRelation, Color textColor, bool wordWrap, int glowSize )
        {
            // Draws as enabled with TextBoxControl formatting.
            RenderStandardContent( graphics, bounds, text, font, image, textAlignment, imageAlignment, textImageRelation, textColor, wordWrap, glowSize, true, TextFormatFlags.TextBoxControl );
        }

        /// <summary>
        /// Renders the standard content.
        /// </summary>
        /// <remarks>This function handles rendering of content like <see cref="ButtonBase"/> where the
        /// content contains an image and text with user controllable alignment options</remarks>
        /// <param name="graphics">The graphics.</param>
        /// <param name="bounds">The bounds.</param>
        /// <param name="text">The text.</param>
        /// <param name="font">The font.</param>
        /// <param name="image">The image.</param>
        /// <param name="textAlignment">The text alignment.</param>
        /// <param name="imageAlignment">The image alignment.</param>
        /// <param name="textImageRelation">The text image relation.</param>
        /// <param name="textColor">Color of the text.</param>
        /// <param name="wordWrap">if set to <c>true</c> [word wrap].</param>
        /// <param name="glowSize">Size of the glow.</param>
        /// <param name="enabled">if set to <c>true</c> [enabled].</param>
        public static void RenderStandardContent( Graphics graphics, Rectangle bounds, string text, Font font, Image image, System.Drawing.ContentAlignment textAlignment, System.Drawing.ContentAlignment imageAlignment, TextImageRelation textImageRelation, Color textColor, bool wordWrap, int glowSize, bool enabled )
        {
            // Uses TextBoxControl formatting.
            RenderStandardContent( graphics, bounds, text, font, image, textAlignment, imageAlignment, textImageRelation, textColor, wordWrap, glowSize, enabled, TextFormatFlags.TextBoxControl );
        }


        /// <summary>
        /// Renders the standard content.
        /// </summary>
        /// <remarks>This function handles rendering of content like <see cref="ButtonBase"/> where the
        /// content contains an image and text with user controllable alignment options</remarks>
        /// <param name="graphics">The graphics.</param>
        /// <param name="bounds">The bounds.</param>
        /// <param name="text">The text.</param>
        /// <param name="font">The font.</param>
        /// <param name="image">The image.</param>
        /// <param name="textAlignment">The text alignment.</param>
        /// <param name="imageAlignment">The image alignment.</param>
        /// <param name="textImageRelation">The text image relation.</param>
        /// <param name="textColor">Color of the text.</param>
        /// <param name="wordWrap">if set to <c>true</c> [word wrap].</param>
        /// <param name="glowSize">Size of the glow.</param>
        /// <param name="enabled">if set to <c>true</c> [enabled].</param>
        /// <param name="format">The format.</param>
        public static void RenderStandardContent( Graphics graphics, Rectangle bounds, string text, Font font, Image image, System.Drawing.ContentAlignment textAlignment, System.Drawing.ContentAlignment imageAlignment, TextImageRelation textImageRelation, Color textColor, bool wordWrap, int glowSize, bool enabled, TextFormatFlags format )
        {
            // TextImageRelation values are Overlay 0, ImageAboveText 1, TextAboveImage 2,
            // ImageBeforeText 4 and TextBeforeImage 8, so values above TextAboveImage place image
            // and text side by side.
            bool isHorizontal          = (textImageRelation > TextImageRelation.TextAboveImage);
            // True when the image comes first (before or above). In that case the image alignment
            // positions the whole content block.
            bool imageFirst            = (textImageRelation == TextImageRelation.ImageBeforeText) || (textImageRelation == TextImageRelation.ImageAboveText);
            int alignment              = ( int ) ( imageFirst ? imageAlignment : textAlignment );
            Rectangle contentBounds    = bounds;
            Size imageSize;
            Size maxTextbounds;
            Size textSize;
            Size contentSize;
            Point pt;
            // TextBoxControl is always added. Word wrap then picks WordBreak or SingleLine.
            format |= TextFormatFlags.TextBoxControl;
            
            if (wordWrap)
                format |= TextFormatFlags.WordBreak;
            else
                format |= TextFormatFlags.SingleLine;

            imageSize = image == null ? Size.Empty : image.Size;

            // Text gets the space left after the image along the layout axis. For example, 200x40
            // bounds with a 32x32 image side by side leave 168x40.
            maxTextbounds = isHorizontal ? new Size( bounds.Width - imageSize.Width, bounds.Height ) :
                                           new Size( bounds.Width, bounds.Height - imageSize.Height );

            textSize = MeasureThemedText( graphics, text, font, maxTextbounds, format, 8 );

            // Overlay keeps contentBounds equal to bounds, and image and text are each placed
            // against the full bounds.
            if (textImageRelation != TextImageRelation.Overlay)
            {
                contentSize = isHorizontal ? new Size( imageSize.Width + textSize.Width, Math.Max( imageSize.Height, maxTextbounds.Height ) ) :
                                             new Size( Math.Max( imageSize.Width, maxTextbounds.Width ), imageSize.Height + textSize.Height );

                pt = bounds.Location;

                if( isHorizontal )
                {
                    // ContentAlignment values are 1, 2 and 4 for the top row, 16, 32 and 64 for
                    // the middle row, and 256, 512 and 1024 for the bottom row. Modulo 15 maps
                    // every row to 1, 2 or 4 (left, centre, right): 512 % 15 = 2. Only X moves
                    // here; Y stays at bounds.Top.
                    if( alignment % 15 == 1 )
                        pt.X = bounds.Left;
                    else
                        if( alignment % 15 == 2 )
                            pt.X = bounds.Left + ( bounds.Width / 2 - contentSize.Width / 2 );
                        else
                            if( alignment % 15 == 4 )
                                pt.X = bounds.Right - contentSize.Width;
                }
                else
                {
                    // Values up to 4 are the top row, and 256 and above the bottom row. Only Y
                    // moves here; X stays at bounds.Left.
                    if( alignment <= 4 )
                        pt.Y = bounds.Top;
                    else
                        if( alignment >= 256 ) 
                            pt.Y = bounds.Bottom - contentSize.Height;
                        else
                            pt.Y = bounds.Top + ( bounds.Height / 2 - contentSize.Height / 2 );
                }

                contentBounds = new Rectangle( pt, contentSize );
            }

            /* Render the image */
            if( image != null )
            {
                Rectangle imageBounds = new Rectangle( bounds.Location, imageSize );

                if( isHorizontal )
                {
                    // When the image comes first it sits at the left of the block, otherwise at
                    // the right.
                    if( imageFirst )
                    {
                        imageBounds.X = contentBounds.X;
                    }
                    else
                    {
                        imageBounds.X = contentBounds.Right - imageSize.Width;
                    }

                    // The vertical position inside the block follows the image alignment row.
                    imageBounds.Y = (int) imageAlignment <= 4 ? contentBounds.Y :
                                    (int) imageAlignment >= 256 ? contentBounds.Bottom - imageSize.Height :
                                                                  contentBounds.Y + contentBounds.Height / 2 - imageSize.Height / 2;
                }
                else
                {
                    if( textImageRelation == TextImageRelation.Overlay )
                    {
                        if( (int) imageAlignment <= 4 )
                            imageBounds.Y = bounds.Top;
                        else
                            if( (int) imageAlignment >= 256 )
                                imageBounds.Y = bounds.Bottom - imageSize.Height;
                            else
                                imageBounds.Y = bounds.Top + ( bounds.Height / 2 - imageSize.Height / 2 );

                        if( (int) imageAlignment % 15 == 1 )
                            imageBounds.X = bounds.Left;
                        else
                            if( (int) imageAlignment % 15 == 2 )
                                imageBounds.X = bounds.Left + ( bounds.Width / 2 - imageSize.Width / 2 );
                            else
                                if( (int) imageAlignment % 15 == 4 )
                                    imageBounds.X = bounds.Right - imageSize.Width;
                    }
                    else
                    {
                        // When the image comes first it sits at the top of the block, otherwise at
                        // the bottom.
                        if( imageFirst )
                        {
                            imageBounds.Y = contentBounds.Y;
                        }
                        else
                        {
                            imageBounds.Y = contentBounds.Bottom - imageSize.Height;
                        }

                        // Any column other than left or centre is placed at the right.
                        imageBounds.X = (int) imageAlignment % 15 == 1 ? contentBounds.X :
                                        (int) imageAlignment % 15 == 2 ? contentBounds.X + contentBounds.Width / 2 - imageSize.Width / 2 :
                                                                         contentBounds.Right - imageSize.Width;
                    }
                }

                if( enabled )
                    graphics.DrawImage( image, imageBounds );
                else
                    ControlPaint.DrawImageDisabled( graphics, image, imageBounds.X, imageBounds.Y, Color.Transparent );
            }

            /* Render the Text */
            Rectangle textBounds = new Rectangle( Point.Empty, textSize );

            if( isHorizontal )
            {
                // The text takes the side opposite the image.
                if( imageFirst )
                {
                    textBounds.X = contentBounds.Right - textSize.Width ;
                }
                else
                {
                    textBounds.X = contentBounds.X;
                }

                textBounds.Y = ( int ) textAlignment <= 4 ? contentBounds.Y :
                               ( int ) textAlignment >= 256 ? contentBounds.Bottom - textSize.Height :
                                                              contentBounds.Y + contentBounds.Height / 2 - textSize.Height / 2;
            }
            else
            {
                if( textImageRelation == TextImageRelation.Overlay )
                {
                    if( (int) textAlignment <= 4 )
                        textBounds.Y = bounds.Top;
                    else
                        if( (int) textAlignment >= 256 )
                            textBounds.Y = bounds.Bottom - textSize.Height;
                        else
                            textBounds.Y = bounds.Top + ( bounds.Height / 2 - textSize.Height / 2 );

                    if( (int) textAlignment % 15 == 1 )
                        textBounds.X = bounds.Left;
                    else
                        if( (int) textAlignment % 15 == 2 )
                            textBounds.X = bounds.Left + ( bounds.Width / 2 - textSize.Width / 2 );
                        else
                            if( (int) textAlignment % 15 == 4 )
                                textBounds.X = bounds.Right - textSize.Width ;
                }
                else
                {
                    // The text takes the end opposite the image: the bottom when the image is
                    // above.
                    if( imageFirst )
                    {
                        textBounds.Y = contentBounds.Bottom - textSize.Height;
                    }
                    else
                    {
                        textBounds.Y = contentBounds.Y;
                    }

                    textBounds.X = ( int ) textAlignment % 15 == 1 ? contentBounds.X :
                                   ( int ) textAlignment % 15 == 2 ? contentBounds.X + contentBounds.Width / 2 - textSize.Width / 2 :
                                                                     contentBounds.Right - textSize.Width;

                }
            }

            // The caller's glowSize is used here, while measuring above always used 8.
            DrawThemedText( graphics, text, font, textBounds, textColor, format, glowSize );
        }

        /// <summary>
        /// Draws a criteria stone shape
        /// </summary>
        /// <param name="graphics">The graphics.</param>
        /// <param name="bounds">The bounds.</param>
        /// <param name="color">The color.</param>
        public static void DrawStone( Graphics graphics, RectangleF bounds, Color color )
        {
            // One percent of the bounds, so the gradient offsets scale with the stone. A 50x50
            // stone gives 0.5, putting the first centre at (Left - 10, Top - 10).
            SizeF scale = new SizeF( bounds.Width / 100, bounds.Height / 100 );

            using( GraphicsPath path = new GraphicsPath() )
            {
                path.AddEllipse( bounds );

                using( PathGradientBrush b = new PathGradientBrush( path ) )
                {
                    // Moving the gradient centre 20 percent beyond the top-left corner makes the
                    // white highlight fall off from that corner.
                    b.CenterPoint = new PointF( bounds.Left - 20 * scale.Width, bounds.Top - 20 * scale.Height );
                    b.CenterColor = Color.White;
                    b.SetSigmaBellShape( 0.96f );

                    Color c = color;

                    // Colors with brightness of 0.8 or more are darkened by 16 percent so they
                    // still differ from the white highlight. The outline below keeps the original
                    // color.
                    if( c.GetBrightness() >= 0.8 )
                    {
                        c = DarkenColor( c, 16 );
                    }

                    b.SurroundColors = new Color[ 1 ] { c };

                    graphics.FillEllipse( b, bounds );

                    // The second fill reuses the same brush with its centre beyond the
                    // bottom-right corner.
                    b.CenterPoint = new PointF( bounds.Right + 20 * scale.Width, bounds.Bottom + 20 * scale.Height );
                    b.SurroundColors = new[] { Color.Empty };

                    graphics.FillEllipse( b, bounds );
                }
            }

            using( Pen p = new Pen( color ) )
            {
                graphics.DrawEllipse( p, bounds );
            }

        }

        /// <summary>
        /// Draws the glow gradient.
        /// </summary>
        /// <param name="graphics">The graphics.</param>
        /// <param name="bounds">The bounds.</param>
        /// <param name="backColor">Color of the back.</param>
        /// <param name="glowColor">Color of the glow.</param>
        /// <param name="state">The state.</param>
        public static void DrawGlowGradient( Graphics graphics, Rectangle bounds, Color backColor, Color glowColor, ControlState state )
        {
            Color colorTop = Color.FromArgb( 128, Color.White );
            Color colorBottom = Color.FromArgb( 128, Color.Black );

            // The solid back color goes down first so the half-transparent gradient blends over
            // it.
            using( Brush b = new SolidBrush( backColor ) )
            {
                graphics.FillRectangle( b, bounds );
            }

            // Pressed swaps the default white-to-black overlay for glow-to-back.
            if( state == ControlState.Pressed )
            {
                colorTop    = glowColor;
                colorBottom = backColor;
            }

            // FromArgb(192, colorTop) replaces the top color's alpha with 192, whatever alpha it
            // had.
            using( LinearGradientBrush b = new LinearGradientBrush( bounds, Color.FromArgb( 192, colorTop ), colorBottom, LinearGradientMode.Vertical ) )
            {
                b.WrapMode = WrapMode.TileFlipX;
                graphics.FillRectangle( b, bounds );
            }

            // This setting stays on the Graphics after the method returns.
            graphics.CompositingMode = System.Drawing.Drawing2D.CompositingMode.SourceOver;

            if( state == ControlState.Hot )
            {
                // Shifting down by half the height puts the ellipse centre on the bottom edge, so
                // only its upper half lies inside the original area.
                bounds.Offset( 0, bounds.Height / 2 );

                using( GraphicsPath path = new GraphicsPath() )
                {
                    path.AddEllipse( bounds );

                    using( PathGradientBrush b = new PathGradientBrush( path ) )
                    {
                        b.CenterColor = glowColor;
                        b.SurroundColors = new[] { Color.Transparent };

                        graphics.SetClip( path, System.Drawing.Drawing2D.CombineMode.Replace );
                        graphics.FillPath( b, path );
                        // ResetClip clears the whole clip, including any clip the caller set
                        // before this call.
                        graphics.ResetClip();
                    }
                }
            }
        }

        /// <summary>
        /// Draws the rounded border with gradient border effects.
        /// </summary>
        /// <param name="graphics">The graphics.</param>
        /// <param name="bounds">The bounds.</param>
        /// <param name="radius">The radius.</param>
        /// <param name="corners">The corners.</param>
        /// <param name="glowColor">Color of the glow.</param>
        public static void DrawRoundedBorder( Graphics graphics, Rectangle bounds, int radius, Corners corners, Color glowColor )
        {
            // Together with the shrink inside RoundedRectangle, the outer path spans Width - 2.
            // For example, a width of 100 runs from X to X + 98.
            bounds.Width  -= 1;
            bounds.Height -= 1;

            using( Pen p = new Pen( Color.FromArgb( 192, Color.Black ) ) )
            {
                using( GraphicsPath path = RoundedRectangle( bounds, radius, corners ) )
                {
                    graphics.DrawPath( p, path );

                    // The inner line is inset one pixel on each side with the radius reduced by
                    // one, so it follows the outer curve.
                    bounds.Inflate( -1, -1 );

                    path.Reset();
                    using( GraphicsPath inner = RoundedRectangle( bounds, radius - 1, corners ) )
                        path.AddPath( inner, false );

                    // An empty glow color falls back to white at alpha 192.
                    p.Color = glowColor.IsEmpty ? Color.FromArgb( 192, Color.White ) : glowColor;
                    
                    graphics.DrawPath( p, path );
                }
            }
        }
    }
}
