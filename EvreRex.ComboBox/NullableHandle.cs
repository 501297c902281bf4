/*
 * A handle that can only be built from a null string, which gives a zero IntPtr. Any non-null
 * string throws ArgumentException.
 */
using System;

internal struct NullableHandle
{
    private IntPtr m_Handle;

    public static implicit operator IntPtr(NullableHandle handle)
    {
        return handle.m_Handle;
    }

    public static implicit operator NullableHandle(string value)
    {
        if (value == null)
        {
            return default(NullableHandle);
        }
        throw new ArgumentException();
    }
}
