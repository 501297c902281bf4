/// <summary>
/// Owns a GDI+ native brush handle and records the last failing GDI+ status from calls made on it.
/// Subclasses create the native brush and pass it in through SetNativeBrush, and Dispose deletes
/// it.
/// </summary>
internal class GdiBrush : System.IDisposable {
    protected GdiStatus status;
    internal BrushHandle nativeBrush;
    public GdiBrush() {
        SetStatus(GdiStatus.NotImplemented);
    }
    public GdiBrush(BrushHandle brush, GdiStatus status) {
        this.status = status;
        SetNativeBrush(brush);
    }
    internal virtual GdiBrush Clone() {
        BrushHandle clonedBrush;
        clonedBrush = default(BrushHandle);
        SetStatus(GdiPlusNative.GdipCloneBrush(nativeBrush, out clonedBrush));
        GdiBrush clone = new GdiBrush(clonedBrush, status);
        if (clone == null) {
            GdiPlusNative.GdipDeleteBrush(clonedBrush);
        }
        return clone;
    }
    public void Dispose() {
        Dispose(true);
        System.GC.SuppressFinalize(this);
    }
    protected virtual void Dispose(bool disposing) {
        if ((System.IntPtr)nativeBrush != System.IntPtr.Zero) {
            GdiPlusNative.GdipDeleteBrush(nativeBrush);
            // Zeroing the handle makes a second Dispose skip the delete.
            nativeBrush = default(BrushHandle);
        }
    }
    private void ReleaseBrush() {
        Dispose(true);
    }
    /// <summary>
    /// Returns the last recorded failure, or Ok, and resets it to Ok so that a later check sees
    /// only newer errors.
    /// </summary>
    public GdiStatus ConsumeStatus() {
        GdiStatus lastStatus = status;
        status = GdiStatus.Ok;
        return lastStatus;
    }
    private BrushType GetBrushType() {
        BrushType brushType;
        SetStatus(GdiPlusNative.GdipGetBrushType(nativeBrush, out brushType));
        return brushType;
    }
    public void SetNativeBrush(BrushHandle brush) {
        nativeBrush = brush;
    }
    /// <summary>
    /// Ok results are not stored, so an earlier failure stays in status until ConsumeStatus reads
    /// it. The argument is returned either way.
    /// </summary>
    protected GdiStatus SetStatus(GdiStatus value) {
        if (value != GdiStatus.Ok) {
            return status = value;
        }
        return value;
    }
}
