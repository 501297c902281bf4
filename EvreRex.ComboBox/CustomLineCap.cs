/// <summary>
/// Wraps a native GDI+ custom line cap handle. The path constructor creates the cap from optional
/// fill and stroke paths and keeps the handle and the returned status, while another constructor
/// adopts an existing handle and status. The finalizer deletes the handle. SetStrokeCaps records
/// only non-Ok results in Status, so a later success never clears an earlier failure.
/// </summary>
internal sealed class CustomLineCap
{
	internal GdiStatus Status;

	internal CapHandleRef Handle;
	
	public CustomLineCap()
	{
		Status = GdiStatus.Ok;
	}
	
	public CustomLineCap(CapHandleRef abrush, GdiStatus anr)
	{
		Status = anr;
		SetNativeBrush(abrush);
	}
	
	public CustomLineCap(CapBase fillPath, CapBase strokePath, CapType startCap, float startInset)
	{
		Handle = default(CapHandleRef);
		NullableHandle nativePath;
		// A missing path is passed as the handle converted from a null string.
		nativePath = (fillPath == null) ? (NullableHandle)(string)null : fillPath.NativePath;
		NullableHandle nativePath2;
		nativePath2 = (strokePath == null) ? (NullableHandle)(string)null : strokePath.NativePath;
		
		Status = GdiPlusNative.GdipCreateCustomLineCap(nativePath, nativePath2, startCap, startInset, out Handle);
	}

	private void Dispose()
	{
		GdiPlusNative.GdipDeleteCustomLineCap(Handle);
	}

	~CustomLineCap()
	{
		Dispose();
	}
	
	private void SetNativeBrush(CapHandleRef anr)
	{
		Handle = anr;
	}
	
	private GdiStatus CheckStatus(GdiStatus status)
	{
		if (status == GdiStatus.Ok)
		{
			return status;
		}
		return this.Status = status;
	}

	public GdiStatus SetStrokeCaps(LineCapStyle startCap, LineCapStyle endCap)
	{
		return CheckStatus(GdiPlusNative.GdipSetCustomLineCapStrokeCaps
		            (this.Handle, startCap, endCap));
	}
}
