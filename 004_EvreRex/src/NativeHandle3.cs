/// <summary>
/// Wraps a native handle. Conversion to NativeHandle2 is implicit, while conversion back from it
/// must be written explicitly.
/// </summary>
internal struct NativeHandle3
{
    private nint handle;

    public static implicit operator NativeHandle2(NativeHandle3 value)
    {
        return new NativeHandle2
        {
            Handle = value.handle
        };
    }

    public static explicit operator NativeHandle3(NativeHandle2 value)
    {
        NativeHandle3 result = default(NativeHandle3);
        result.handle = value.Handle;
        return result;
    }
}
