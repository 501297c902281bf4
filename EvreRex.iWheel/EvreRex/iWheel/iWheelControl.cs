using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Drawing2D;

/// <summary>
/// Handler for changes of the cylinders collection.
/// </summary>
internal delegate void CylindersChangedEventHandler(object sender, EvreRex.iWheel.CylindersChangedEventArgs e);

/// <summary>
/// Method which receives a cylinder.
/// </summary>
internal delegate void CylinderAction(EvreRex.iWheel.Cylinder cylinder);

/// <summary>
/// Receives size and layout updates for a cylinder and reports the resulting item size.
/// </summary>
internal interface ICylinderLayout
{
    void SetWidth(int width);
    void SetHeight(int height);
    void SetLayout(LayoutInfo layout);
    void Reset();
    SizeF GetItemSize();
}

/// <summary>
/// Bit flags: values can be combined to request several masks be rebuilt at once.
/// </summary>
internal enum MaskRecreateFlags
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

/// <summary>
/// What a cylinder offers the SpinEngine that moves it: its scale, scrolling, centring and the
/// report that a motion has ended.
/// </summary>
internal interface IWheelHost
{
    SizeF GetGSizer();
    void ManageValueChanged();
    void CheckForAutoCenter(ScrollAction action);
    void DelegateScroll(int y);
    void SuspendDelegateScroll(int y);
}

/// <summary>
/// How a cylinder is centred when a motion ends: on the nearest item, or on through the item
/// in the direction it was moving.
/// </summary>
internal enum ScrollAction
{
    None = 0,
    CenterNearestItem = 1,
    CenterSelectedItem = 2
}

/// <summary>
/// Horizontal layout of the cylinders: width of the cylinder area, the overflow past the content
/// width, the last (partly) visible cylinder and how much of it shows.
/// </summary>
internal struct IntQuad
{
    public int intCylinderAreaWidth;
    public int intModulo;
    public int intArrayIndexOfLastVisibleCylinder;
    public int intLastCylinderWidthVisible;
}

/// <summary>
/// Defaults of a new wheel.
/// </summary>
internal static class ItemDefaults
{
    public const int DefaultVisibleItems = 5;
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
        /// The background is filled with the control's BackColor (same as SolidFill)
        /// </summary>
        ControlColor = SolidFill,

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
