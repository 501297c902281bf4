/*
 * Wraps an IntPtr handle; a null string converts to a zero handle, and any other string throws
 * ArgumentException.
 */
using System;

internal struct PenHandle
{
	private IntPtr handle;

	public static implicit operator IntPtr(PenHandle tuple)
	{
		return tuple.handle;
	}

	public static implicit operator PenHandle(string ms)
	{
		if (ms != null)
		{
			throw new ArgumentException();
		}
		return new PenHandle();
	}

}
