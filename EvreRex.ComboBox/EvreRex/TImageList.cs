using System.ComponentModel;
using System.Drawing;

namespace EvreRex
{
	/// <summary>
	/// An image of a TImageList: the iMenu image holder.
	/// </summary>
	public class TImage : EvreRex.iMenu.TImage
	{
	}

	/// <summary>
	/// The images a TouchList check box item or a TouchListLite draws, by index.
	/// </summary>
	public class TImageList : Component
	{
		private EvreRex.iMenu.TImageCollection images = new EvreRex.iMenu.TImageCollection();

		public EvreRex.iMenu.TImageCollection Images
		{
			get { return images; }
		}

		/// <summary>
		/// The bitmap of the image at the index, or null when there is none.
		/// </summary>
		internal Bitmap GetBitmap(int index)
		{
			if (index < 0 || index >= images.Count || images[index] == null)
			{
				return null;
			}
			return images[index].ImageInDesigner;
		}
	}
}
