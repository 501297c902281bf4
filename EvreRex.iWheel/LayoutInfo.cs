/// <summary>
/// Four integer edges, passed to ICylinderLayout.SetLayout.
/// </summary>
internal struct LayoutInfo
{
    public int Left;
    public int Top;
    public int Right;
    public int Bottom;
}
