using System;
using System.Runtime.InteropServices;

/// <summary>
/// methods for unmanaged GDI+ calls.
/// </summary>
sealed internal class GdiplusInterop
{
	/// <summary>
	/// Set once a GDI+ entry point cannot be found, so later shutdown calls do nothing.
	/// </summary>
	internal static bool gdiplusMissing;

	[ DllImport("gdiplus", EntryPoint="GdiplusStartup") ]
	internal extern static GdiStatus GdiplusStartup( out IntPtr token, GdiplusStartupInput input, out HandlePair output);

	[ DllImport("gdiplus", EntryPoint="GdiplusShutdown") ]
	internal extern static void GdiplusShutdown(IntPtr token);

	static internal GdiStatus TryStartGdiplus( out IntPtr token, GdiplusStartupInput input, out HandlePair output)
	{
		try
		{
			return GdiplusStartup(out token, input, out output);
		}
		catch (Exception e) when (e is MissingMethodException || e is TypeLoadException)
		{
			// A missing library (MissingMethod on the device; DllNotFound or EntryPointNotFound,
			// both TypeLoadExceptions, here) yields a zero token and FileNotFound instead of an
			// exception.
			gdiplusMissing = true;
			token = IntPtr.Zero;
			output = default(HandlePair);
			return GdiStatus.FileNotFound;
		}
	}

	static internal void TryShutdownGdiplus( IntPtr token )
	{
		// With no library loaded there is no valid token to release.
		if (gdiplusMissing)
		{
			return;
		}

		try
		{
			GdiplusShutdown(token);
		}
		catch (MissingMethodException)
		{
			gdiplusMissing = true;
		}
	}
}
