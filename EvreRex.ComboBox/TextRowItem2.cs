/*
 * Draws a row item's text with its font, text color and alignment. When m_shadow is false it draws
 * with one GDI+ DrawString call. When m_shadow is true it breaks the text into words that fit the
 * content width and draws them line by line. DrawText and DrawTextFromSource choose the string and
 * pass it to DrawTextBlock, which shifts the content bounds by the caller's Y and builds a
 * StringFormat from the Alignment. Setters report changes through NotifyContentChanged.
 */
using System;
using System.Drawing;
using System.Collections.Generic;
using EvreRex.ComboBox;

internal sealed class TextRowItem2 : RowItemBase
{
    #region Variable Declaration

    /// <summary>
    /// Dispose disposes whichever font is current at that time, including one supplied through
    /// SetFont.
    /// </summary>
    private Font m_Font = new Font(FontFamily.GenericSansSerif, 8, System.Drawing.FontStyle.Regular);
    private Color m_TextColor = SystemColors.ControlText;
    private Color m_ShadowColor = Color.White;
    /// <summary>
    /// Read and written by GetWordWrap and SetWordWrap. True, the default, routes drawing through
    /// DrawPreWrappedString.
    /// </summary>
    private bool m_shadow = true;
    #endregion Variable Declaration
    #region Constructor
    public TextRowItem2()
    {
        this.SetRowItemType(RowItemType.RowItemText);
    }
    #endregion Constructor

    #region Public Methods

    public Font GetFont()
    {
        return m_Font;
    }

    public void SetFont(Font value)
    {
        // Font uses reference comparison here, so this notifies only when a different Font
        // instance is set.
        if (m_Font != value)
        {
            m_Font = value;
            this.NotifyContentChanged();
        }
    }

    protected bool ShouldSerializeFont()
    {
        return true;
    }

    public Color GetTextColor()
    {
        return m_TextColor;
    }

    public void SetTextColor(Color value)
    {
        if (m_TextColor != value)
        {
            m_TextColor = value;
            this.NotifyContentChanged();
        }
    }

    protected bool ShouldSerializeTextColor()
    {
        // Follows the ShouldSerialize convention and returns true only when the value differs from
        // its field default. The two methods below do the same, the first of them testing
        // m_ShadowColor against White.
        return m_TextColor != SystemColors.ControlText;
    }

    internal Color GetBackColor2()
    {
        return m_ShadowColor;
    }

    internal void SetBackColor2(Color value)
    {
        if (m_ShadowColor != value)
        {
            m_ShadowColor = value;
            this.NotifyContentChanged();
        }
    }

    protected bool ShouldSerializeBackColor()
    {
        return m_ShadowColor != Color.White;
    }

    public bool GetWordWrap()
    {
        return m_shadow;
    }

    public void SetWordWrap(bool value)
    {
        // Notifies even when the value is unchanged, unlike the other setters.
        m_shadow = value;
        this.NotifyContentChanged();
    }

    protected bool ShouldSerializeWordWrap()
    {
        return m_shadow == false;
    }

    public override void Dispose()
    {
        if (m_Font != null)
        {
            m_Font.Dispose();
            m_Font = null;
        }

        base.Dispose();
    }

    public void DrawText(Graphics graph, int ChildControlY)
    {
        this.DrawTextBlock(graph, this.GetText(), ChildControlY);
    }

    public void DrawTextFromSource(Graphics graph, TextRowItem rowItemText, int ChildControlY)
    {
        string vText = this.GetText();
        // A non-null source item's text replaces this item's own text. The font, color and bounds
        // still come from this item.
        if (rowItemText != null)
            vText = rowItemText.GetText();
        this.DrawTextBlock(graph, vText, ChildControlY);
    }

    #endregion Public Methods

    internal void DrawTextBlock(Graphics graph, string vRowItemText, int ChildControlY)
    {
        // Nothing is drawn after Dispose has cleared the font, or when the text is null or empty.
        if (this.m_Font == null ||!(vRowItemText != null && vRowItemText.Length > 0))
            return;

        Rectangle rec = this.GetContentBounds();
        // The content bounds are shifted down by the caller's offset, e.g. bounds at Y=4 with
        // ChildControlY 30 draw at Y=34.
        rec.Y += ChildControlY;
        StringFormat sf = StringFormatForAlignment();

        if (m_shadow)
        {
            DrawPreWrappedString(graph, this.m_Font, vRowItemText, rec, sf);
            return;
        }

        // A single DrawString with the rectangle as layout box, so GDI+ applies the alignment and
        // its own line breaking.
        SolidBrush b = BrushFactory.GetSolidBrush(this.m_TextColor);
        graph.DrawString(vRowItemText, this.m_Font, b, (RectangleF)rec, sf);
    }

