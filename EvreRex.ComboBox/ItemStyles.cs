using System.Collections.Generic;
using System.Drawing;

/// <summary>
/// Per-row data of an image item: the row it belongs to and the list whose rows hold the images.
/// </summary>
internal sealed class ImageItemStyle : RowItemBase2
{
	private int row;

	private IImageRowOwner owner;

	public ImageItemStyle(IImageRowOwner owner, int row)
	{
		ItemType = EvreRex.ComboBox.RowItemType.RowItemImage;
		this.owner = owner;
		this.row = row;
	}

	public int GetCurrentVisibleRowItem()
	{
		return row;
	}

	public IImageRowOwner GetRoundComboBox()
	{
		return owner;
	}
}

/// <summary>
/// Per-row data of a rectangle item; the rectangle template holds everything it draws.
/// </summary>
internal sealed class RectangleItemStyle : RowItemBase2
{
	public RectangleItemStyle()
	{
		ItemType = EvreRex.ComboBox.RowItemType.RowItemRectangle;
	}
}

/// <summary>
/// A list that shows one image per row.
/// </summary>
internal interface IImageRowOwner
{
	ImageRowList GetRows();
}

internal sealed class ImageRowList : List<ImageRow>
{
	public ImageRow GetRow(int index)
	{
		return this[index];
	}
}

/// <summary>
/// The image of one row: a native image, or else a bitmap.
/// </summary>
internal sealed class ImageRow
{
	private NativeImage image;

	private Bitmap bitmap;

	public ImageRow(NativeImage image, Bitmap bitmap)
	{
		this.image = image;
		this.bitmap = bitmap;
	}

	public NativeImage GetRowImage()
	{
		return image;
	}

	public Bitmap GetRowImageStandard()
	{
		return bitmap;
	}
}

/// <summary>
/// One image per row, given by a function of the row index; used by the list controls for their
/// check box and image items.
/// </summary>
internal sealed class ImageColumn : IImageRowOwner
{
	private System.Func<int> count;

	private System.Func<int, Bitmap> image;

	public ImageColumn(System.Func<int> count, System.Func<int, Bitmap> image)
	{
		this.count = count;
		this.image = image;
	}

	public ImageRowList GetRows()
	{
		ImageRowList rows = new ImageRowList();
		for (int i = 0; i < count(); i++)
		{
			rows.Add(new ImageRow(null, image(i)));
		}
		return rows;
	}
}
