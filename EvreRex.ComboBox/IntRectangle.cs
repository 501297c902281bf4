/*
 * An integer rectangle value type with half-open bounds, where right and bottom are X + Width and
 * Y + Height and lie just outside it. Intersect and Union write their result through an out
 * parameter and return whether it has positive width and height. IntersectWith overwrites this
 * with that result.
 */
using System;

//
// Summary:
//     A rectangle with integer coordinates.
internal struct IntRectangle
{
	public int X;

	public int Y;

	public int Width;

	public int Height;

	public IntRectangle(int x, int y, int width, int height)
	{
		X = x;
		Y = y;
		Width = width;
		Height = height;
	}

	public IntRectangle(IntPoint location, GridOffset size)
	{
		X = location.X;
		Y = location.Y;
		Width = size.X;
		Height = size.Y;
	}

	public IntRectangle Clone()
	{
		return new IntRectangle(X, Y, Width, Height);
	}

	public void ToPoint(out IntPoint point)
	{
		point.X = X;
		point.Y = Y;
	}

	public void ToSize(out GridOffset size)
	{
		size.X = Width;
		size.Y = Height;
	}

	public void CopyTo(out IntRectangle rect)
	{
		rect.X = X;
		rect.Y = Y;
		rect.Width = Width;
		rect.Height = Height;
	}

	public int GetLeft()
	{
		return X;
	}

	public int GetTop()
	{
		return Y;
	}

	public int GetRight()
	{
		return X + Width;
	}

	public int GetBottom()
	{
		return Y + Height;
	}

	public bool IsEmpty()
	{
		// Zero or negative size counts as empty, which is how Intersect reports disjoint input.
		return Width <= 0 || Height <= 0;
	}

	public override bool Equals(object obj)
	{
		if (obj == null || !(obj is IntRectangle))
		{
			return false;
		}
		return IsSameAs((IntRectangle)obj);
	}

	public bool IsSameAs(IntRectangle rect)
	{
		return X == rect.X && Y == rect.Y && Width == rect.Width && Height == rect.Height;
	}

	public bool ContainsCoords(int x, int y)
	{
		// Right and bottom edges are excluded: with X 10 and Width 5, x values 10 through 14 are
		// inside and 15 is not.
		return x >= X && x < X + Width && y >= Y && y < Y + Height;
	}

	public bool ContainsPoint(IntPoint point)
	{
		return ContainsCoords(point.X, point.Y);
	}

	public bool ContainsRect(IntRectangle rect)
	{
		return X <= rect.X && rect.GetRight() <= GetRight() && Y <= rect.Y && rect.GetBottom() <= GetBottom();
	}

	public void Inflate(int dx, int dy)
	{
		X -= dx;
		Y -= dy;
		// Each side moves by the amount, so the size grows by twice that amount: Inflate(2, 3)
		// turns (10, 10, 20, 20) into (8, 7, 24, 26). Negative amounts shrink the rectangle.
		Width += 2 * dx;
		Height += 2 * dy;
	}

	public void InflateBy(IntPoint point)
	{
		Inflate(point.X, point.Y);
	}

	public bool IntersectWith(IntRectangle rect)
	{
		// The result replaces this even when false is returned, which can leave a zero or negative
		// size.
		return Intersect(out this, this, rect);
	}

	public static bool Intersect(out IntRectangle result, IntRectangle a, IntRectangle b)
	{
		int right = Math.Min(a.GetRight(), b.GetRight());
		int bottom = Math.Min(a.GetBottom(), b.GetBottom());
		int left = Math.Max(a.GetLeft(), b.GetLeft());
		int top = Math.Max(a.GetTop(), b.GetTop());
		result.X = left;
		result.Y = top;
		result.Width = right - left;
		result.Height = bottom - top;
		// For example, (0, 0, 10, 10) and (5, 5, 10, 10) give (5, 5, 5, 5) and true, while (0, 0,
		// 5, 5) and (10, 0, 5, 5) give width -5 and false.
		return !result.IsEmpty();
	}

	public bool IntersectsWith(IntRectangle rect)
	{
		return GetLeft() < rect.GetRight() && GetTop() < rect.GetBottom() && GetRight() > rect.GetLeft() && GetBottom() > rect.GetTop();
	}

	public static bool Union(out IntRectangle result, IntRectangle a, IntRectangle b)
	{
		int right = Math.Max(a.GetRight(), b.GetRight());
		int bottom = Math.Max(a.GetBottom(), b.GetBottom());
		int left = Math.Min(a.GetLeft(), b.GetLeft());
		int top = Math.Min(a.GetTop(), b.GetTop());
		result.X = left;
		result.Y = top;
		result.Width = right - left;
		result.Height = bottom - top;
		// An empty input still stretches the union, since its position takes part in the min and
		// max.
		return !result.IsEmpty();
	}

	public void OffsetByPoint(IntPoint point)
	{
		Offset(point.X, point.Y);
	}

	public void Offset(int dx, int dy)
	{
		X += dx;
		Y += dy;
	}
}
