namespace EvreRex.iMenu
{
    /// <summary>
    /// Specifies the animation type when iMenu item is clicked
    /// </summary>
    public enum AnimationTypesOnClick
    {
        /// <summary>
        /// No animation type
        /// </summary>
        None,

        /// <summary>
        /// Zooming into the menu item
        /// </summary>
        ZoomIn,

        /// <summary>
        /// Zooming out from the menu item to the whole page
        /// </summary>
        ZoomOutWholePage,
    }
}
