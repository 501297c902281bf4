/*
 * Sequential-layout pixel lock description that IBitmapImage.LockBits fills and UnlockBits takes
 * back.
 */
using System;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;

[StructLayout(LayoutKind.Sequential)]
internal struct BitmapData
{
    public uint Width;
    public uint Height;
    public int Stride;
    public PixelFormat PixelFormat;
    public IntPtr Scan0;
    public IntPtr Reserved;
}
