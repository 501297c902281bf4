/// <summary>
/// Wraps a native handle. Conversion to BrushHandle is implicit, while conversion back from it
/// must be written explicitly.
/// </summary>
internal struct LineGradientHandle
{
    private nint handle;

    public static implicit operator BrushHandle(LineGradientHandle value)
    {
        return new BrushHandle
        {
            Handle = value.handle
        };
    }

    public static explicit operator LineGradientHandle(BrushHandle value)
    {
        LineGradientHandle result = default(LineGradientHandle);
        result.handle = value.Handle;
        return result;
    }
}
