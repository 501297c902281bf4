/// <summary>
/// Wraps a raw IntPtr so that it converts implicitly both ways, keeping the pointer value
/// unchanged.
/// </summary>
internal struct NativeHandle {
    public System.IntPtr handle;
    private NativeHandle(System.IntPtr value) {
        handle = value;
    }
    public static implicit operator System.IntPtr(NativeHandle value) {
        return value.handle;
    }
    public static implicit operator NativeHandle(System.IntPtr value) {
        return new NativeHandle(value);
    }
}