    private void DrawPreWrappedString(Graphics graphics, Font font, string text, Rectangle rectangle, StringFormat drawFormat)
    {
        string[] lines;
        SizeF lineSize;
        float maxWidth;
        float maxHeight;
        int positionX;
        int positionY;
        Rectangle newRec;
        Region originalR;
        SolidBrush gBrush;

        // Rejecting a zero width here also keeps WrapText from dividing by zero when it sizes its
        // list.
        if (text == null || text.Length == 0 || rectangle.Width == 0)
           return;

        gBrush = new SolidBrush(this.m_TextColor);
        lines = WrapText(graphics, font, text, rectangle.Width);

        lineSize = new SizeF(0, 0);

        maxWidth = 0;
        maxHeight = 0;

        //Calculates max size;
        for (int i = 0; i < lines.Length; i++)
        {
            // Every line is given the height of the tallest line, so the lines are evenly spaced.
            lineSize = graphics.MeasureString(lines[i], font);
            if (maxWidth < lineSize.Width)
            {
                maxWidth = lineSize.Width;
            }

            if (maxHeight < lineSize.Height)
            {
                maxHeight = lineSize.Height;
            }
        }

        // The block height is one line height times the line count, e.g. 3 lines of 14 px give 42.
        SizeF size = new SizeF(maxWidth, maxHeight * lines.Length);

        //Calculate stringPosition
        positionX = rectangle.X;
        positionY = rectangle.Y;
        // Places the whole block vertically: Center adds half the spare height and Far adds all of
        // it. With a 50 px rectangle and a 42 px block, that is +4 or +8.
        if (drawFormat.LineAlignment != StringAlignment.Near)
        {
            if (drawFormat.LineAlignment == StringAlignment.Center)
            {
                positionY = positionY + (int)((rectangle.Height - size.Height) / 2);
            }
            else
            {
                positionY = positionY + (int)(rectangle.Height - size.Height);
            }
        }

        newRec = new Rectangle(positionX, positionY, rectangle.Width, (int)maxHeight);
        originalR = new Region(rectangle);
        // Clipping to the original rectangle hides lines that overflow it. ResetClip below then
        // removes all clipping from the Graphics.
        graphics.Clip = originalR;

        newRec.Height = (int)maxHeight;
        for (int i = 0; i < lines.Length; i++)
        {
            graphics.DrawString(lines[i], font, gBrush, (RectangleF)newRec, drawFormat);
            newRec.Y += (int)maxHeight;
        }

        graphics.ResetClip();
        originalR.Dispose();
        originalR = null;
        gBrush.Dispose();
        gBrush = null;
    }

    public string[] WrapText(Graphics graph, Font font, string text, int width)
    {
        SizeF sizeText;
        string[] lines;
        List<string> listLines;
        string currentLine;

        // Text that already fits is returned as one line, line breaks included. The test is
        // strict, so text exactly as wide as width is wrapped.
        sizeText = graph.MeasureString(text, font);
        if (sizeText.Width < width)
        {
            lines = new string[1];
            lines[0] = text;

            return lines;
        }

        // Line breaks, tabs and vertical tabs become spaces so the text splits into words on ' '.
        // A lone carriage return is dropped instead.
        text = text.Replace("\r\n", " ");
        text = text.Replace(Environment.NewLine, " ");
        text = text.Replace("\r", "");
        text = text.Replace("\n", " ");
        text = text.Replace("\t", " ");
        text = text.Replace("\v", " ");

        lines = text.Split(' ');

        listLines = new List<string>((text.Length / width));
        currentLine = string.Empty;
        foreach (string line in lines)
        {
            // Skips the empty pieces left by consecutive spaces.
            if (line.Length > 0)
            {
                // Greedy fill: a word joins the current line if the line plus a space and the word
                // measures narrower than width. Otherwise the current line is emitted and the word
                // starts a new one. With width 100, "alpha beta" at 80 and "alpha beta gamma" at
                // 130 give "alpha beta" then "gamma". A word wider than width is never split.
                if (graph.MeasureString(currentLine + " " + line, font).Width < width)
                {
                    if (listLines.Count == 0 && currentLine.Length == 0)
                    {
                        currentLine = line;
                    }
                    else
                    {
                        currentLine = currentLine + " " + line;
                    }
                }
                else
                {
                    listLines.Add(currentLine);
                    currentLine = line;
                }
            }
        }

        if (currentLine != string.Empty)
        {
            listLines.Add(currentLine);
        }

        return listLines.ToArray();
    }

    private StringFormat StringFormatForAlignment()
    {
        StringFormat sf = new StringFormat();

        // The vertical part of the Alignment goes to LineAlignment and the horizontal part to
        // Alignment. Values outside the nine cases keep the new StringFormat's Near defaults.
        switch (this.GetAlignment())
        {
            case Alignment.TopLeft:
                {
                    sf.LineAlignment = StringAlignment.Near;
                    sf.Alignment = StringAlignment.Near;
                }
                break;
            case Alignment.TopCenter:
                {
                    sf.LineAlignment = StringAlignment.Near;
                    sf.Alignment = StringAlignment.Center;
                }
                break;
            case Alignment.TopRight:
                {
                    sf.LineAlignment = StringAlignment.Near;
                    sf.Alignment = StringAlignment.Far;
                }
                break;
            case Alignment.MiddleLeft:
                {
                    sf.LineAlignment = StringAlignment.Center;
                    sf.Alignment = StringAlignment.Near;
                }
                break;
            case Alignment.MiddleCenter:
                {
                    sf.LineAlignment = StringAlignment.Center;
                    sf.Alignment = StringAlignment.Center;
                }
                break;
            case Alignment.MiddleRight:
                {
                    sf.LineAlignment = StringAlignment.Center;
                    sf.Alignment = StringAlignment.Far;
                }
                break;
            case Alignment.BottomLeft:
                {
                    sf.LineAlignment = StringAlignment.Far;
                    sf.Alignment = StringAlignment.Near;
                }
                break;
            case Alignment.BottomCenter:
                {
                    sf.LineAlignment = StringAlignment.Far;
                    sf.Alignment = StringAlignment.Center;
                }
                break;
            case Alignment.BottomRight:
                {
                    sf.LineAlignment = StringAlignment.Far;
                    sf.Alignment = StringAlignment.Far;
                }
                break;
        }

        return sf;
    }
}
