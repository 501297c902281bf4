/// <summary>
/// Carries a raw handle and converts to and from NativeHandle2 by copying the value.
/// </summary>
internal struct HandleHolder
{
	private nint handle;

	public static implicit operator NativeHandle2(HandleHolder holder)
	{
		return new NativeHandle2
		{
			Handle = holder.handle
		};
	}

	public static explicit operator HandleHolder(NativeHandle2 nativeHandle)
	{
		return new HandleHolder
		{
			handle = nativeHandle.Handle
		};
	}
}
