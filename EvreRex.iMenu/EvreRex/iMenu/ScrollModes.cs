namespace EvreRex.iMenu
{
    /// <summary>
    /// Specifies the type of scroll
    /// </summary>
    public enum ScrollModes
    {
        /// <summary>
        /// Scroll in a left/right direction
        /// </summary>
        LeftAndRight,

        /// <summary>
        /// Scroll in an up/down direction
        /// </summary>
        UpAndDown,
    }
}
