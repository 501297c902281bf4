using System;
using System.Drawing.Imaging;
using System.Drawing;
using EvreRex.ComboBox;

/// <summary>
/// Row item that paints its content bounds as a rectangle, either plain, with rounded corners, or
/// from a cached gradient bitmap when the image cache flag is set.
/// </summary>
internal sealed class RectangleRowItem : RowItemBase 
{
    private Color fillerColor;
    private Color borderColor = Color.FromArgb(0x39, 0x39,0x39); 
    /// <summary>
    /// Used as the transparent color key for the cached bitmap, so gradient pixels of this exact
    /// color also become see-through.
    /// </summary>
    private Color backgroundColor = Color.Magenta;
    private float roundRadius = 0;
    private InkColor inkColor;
    private bool isLGrad;
    private Bitmap bitmap;
    private ImageAttributes imgAttr;
    private GraphicsRenderer gradientHelper;

    //Construction & destruction
    public RectangleRowItem()
    {
        this.SetRowItemType(RowItemType.RowItemRectangle);
        this.inkColor = new InkColor();
        this.inkColor.Color1 = Color.FromArgb(0x4a, 0x4d, 0x4a);
        this.inkColor.Color2 = Color.Empty;
        this.inkColor.Color3 = Color.Empty;
        this.inkColor.Color4 = Color.FromArgb(0x21, 0x21, 0x21);
        this.gradientHelper = new GraphicsRenderer();
    }

    /// <summary>
    /// Gets the fill color.
    /// </summary>
    public System.Drawing.Color GetFillColor()
    {
        return fillerColor;
    }

    /// <summary>
    /// Sets the fill color.
    /// </summary>
    /// <remarks>
    /// The row item fills its background with this color.
    /// </remarks>
    public void SetFillColor(System.Drawing.Color value)
    {
        fillerColor = value;
        this.NotifyContentChanged();
    }

    /// <summary>
    /// Tells whether the item can be drawn.
    /// </summary>
    /// <remarks>It always returns true.</remarks>
    protected bool CanDraw()
    {
        return true;
    }

    /// <summary>
    /// Gets the border color.
    /// </summary>
    public System.Drawing.Color GetBorderColor()
    {
        return borderColor;
    }

    /// <summary>
    /// Sets the border color.
    /// </summary>
    /// <remarks>
    /// The row item draws the border around the background filling pattern with 
    /// this color.
    /// </remarks>
    public void SetBorderColor(System.Drawing.Color value)
    {
        borderColor = value;
        // The cached bitmap bakes in border, radius and ink colors, so it must be dropped to be
        // rebuilt on the next paint.
        ClearImg();
        this.NotifyContentChanged();
    }

    /// <summary>
    /// Gets the corner ratio scaled by the list's scale factor height.
    /// </summary>
    public float GetBorderThickness()
    {
        // The stored value is the corner radius; for example a radius of 4 at a height scale of
        // 1.5 returns 6.
        return roundRadius * ComboBoxList.scaleFactor.Height;
    }

    /// <summary>
    /// Sets the corner ratio.
    /// </summary>
    public void SetCornerRatio(float value)
    {
        roundRadius = value;
        ClearImg();
        this.NotifyContentChanged();
    }

    /// <summary>
    /// Gets the inkColor.
    /// </summary>
    public InkColor GetInkColor()
    {
        return inkColor;
    }

    /// <summary>
    /// Sets the inkColor.
    /// </summary>
    public void SetInkColor(InkColor value)
    {
        inkColor = value;
        ClearImg();
        this.NotifyContentChanged();
    }

    /// <summary>
    /// Gets whether the inkColor is used to display.
    /// </summary>
    public bool GetUseImageCache()
    {
        return isLGrad;
    }

    /// <summary>
    /// Sets whether the inkColor is used to display.
    /// </summary>
    public void SetUseImageCache(bool value)
    {
        // The cached bitmap is kept, so turning the cache back on reuses the image built before,
        // if any.
        isLGrad = value;
        this.NotifyContentChanged();
    }

