namespace EvreRex.WaitingBar
{
    /// <summary>
    /// Position of the text inside the control
    /// </summary>
    public enum Alignment
    {
        /// <summary>
        /// Values run row by row, top to bottom and left to right within each row.
        /// </summary>
        TopLeft = 0,
        TopCenter = 1,
        TopRight = 2,
        MiddleLeft = 3,
        MiddleCenter = 4,
        MiddleRight = 5,
        BottomLeft = 6,
        BottomCenter = 7,
        BottomRight = 8,
    }
}
