/*
 * Nine placements, each pairing a row (top, middle, bottom) with a column (left, center, right).
 */
namespace EvreRex.iMenu
{
    public enum Alignment
    {
        TopLeft,
        TopCenter,
        TopRight,
        MiddleLeft,
        MiddleCenter,
        MiddleRight,
        BottomLeft,
        BottomCenter,
        BottomRight,
    }
}
