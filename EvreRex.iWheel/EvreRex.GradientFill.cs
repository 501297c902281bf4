/*
 * Fills gradients through the native GDI call: GradientFill from coredll on Windows CE,
 * GdiGradientFill from gdi32 elsewhere. Callers supply TriVertex corners, GradientRect index pairs
 * into that vertex array, and a fill mode that is passed through unchanged.
 */
using System;
using System.Runtime.InteropServices;

/// <summary>
/// Wrapper for the native GradientFill method on Windows CE and desktop Windows.
/// </summary>
internal sealed class GradientFiller
{
    #region P/Invoke
    [DllImport("coredll", SetLastError=true)]
    private static extern bool GradientFill(IntPtr hdc, TriVertex[] pv, uint dwNumVert, GradientRect[] pMesh, uint dwNumMesh, uint dwMode);

    [DllImport("gdi32.dll", SetLastError = true)]
    private static extern bool GdiGradientFill(IntPtr hdc,TriVertex[] pv, uint dwNumVert, GradientRect[] pMesh, uint dwNumMesh, uint dwMode);
    #endregion

    #region Structs
    #region struct GradientRect
    /// <summary>
    /// Used to describe a rectangle by the indices of two vertices
    /// </summary>
    public struct GradientRect
    {
        /// <summary>
        /// Index into the TriVertex array passed with it, not a coordinate.
        /// </summary>
        public UInt32 UpperLeft;
        public UInt32 LowerRight;
        public GradientRect(UInt32 v1, UInt32 v2)
        {
            UpperLeft = v1;
            LowerRight = v2;
        }
    }
    #endregion

    #region struct Vertex
    public struct TriVertex
    {
        public int X;
        public int Y;
        public UInt16 Red;
        public UInt16 Green;
        public UInt16 Blue;
        public UInt16 Alpha;
        /// <summary>
        /// Color channels are bytes, widened and then shifted by the constructor below.
        /// </summary>
        public TriVertex(int x, int y, System.Drawing.Color c)
            : this(x, y, c.R, c.G, c.B, c.A)
        { }

        public TriVertex(int x, int y, UInt16 r, UInt16 g, UInt16 b, UInt16 a)
        {
            X = x;
            Y = y;
            // Native vertex channels are 16-bit with the colour in the high byte: 255 becomes
            // 0xFF00 and 128 becomes 0x8000; an input above 255 loses its top bits in the cast.
            Red = (UInt16)(r << 8);
            Green = (UInt16)(g << 8);
            Blue = (UInt16)(b << 8);
            Alpha = (UInt16)(a << 8);
        }
    }
    #endregion
    #endregion

    /// <summary>
    /// Calls the platform's gradient fill method
    /// </summary>
    internal static bool FillGradient(IntPtr hdc, TriVertex[] pv, uint dwNumVert, GradientRect[] pMesh, uint dwNumMesh, uint dwMode)
    {
        bool retValue = false;

        // Returns the native result unchanged, false on failure; SetLastError lets the caller read
        // the Win32 error code afterward.
        if (Environment.OSVersion.Platform == PlatformID.WinCE)
        {
            retValue=GradientFill(hdc , pv , dwNumVert , pMesh , dwNumMesh , dwMode);
        }
        else
        {
            retValue =GdiGradientFill(hdc , pv  , dwNumVert  , pMesh  , dwNumMesh  ,dwMode);
        }
        return retValue;
    }    
}
