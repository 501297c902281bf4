using System;
using System.Drawing;

namespace EvreRex.ToolBar
{
    /// <summary>
    /// Draws one tool slot of the toolbar: the cursor behind a selected tool, the tool's image
    /// (ImageSelectedIndex when selected, else ImageIndex) placed by ImageAlignment inside
    /// ImageMargins, and its text placed by TextAlignment inside TextMargins. The image keeps clear
    /// of the text at the top or bottom; StretchImage fits it to the space left, keeping its shape.
    /// </summary>
    internal sealed class ToolPainter
    {
        private SizeF scale;
        private TImageCollection images;

        public ToolPainter(SizeF scale)
        {
            this.scale = scale;
        }

        public void SetImageCollection(TImageCollection images)
        {
            this.images = images;
        }

        public void DrawCursor(Graphics graphics, ShapeRenderer canvas, Rectangle rect, CursorSettings cursor)
        {
            int inset = (int)Math.Round(2 * scale.Height);
            Rectangle bounds = Rectangle.Inflate(rect, -inset, -inset);
            canvas.FillGradientRectangle(graphics, bounds, cursor.Radius * scale.Height, cursor.GradientBackground, cursor.BorderColor, scale.Height, cursor.FillDirection);
        }

        public void DrawTool(Graphics graphics, Rectangle rect, bool selected, bool focused, Tool tool)
        {
            Font font = selected ? tool.FontSelected : tool.Font;
            Rectangle textArea = Deflate(rect, tool.TextMargins);
            Rectangle imageArea = Deflate(rect, tool.ImageMargins);
            // Alignment runs TopLeft, TopCenter, TopRight, MiddleLeft ... BottomRight: the row is
            // value / 3 and the column value % 3.
            int textRow = (int)tool.TextAlignment / 3;
            if (!string.IsNullOrEmpty(tool.Text))
            {
                int textHeight = (int)Math.Ceiling(graphics.MeasureString(tool.Text, font, Math.Max(textArea.Width, 1)).Height);
                if (textRow == 0)
                {
                    imageArea.Y += textHeight;
                    imageArea.Height -= textHeight;
                }
                else if (textRow == 2)
                {
                    imageArea.Height -= textHeight;
                }
            }

            Bitmap image = GetImage(selected ? tool.ImageSelectedIndex : tool.ImageIndex);
            if (image == null && selected)
                image = GetImage(tool.ImageIndex);
            if (image != null && imageArea.Width > 0 && imageArea.Height > 0)
            {
                Size size = new Size((int)(image.Width * scale.Width), (int)(image.Height * scale.Height));
                if (tool.StretchImage)
                {
                    float fit = Math.Min((float)imageArea.Width / image.Width, (float)imageArea.Height / image.Height);
                    size = new Size((int)(image.Width * fit), (int)(image.Height * fit));
                }
                int imageRow = (int)tool.ImageAlignment / 3;
                int imageColumn = (int)tool.ImageAlignment % 3;
                int x = imageArea.X + (imageArea.Width - size.Width) * imageColumn / 2;
                int y = imageArea.Y + (imageArea.Height - size.Height) * imageRow / 2;
                graphics.DrawImage(image, new Rectangle(x, y, size.Width, size.Height), 0, 0, image.Width, image.Height, GraphicsUnit.Pixel);
            }

            if (!string.IsNullOrEmpty(tool.Text))
            {
                Color color = !tool.Enabled ? SystemColors.GrayText : (selected ? tool.ForeColorSelected : tool.ForeColor);
                StringAlignment[] alignments = { StringAlignment.Near, StringAlignment.Center, StringAlignment.Far };
                using (StringFormat format = new StringFormat())
                using (SolidBrush brush = new SolidBrush(color))
                {
                    format.LineAlignment = alignments[textRow];
                    format.Alignment = alignments[(int)tool.TextAlignment % 3];
                    graphics.DrawString(tool.Text, font, brush, textArea, format);
                }
            }
        }

        /// <summary>
        /// The image at the index, or null when there is none. Off Windows CE a TImage holds its
        /// picture in ImageInDesigner.
        /// </summary>
        private Bitmap GetImage(int index)
        {
            if (images == null || index < 0 || index >= images.Count)
                return null;
            return images[index].ImageInDesigner;
        }

        private static Rectangle Deflate(Rectangle rect, Margins margins)
        {
            if (margins == null)
                return rect;
            return new Rectangle(rect.X + margins.Left, rect.Y + margins.Top,
                rect.Width - margins.Left - margins.Right, rect.Height - margins.Top - margins.Bottom);
        }
    }
}
