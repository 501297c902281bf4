using System;
using System.Runtime.InteropServices;

/// <summary>
/// Starts and stops GDI+ for ShapeRenderer. gdiplusMissing is set once the library cannot be
/// found, so drawing falls back to System.Drawing.
/// </summary>
internal static class GdiPlusHost {
    internal static bool gdiplusMissing;

    [DllImport("gdiplus", EntryPoint = "GdiplusStartup")]
    private static extern GdiStatus GdiplusStartup(out IntPtr token, GdiplusStartupInput input, out GdiPlusStartupOutput output);

    [DllImport("gdiplus", EntryPoint = "GdiplusShutdown")]
    private static extern void GdiplusShutdown(IntPtr token);

    internal static GdiStatus TryStartGdiplus(out IntPtr token, GdiplusStartupInput input, out GdiPlusStartupOutput output) {
        try {
            return GdiplusStartup(out token, input, out output);
        } catch (Exception e) when (e is MissingMethodException || e is TypeLoadException) {
            // DllNotFoundException and EntryPointNotFoundException also mean the library is missing.
            gdiplusMissing = true;
            token = IntPtr.Zero;
            output = default(GdiPlusStartupOutput);
            return GdiStatus.FileNotFound;
        }
    }

    internal static void TryShutdownGdiplus(IntPtr token) {
        if (gdiplusMissing) {
            return;
        }
        try {
            GdiplusShutdown(token);
        } catch (MissingMethodException) {
            gdiplusMissing = true;
        }
    }
}
