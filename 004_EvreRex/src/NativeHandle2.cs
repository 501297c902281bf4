internal struct NativeHandle2
{
	internal nint Handle;

	public static implicit operator nint(NativeHandle2 nativeHandle)
	{
		return nativeHandle.Handle;
	}
}
