/*
 * Paints rectangles with rounded or square corners using GDI+, either as an outline only or filled
 * with a striped gradient texture built from a ColorPalette. The fill methods first paint one
 * stripe period into a bitmap one pixel thick. They use four bands when both fore colours are set,
 * two bands when both back colours are set, and otherwise no fill. A TextureBrush tiles that
 * bitmap, fills the body and the quarter-circle corners, and then the border is stroked. Arc
 * points come from Math.Sqrt rounded to whole pixels.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;

internal static partial class CornerPainter
{
    /// <summary>
    /// This shortcut rounds all four corners with radius offset and only strokes the shape.
    /// </summary>
    internal static void DrawCornerOutline(Graphics g, Rectangle r, int offset, Color outerColor, float thick)
    {
        CornerPainter.CornerFlags borderMode = CornerPainter.CornerFlags.DrawRightTopRadius
            | CornerPainter.CornerFlags.DrawLeftTopRadius
            | CornerPainter.CornerFlags.DrawRightBottomRadius
            | CornerPainter.CornerFlags.DrawLeftBottomRadius;
        CornerPainter.DrawRoundedOutline(g, r, offset, borderMode, outerColor, thick);
    }

    /// <summary>
    /// Builds one closed polygon clockwise from the top-left. A rounded corner adds offset + 1 arc
    /// points and a square corner adds its single rectangle point. offset is used as given and is
    /// not limited to half the width or height.
    /// </summary>
    internal static void DrawRoundedOutline(Graphics g, Rectangle r, int offset, CornerFlags borderMode,
        Color outerColor, float thick)
    {
        List<Point> allPoints = new List<Point>();
        List<Point> points;
        if ((borderMode & CornerPainter.CornerFlags.DrawLeftTopRadius) == CornerPainter.CornerFlags.DrawLeftTopRadius)
        {
            points = CornerPainter.GetTopLeftArcPoints(new Point(r.X, r.Y), offset);
            allPoints.AddRange(points);
        }
        else
        {
            allPoints.Add(new Point(r.X, r.Y));
        }
        if ((borderMode & CornerPainter.CornerFlags.DrawRightTopRadius) == CornerPainter.CornerFlags.DrawRightTopRadius)
        {
            // The top-right arc box starts offset pixels left of the right edge, so the arc runs
            // from (X+W-offset, Y) down to (X+W, Y+offset).
            points = CornerPainter.GetTopRightArcPoints(new Point(r.X + r.Width - offset, r.Y), offset);
            allPoints.AddRange(points);
        }
        else
        {
            allPoints.Add(new Point(r.X + r.Width, r.Y));
        }
        if ((borderMode & CornerPainter.CornerFlags.DrawRightBottomRadius) == CornerPainter.CornerFlags.DrawRightBottomRadius)
        {
            points = CornerPainter.GetBottomRightArcPoints(new Point(r.X + r.Width - offset, r.Y + r.Height - offset), offset);
            allPoints.AddRange(points);
        }
        else
        {
            allPoints.Add(new Point(r.X + r.Width, r.Y + r.Height));
        }
        if ((borderMode & CornerPainter.CornerFlags.DrawLeftBottomRadius) == CornerPainter.CornerFlags.DrawLeftBottomRadius)
        {
            points = CornerPainter.GetBottomLeftArcPoints(new Point(r.X, r.Y + r.Height - offset), offset);
            allPoints.AddRange(points);
        }
        else
        {
            allPoints.Add(new Point(r.X, r.Y + r.Height));
        }
        Point[] allPointsArray = allPoints.ToArray();
        using (Pen p = new Pen(outerColor, thick))
        {
            // DrawPolygon joins the last bottom-left point back to the first top-left point, and
            // that closing segment draws the left edge.
            g.DrawPolygon(p, allPointsArray);
        }
    }

    /// <summary>
    /// Rounds all four corners and uses horizontal stripes.
    /// </summary>
    internal static void FillRoundedDefault(Graphics g, Rectangle r, int offset, ColorPalette borderCol, Color outerColor, float thick)
    {
        CornerPainter.CornerFlags borderMode = CornerPainter.CornerFlags.DrawRightTopRadius
            | CornerPainter.CornerFlags.DrawLeftTopRadius
            | CornerPainter.CornerFlags.DrawRightBottomRadius
            | CornerPainter.CornerFlags.DrawLeftBottomRadius;
        StripeOrientation lineDirect = StripeOrientation.Horizontal;

        CornerPainter.FillRoundedPattern(g, r, offset, borderMode, borderCol, outerColor, thick, lineDirect);
    }

    /// <summary>
    /// Works like FillRoundedDefault, but the caller chooses the stripe direction.
    /// </summary>
    internal static void FillRounded(Graphics g, Rectangle r, int offset, ColorPalette borderCol, Color outerColor, float thick,
        StripeOrientation lineDirect)
    {
        CornerPainter.CornerFlags borderMode = CornerPainter.CornerFlags.DrawRightTopRadius
            | CornerPainter.CornerFlags.DrawLeftTopRadius
            | CornerPainter.CornerFlags.DrawRightBottomRadius
            | CornerPainter.CornerFlags.DrawLeftBottomRadius;

        CornerPainter.FillRoundedPattern(g, r, offset, borderMode, borderCol, outerColor, thick, lineDirect);
    }

    /// <summary>
    /// Fills r as a body polygon with a square notch cut at each rounded corner, then fills each
    /// notch with a quarter disc. The border is stroked afterwards as four straight edges plus the
    /// corner arcs.
    /// </summary>
    internal static void FillRoundedPattern(Graphics g, Rectangle r, int offset, CornerFlags borderMode,
        ColorPalette borderCol, Color outerColor, float thick, StripeOrientation lineDirect)
    {
        // The bitmap holds one stripe period. For Horizontal it is 1 pixel wide and r.Height tall,
        // and for Vertical it is r.Width wide and 1 pixel tall, so the brush repeats it along the
        // other axis. A zero size on the period axis makes new Bitmap throw.
        int x = lineDirect == StripeOrientation.Horizontal ? 1 : r.Width;
        int y = lineDirect == StripeOrientation.Vertical ? 1 : r.Height;
        int offsetArc = 2 * offset;
        int drawWidth = offset;
        // drawWidth is offset limited so that two corners fit along each side. For example, offset
        // 10 on a 100 by 16 rectangle gives 20 > 16, so drawWidth becomes 8, and the width test
        // keeps min(8, 50) = 8.
        if (offsetArc > r.Height)
        {
            drawWidth = r.Height / 2;
        }
        if (offsetArc > r.Width)
        {
            drawWidth = System.Math.Min(drawWidth, r.Width / 2);
        }

        Bitmap bitmap = new Bitmap(x, y);
        Graphics bitmapGraphics = Graphics.FromImage(bitmap);
        bool isDrawBorder = false;
        // Four bands need both fore colours, and two bands need both back colours. If neither pair
        // is complete, isDrawBorder is set, the bitmap stays blank and every fill below is
        // skipped, so only lines are drawn.
        if (!Color.Empty.Equals(borderCol.GetForeColor()) && !Color.Empty.Equals(borderCol.GetAltForeColor()))
        {
            DrawFourBandTexture(bitmapGraphics, r, borderCol, lineDirect);
        }
        else if (!Color.Empty.Equals(borderCol.GetBackColor()) && !Color.Empty.Equals(borderCol.GetAltBackColor()))
        {
            DrawTwoBandTexture(bitmapGraphics, r, borderCol, lineDirect);
        }
        else
        {
            isDrawBorder = true;
        }
        // The brush keeps the default transform, so its tiles are anchored at the graphics origin.
        // The phase arithmetic in the texture helpers depends on this to line the stripes up with
        // r.
        TextureBrush textbrush = new TextureBrush(bitmap);
        List<Point> allPoints = new List<Point>();
        Point point = new Point();
        // A rounded corner makes the polygon step inward around a drawWidth square. For top-left
        // the points are (X, Y+dw), (X+dw, Y+dw) and (X+dw, Y). The inner point of that step is
        // the centre of the quarter disc drawn later.
        if ((borderMode & CornerPainter.CornerFlags.DrawLeftTopRadius) == CornerPainter.CornerFlags.DrawLeftTopRadius)
        {
            point.X = r.X;
            point.Y = r.Y + drawWidth;
            allPoints.Add(point);
            point.X = r.X + drawWidth;
            point.Y = r.Y + drawWidth;
            allPoints.Add(point);
            point.X = r.X + drawWidth;
            point.Y = r.Y;
            allPoints.Add(point);
        }
        else
        {
            // A square corner adds only the rectangle's own corner point, so the body covers that
            // corner.
            allPoints.Add(new Point(r.X, r.Y));
        }
        if ((borderMode & CornerPainter.CornerFlags.DrawRightTopRadius) == CornerPainter.CornerFlags.DrawRightTopRadius)
        {
            point.X = r.X + r.Width - drawWidth;
            point.Y = r.Y;
            allPoints.Add(point);
            point.X = r.X + r.Width - drawWidth;
            point.Y = r.Y + drawWidth;
            allPoints.Add(point);
            point.X = r.X + r.Width;
            point.Y = r.Y + drawWidth;
            allPoints.Add(point);
        }
        else
        {
            allPoints.Add(new Point(r.X + r.Width, r.Y));
        }
        if ((borderMode & CornerPainter.CornerFlags.DrawRightBottomRadius) == CornerPainter.CornerFlags.DrawRightBottomRadius)
        {
            point.X = r.X + r.Width;
            point.Y = r.Y + r.Height - drawWidth;
            allPoints.Add(point);
            point.X = r.X + r.Width - drawWidth;
            point.Y = r.Y + r.Height - drawWidth;
            allPoints.Add(point);
            point.X = r.X + r.Width - drawWidth;
            point.Y = r.Y + r.Height;
            allPoints.Add(point);
        }
        else
        {
            allPoints.Add(new Point(r.X + r.Width, r.Y + r.Height));
        }
        if ((borderMode & CornerPainter.CornerFlags.DrawLeftBottomRadius) == CornerPainter.CornerFlags.DrawLeftBottomRadius)
        {
            point.X = r.X + drawWidth;
            point.Y = r.Y + r.Height;
            allPoints.Add(point);
            point.X = r.X + drawWidth;
            point.Y = r.Y + r.Height - drawWidth;
            allPoints.Add(point);
            point.X = r.X;
            point.Y = r.Y + r.Height - drawWidth;
            allPoints.Add(point);
        }
        else
        {
            allPoints.Add(new Point(r.X, r.Y + r.Height));
        }
        Point[] allPointsArray = allPoints.ToArray();
        // The body and the corners use the same brush and the same origin, so the texture runs on
        // without a seam across the notch edges.
        if (!isDrawBorder)
        {
            g.FillPolygon(textbrush, allPointsArray);
        }
        if ((borderMode & CornerPainter.CornerFlags.DrawLeftTopRadius) == CornerPainter.CornerFlags.DrawLeftTopRadius)
        {
            // Each corner square has side drawWidth. The corner method fills and strokes a quarter
            // disc whose centre matches the inner point of the body's step for that corner.
            CornerPainter.DrawTopLeftCorner(g, new Rectangle(r.X, r.Y, drawWidth, drawWidth), textbrush, outerColor, thick, isDrawBorder);
        }
        if ((borderMode & CornerPainter.CornerFlags.DrawRightTopRadius) == CornerPainter.CornerFlags.DrawRightTopRadius)
        {
            CornerPainter.DrawTopRightCorner(g, new Rectangle(r.X + r.Width - drawWidth, r.Y, drawWidth, drawWidth), textbrush, outerColor, thick, isDrawBorder);
        }
        if ((borderMode & CornerPainter.CornerFlags.DrawRightBottomRadius) == CornerPainter.CornerFlags.DrawRightBottomRadius)
        {
            CornerPainter.DrawBottomRightCorner(g, new Rectangle(r.X + r.Width - drawWidth, r.Y + r.Height - drawWidth, drawWidth, drawWidth), textbrush, outerColor, thick, isDrawBorder);
        }
        if ((borderMode & CornerPainter.CornerFlags.DrawLeftBottomRadius) == CornerPainter.CornerFlags.DrawLeftBottomRadius)
        {
            CornerPainter.DrawBottomLeftCorner(g, new Rectangle(r.X, r.Y + r.Height - drawWidth, drawWidth, drawWidth), textbrush, outerColor, thick, isDrawBorder);
        }
        // The straight edges need an outer colour that is neither Transparent nor Empty. The
        // corner methods above have already stroked their arcs whenever the colour was not
        // Transparent.
        if (!Color.Transparent.Equals(outerColor))
        {
            if (!Color.Empty.Equals(outerColor))
            {
                Pen borderPen = new Pen(outerColor, thick);
                try
                {
                    // allPoints is reused as eight points read in pairs: the top edge (0,1), the
                    // right edge (2,3), the bottom edge (4,5) and the left edge (6,7).
                    allPoints.Clear();
                    if ((borderMode & CornerPainter.CornerFlags.DrawLeftTopRadius) == CornerPainter.CornerFlags.DrawLeftTopRadius)
                    {
                        point.X = r.X + drawWidth;
                        point.Y = r.Y;
                        allPoints.Add(point);
                    }
                    else
                    {
                        allPoints.Add(new Point(r.X, r.Y));
                    }
                    if ((borderMode & CornerPainter.CornerFlags.DrawRightTopRadius) == CornerPainter.CornerFlags.DrawRightTopRadius)
                    {
                        point.X = r.X + r.Width - drawWidth;
                        point.Y = r.Y;
                        allPoints.Add(point);
                        point.X = r.X + r.Width;
                        point.Y = r.Y + drawWidth;
                        allPoints.Add(point);
                    }
                    else
                    {
                        // A square corner adds its point twice, once to end one edge and once to
                        // start the next, so the pairs stay aligned. The top-left corner gets the
                        // same effect from one point at the start and one at the end of the list.
                        allPoints.Add(new Point(r.X + r.Width, r.Y));
                        allPoints.Add(new Point(r.X + r.Width, r.Y));
                    }
                    if ((borderMode & CornerPainter.CornerFlags.DrawRightBottomRadius) == CornerPainter.CornerFlags.DrawRightBottomRadius)
                    {
                        point.X = r.X + r.Width;
                        point.Y = r.Y + r.Height - drawWidth;
                        allPoints.Add(point);
                        point.X = r.X + r.Width - drawWidth;
                        point.Y = r.Y + r.Height;
                        allPoints.Add(point);
                    }
                    else
                    {
                        allPoints.Add(new Point(r.X + r.Width, r.Y + r.Height));
                        allPoints.Add(new Point(r.X + r.Width, r.Y + r.Height));
                    }
                    if ((borderMode & CornerPainter.CornerFlags.DrawLeftBottomRadius) == CornerPainter.CornerFlags.DrawLeftBottomRadius)
                    {
                        point.X = r.X + drawWidth;
                        point.Y = r.Y + r.Height;
                        allPoints.Add(point);
                        point.X = r.X;
                        point.Y = r.Y + r.Height - drawWidth;
                        allPoints.Add(point);
                    }
                    else
                    {
                        allPoints.Add(new Point(r.X, r.Y + r.Height));
                        allPoints.Add(new Point(r.X, r.Y + r.Height));
                    }
                    // The last point closes the left edge at the top-left, which completes the
                    // fourth pair.
                    if ((borderMode & CornerPainter.CornerFlags.DrawLeftTopRadius) == CornerPainter.CornerFlags.DrawLeftTopRadius)
                    {
                        point.X = r.X;
                        point.Y = r.Y + drawWidth;
                        allPoints.Add(point);
                    }
                    else
                    {
                        allPoints.Add(new Point(r.X, r.Y));
                    }
                    // Only the straight edges are drawn here. The arcs were already stroked by
                    // DrawTopLeftCorner to DrawBottomLeftCorner.
                    for (int i = 0; i < allPoints.Count / 2; i++)
                    {
                        Point sp = allPoints[i * 2];
                        Point ep = allPoints[i * 2 + 1];
                        g.DrawLine(borderPen, sp.X, sp.Y, ep.X, ep.Y);
                    }
                }
                finally
                {
                    if (borderPen != null) borderPen.Dispose();
                }
            }
        }
        // The bitmap and its Graphics built above are disposed here along with the brush.
        textbrush.Dispose();
        textbrush = null;
        bitmapGraphics.Dispose();
        bitmap.Dispose();
    }

    /// <summary>
    /// Works like FillRoundedPattern, but the whole shape, arcs included, is one polygon from the
    /// arc-point helpers. It is filled once and stroked once with DrawPolygon. offset is used as
    /// the arc radius without the half-size limit.
    /// </summary>
    internal static void FillRoundedSolid(Graphics g, Rectangle r, int offset, CornerFlags borderMode,
        ColorPalette borderCol, Color outerColor, float thick, StripeOrientation lineDirect)
    {
        int x = lineDirect == StripeOrientation.Horizontal ? 1 : r.Width;
        int y = lineDirect == StripeOrientation.Vertical ? 1 : r.Height;
        Bitmap bitmap = new Bitmap(x, y);
        Graphics bitmapGraphics = Graphics.FromImage(bitmap);
        bool isDrawBorder = false;
        if (!Color.Empty.Equals(borderCol.GetForeColor()) && !Color.Empty.Equals(borderCol.GetAltForeColor()))
        {
            DrawFourBandTexture(bitmapGraphics, r, borderCol, lineDirect);
        }
        else if (!Color.Empty.Equals(borderCol.GetBackColor()) && !Color.Empty.Equals(borderCol.GetAltBackColor()))
        {
            DrawTwoBandTexture(bitmapGraphics, r, borderCol, lineDirect);
        }
        else
        {
            isDrawBorder = true;
        }
        TextureBrush textbrush = new TextureBrush(bitmap);
        List<Point> allPoints = new List<Point>();
        if ((borderMode & CornerPainter.CornerFlags.DrawLeftTopRadius) == CornerPainter.CornerFlags.DrawLeftTopRadius)
        {
            List<Point> points = CornerPainter.GetTopLeftArcPoints(new Point(r.X, r.Y), offset);
            allPoints.AddRange(points);
        }
        else
        {
            allPoints.Add(new Point(r.X, r.Y));
        }
        if ((borderMode & CornerPainter.CornerFlags.DrawRightTopRadius) == CornerPainter.CornerFlags.DrawRightTopRadius)
        {
            List<Point> points = CornerPainter.GetTopRightArcPoints(new Point(r.X + r.Width - offset, r.Y), offset);
            allPoints.AddRange(points);
        }
        else
        {
            allPoints.Add(new Point(r.X + r.Width, r.Y));
        }
        if ((borderMode & CornerPainter.CornerFlags.DrawRightBottomRadius) == CornerPainter.CornerFlags.DrawRightBottomRadius)
        {
            List<Point> points = CornerPainter.GetBottomRightArcPoints(new Point(r.X + r.Width - offset, r.Y + r.Height - offset), offset);
            allPoints.AddRange(points);
        }
        else
        {
            allPoints.Add(new Point(r.X + r.Width, r.Y + r.Height));
        }
        if ((borderMode & CornerPainter.CornerFlags.DrawLeftBottomRadius) == CornerPainter.CornerFlags.DrawLeftBottomRadius)
        {
            List<Point> points = CornerPainter.GetBottomLeftArcPoints(new Point(r.X, r.Y + r.Height - offset), offset);
            allPoints.AddRange(points);
        }
        else
        {
            allPoints.Add(new Point(r.X, r.Y + r.Height));
        }
        Point[] allPointsArray = allPoints.ToArray();
        if (!isDrawBorder)
        {
            g.FillPolygon(textbrush, allPointsArray);
        }
        if (!Color.Transparent.Equals(outerColor))//输出线条
        {
            // Here only Transparent suppresses the border, and an Empty outer colour is not
            // tested.
            Pen borderPen = new Pen(outerColor, thick);
            try
            {
                g.DrawPolygon(borderPen, allPointsArray);
            }
            finally
            {
                if (borderPen != null) borderPen.Dispose();
            }
        }
        textbrush.Dispose();
        textbrush = null;
        bitmapGraphics.Dispose();
        bitmap.Dispose();
    }

    /// <summary>
    /// Paints the back to alt-back gradient into the texture bitmap twice, one period apart. After
    /// the phase shift, the two copies together cover the bitmap from 0 to the period.
    /// </summary>
    private static void DrawTwoBandTexture(Graphics g, Rectangle r, ColorPalette borderCol, StripeOrientation lineDirect)
    {
        Rectangle rectangle;
        if (lineDirect == StripeOrientation.Horizontal)
        {
            // For example, r.Y = 25 and r.Height = 20 give phase 5, so the first copy spans -15..5
            // and the second spans 5..25.
            int phase = r.Y % r.Height;
            // Tiles start at the graphics origin, so bitmap row phase lands on screen row r.Y, and
            // a gradient period starts exactly at r.Y. The copy one period earlier fills the rows
            // above phase.
            rectangle = new Rectangle(0, -r.Height + phase, r.Width, r.Height);
        }
        else
        {
            // Vertical stripes use the same arithmetic on X and Width.
            int phase = r.X % r.Width;
            rectangle = new Rectangle(-r.Width + phase, 0, r.Width, r.Height);
        }
        StripeRenderer.DrawLinearGradient(g, rectangle, borderCol.GetBackColor(), borderCol.GetAltBackColor(), lineDirect);
        if (lineDirect == StripeOrientation.Horizontal)
        {
            // The second copy starts where the first ends, at phase.
            rectangle.Offset(0, r.Height);
        }
        else
        {
            rectangle.Offset(r.Width, 0);
        }
        StripeRenderer.DrawLinearGradient(g, rectangle, borderCol.GetBackColor(), borderCol.GetAltBackColor(), lineDirect);
    }

    /// <summary>
    /// Only Horizontal takes the horizontal layout, and any other value takes the vertical one.
    /// </summary>
    private static void DrawFourBandTexture(Graphics g, Rectangle r, ColorPalette borderCol, StripeOrientation lineDirect)
    {
        if (lineDirect == StripeOrientation.Horizontal)
        {
            CornerPainter.DrawHorizontalFourBandTexture(g, r, borderCol, lineDirect);
        }
        else
        {
            CornerPainter.DrawVerticalFourBandTexture(g, r, borderCol, lineDirect);
        }
    }

    /// <summary>
    /// Splits one period of width r.Width into a back-to-fore band of W/2 and an
    /// alt-fore-to-alt-back band of the rest. That pair is painted twice, starting one period
    /// before phase. For example, W = 10 and r.X = 13 give phase 3 and bands -7..-2, -2..3, 3..8
    /// and 8..13, which cover bitmap columns 0 to 9.
    /// </summary>
    private static void DrawVerticalFourBandTexture(Graphics g, Rectangle r, ColorPalette borderCol, StripeOrientation lineDirect)
    {
        int phase = r.X % r.Width;
        int width = r.Width / 2;
        int secondWidth = r.Width - width;
        Rectangle rect = new Rectangle(-r.Width + phase, 0, width, r.Height);
        StripeRenderer.DrawLinearGradient(g, rect, borderCol.GetBackColor(), borderCol.GetForeColor(), lineDirect);
        // Offset moves the rectangle by the old band width before Width changes, so the bands meet
        // with no gap even when the halves differ by one.
        rect.Offset(width, 0);
        rect.Width = secondWidth;
        StripeRenderer.DrawLinearGradient(g, rect, borderCol.GetAltForeColor(), borderCol.GetAltBackColor(), lineDirect);
        rect.Offset(secondWidth, 0);
        rect.Width = width;
        StripeRenderer.DrawLinearGradient(g, rect, borderCol.GetBackColor(), borderCol.GetForeColor(), lineDirect);
        rect.Offset(width, 0);
        rect.Width = secondWidth;
        StripeRenderer.DrawLinearGradient(g, rect, borderCol.GetAltForeColor(), borderCol.GetAltBackColor(), lineDirect);
    }

    /// <summary>
    /// Horizontal counterpart of DrawVerticalFourBandTexture. The split is along the height, for
    /// example height 11 gives bands of 5 then 6, and the start shifts by r.Y mod r.Height.
    /// </summary>
    private static void DrawHorizontalFourBandTexture(Graphics g, Rectangle r, ColorPalette borderCol, StripeOrientation lineDirect)
    {
        int phase = r.Y % r.Height;
        int height = r.Height / 2;
        int secondHeight = r.Height - height;
        // As in DrawTwoBandTexture, the first band starts one full period above phase.
        Rectangle rectangle = new Rectangle(0, -r.Height + phase, r.Width, height);
        StripeRenderer.DrawLinearGradient(g, rectangle, borderCol.GetBackColor(), borderCol.GetForeColor(), lineDirect);
        rectangle.Offset(0, height);
        rectangle.Height = secondHeight;
        StripeRenderer.DrawLinearGradient(g, rectangle, borderCol.GetAltForeColor(), borderCol.GetAltBackColor(), lineDirect);
        rectangle.Offset(0, secondHeight);
        rectangle.Height = height;
        StripeRenderer.DrawLinearGradient(g, rectangle, borderCol.GetBackColor(), borderCol.GetForeColor(), lineDirect);
        rectangle.Offset(0, height);
        rectangle.Height = secondHeight;
        StripeRenderer.DrawLinearGradient(g, rectangle, borderCol.GetAltForeColor(), borderCol.GetAltBackColor(), lineDirect);
    }

    /// <summary>
    /// Returns ratio + 1 points of a quarter circle with radius ratio and centre (startP.X,
    /// startP.Y + ratio). The points run from startP at the top to (startP.X + ratio, startP.Y +
    /// ratio) on the right. For ratio 3 the rounded heights are 3, 3, 2 and 0, which gives offsets
    /// (0,0), (1,0), (2,1) and (3,3). A ratio below zero gives an empty list.
    /// </summary>
    private static List<Point> GetTopRightArcPoints(Point startP, int ratio)
    {
        List<Point> points = new List<Point>();
        Point p = new Point();
        for (int x = 0; x <= ratio; ++x)
        {
            int y = (int)System.Math.Round(System.Math.Sqrt((double)(ratio * ratio - x * x)), 0);
            p.X = x + startP.X;
            p.Y = (ratio - y) + startP.Y;
            points.Add(p);
        }
        return points;
    }

    /// <summary>
    /// Here _x is the horizontal distance from the centre (startP.X + ratio, startP.Y + ratio). The
    /// walk goes left to right from (startP.X, startP.Y + ratio) up to (startP.X + ratio,
    /// startP.Y).
    /// </summary>
    private static List<Point> GetTopLeftArcPoints(Point startP, int ratio)
    {
        List<Point> points = new List<Point>();
        Point p = new Point();
        for (int x = 0; x <= ratio; ++x)
        {
            int _x = ratio - x;
            int y = (int)System.Math.Round(System.Math.Sqrt((double)(ratio * ratio - _x * _x)), 0);
            p.X = x + startP.X;
            p.Y = (ratio - y) + startP.Y;
            points.Add(p);
        }
        return points;
    }

    /// <summary>
    /// The centre is startP, and x counts down so that the points run from (startP.X + ratio,
    /// startP.Y) on the right to (startP.X, startP.Y + ratio) at the bottom. This keeps the
    /// clockwise order of the polygon builders.
    /// </summary>
    private static List<Point> GetBottomRightArcPoints(Point startP, int ratio)
    {
        List<Point> points = new List<Point>();
        Point p = new Point();
        for (int x = ratio; x >= 0; --x)
        {
            int y = (int)System.Math.Round(System.Math.Sqrt((double)(ratio * ratio - x * x)), 0);
            p.X = x + startP.X;
            p.Y = y + startP.Y;
            points.Add(p);
        }
        return points;
    }

    /// <summary>
    /// The centre is (startP.X + ratio, startP.Y), and the walk goes right to left from (startP.X +
    /// ratio, startP.Y + ratio) at the bottom to startP on the left edge.
    /// </summary>
    private static List<Point> GetBottomLeftArcPoints(Point startP, int ratio)
    {
        List<Point> points = new List<Point>();
        Point p = new Point();
        for (int x = ratio; x >= 0; --x)
        {
            int _x = ratio - x;
            int y = (int)System.Math.Round(System.Math.Sqrt((double)(ratio * ratio - _x * _x)), 0);
            p.X = x + startP.X;
            p.Y = y + startP.Y;
            points.Add(p);
        }
        return points;
    }

    /// <summary>
    /// Draws a disc of radius drawWidth = min(width, height) / 2 by placing the four corner quarter
    /// discs in a 2 by 2 grid of drawWidth squares. All four share the centre (r.X + drawWidth, r.Y
    /// + drawWidth). The stripes are still laid out over the whole of r. For example, a 30 by 20 r
    /// gives a disc 20 pixels across at its top-left.
    /// </summary>
    internal static void DrawCornerPattern(Graphics g, Rectangle r, ColorPalette borderCol, Color outerColor, float thick, StripeOrientation lineDirect)
    {
        int x = lineDirect == StripeOrientation.Horizontal ? 1 : r.Width;
        int y = lineDirect == StripeOrientation.Vertical ? 1 : r.Height;
        Bitmap bitmap = new Bitmap(x, y);
        Graphics bitmapGraphics = Graphics.FromImage(bitmap);
        bool isDrawLinearGradientBorder = false;
        if (!Color.Empty.Equals(borderCol.GetForeColor()) && !Color.Empty.Equals(borderCol.GetAltForeColor()))
        {
            CornerPainter.DrawFourBandTexture(bitmapGraphics, r, borderCol, lineDirect);
        }
        else if (!Color.Empty.Equals(borderCol.GetBackColor()) && !Color.Empty.Equals(borderCol.GetAltBackColor()))
        {
            CornerPainter.DrawTwoBandTexture(bitmapGraphics, r, borderCol, lineDirect);
        }
        else
        {
            isDrawLinearGradientBorder = true;
        }
        TextureBrush textbrush = new TextureBrush(bitmap);
        int drawWidth;
        if (r.Height <= r.Width)
        {
            drawWidth = r.Height / 2;
        }
        else
        {
            drawWidth = r.Width / 2;
        }
        CornerPainter.DrawTopLeftCorner(g, new Rectangle(r.X, r.Y, drawWidth, drawWidth), textbrush, outerColor, thick, isDrawLinearGradientBorder);
        CornerPainter.DrawTopRightCorner(g, new Rectangle(r.X + drawWidth, r.Y, drawWidth, drawWidth), textbrush, outerColor, thick, isDrawLinearGradientBorder);
        CornerPainter.DrawBottomRightCorner(g, new Rectangle(r.X + drawWidth, r.Y + drawWidth, drawWidth, drawWidth), textbrush, outerColor, thick, isDrawLinearGradientBorder);
        CornerPainter.DrawBottomLeftCorner(g, new Rectangle(r.X, r.Y + drawWidth, drawWidth, drawWidth), textbrush, outerColor, thick, isDrawLinearGradientBorder);
        textbrush.Dispose();
        textbrush = null;
        bitmapGraphics.Dispose();
        bitmap.Dispose();
    }

    /// <summary>
    /// ratio is the smaller side of r. Walking y from -ratio to 0 traces a quarter circle centred
    /// at (r.X + ratio, r.Y + ratio), from (r.X, r.Y + ratio) up to (r.X + ratio, r.Y).
    /// </summary>
    private static void DrawTopLeftCorner(Graphics g, Rectangle r, TextureBrush brush, Color outerColor, float thick, bool isDrawBorder)
    {
        List<Point> allPoints = new List<Point>();
        int ratio;
        if (r.Height <= r.Width)
        {
            ratio = r.Height;
        }
        else
        {
            ratio = r.Width;
        }
        Point point = new Point();
        for (int y = -ratio; y <= 0; y++)
        {
            point.X = r.X + y + ratio;
            int x = (int)System.Math.Round(System.Math.Sqrt((double)(ratio * ratio - y * y)));
            point.Y = r.Y + ratio - x;
            allPoints.Add(point);
        }
        // The centre is appended so that the fill is a pie wedge. It is removed again before
        // stroking so that only the arc is outlined.
        point.X = r.X + ratio;
        point.Y = r.Y + ratio;
        allPoints.Add(point);
        Point[] allPointsArray = allPoints.ToArray();
        if (!isDrawBorder)
        {
            g.FillPolygon(brush, allPointsArray);
        }
        allPoints.RemoveAt(allPoints.Count - 1);
        allPointsArray = allPoints.ToArray();
        // DrawLines needs at least two points, so ratio 0 strokes nothing. Only Transparent is
        // tested, so an Empty colour still gets a pen.
        if (!Color.Transparent.Equals(outerColor) && allPointsArray.Length > 1)
        {
            Pen p = new Pen(outerColor, thick);
            try
            {
                g.DrawLines(p, allPointsArray);
            }
            finally
            {
                if (p != null) p.Dispose();
            }
        }
    }

    /// <summary>
    /// Traces from (r.X + ratio, r.Y + ratio) up to (r.X, r.Y) around the centre (r.X, r.Y +
    /// ratio), then closes the wedge at that centre.
    /// </summary>
    private static void DrawTopRightCorner(Graphics g, Rectangle r, TextureBrush brush, Color outerColor, float thick, bool isDrawBorder)
    {
        List<Point> allPoints = new List<Point>();
        int ratio;
        if (r.Height <= r.Width)
        {
            ratio = r.Height;
        }
        else
        {
            ratio = r.Width;
        }
        Point point = new Point();
        for (int y = ratio; y >= 0; y--)
        {
            point.X = r.X + y;
            int x = (int)System.Math.Round(System.Math.Sqrt((double)(ratio * ratio - y * y)));
            point.Y = r.Y + ratio - x;
            allPoints.Add(point);
        }
        point.X = r.X;
        point.Y = r.Y + ratio;
        allPoints.Add(point);
        Point[] allPointsArray = allPoints.ToArray();
        if (!isDrawBorder)
        {
            g.FillPolygon(brush, allPointsArray);
        }

        allPoints.RemoveAt(allPoints.Count - 1);
        allPointsArray = allPoints.ToArray();
        // The stroked arc's top end moves from (r.X, r.Y) one pixel left, so the line reaches one
        // pixel beyond the filled wedge.
        allPointsArray[allPointsArray.Length - 1].X = allPointsArray[allPointsArray.Length - 1].X - 1;

        if (!Color.Transparent.Equals(outerColor) && allPointsArray.Length > 1)
        {

            Pen p = new Pen(outerColor, thick);
            try
            {
                g.DrawLines(p, allPointsArray);
            }
            finally
            {
                if (p != null) p.Dispose();
            }
        }
    }

    /// <summary>
    /// Traces from (r.X + ratio, r.Y) down to (r.X, r.Y + ratio) around the centre at r's top-left
    /// point, which is appended for the wedge fill.
    /// </summary>
    private static void DrawBottomRightCorner(Graphics g, Rectangle r, TextureBrush brush, Color outerColor, float thick, bool isDrawBorder)
    {
        List<Point> allPoints = new List<Point>();
        int ratio;
        if (r.Height <= r.Width)
        {
            ratio = r.Height;
        }
        else
        {
            ratio = r.Width;
        }
        Point point = new Point();
        for (int y = -ratio; y <= 0; y++)
        {
            point.X = r.X - y;
            int x = (int)System.Math.Round(System.Math.Sqrt((double)(ratio * ratio - y * y)));
            point.Y = r.Y + x;
            allPoints.Add(point);
        }
        point.X = r.X;
        point.Y = r.Y;
        allPoints.Add(point);
        Point[] allPointsArray = allPoints.ToArray();
        if (!isDrawBorder)
        {
            g.FillPolygon(brush, allPointsArray);
        }

        allPoints.RemoveAt(allPoints.Count - 1);
        allPointsArray = allPoints.ToArray();
        if (!Color.Transparent.Equals(outerColor) && allPointsArray.Length > 1)
        {
            Pen p = new Pen(outerColor, thick);
            try
            {
                g.DrawLines(p, allPointsArray);
            }
            finally
            {
                if (p != null) p.Dispose();
            }
        }
    }

    /// <summary>
    /// Traces from (r.X, r.Y) to (r.X + ratio, r.Y + ratio) around the centre (r.X + ratio, r.Y),
    /// which is appended for the fill and removed before stroking.
    /// </summary>
    private static void DrawBottomLeftCorner(Graphics g, Rectangle r, TextureBrush brush, Color outerColor, float thick, bool isDrawBorder)
    {
        List<Point> allPoints = new List<Point>();
        int ratio;
        if (r.Height <= r.Width)
        {
            ratio = r.Height;
        }
        else
        {
            ratio = r.Width;
        }
        Point point = new Point();
        for (int y = -ratio; y <= 0; y++)
        {
            point.X = r.X + y + ratio;
            int x = (int)System.Math.Round(System.Math.Sqrt((double)(ratio * ratio - y * y)));
            point.Y = r.Y + x;
            allPoints.Add(point);
        }
        point.X = r.X + ratio;
        point.Y = r.Y;
        allPoints.Add(point);
        Point[] allPointsArray = allPoints.ToArray();
        if (!isDrawBorder)
        {
            g.FillPolygon(brush, allPointsArray);
        }

        allPoints.RemoveAt(allPoints.Count - 1);
        allPointsArray = allPoints.ToArray();
        if (!Color.Transparent.Equals(outerColor) && allPointsArray.Length > 1)
        {
            Pen p = new Pen(outerColor, thick);
            try
            {
                g.DrawLines(p, allPointsArray);
            }
            finally
            {
                if (p != null) p.Dispose();
            }
        }
    }
}
