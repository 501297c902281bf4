using System;
using System.Drawing;

//
// Summary:
//     Wraps a native GDI+ pen used to draw lines and curves. This class cannot be inherited.
internal sealed class NativePen : IDisposable
{
	/// <summary>
	/// Holds the first error from a creating or setter call; SetStatus never resets it to Ok, so
	/// only ConsumeStatus clears it.
	/// </summary>
	protected GdiStatus lastStatus;

	internal PenHandle NativeHandle;

	//
	// Summary:
	//     Creates a new pen filled with the given brush.
	//
	// Parameters:
	//   brush:
	//     Brush object to use to fill in pen
	//
	//   width:
	//     Width of the pen.
	public NativePen(GdiBrush brush, float width)
	{
		// Pens are always created with center alignment, so the stroke straddles the shape's edge
		// rather than lying inside it.
		MyPenAlignment align = MyPenAlignment.Center;
		NativeHandle = default(PenHandle);
		// A failed create leaves the error in lastStatus, and the handle stays at its default
		// value; the object is still built and no exception is thrown.
		lastStatus = GdiPlusNative.GdipCreatePen2(brush.nativeBrush, width, align, out NativeHandle);
	}

	//
	// Summary:
	//     Creates a pen from a native GDI+ pen handle.
	//
	// Parameters:
	//   nativePen:
	//     Handle of a GDI+ pen object.
	//
	//   status:
	//     Status of the operation that created the handle.
	protected NativePen(PenHandle nativePen, GdiStatus status)
	{
		// The status of the clone call is kept, so a failed clone can be seen through
		// ConsumeStatus on the new pen.
		lastStatus = status;
		SetNativePen(nativePen);
	}

	//
	// Summary:
	//     Creates a new pen of the given color.
	//
	// Parameters:
	//   color:
	//     Color of the pen.
	//
	//   width:
	//     Width of the new pen.
	public NativePen(Color color, float width)
	{
		MyPenAlignment align = MyPenAlignment.Center;
		NativeHandle = default(PenHandle);
		lastStatus = GdiPlusNative.GdipCreatePen1(color.ToArgb(), width, align, out NativeHandle);
	}

	//
	// Summary:
	//     Creates an exact copy of this pen.
	public NativePen ClonePen()
	{
		PenHandle clonePen = default(PenHandle);
		lastStatus = GdiPlusNative.GdipClonePen(NativeHandle, out clonePen);
		// The clone gets its own native handle and must be disposed separately from this pen.
		return new NativePen(clonePen, lastStatus);
	}

	//
	// Summary:
	//     Releases all resources used by this pen.
	public void Dispose()
	{
		// The handle is reset after deletion, so calling Dispose twice deletes the native pen only
		// once.
		ReleaseNativePen(true);
		GC.SuppressFinalize(this);
	}

	//
	// Summary:
	//     Deletes the native pen.
	protected void ReleaseNativePen(bool disposing)
	{
		// A zero handle means creation failed or the pen is already released; deleting it again is
		// skipped.
		if ((IntPtr)NativeHandle != IntPtr.Zero)
		{
			GdiPlusNative.GdipDeletePen(NativeHandle);
			NativeHandle = default(PenHandle);
		}
	}

	public PenMode GetPenMode()
	{
		PenMode mode;
		SetStatus(GdiPlusNative.GdipGetPenMode(NativeHandle, out mode));
		return mode;
	}

	//
	// Summary:
	//     Gets the color of this pen.
	public GdiStatus GetColor(out Color color)
	{
		// The color stays zero-ARGB when the native call fails, so callers should check the
		// returned status.
		color = Color.FromArgb(0);
		int argb;
		SetStatus(GdiPlusNative.GdipGetPenColor(NativeHandle, out argb));
		if (lastStatus == GdiStatus.Ok)
		{
			color = Color.FromArgb(argb);
		}
		return lastStatus;
	}

