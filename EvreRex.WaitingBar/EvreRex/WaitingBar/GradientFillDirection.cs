namespace EvreRex.WaitingBar
{
    /// <summary>
    /// Direction of a gradient fill
    /// </summary>
    public enum GradientFillDirection
    {
        /// <summary>
        /// Only two directions are defined.
        /// </summary>
        TopToBottom = 0,
        LeftToRight = 1,
    }
}
