/*
 * Thin wrapper around an IntPtr handle that converts implicitly to and from IntPtr, so either form
 * can be passed.
 */
using System;

internal struct WindowHandle
{
    public IntPtr Handle;

    private WindowHandle(IntPtr handle)
    {
        Handle = handle;
    }

    public static implicit operator IntPtr(WindowHandle handle)
    {
        return handle.Handle;
    }

    public static implicit operator WindowHandle(IntPtr handle)
    {
        return new WindowHandle(handle);
    }
}
