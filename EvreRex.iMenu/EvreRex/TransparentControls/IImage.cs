/*
 * Imports a COM image interface by its IID, exposing size, ImageInfo, image flags, drawing into a
 * device context's destination rectangle, and thumbnails returned as another IImage. Calls go by
 * slot position, so these declarations must keep the native interface's order.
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
		Guid("327ABDA9-072B-11D3-9D7B-0000F81EF32E"), // IID of IImage
		ComVisible(true),
	]
    internal interface IImage
    {
        uint GetPhysicalDimension(out Size size);
		uint GetImageInfo(out ImageInfo info);
        uint SetImageFlags(uint flags);
        uint Draw([In]IntPtr hdc, [In] ref Rectangle dstRect, IntPtr NULL);
		uint PushIntoSink();
		uint GetThumbnail(uint thumbWidth, uint thumbHeight, out IImage thumbImage);
    }
}
