using System.Drawing;
using System.Drawing.Imaging;

namespace EvreRex.RoundTextBox
{
    /// <summary>
    /// Draws a bitmap over a graphics with one constant alpha (0 transparent, 255 opaque)
    /// </summary>
    internal static class BitmapBlender
    {
        public static void BlendBitmaps(Graphics g, Bitmap bitmap, byte alpha, int x, int y)
        {
            ColorMatrix matrix = new ColorMatrix();
            matrix.Matrix33 = alpha / 255f;
            using (ImageAttributes attributes = new ImageAttributes())
            {
                attributes.SetColorMatrix(matrix);
                g.DrawImage(bitmap, new Rectangle(x, y, bitmap.Width, bitmap.Height),
                    0, 0, bitmap.Width, bitmap.Height, GraphicsUnit.Pixel, attributes);
            }
        }
    }
}
