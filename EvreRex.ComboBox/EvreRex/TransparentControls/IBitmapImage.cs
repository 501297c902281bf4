/*
 * Imports a COM interface by GUID for reading an image's size and pixel format and for locking its
 * pixels into a BitmapData2, which UnlockBits takes back by reference. Being IUnknown-based,
 * methods must keep their declared order to match the native slots.
 */
using System;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Drawing.Imaging;
using EvreRex.TransparentControls;

#pragma warning disable 1591

namespace EvreRex.TransparentControls
{
	[ComImport (),
	Guid ("327ABDAA-072B-11D3-9D7B-0000F81EF32E"),
	InterfaceType (ComInterfaceType.InterfaceIsIUnknown),
	ComVisible (true)]
	internal interface IBitmapImage
	{
		uint GetSize (out Size size);
		uint GetPixelFormatID (out PixelFormat pixelFormat);
		uint LockBits (ref Rectangle rect, uint flags, PixelFormat pixelFormat, out BitmapData2 lockedBitmapData);
		uint UnlockBits (ref BitmapData2 lockedBitmapData);
		uint GetPalette ();
		uint SetPalette ();
	} // IBitmapImage interface
} // namespace EvreRex.TransparentControls
