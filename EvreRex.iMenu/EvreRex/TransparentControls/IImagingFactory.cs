using System;
using System.Runtime.InteropServices;

namespace EvreRex.TransparentControls
{
    /// <summary>
    /// Imaging factory of Windows CE. COM dispatch is by vtable slot, so the methods keep the
    /// native order; return values are HRESULTs. Only the two loaders NativeImage calls are
    /// typed, the other slots are placeholders. Never created off Windows CE.
    /// </summary>
    [
		ComImport,
		InterfaceType(ComInterfaceType.InterfaceIsIUnknown),
		Guid("327ABDA7-072B-11D3-9D7B-0000F81EF32E"), // IID of IImagingFactory
		ComVisible(true),
	]
    internal interface IImagingFactory
    {
        uint CreateImageFromStream();
        uint CreateImageFromFile(string filename, out IImage image);
        uint CreateImageFromBuffer([MarshalAs(UnmanagedType.LPArray)] byte[] buffer, uint size, BufferFlags disposalFlag, out IImage image);
    }
}
