namespace EvreRex.iWheel
{
    /// <summary>
    /// Specifies the constants which represent the change of the cylinders collection.
    /// </summary>
    public enum CylinderChangeType
    {
        /// <summary>
        /// The dimensions of a cylinder were changed.
        /// </summary>
        DimensionsChanged = 0,

        /// <summary>
        /// The content of a cylinder was changed.
        /// </summary>
        ContentChanged = 1,

        /// <summary>
        /// Anything inside the cylinder has changed but the cylinder looks the same.
        /// </summary>
        NoVisualChanged = 2,

        /// <summary>
        /// All cylinders were removed.
        /// </summary>
        AllCylindersRemoved = 3,

        /// <summary>
        /// The cylinder collection has been changed by inserting (adding) a new cylinder.
        /// </summary>
        CylinderInserted = 4,

        /// <summary>
        /// The cylinder collection has been changed by removing one cylinder.
        /// </summary>
        OneCylinderRemoved = 5
    }

    /// <summary>
    /// The units in which a distance is specified.
    /// </summary>
    public enum DistanceUnits
    {
        /// <summary>
        /// Actual onscreen pixels
        /// </summary>
        Pixels = 0,

        /// <summary>
        /// Actual onscreen pixels (same as Pixels)
        /// </summary>
        DistancePixel = Pixels,

        /// <summary>
        /// Percentage of available space
        /// </summary>
        Percentage = 1
    }

    /// <summary>
    /// Specifies the constants which determine where in a rectangle a bitmap is to be drawn.
    /// </summary>
    public enum ImageAlignment
    {
        /// <summary>
        /// The bitmap is drawn in the top left corner of the rectangle.
        /// </summary>
        TopLeft = 0,

        /// <summary>
        /// The bitmap is drawn in the middle of the top side of the rectangle.
        /// </summary>
        TopCenter = 1,

        /// <summary>
        /// The bitmap is drawn in the top right corner of the rectangle.
        /// </summary>
        TopRight = 2,

        /// <summary>
        /// The bitmap is drawn on the left side, vertical centered
        /// </summary>
        MiddleLeft = 3,

        /// <summary>
        /// The bitmap is drawn in the center of the rectangle.
        /// </summary>
        MiddleCenter = 4,

        /// <summary>
        /// The bitmap is drawn on the right side, vertical centered
        /// </summary>
        MiddleRight = 5,

        /// <summary>
        /// The bitmap is drawn in the bottom left corner of the rectangle.
        /// </summary>
        BottomLeft = 6,

        /// <summary>
        /// The bitmap is drawn in the middle of the bottom side of the rectangle.
        /// </summary>
        BottomCenter = 7,

        /// <summary>
        /// The bitmap is drawn in the bottom right corner of the rectangle.
        /// </summary>
        BottomRight = 8
    }

}
