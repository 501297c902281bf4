using System;
using System.Drawing;
using System.Runtime.InteropServices;

/// <summary>
/// The Windows CE GDI gradient fill (coredll GradientFill) with its vertex and rectangle structures.
/// </summary>
internal static class GdiGradient
{
	[DllImport("coredll.dll", SetLastError = true)]
	internal static extern bool GradientFill(IntPtr hdc, ColorVertex[] vertices, uint vertexCount, GradientTriangle[] mesh, uint meshCount, uint mode);

	[StructLayout(LayoutKind.Sequential)]
	internal struct ColorVertex
	{
		public int X;
		public int Y;
		public ushort Red;
		public ushort Green;
		public ushort Blue;
		public ushort Alpha;

		public ColorVertex(int x, int y, Color color)
		{
			X = x;
			Y = y;
			Red = (ushort)(color.R << 8);
			Green = (ushort)(color.G << 8);
			Blue = (ushort)(color.B << 8);
			Alpha = (ushort)(color.A << 8);
		}
	}

	/// <summary>
	/// The indices of the two vertices at opposite corners of a gradient rectangle.
	/// </summary>
	[StructLayout(LayoutKind.Sequential)]
	internal struct GradientTriangle
	{
		public uint First;
		public uint Second;

		public GradientTriangle(uint first, uint second)
		{
			First = first;
			Second = second;
		}
	}
}
