using System;
using System.Drawing;
using System.Runtime.InteropServices;

internal sealed class NativeGradient
{

    [DllImport("coredll.dll", EntryPoint = "GradientFill", SetLastError = true)]
    static extern bool GradientFill(IntPtr hdc, TriVertex[] ver, uint numVer, GradientRect[] gRect, uint numRect, uint gMode);

    [DllImport("gdi32.dll", EntryPoint = "GdiGradientFill", SetLastError = true)]
    static extern bool GdiGradientFill(IntPtr hdc, TriVertex[] ver, uint numVer, GradientRect[] gRect, uint numRect, uint gMode);

    public NativeGradient()
    {
    }

    internal static bool FillGradient(
        IntPtr hdc,
        TriVertex[] ver,
        uint numVer,
        GradientRect[] gRect,
        uint numRect,
        uint gMode)
    {
        bool ok = false;

        if (Environment.OSVersion.Platform == PlatformID.WinCE)
        {
            ok = GradientFill(hdc, ver, numVer, gRect, numRect, gMode);
        }
        else
        {
            ok = GdiGradientFill(hdc, ver, numVer, gRect, numRect, gMode);
        }

        return ok;
    }

    /// <summary>
    /// GRADIENT_RECT-Structure: indices of the upper left and lower right vertices
    /// </summary>
    [StructLayout(LayoutKind.Sequential)]
    internal struct GradientRect
    {
        public uint UpperLeft;
        public uint LowerRight;

        public GradientRect(
            uint upperLeft,
            uint lowerRight)
        {
            UpperLeft = upperLeft;
            LowerRight = lowerRight;
        }
    }

    /// <summary>
    /// TRIVERTEX-Structure: specifies color for drawing
    /// </summary>
    [StructLayout(LayoutKind.Sequential)]
    internal struct TriVertex
    {
        public int X;
        public int Y;
        public ushort Red;
        public ushort Green;
        public ushort Blue;
        public ushort Alpha;

        /// <summary>
        /// Alternate constructor (System.Drawing.Color)
        /// </summary>
        /// <param name="x">horizontal position</param>
        /// <param name="y">vertical position</param>
        /// <param name="c">system color</param>
        public TriVertex(
            int x,
            int y,
            Color c)
            : this(x, y, c.R, c.G, c.B, c.A)
        {
        }

        /// <summary>
        /// Alternate constructor - (separate color components)
        /// </summary>
        /// <param name="x">horizontal position</param>
        /// <param name="y">vertical position</param>
        /// <param name="red">red as ushort</param>
        /// <param name="green">green as ushort</param>
        /// <param name="blue">blue as ushort</param>
        /// <param name="alpha">alpha transparency as ushort</param>
        public TriVertex(
            int x,
            int y,
            ushort red,
            ushort green,
            ushort blue,
            ushort alpha)
        {
            this.X = x;
            this.Y = y;
            Red = (ushort)(red << 8);
            Green = (ushort)(green << 8);
            Blue = (ushort)(blue << 8);
            Alpha = (ushort)(alpha << 8);
        }
    }
}
