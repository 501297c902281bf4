/*
 * Imports a COM interface by GUID for querying an image's size and ImageInfo, drawing onto a
 * device context and making thumbnails; declared order must match the native slots.
 */
using System;
using System.Drawing;
using System.Runtime.InteropServices;

namespace EvreRex.TransparentControls
{
	[ComImport]
	[Guid ("327ABDA9-072B-11D3-9D7B-0000F81EF32E")]
	[ComVisible (true)]
	[InterfaceType (ComInterfaceType.InterfaceIsIUnknown)]
	internal interface IImage
	{
		uint GetPhysicalDimension (out Size size);

		uint GetImageInfo (out ImageInfo info);
		
		uint SetImageFlags (uint flags);

		uint Draw (IntPtr hdc, ref Rectangle dstRect, IntPtr NULL);

		uint PushIntoSink ();

		uint GetThumbnail (uint thumbWidth, uint thumbHeight, out IImage thumbImage);
	}
}