    ///<summary>
    ///Releases all resources used by this this object.
    ///</summary>
    public override void Dispose()
    {
        ClearImg();
    }
    /// <summary>
    /// Dispose the memory
    /// </summary>
    private void ClearImg()
    {
        if (bitmap != null)
        {
            bitmap.Dispose();
            // Setting the field to null makes the next gradient paint build a fresh bitmap.
            bitmap = null;
        }
    }
    /// <summary>
    /// Paints the item at the given top offset.
    /// </summary>
    public void PaintAt(Graphics g, int nPaintTop)
    {
        this.DrawGetDrawData(g, nPaintTop);
    }

    /// <summary>
    /// Paints the item at the given top offset.
    /// </summary>
    public void PaintAt(Graphics g, RectangleItemStyle style, int nPaintTop)
    {
        // The style argument has no effect; both overloads paint the same way.
        this.DrawGetDrawData(g, nPaintTop);
    }

    private void DrawGetDrawData(Graphics g, int nPaintTop)
    {
        Rectangle rect = GetContentBounds();
        // Content bounds are relative to the row; the offset moves them to the row's place in the
        // list.
        rect.Y += nPaintTop;

        if (this.isLGrad)
            this.DrawGradientRoundRect(g, rect, this.inkColor, this.borderColor, this.roundRadius);
        else
        {
            // A zero radius takes the plain path; a transparent fill or border color skips that
            // part entirely.
            if (this.roundRadius == 0)
            {
                if (!this.fillerColor.Equals(Color.Transparent))
                {
                    using (SolidBrush brush = new SolidBrush(this.fillerColor))
                    {
                        g.FillRectangle(brush, rect);
                    }
                }

                if (!this.borderColor.Equals(Color.Transparent))
                {
                    using (Pen pen = new Pen(this.borderColor))
                    {
                        g.DrawRectangle(pen, rect);
                    }
                }
            }
            else
            {
                // Rounded rows always get a solid fill, falling back to white when the fill is
                // transparent.
                Color bkColor = (this.fillerColor.Equals(Color.Transparent) ? Color.White : this.fillerColor);

                // The corner ellipse is twice the scaled radius, truncated before doubling; for
                // example radius 3 at scale 1.5 gives 2 * 4 = 8 pixels.
                int nEllipseL = 2 * (int)(ComboBoxList.scaleFactor.Height * this.roundRadius);

                using (Pen pen = new Pen(this.borderColor))
                {
                    DrawSolidRoundRect(g, pen, bkColor, rect, new Size(nEllipseL, nEllipseL));
                }
            }
        }
    }

