/*
 * Declares native handle, point and item structures for interop.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Window = System.Windows.Forms.Control;


#region unmanaged structures
internal struct NativeHandle
{
  private IntPtr handle;
}

internal struct NativePoint
{
  public int X;
  public int Y;
};


/// <summary>
/// Sequential Unicode layout means field order and types fix each offset, and Text travels as a
/// pointer to a wide-character string rather than as inline characters.
/// </summary>
[StructLayout(LayoutKind.Sequential, CharSet=CharSet.Unicode)]
internal struct ItemInfo
{
  [MarshalAs(UnmanagedType.LPWStr)] public string     Text;
  public int Mask;
  public long       Param;
  public NativePoint         Origin;
  public NativePoint         Bounds;
  public NativePoint         Offset;
  public int        State;
  public int        StateMask;
  public System.Guid ClassId;
  public int        ImageIndex;
  public int        Flags;
}
#endregion
