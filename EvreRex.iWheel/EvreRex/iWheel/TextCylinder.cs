using System.Drawing;

namespace EvreRex.iWheel
{
    /// <summary>
    /// Class for a cylinder which paints raw strings per cylinder item.
    /// </summary>
    public class TextCylinder : Cylinder
    {
        /// <summary>
        /// These defaults must match the ShouldSerialize methods below, or the designer will
        /// persist or drop values wrongly.
        /// </summary>
        private StringAlignment aHorizontalTextAlignment = StringAlignment.Center;
        private Color aForeColor = Color.Black;
        private Font aFont = new Font("Verdana", 8, FontStyle.Bold);

        /// <summary>
        /// Initializes an instance with no data items.
        /// </summary>
        public TextCylinder()
        {
            // Starts with an empty array so m_Data is never null before SetData is called.
            m_Data = new string[0];
        }

        /// <summary>
        /// Initializes an instance with the specified text strings as data items.
        /// </summary>
        /// <param name="data"></param>
        public TextCylinder(string[] data)
            : this()
        {
            SetData(data);
        }

        /// <summary>
        /// Returns / Sets the horizontal text alignment.
        /// </summary>
        public StringAlignment HorizontalTextAlignment
        {
            get { return aHorizontalTextAlignment; }
            set
            {
                if (aHorizontalTextAlignment != value)
                {
                    aHorizontalTextAlignment = value;
                    OnChanged(CylinderChangeType.ContentChanged);
                }
            }
        }

        /// <summary>
        /// Returns / Sets the text forecolor.
        /// </summary>
        public Color ForeColor
        {
            get { return aForeColor; }
            set
            {
                if (aForeColor != value)
                {
                    aForeColor = value;
                    OnChanged(CylinderChangeType.ContentChanged);
                }
            }
        }

        /// <summary>
        /// Returns / Sets the text font.
        /// </summary>
        public Font Font
        {
            get { return aFont; }
            set
            {
                // Reference comparison: an equal but distinct Font still raises ContentChanged.
                if (aFont != value)
                {
                    aFont = value;
                    OnChanged(CylinderChangeType.ContentChanged);
                }
            }
        }

        /// <summary>
        /// Returns / Sets the data items (same as SetData(value)).
        /// </summary>
        public string[] Strings
        {
            // The cast assumes m_Data holds a string array; this class only ever stores one
            // through its constructors.
            get { return (string[])m_Data; }
            set { SetData(value); }
        }

        /// <summary>
        /// Draws an item.
        /// </summary>
        /// <param name="aGraphics"></param>
        /// <param name="aRectF"></param>
        /// <param name="aIndex"></param>
        protected override void DrawItem(Graphics aGraphics, RectangleF aRectF, int aIndex)
        {
            // Null entries are skipped and leave the item blank instead of failing in DrawString.
            if ((m_Data[aIndex] as string) != null)
            {

                string text = (string)(m_Data[aIndex]);

                // A new StringFormat is built for each item drawn.
                StringFormat aStringFormat = new StringFormat();
                aStringFormat.LineAlignment = StringAlignment.Center;
                // NoClip lets glyphs overhang the item rectangle rather than being cut at its
                // edge.
                aStringFormat.FormatFlags = StringFormatFlags.NoClip;
                aStringFormat.Alignment = aHorizontalTextAlignment;

                aGraphics.DrawString(text, Font, BrushFactory.GetSolidBrush(ForeColor), aRectF, aStringFormat);
            }
        }

        protected virtual bool ShouldSerializeForeColor()
        {
            return ForeColor != Color.Black;
        }

        protected virtual bool ShouldSerializeFont()
        {
            // Mirrors the field initializer: Verdana, size 8, bold; any difference is serialized.
            return aFont.Name != "Verdana" || aFont.Size != 8 || aFont.Style != FontStyle.Bold;
        }

        protected virtual bool ShouldSerializeHorizontalTextAlignment()
        {
            return HorizontalTextAlignment != StringAlignment.Center;
        }
    }
}