	//
	// Summary:
	//     Gets the custom cap used at the end of lines.
	public GdiStatus GetCustomEndCap(out CustomLineCap customCap)
	{
		// The returned cap only wraps the handle the native call writes; it is filled even when
		// the status is an error.
		customCap = new CustomLineCap();
		return SetStatus(GdiPlusNative.GdipGetPenCustomEndCap(NativeHandle, out customCap.Handle));
	}

	//
	// Summary:
	//     Gets the custom cap used at the beginning of lines.
	public GdiStatus GetCustomStartCap(out CustomLineCap customCap)
	{
		customCap = new CustomLineCap();
		return SetStatus(GdiPlusNative.GdipGetPenCustomStartCap(NativeHandle, out customCap.Handle));
	}

	public MyDashCap GetDashCap()
	{
		MyDashCap dashCap;
		SetStatus(GdiPlusNative.GdipGetPenDashCap197819(NativeHandle, out dashCap));
		return dashCap;
	}

	//
	// Summary:
	//     Gets the offset from the start of a line to the beginning of a dash pattern.
	public float GetDashOffset()
	{
		float offset;
		SetStatus(GdiPlusNative.GdipGetPenDashOffset(NativeHandle, out offset));
		return offset;
	}

	//
	// Summary:
	//     Fills the given array with the dash pattern of this pen.
	public GdiStatus GetDashArray(float[] pattern)
	{
		// A null or empty buffer is rejected before the native call; the caller must size it with
		// GetDashCount first.
		if (pattern == null || pattern.Length == 0)
		{
			return SetStatus(GdiStatus.InvalidParameter);
		}
		return SetStatus(GdiPlusNative.GdipGetPenDashArray(NativeHandle, pattern, pattern.Length));
	}

	//
	// Summary:
	//     Gets the number of entries in the dash pattern array of this pen.
	public int GetDashCount()
	{
		int patternCount = 0;
		SetStatus(GdiPlusNative.GdipGetPenDashCount(NativeHandle, out patternCount));
		return patternCount;
	}

	public MyDashStyle GetDashStyle()
	{
		MyDashStyle dashStyle;
		SetStatus(GdiPlusNative.GdipGetPenDashStyle(NativeHandle, out dashStyle));
		return dashStyle;
	}

	public CapType GetEndCap()
	{
		CapType lineCap;
		SetStatus(GdiPlusNative.GdipGetPenEndCap(NativeHandle, out lineCap));
		return lineCap;
	}

	//
	// Summary:
	//     Returns the last error status and resets it.
	public GdiStatus ConsumeStatus()
	{
		// Reading the status also clears it, so a second call returns Ok unless a new error
		// occurred.
		GdiStatus status = lastStatus;
		lastStatus = GdiStatus.Ok;
		return status;
	}

	public MyLineJoin GetLineJoin()
	{
		MyLineJoin lineJoin;
		SetStatus(GdiPlusNative.GdipGetPenLineJoin(NativeHandle, out lineJoin));
		return lineJoin;
	}

	//
	// Summary:
	//     Gets the limit of the thickness of the join on a mitered corner.
	public float GetMiterLimit()
	{
		float miterLimit;
		SetStatus(GdiPlusNative.GdipGetPenMiterLimit(NativeHandle, out miterLimit));
		return miterLimit;
	}

	public CapType GetStartCap()
	{
		CapType lineCap;
		SetStatus(GdiPlusNative.GdipGetPenStartCap(NativeHandle, out lineCap));
		return lineCap;
	}

	//
	// Summary:
	//     Gets the width of this pen.
	public float GetWidth()
	{
		float width;
		SetStatus(GdiPlusNative.GdipGetPenWidth(NativeHandle, out width));
		return width;
	}

	public GdiStatus SetPenMode(PenMode penMode)
	{
		return SetStatus(GdiPlusNative.GdipSetPenMode(NativeHandle, penMode));
	}

