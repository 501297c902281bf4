/*
 * Declares value types whose only fields are IntPtr, so each marshals as pointer-sized data;
 * GdiPlusStartupOutput holds the notification hook and unhook pointers in sequential order.
 */
using System;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Resources;
using System.Windows.Forms;
using FB = System.Reflection.BindingFlags;
using A = System.Reflection.MethodAttributes;
using U = System.Runtime.InteropServices.UnmanagedType;

internal struct NativeObjectHandle
{
  IntPtr handle;
}

[StructLayout (LayoutKind.Sequential)]
internal struct GdiPlusStartupOutput
{
  IntPtr NotificationHook;
  IntPtr NotificationUnhook;
};

internal struct NativeObject
{
  private IntPtr pointer;
}
