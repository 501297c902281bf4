/*
 * Builds the control's off-screen frame. Both drawing methods create a bitmap the size of the
 * client area on first use and keep it in _bmpPageScreen. They fill it with the assigned
 * background image over BackColor, with the part of a phone page's background that lies behind the
 * control (read by reflection), or with plain BackColor. Then they copy the frame to the target in
 * one DrawImage call. DrawPages also paints the current page at a drag offset, while
 * DrawBackground paints only the background for each frame of a slide animation. Other code
 * discards the cached bitmap through ClearBackgroundImage, so the next draw allocates one at the
 * current size.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Reflection;
using System.Windows.Forms;

namespace EvreRex.iMenu
{
    public partial class iMenu
    {
        private void DrawBackground(Graphics target)
        {
            // The bitmap is created only when it is null. After a resize or property change,
            // ClearBackgroundImage nulls it, so this allocation picks up the new ClientRectangle
            // size.
            if (_bmpPageScreen == null)
            {
                _bmpPageScreen = new Bitmap(ClientRectangle.Width, ClientRectangle.Height);
            }
            Graphics IMenuBuffer = Graphics.FromImage(_bmpPageScreen);

            Type parentType;

            try
            {
                if (_backgroundImage != null)
                {
                    // Clearing first keeps areas that the image does not cover at BackColor
                    // instead of leaving stale pixels from the previous frame.
                    IMenuBuffer.Clear(BackColor);
                    IMenuBuffer.DrawImage(_backgroundImage, 0, 0);
                }
                else
                {
                    // The type is looked up by name. It resolves to null when that assembly cannot
                    // be found, and then the plain BackColor fill below is used.
                    parentType = Type.GetType("Microsoft.Phone.Controls.PhoneApplicationPage");

                    if (parentType != null && Parent != null && parentType.IsInstanceOfType(Parent))
                    {
                        DrawParentBackground(IMenuBuffer, parentType);
                    }
                    else
                    {
                        IMenuBuffer.Clear(this.BackColor);
                    }
                }
            }
            finally
            {
                // The Graphics is disposed before the blit, but the bitmap itself is kept for
                // reuse until ClearBackgroundImage drops it.
                if (IMenuBuffer != null)
                {
                    IMenuBuffer.Dispose();
                }
            }
            target.DrawImage(_bmpPageScreen, 0, 0);
        }

        private void DrawPages(Graphics target, Point StartingPositionPoint)
        {
            if (_bmpPageScreen == null)
            {
                _bmpPageScreen = new Bitmap(ClientRectangle.Width, ClientRectangle.Height);
            }
            Graphics bufferGraphics = Graphics.FromImage(_bmpPageScreen);

            Type parentType;

            try
            {
                if (_backgroundImage != null)
                {
                    //if the background image cannot contain the whole content (page, iMenuItems, numbers...) draw the control border. 
                    //If the image surely covers the whole control aread, you may remove the next line
                    bufferGraphics.Clear(BackColor);

                    bufferGraphics.DrawImage(_backgroundImage, 0, 0);
                }
                else
                {
                    // The same three-way background choice as DrawBackground, so a dragged page is
                    // painted over the same backdrop that a resting page uses.
                    parentType = Type.GetType("Microsoft.Phone.Controls.PhoneApplicationPage");

                    if (parentType != null && Parent != null && parentType.IsInstanceOfType(Parent))
                    {
                        DrawParentBackground(bufferGraphics, parentType);
                    }
                    else
                    {
                        bufferGraphics.Clear(this.BackColor);
                    }
                }
                // Page content goes onto the same buffer as the background, so the target receives
                // background, items and bullets together in a single copy.
                DrawCurrentPage(bufferGraphics, StartingPositionPoint);
            }
            finally
            {
                if (bufferGraphics != null)
                {
                    bufferGraphics.Dispose();
                }
            }
            target.DrawImage(_bmpPageScreen, 0, 0);
        }

        private void DrawParentBackground(Graphics graph, Type parentType)
        {
            // The parent's BackgroundImage is read by reflection and cast to Bitmap; a null value
            // falls back to BackColor.
            PropertyInfo menuBackgroundImageProperty = parentType.GetProperty("BackgroundImage");
            if (menuBackgroundImageProperty != null)
            {
                Bitmap background = (Bitmap)menuBackgroundImageProperty.GetValue(Parent, null);
                if (background == null)
                {
                    //the application has no background
                    graph.Clear(this.BackColor);
                    return;
                }
                // The source rectangle is the control's own area in parent coordinates. For
                // example, a 200x100 control at (10,40) copies parent pixels (10,40)-(210,140)
                // into (0,0)-(200,100), so the menu shows the slice of the page behind it.
                Rectangle wholePaintedRectangle = new Rectangle(0, 0, Width, Height);
                Rectangle wholeBackRectagle = wholePaintedRectangle;
                wholeBackRectagle.X = Location.X;
                wholeBackRectagle.Y = Location.Y;

                graph.DrawImage(background, wholePaintedRectangle, wholeBackRectagle, GraphicsUnit.Pixel);
            }
            else
            {
                // Reached only when the parent type has no BackgroundImage property; setting
                // iMenu.BackgroundImage avoids this path entirely.
                throw new MissingMethodException("It is impossible to access the BackgroundImage property of the parent. Please, set the background image of the iMenu manually.");
            }
        }
    }
}
