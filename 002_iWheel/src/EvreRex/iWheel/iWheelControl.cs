using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Drawing2D;

/// <summary>
/// Handler for changes of the cylinders collection.
/// </summary>
internal delegate void CylindersChangedHandler(object sender, EvreRex.iWheel.CylindersChangedEventArgs e);

/// <summary>
/// Method which receives a cylinder.
/// </summary>
internal delegate void CylinderCallback(EvreRex.iWheel.Cylinder cylinder);

/// <summary>
/// Receives size and layout updates for a cylinder and reports the resulting item size.
/// </summary>
internal interface ICylinderLayout
{
    void SetWidth(int width);
    void SetHeight(int height);
    void SetLayout(LayoutInfo2 layout);
    void Reset();
    SizeF GetItemSize();
}

/// <summary>
/// Bit flags: values can be combined to request several masks be rebuilt at once.
/// </summary>
internal enum MaskKind
{
    None = 0,
    RecreateCursorMask = 0x01,
    RecreateCylinderShadowMask = 0x02,
    RecreateOverallMask = 0x04,
    /// <summary>
    /// Combines all three single flags, so adding a new mask kind requires extending this value.
    /// </summary>
    RecreateAllMasks = (RecreateCursorMask | RecreateCylinderShadowMask | RecreateOverallMask)
}

namespace EvreRex.iWheel
{
    /// <summary>
    /// The fill type of the control's background style.
    /// </summary>
    public enum BackColorFillType
    {
        /// <summary>
        /// The background is filled with solid color (BackColor)
        /// </summary>
        SolidFill = 0,

        /// <summary>
        /// The background is filled with a vertical gradient from BackColor to BackColor2
        /// </summary>
        GradientFill = 1,

        /// <summary>
        /// The background is transparent
        /// </summary>
        Transparent = 2
    }
}