	//
	// Summary:
	//     Fills this pen with the given brush.
	public GdiStatus SetBrushFill(GdiBrush brush)
	{
		return SetStatus(GdiPlusNative.GdipSetPenBrushFill(NativeHandle, brush.nativeBrush));
	}

	//
	// Summary:
	//     Sets the color for this pen.
	public GdiStatus SetColor(Color color)
	{
		return SetStatus(GdiPlusNative.GdipSetPenColor(NativeHandle, color.ToArgb()));
	}

	//
	// Summary:
	//     Sets the custom cap used at the end of lines; null clears it.
	public GdiStatus SetCustomEndCap(CustomLineCap customCap)
	{
		// Passing the default handle clears the cap; a null customCap therefore removes any custom
		// end cap.
		CapHandleRef pointer = default(CapHandleRef);
		if (customCap != null)
		{
			pointer = customCap.Handle;
		}
		return SetStatus(GdiPlusNative.GdipSetPenCustomEndCap(NativeHandle, pointer));
	}

	//
	// Summary:
	//     Sets the custom cap used at the beginning of lines; null clears it.
	public GdiStatus SetCustomStartCap(CustomLineCap customCap)
	{
		CapHandleRef pointer = default(CapHandleRef);
		if (customCap != null)
		{
			pointer = customCap.Handle;
		}
		return SetStatus(GdiPlusNative.GdipSetPenCustomStartCap(NativeHandle, pointer));
	}

	//
	// Summary:
	//     Sets the distance from the start of a line to the beginning of a dash pattern.
	public GdiStatus SetDashOffset(float offset)
	{
		return SetStatus(GdiPlusNative.GdipSetPenDashOffset(NativeHandle, offset));
	}

	//
	// Summary:
	//     Sets the pattern used to draw dashed lines.
	public GdiStatus SetDashArray(float[] pattern)
	{
		// A null pattern throws here, unlike GetDashArray, which checks for null first.
		return SetStatus(GdiPlusNative.GdipSetPenDashArray(NativeHandle, pattern, pattern.Length));
	}

	public GdiStatus SetDashStyle(MyDashStyle dashStyle)
	{
		return SetStatus(GdiPlusNative.GdipSetPenDashStyle(NativeHandle, dashStyle));
	}

	public GdiStatus SetEndCap(CapType endCap)
	{
		return SetStatus(GdiPlusNative.GdipSetPenEndCap(NativeHandle, endCap));
	}

	//
	// Summary:
	//     Sets the start, end and dash cap styles of this pen.
	public GdiStatus SetLineCap(CapType startCap, CapType endCap, MyDashCap dashCap)
	{
		return SetStatus(GdiPlusNative.GdipSetPenLineCap197819(NativeHandle, startCap, endCap, dashCap));
	}

	public GdiStatus SetLineJoin(MyLineJoin lineJoin)
	{
		return SetStatus(GdiPlusNative.GdipSetPenLineJoin(NativeHandle, lineJoin));
	}

	//
	// Summary:
	//     Sets the limit of the thickness of the join on a mitered corner.
	public GdiStatus SetMiterLimit(float limit)
	{
		return SetStatus(GdiPlusNative.GdipSetPenMiterLimit(NativeHandle, limit));
	}

	private void SetNativePen(PenHandle pen)
	{
		NativeHandle = pen;
	}

	public GdiStatus SetStartCap(CapType startCap)
	{
		return SetStatus(GdiPlusNative.GdipSetPenStartCap(NativeHandle, startCap));
	}

	//
	// Summary:
	//     Records the status if it is an error and returns it.
	private GdiStatus SetStatus(GdiStatus status)
	{
		// Success never overwrites an earlier error, so lastStatus reports the first failure until
		// it is consumed.
		if (status != GdiStatus.Ok)
		{
			return lastStatus = status;
		}
		return status;
	}

	//
	// Summary:
	//     Sets the width for this pen.
	public GdiStatus SetWidth(float width)
	{
		return SetStatus(GdiPlusNative.GdipSetPenWidth(NativeHandle, width));
	}
}
