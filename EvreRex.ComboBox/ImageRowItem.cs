/*
 * Draws an image into a row item's content bounds, offset vertically by the caller's child-control
 * Y. DrawImage picks a small or large resource bitmap from the content width, and DrawItem draws
 * the image of the currently visible row of the owning combo box. Both use AlignRectangle, which
 * returns the image's right and bottom edges in the Width and Height fields, so callers subtract X
 * and Y to get real sizes. The flag behind GetHidden and SetHidden makes AlignRectangle cover the
 * whole content area.
 */
using System;
using System.Drawing;
using EvreRex.ComboBox;
using EvreRex.TransparentControls;

internal sealed class ImageRowItem : RowItemBase
{
	#region Variable Declaration

	/// <summary>
	/// When true, AlignRectangle ignores the alignment and the image size.
	/// </summary>
	private bool _RepeatTexture = false;

	#endregion Variable Declaration

	#region Constructor

	public ImageRowItem()
	{
		this.SetRowItemType(EvreRex.ComboBox.RowItemType.RowItemImage);
	}

	#endregion Constructor

	#region Public Methods

	public bool GetHidden()
	{
		return this._RepeatTexture;
	}

	/// <summary>
	/// Changing the flag also calls NotifyContentChanged.
	/// </summary>
	public void SetHidden(bool value)
	{
		this._RepeatTexture = value;
		this.NotifyContentChanged();
	}

	#endregion Public Methods

	/// <summary>
	/// Image width and height are given in pixels; a negative start offset results when the image
	/// is larger than the control.
	/// </summary>
	protected Rectangle AlignRectangle(Rectangle ControlRectangle, int ImageWidth, int ImageHeight)
	{
		Rectangle rec;
		int iStartX = 0;
		int iStartY = 0;

		if (_RepeatTexture == true)
		{
			rec = new Rectangle(ControlRectangle.X, ControlRectangle.Y,
                        ControlRectangle.X + ControlRectangle.Width, ControlRectangle.Y + ControlRectangle.Height);

			return rec;
		}
		else
		{
			switch (this.GetAlignment())
			{
				case Alignment.TopLeft:
					break;
				case Alignment.TopCenter:
					iStartX = (ControlRectangle.Width - ImageWidth) / 2;
					break;
				case Alignment.TopRight:
					iStartX = ControlRectangle.Width - ImageWidth;
					break;
				case Alignment.MiddleLeft:
					iStartY = (ControlRectangle.Height - ImageHeight) / 2;
					break;
				case Alignment.MiddleCenter:
					iStartX = (ControlRectangle.Width - ImageWidth) / 2;
					iStartY = (ControlRectangle.Height - ImageHeight) / 2;
					break;
				case Alignment.MiddleRight:
					iStartX = ControlRectangle.Width - ImageWidth;
					iStartY = (ControlRectangle.Height - ImageHeight) / 2;
					break;
				case Alignment.BottomLeft:
					iStartY = ControlRectangle.Height - ImageHeight;
					break;
				case Alignment.BottomCenter:
					iStartX = (ControlRectangle.Width - ImageWidth) / 2;
					iStartY = ControlRectangle.Height - ImageHeight;
					break;
				case Alignment.BottomRight:
					iStartX = ControlRectangle.Width - ImageWidth;
					iStartY = ControlRectangle.Height - ImageHeight;
					break;
			}

			// For MiddleCenter, a 100x40 control at (10,5) and a 32x16 image give X 44, Y 17,
			// Width 76 and Height 33, where Width and Height hold the right and bottom edges.
			rec = new Rectangle(
				ControlRectangle.X + iStartX,
				ControlRectangle.Y + iStartY,
				ControlRectangle.X + iStartX + ImageWidth,
				ControlRectangle.Y + iStartY + ImageHeight);

			return rec;
		}
	}

	public void DrawImage(Graphics graph, int ChildControlY)
	{
		Rectangle rec = this.GetContentBounds();
		FillBackgroundOffset(graph, rec, ChildControlY);
        Bitmap CurrentImage;

		// A content width below 32 selects the small bitmap.
		if ((rec.Width < 32))
			CurrentImage = ImageResources.GetSmallBitmap();
		else
			CurrentImage = ImageResources.GetLargeBitmap();

		int iWidth;
		int iHeight;

		Size size = CurrentImage.Size;

		iWidth = size.Width;
		iHeight = CurrentImage.Size.Height;

		// Subtracting X and Y turns the edge coordinates back into a width and height before the
		// child offset moves Y.
		Rectangle destRect = AlignRectangle(rec, iWidth, iHeight);
		destRect.Width = destRect.Width - destRect.X;
		destRect.Height = destRect.Height - destRect.Y;
		destRect.Y = destRect.Y + ChildControlY;
		Rectangle srcRect = new Rectangle(0, 0, CurrentImage.Width, CurrentImage.Height);

       graph.DrawImage(CurrentImage, destRect, srcRect, System.Drawing.GraphicsUnit.Pixel);
	}

	/// <summary>
	/// The background is filled before the row range check, so an out-of-range row still clears its
	/// area.
	/// </summary>
	public void DrawItem(Graphics graph, ImageItemStyle row, int ChildControlY)
	{
		// -1 means no row is visible, and nothing is drawn, not even the background.
		if (row.GetCurrentVisibleRowItem() == -1)
			return;
		Rectangle rec = GetContentBounds();
		FillBackgroundOffset(graph, rec, ChildControlY);
		if (row.GetCurrentVisibleRowItem() >= row.GetRoundComboBox().GetRows().Count)
			return;

		NativeImage vRowImage;
		vRowImage = row.GetRoundComboBox().GetRows().GetRow(row.GetCurrentVisibleRowItem()).GetRowImage();

		// Rows without a NativeImage fall back to their standard bitmap, and nothing is drawn when
		// both are null.
		if (vRowImage == null)
		{
			Bitmap oBitmap = row.GetRoundComboBox().GetRows().GetRow(row.GetCurrentVisibleRowItem()).GetRowImageStandard();
			if (oBitmap != null)
			{

				int Width, Height;
				Size size = oBitmap.Size;
				Width = size.Width;
				Height = oBitmap.Size.Height;

				Rectangle destRect = AlignRectangle(rec, Width, Height);
				destRect.Width = destRect.Width - destRect.X;
				destRect.Height = destRect.Height - destRect.Y;
				destRect.Y = destRect.Y + ChildControlY;
				Rectangle srcRect = new Rectangle(0, 0, oBitmap.Width, oBitmap.Height);
				graph.DrawImage(oBitmap, destRect, srcRect, System.Drawing.GraphicsUnit.Pixel);

			}
		}
		else
		{
			Rectangle destRect = rec;

            int Width, Height;

			Size size = vRowImage.GetSize();
			Width = size.Width;
			Height = vRowImage.GetSize().Height;
			destRect = AlignRectangle(rec, Width, Height);
			destRect.Y = destRect.Y + ChildControlY;
			destRect.Height = destRect.Height + ChildControlY;
			vRowImage.Draw(graph, destRect);

		}
	}
}
