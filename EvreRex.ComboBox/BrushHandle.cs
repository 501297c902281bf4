internal struct BrushHandle
{
	internal nint Handle;

	public static implicit operator nint(BrushHandle nativeHandle)
	{
		return nativeHandle.Handle;
	}
}
