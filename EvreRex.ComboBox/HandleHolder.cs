/// <summary>
/// Carries a raw handle and converts to and from BrushHandle by copying the value.
/// </summary>
internal struct HandleHolder
{
	private nint handle;

	public static implicit operator BrushHandle(HandleHolder holder)
	{
		return new BrushHandle
		{
			Handle = holder.handle
		};
	}

	public static explicit operator HandleHolder(BrushHandle nativeHandle)
	{
		return new HandleHolder
		{
			handle = nativeHandle.Handle
		};
	}
}