    /// <summary>
    /// Draw Round rectangle 
    /// <param name="g">Graphic object</param>
    /// <param name="pen">pen to draw</param>
    /// <param name="color">the fill color</param>
    /// <param name="rectBounds">rectangle bounds</param>
    /// <param name="szEllipse">the ellipse size</param>
    /// </summary>
    private static void DrawSolidRoundRect(Graphics g, Pen pen, Color color, Rectangle rectBounds, Size szEllipse)
    {
        // Octagon that fills the interior between the four corner ellipses; its edges sit one
        // pixel inside the top and left borders so the fill does not paint over those lines.
        Point[] pointsFill = new Point[8];
        pointsFill[0].X = rectBounds.Left + szEllipse.Width / 2;
        pointsFill[0].Y = rectBounds.Top + 1;

        pointsFill[1].X = rectBounds.Right - szEllipse.Width / 2;
        pointsFill[1].Y = rectBounds.Top + 1;

        pointsFill[2].X = rectBounds.Right;
        pointsFill[2].Y = rectBounds.Top + szEllipse.Height / 2;

        pointsFill[3].X = rectBounds.Right;
        pointsFill[3].Y = rectBounds.Bottom - szEllipse.Height / 2;

        pointsFill[4].X = rectBounds.Right - szEllipse.Width / 2;
        pointsFill[4].Y = rectBounds.Bottom;

        pointsFill[5].X = rectBounds.Left + szEllipse.Width / 2;
        pointsFill[5].Y = rectBounds.Bottom;

        pointsFill[6].X = rectBounds.Left + 1;
        pointsFill[6].Y = rectBounds.Bottom - szEllipse.Height / 2;

        pointsFill[7].X = rectBounds.Left + 1;
        pointsFill[7].Y = rectBounds.Top + szEllipse.Height / 2;

        Brush brush = new SolidBrush(color);

        //Top
        g.DrawLine(pen, rectBounds.Left + szEllipse.Width / 2, rectBounds.Top,
            rectBounds.Right - szEllipse.Width / 2, rectBounds.Top);

        //Right
        g.FillEllipse(brush, rectBounds.Right - szEllipse.Width, rectBounds.Top,
            szEllipse.Width, szEllipse.Height);
        // Each corner is filled and then outlined as a full ellipse; the final polygon fill covers
        // the inner halves, leaving only the outer arc visible.
        g.DrawEllipse(pen, rectBounds.Right - szEllipse.Width, rectBounds.Top,
            szEllipse.Width, szEllipse.Height);

        g.DrawLine(pen, rectBounds.Right, rectBounds.Top + szEllipse.Height / 2,
            rectBounds.Right, rectBounds.Bottom - szEllipse.Height / 2);

        g.FillEllipse(brush, rectBounds.Right - szEllipse.Width, rectBounds.Bottom - szEllipse.Height,
            szEllipse.Width, szEllipse.Height);
        g.DrawEllipse(pen, rectBounds.Right - szEllipse.Width, rectBounds.Bottom - szEllipse.Height,
            szEllipse.Width, szEllipse.Height);

        //Bottom
        g.DrawLine(pen, rectBounds.Right - szEllipse.Width / 2, rectBounds.Bottom,
            rectBounds.Left + szEllipse.Width / 2, rectBounds.Bottom);

        //Left
        g.FillEllipse(brush, rectBounds.Left, rectBounds.Bottom - szEllipse.Height,
            szEllipse.Width, szEllipse.Height);
        g.DrawEllipse(pen, rectBounds.Left, rectBounds.Bottom - szEllipse.Height,
            szEllipse.Width, szEllipse.Height);

        g.DrawLine(pen, rectBounds.Left, rectBounds.Bottom - szEllipse.Height / 2,
            rectBounds.Left, rectBounds.Top + szEllipse.Height / 2);

        g.FillEllipse(brush, rectBounds.Left, rectBounds.Top,
            szEllipse.Width, szEllipse.Height);
        g.DrawEllipse(pen, rectBounds.Left, rectBounds.Top,
            szEllipse.Width, szEllipse.Height);

        // The polygon is filled last so it hides the inner parts of the corner ellipses drawn
        // above.
        g.FillPolygon(brush, pointsFill);
        brush.Dispose();
    }

    /// <summary>
    /// Draw Round rectangle 1
    /// <param name="graphics">Graphic object</param>
    /// <param name="rect">rectangle bounds</param>
    /// <param name="inkColor">the inkColor object</param>
    /// <param name="borderColor">the border pen color</param>
    /// <param name="radius">the radius</param>
    /// </summary>
    private void DrawGradientRoundRect(Graphics graphics, Rectangle rect, InkColor inkColor, Color borderColor, float radius)
    {
        // The bitmap is built once at the first rect's size and reused; a later change of row size
        // only stretches it in DrawImage until a setter clears it.
        if (bitmap == null)
        {
            this.bitmap = new Bitmap(rect.Width, rect.Height);
            imgAttr = new ImageAttributes();
            // Pixels matching the background color are skipped when drawing, leaving the area
            // outside the rounded corners transparent.
            imgAttr.SetColorKey(this.backgroundColor, this.backgroundColor);

            using (Graphics g = Graphics.FromImage(this.bitmap))
            {
                // One pixel smaller than the bitmap so the right and bottom border edges stay
                // inside the image.
                Rectangle innerRect = new Rectangle(0, 0, rect.Width - 1, rect.Height - 1);

                // Clearing to the key color first makes everything the gradient does not cover
                // transparent.
                g.Clear(this.backgroundColor);
                gradientHelper.SetRenderMode(DrawMode.AntialiasClearType);
                gradientHelper.DrawInkRectangle(g, innerRect, radius, inkColor, borderColor);
            }

        }

        // draw bitmap
        graphics.DrawImage(bitmap, rect, 0, 0, bitmap.Width, bitmap.Height, GraphicsUnit.Pixel, imgAttr);            

        return;
    }
}
