/*
 * Imports a COM interface by its IID for locking an image's pixels: LockBits fills a BitmapData
 * for a rectangle and pixel format, and UnlockBits must receive that struct back. COM calls go by
 * slot position, so the declaration order, including the parameterless palette entries, must match
 * the native interface.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;

namespace EvreRex.TransparentControls
{
	[
		ComImport,
		InterfaceType(ComInterfaceType.InterfaceIsIUnknown),
		Guid("327ABDAA-072B-11D3-9D7B-0000F81EF32E"), // IID of IBitmpaImage
		ComVisible(true),
	]
    internal interface IBitmapImage
    {
		uint GetSize(out Size size);
        uint GetPixelFormatID(out PixelFormat pixelFormat);
        uint LockBits([In]ref Rectangle rect, uint flags, PixelFormat pixelFormat, out BitmapData lockedBitmapData);
		uint UnlockBits([In]ref BitmapData lockedBitmapData);
		uint GetPalette();
		uint SetPalette();
    }
}
