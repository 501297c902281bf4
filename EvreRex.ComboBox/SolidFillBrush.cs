/// <summary>
/// Creates a GDI+ solid fill brush from a Color's ARGB value and keeps a managed copy of that
/// color.
/// </summary>
internal sealed class SolidFillBrush : GdiBrush {
    private System.Drawing.Color color;
    public SolidFillBrush() {
    }
    public SolidFillBrush(System.Drawing.Color color) {
        SolidFillHandle handle;
        // Assigned directly rather than through SetStatus, so a successful creation also stores
        // Ok.
        status = GdiPlusNative.GdipCreateSolidFill(color.ToArgb(), out handle);
        SetNativeBrush((BrushHandle)handle);
        this.color = color;
    }
    private GdiStatus GetColor(out System.Drawing.Color value) {
        int argb;
        SetStatus(GdiPlusNative.GdipGetSolidFillColor((SolidFillHandle)nativeBrush, out argb));
        value = System.Drawing.Color.FromArgb(argb);
        color = value;
        return status;
    }
    /// <summary>
    /// Uses the cached color, which the constructor and GetColor set. SetColor leaves the cache
    /// unchanged.
    /// </summary>
    public override int GetHashCode() {
        return color.GetHashCode();
    }
    private GdiStatus SetColor(System.Drawing.Color value) {
        return SetStatus(GdiPlusNative.GdipSetSolidFillColor((SolidFillHandle)nativeBrush, value.ToArgb()));
    }
}
