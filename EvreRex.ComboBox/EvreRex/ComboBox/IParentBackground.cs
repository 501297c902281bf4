/*
 * Declares one call that returns a Bitmap for a given floating-point rectangle.
 */
using System.Drawing;

namespace EvreRex.ComboBox
{
	public interface IParentBackground
	{
		Bitmap GetBackground (RectangleF aRectF);
	}
}
