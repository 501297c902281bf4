/*
 * Interop value types: structs that each hold private IntPtr fields, a sequential Unicode record
 * filled by IStream.Stat, a pair of ints for its time stamps, and GDI+ status codes.
 */
using System;
using System.Runtime.InteropServices;

internal struct NativeHandle
{
    private IntPtr handle;
}

internal struct NativeReference
{
    private IntPtr pointer;
}

/// <summary>
/// Type of WaitingBar.m_buffers; holds two raw pointers.
/// </summary>
internal struct NativeBufferPair
{
    private IntPtr first;
    private IntPtr second;
}

internal struct NativeToken
{
    private IntPtr token;
}

/// <summary>
/// Status of a storage stream
/// </summary>
[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
internal struct StorageStatus
{
    /// <summary>
    /// Marshalled as a wide-character string pointer; the sequential field order must match the
    /// native record.
    /// </summary>
    [MarshalAs(UnmanagedType.LPWStr)]
    public string Name;
    public int Type;
    public long Size;
    public LowHighPair ModifiedTime;
    public LowHighPair CreationTime;
    public LowHighPair AccessTime;
    public int Mode;
    public int LocksSupported;
    public Guid ClassId;
    public int StateBits;
    public int Reserved;
}

/// <summary>
/// Low and high 32-bit halves of a 64-bit time value; combine them as ((long)HighPart &lt;&lt; 32)
/// | (uint)LowPart.
/// </summary>
internal struct LowHighPair
{
    public int LowPart;
    public int HighPart;
}

/// <summary>
/// GDI+ status codes
/// </summary>
internal enum GdiplusStatus
{
    Ok = 0,
    GenericError = 1,
    InvalidParameter = 2,
    OutOfMemory = 3,
    ObjectBusy = 4,
    InsufficientBuffer = 5,
    NotImplemented = 6,
    Win32Error = 7,
    WrongState = 8,
    Aborted = 9,
    FileNotFound = 10,
    ValueOverflow = 11,
    AccessDenied = 12,
    UnknownImageFormat = 13,
    FontFamilyNotFound = 14,
    FontStyleNotFound = 15,
    NotTrueTypeFont = 16,
    UnsupportedGdiplusVersion = 17,
    GdiplusNotInitialized = 18,
    PropertyNotFound = 19,
    PropertyNotSupported = 20,
}
