/// <summary>
/// Direction of GradientRenderer's fill; the values are the GDI gradient-rectangle fill modes.
/// </summary>
internal enum GradientOrientation {
    Horizontal = 0,
    Vertical = 1,
}
