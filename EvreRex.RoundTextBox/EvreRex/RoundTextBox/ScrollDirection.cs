namespace EvreRex.RoundTextBox
{
    /// <summary>
    /// Direction the selection is scrolled while the mouse is dragged outside the text area
    /// </summary>
    internal enum ScrollDirection
    {
        notScrolling,
        left,
        right,
    }
}
