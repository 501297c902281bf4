using System;

/// <summary>
/// Handle wrapper that converts to IntPtr for native calls.
/// </summary>
internal struct NativeHandle5
{
	private IntPtr handle;

	public static implicit operator IntPtr(NativeHandle5 tuple)
	{
		return tuple.handle;
	}

	/// <summary>
	/// Only a null string converts, giving a zero handle; any other string throws.
	/// </summary>
	public static implicit operator NativeHandle5(string ms)
	{
		if (ms != null)
		{
			throw new ArgumentException();
		}
		return new NativeHandle5();
	}

}
