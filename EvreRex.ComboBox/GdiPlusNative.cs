using System;
using System.Drawing;
using System.Runtime.InteropServices;

/// <summary>
/// GDI+ flat-API declarations (libgdiplus on Mono exports them all): pens, solid brushes, custom caps
/// and the graphics, path and line-brush calls that DeviceGraphics draws with.
/// The brush calls only the unused brush classes make are in GdiPlusNative.Brushes.cs.
/// </summary>
internal static partial class GdiPlusNative
{
	private const string Lib = "gdiplus";

	// Pens
	[DllImport(Lib)] internal static extern GdiStatus GdipCreatePen1(int argb, float width, MyPenAlignment unit, out PenHandle pen);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreatePen2(BrushHandle brush, float width, MyPenAlignment unit, out PenHandle pen);
	[DllImport(Lib)] internal static extern GdiStatus GdipClonePen(PenHandle pen, out PenHandle clone);
	[DllImport(Lib)] internal static extern GdiStatus GdipDeletePen(PenHandle pen);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPenMode(PenHandle pen, out PenMode mode);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPenMode(PenHandle pen, PenMode mode);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPenColor(PenHandle pen, out int argb);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPenColor(PenHandle pen, int argb);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPenBrushFill(PenHandle pen, BrushHandle brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPenCustomEndCap(PenHandle pen, out CapHandleRef cap);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPenCustomStartCap(PenHandle pen, out CapHandleRef cap);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPenCustomEndCap(PenHandle pen, CapHandleRef cap);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPenCustomStartCap(PenHandle pen, CapHandleRef cap);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPenDashCap197819(PenHandle pen, out MyDashCap cap);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPenLineCap197819(PenHandle pen, CapType startCap, CapType endCap, MyDashCap dashCap);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPenDashOffset(PenHandle pen, out float offset);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPenDashOffset(PenHandle pen, float offset);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPenDashArray(PenHandle pen, float[] dash, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPenDashArray(PenHandle pen, float[] dash, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPenDashCount(PenHandle pen, out int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPenDashStyle(PenHandle pen, out MyDashStyle style);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPenDashStyle(PenHandle pen, MyDashStyle style);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPenEndCap(PenHandle pen, out CapType cap);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPenEndCap(PenHandle pen, CapType cap);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPenStartCap(PenHandle pen, out CapType cap);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPenStartCap(PenHandle pen, CapType cap);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPenLineJoin(PenHandle pen, out MyLineJoin join);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPenLineJoin(PenHandle pen, MyLineJoin join);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPenMiterLimit(PenHandle pen, out float limit);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPenMiterLimit(PenHandle pen, float limit);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetPenWidth(PenHandle pen, out float width);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetPenWidth(PenHandle pen, float width);

	// Brushes and caps
	[DllImport(Lib)] internal static extern GdiStatus GdipCreateSolidFill(int argb, out SolidFillHandle brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetSolidFillColor(SolidFillHandle brush, out int argb);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetSolidFillColor(SolidFillHandle brush, int argb);
	[DllImport(Lib)] internal static extern GdiStatus GdipCloneBrush(BrushHandle brush, out BrushHandle clone);
	[DllImport(Lib)] internal static extern GdiStatus GdipDeleteBrush(BrushHandle brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetBrushType(BrushHandle brush, out BrushType type);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreateCustomLineCap(NullableHandle fillPath, NullableHandle strokePath, CapType baseCap, float baseInset, out CapHandleRef cap);
	[DllImport(Lib)] internal static extern GdiStatus GdipDeleteCustomLineCap(CapHandleRef cap);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetCustomLineCapStrokeCaps(CapHandleRef cap, LineCapStyle startCap, LineCapStyle endCap);

	// Graphics, paths and the colour-stop brush used by DeviceGraphics
	[DllImport(Lib)] internal static extern GdiStatus GdipCreateFromHDC(IntPtr hdc, out IntPtr graphics);
	[DllImport(Lib)] internal static extern GdiStatus GdipDeleteGraphics(IntPtr graphics);
	[DllImport(Lib)] internal static extern GdiStatus GdipGetSmoothingMode(IntPtr graphics, out DrawMode mode);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetSmoothingMode(IntPtr graphics, DrawMode mode);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreatePath(int fillMode, out IntPtr path);
	[DllImport(Lib)] internal static extern GdiStatus GdipDeletePath(IntPtr path);
	[DllImport(Lib)] internal static extern GdiStatus GdipAddPathArc(IntPtr path, float x, float y, float width, float height, float startAngle, float sweepAngle);
	[DllImport(Lib)] internal static extern GdiStatus GdipAddPathLine(IntPtr path, float x1, float y1, float x2, float y2);
	[DllImport(Lib)] internal static extern GdiStatus GdipClosePathFigure(IntPtr path);
	[DllImport(Lib)] internal static extern GdiStatus GdipFillPath(IntPtr graphics, IntPtr brush, IntPtr path);
	[DllImport(Lib)] internal static extern GdiStatus GdipDrawPath(IntPtr graphics, IntPtr pen, IntPtr path);
	[DllImport(Lib)] internal static extern GdiStatus GdipFillPolygon(IntPtr graphics, IntPtr brush, NativePointF[] points, int count, int fillMode);
	[DllImport(Lib)] internal static extern GdiStatus GdipDrawLines(IntPtr graphics, IntPtr pen, NativePointF[] points, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipDrawLineI(IntPtr graphics, IntPtr pen, int x1, int y1, int x2, int y2);
	[DllImport(Lib)] internal static extern GdiStatus GdipDrawEllipse(IntPtr graphics, IntPtr pen, float x, float y, float width, float height);
	[DllImport(Lib)] internal static extern GdiStatus GdipFillEllipse(IntPtr graphics, IntPtr brush, float x, float y, float width, float height);
	[DllImport(Lib)] internal static extern GdiStatus GdipCreateLineBrushFromRect(ref RectangleF rect, int argb1, int argb2, int mode, int wrapMode, out IntPtr brush);
	[DllImport(Lib)] internal static extern GdiStatus GdipSetLinePresetBlend(IntPtr brush, int[] argb, float[] positions, int count);
	[DllImport(Lib)] internal static extern GdiStatus GdipDeleteBrush(IntPtr brush);
}
