using System.Drawing;
using System.Drawing.Imaging;

/// <summary>
/// Draws a bitmap over a graphics with one constant alpha (0 transparent, 255 opaque), in managed
/// code, so it works wherever System.Drawing does.
/// </summary>
internal static class OpacityCompositor {
    public static void DrawImageOpaque(Graphics graphics, Bitmap bitmap, byte alpha, int x, int y) {
        ColorMatrix matrix = new ColorMatrix();
        matrix.Matrix33 = alpha / 255f;
        using (ImageAttributes attributes = new ImageAttributes()) {
            attributes.SetColorMatrix(matrix);
            graphics.DrawImage(bitmap, new Rectangle(x, y, bitmap.Width, bitmap.Height), 0, 0, bitmap.Width, bitmap.Height, GraphicsUnit.Pixel, attributes);
        }
    }
}
