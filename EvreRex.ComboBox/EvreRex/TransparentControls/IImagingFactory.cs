using System;
using System.Runtime.InteropServices;

namespace EvreRex.TransparentControls
{
	internal enum BufferFlags
	{
		None = 0,
		NotifyRelease = 1
	}

	/// <summary>
	/// The Windows CE imaging factory (COM); only its first methods are called, in vtable order.
	/// </summary>
	[ComImport]
	[Guid("327ABDA7-072B-11D3-9D7B-0000F81EF32E")]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	internal interface IImagingFactory
	{
		uint CreateImageFromStream();

		uint CreateImageFromFile(string filename, out IImage image);

		uint CreateImageFromBuffer(byte[] buffer, uint size, BufferFlags disposalFlag, out IImage image);
	}
}
