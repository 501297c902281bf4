using System;

internal static partial class CornerPainter
{
    /// <summary>
    /// Corners of a rectangle that are drawn rounded
    /// </summary>
    [Flags]
    internal enum CornerFlags
    {
        DrawLeftTopRadius = 1,
        DrawRightTopRadius = 2,
        DrawRightBottomRadius = 4,
        DrawLeftBottomRadius = 8,
    }
}
