namespace EvreRex.RoundTextBox
{
    /// <summary>
    /// Drawing mode of the BorderRenderer: General on the desktop, Mobile on Windows CE, Arc for
    /// the caret
    /// </summary>
    internal enum RenderMode
    {
        General,
        Mobile,
        Arc,
    }

    /// <summary>
    /// Quality asked of BorderRenderer.Render
    /// </summary>
    internal enum RenderQuality
    {
        TYPE_NORMAL,
    }
}
