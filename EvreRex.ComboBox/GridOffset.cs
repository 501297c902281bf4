/// <summary>
/// An integer X/Y pair with componentwise addition and subtraction. For example, (3,4) + (1,-2)
/// gives (4,2). Equals accepts only boxed GridOffset values and compares both fields, and IsZero is
/// true only for (0,0).
/// </summary>
internal struct GridOffset
{
    public int X;

    public int Y;

    public GridOffset(GridOffset other)
    {
        X = other.X;
        Y = other.Y;
    }

    public GridOffset(int x, int y)
    {
        X = x;
        Y = y;
    }

    public static GridOffset operator +(GridOffset left, GridOffset right)
    {
        return new GridOffset(left.X + right.X, left.Y + right.Y);
    }

    public static GridOffset operator -(GridOffset left, GridOffset right)
    {
        return new GridOffset(left.X - right.X, left.Y - right.Y);
    }

    public override bool Equals(object obj)
    {
        if (obj == null || !(obj is GridOffset))
        {
            return false;
        }
        return IsEqualTo((GridOffset)obj);
    }

    public bool IsEqualTo(GridOffset other)
    {
        return X == other.X && Y == other.Y;
    }

    public bool IsZero()
    {
        return X == 0 && Y == 0;
    }
}
