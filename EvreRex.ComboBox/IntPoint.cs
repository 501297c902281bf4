/// <summary>
/// Mutable pair of integer coordinates that adds and subtracts component by component, e.g.
/// (3,5)+(1,-2) gives (4,3). It can be copied from another IntPoint or from a GridOffset's X and Y.
/// Equality compares X and Y, and Equals returns false for null or any object that is not an
/// IntPoint.
/// </summary>
internal struct IntPoint
{
    public int X;
    public int Y;

    public IntPoint(IntPoint point)
    {
        X = point.X;
        Y = point.Y;
    }

    public IntPoint(GridOffset offset)
    {
        X = offset.X;
        Y = offset.Y;
    }

    public IntPoint(int x, int y)
    {
        X = x;
        Y = y;
    }

    public static IntPoint operator +(IntPoint left, IntPoint right)
    {
        return new IntPoint(left.X + right.X, left.Y + right.Y);
    }

    public static IntPoint operator -(IntPoint left, IntPoint right)
    {
        return new IntPoint(left.X - right.X, left.Y - right.Y);
    }

    public override bool Equals(object obj)
    {
        if (obj == null || !(obj is IntPoint))
        {
            return false;
        }
        return IsEqualTo((IntPoint)obj);
    }

    public bool IsEqualTo(IntPoint other)
    {
        return X == other.X && Y == other.Y;
    }
}
