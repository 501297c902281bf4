/*
 * Smoothing modes chosen by DrawControl; each member carries an explicit value, independent of
 * declaration order.
 */
namespace EvreRex.WaitingBar
{
    /// <summary>
    /// GDI+ smoothing modes
    /// </summary>
    public enum SmoothingMode
    {
        SmoothingModeAntiAlias = 4,
        SmoothingModeDefault = 0,
        SmoothingModeHighQuality = 2,
        SmoothingModeHighSpeed = 1,
        SmoothingModeInvalid = -1,
        SmoothingModeNone = 3,
    }
}
