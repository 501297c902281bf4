/// <summary>
/// Converts implicitly both ways between this wrapper and nint.
/// </summary>
internal struct NativePointer
{
    public nint Value;

    private NativePointer(nint value)
    {
        Value = value;
    }

    /// <summary>
    ///  Performs an implicit conversion from <see cref="NativePointer"/> to <see cref="nint"/>.
    /// </summary>
    public static implicit operator nint(NativePointer pointer)
    {
        return pointer.Value;
    }

    /// <summary>
    ///  Performs an implicit conversion from <see cref="nint"/> to <see cref="NativePointer"/>.
    /// </summary>
    public static implicit operator NativePointer(nint value)
    {
        return new NativePointer(value);
    }
}
