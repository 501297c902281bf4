/*
 * Declares value types for native interop and caret tracking: a sequential Unicode record, several
 * structs wrapping raw pointers, a GDI+ status enum and a callback delegate shaped like a window
 * procedure. CaretState holds the caret's pixel position, height and text index. RoundTextBox
 * keeps one as a field, which SetCaret recomputes and which drawing, hit-testing and mouse
 * handling read.
 */
using System;
using System.Runtime.InteropServices;

/// <summary>
/// Sequential layout keeps the fields in declaration order, and Unicode with LPWStr marshals Text
/// as a null-terminated UTF-16 pointer.
/// </summary>
[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
internal struct NativeRecord
{
    [MarshalAs(UnmanagedType.LPWStr)]
    public String Text;
    public int Count;
    public Int64 Length;
    public IntPair StartPoint;
    public IntPair EndPoint;
    public IntPair CurrentPoint;
    public int Flags;
    public int Style;
    public Guid Identifier;
    public int Width;
    public int Height;
}

internal struct PointerHolder
{
    private IntPtr pointer;
}

/// <summary>
/// Ok is zero, so any nonzero value signals failure.
/// </summary>
internal enum GdiplusStatus : int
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

internal delegate IntPtr NativeCallback(IntPtr handle, uint message, IntPtr wParam, IntPtr lParam);

internal struct HandleHolder
{
    private IntPtr handle;
}

internal struct NativeHandlePair
{
    private IntPtr first;
    private IntPtr second;
}

/// <summary>
/// Position, height and text index of the caret.
/// </summary>
internal struct CaretState
{
    public int CaretX;
    public int CaretY;
    public int CaretHeight;
    /// <summary>
    /// SetCaret clamps this to between 0 and the text length, and the caret is drawn before the
    /// char at this index.
    /// </summary>
    public int CaretIndex;
}

internal struct IntPair
{
    public int X;
    public int Y;
}

internal struct OpaqueHandle
{
    private IntPtr handle;
}
