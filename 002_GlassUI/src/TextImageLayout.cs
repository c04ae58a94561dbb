/*
 * Reads an owner component's Image and Text properties by reflection and holds the content, image
 * and text rectangles that the layout exposes. CalculateLayout records the given bounds as the
 * content area and then fetches the image and text through the two reflection helpers, so the
 * owner needs no shared base type beyond Component.
 */
using System.ComponentModel;
using System.Reflection;
using System.Drawing;
using System.Windows.Forms;

namespace GlassUI
{
    public class TextImageLayout
    {
        /// <summary>
        /// Any Component can be the owner; only its public properties named Image and Text are
        /// read.
        /// </summary>
        private Component       Owner;
        private Rectangle       contentBounds = Rectangle.Empty;
        private Rectangle       imageBounds   = Rectangle.Empty;
        private Rectangle       textBounds    = Rectangle.Empty;
        

        public TextImageLayout( Component owner )
        {
            Owner = owner;
        }

        private Rectangle ContentRectangle { get { return contentBounds; } }
        public Rectangle ImageRectangle { get { return imageBounds; } }
        public Rectangle TextRectangle { get { return textBounds; } }


        public void CalculateLayout( Rectangle bounds )
        {
            contentBounds = bounds;

            Image image  = ReflectedImage();
            string text  = ReflectedText();

            // A null image, including an owner with no Image property, gives a zero size.
            Size imageSize = image == null ? Size.Empty : image.Size;
            Size textSize  = Size.Empty;

        }

        public Size GetPreferredSize( Size proposedSize )
        {
            return Size.Empty;
        }

        internal Image ReflectedImage()
        {
            // The lookup is by name only, so a missing property yields null rather than an error.
            PropertyInfo imageProperty = Owner.GetType().GetProperty( "Image" );

            if( imageProperty != null )
                return ( Image ) imageProperty.GetValue( Owner, null );

            return null;
        }

        internal string ReflectedText()
        {
            PropertyInfo textProperty = Owner.GetType().GetProperty( "Text" );

            if( textProperty != null )
                return ( string ) textProperty.GetValue( Owner, null );

            // An owner without a Text property gets an empty string, never null.
            return string.Empty;
        }
    }
}
