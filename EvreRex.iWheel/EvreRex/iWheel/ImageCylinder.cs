using System.Drawing;

namespace EvreRex.iWheel
{
	/// <summary>
	/// Represents a simple image cylinder.
	/// </summary>
	public class ImageCylinder : Cylinder, System.IDisposable
	{
		/// <summary>Creates a new <see cref="ImageCylinder"/>.</summary>
		public ImageCylinder()
		{
			m_Data = new object[]{};
			m_alignment = ImageAlignment.MiddleCenter;
			m_disposed = false;
		}

		#region Methods
		/// <summary>Gets whether the <see cref="Alignment"/> property should be serialized.</summary>
		/// <returns>True if <see cref="Alignment"/> property should be serialized; False otherwise.</returns>
		protected virtual bool ShouldSerializeAlignment()
		{
			// Only a non-default alignment is serialized.
			return m_alignment != ImageAlignment.MiddleCenter;
		}
		#endregion

		#region Members
		private System.Windows.Forms.ImageList m_imageList;
		private ImageAlignment m_alignment;
		private bool m_disposed;
		#endregion

		#region Properties
		/// <summary>Gets/sets the alignment of the image.</summary>
		public ImageAlignment Alignment
		{
			get { return m_alignment; }
			set
			{
				if(m_alignment != value)
				{
					m_alignment = value;
					OnChanged(CylinderChangeType.ContentChanged);
				}
			}
		}

		/// <summary>Gets/sets the <see cref="System.Windows.Forms.ImageList"/> used by the control.</summary>
		public System.Windows.Forms.ImageList ImageList
		{
			get { return m_imageList; }
			set
			{
				// The reference check matters because DestroyHandle disposes the current list;
				// reassigning the same instance would otherwise dispose the list being kept.
				if(!ReferenceEquals(m_imageList, value))
				{
					// The cylinder owns its image list. Assigning another list, or null, disposes
					// the previous one, so callers must not share a list they still use.
					DestroyHandle();
					m_imageList = value;
					OnChanged(CylinderChangeType.ContentChanged);
				}
			}
		}

		/// <summary>Gets/sets the image indices on the <see cref="System.Windows.Forms.ImageList"/> specified by <see cref="ImageList"/>.</summary>
		/// <remarks>Note that it is possible to have the same image twice on the cylinder.</remarks>
		public int[] ImageIndices
		{
			get 
			{
				int[] imageIndices = new int[m_Data.Length];
				// Each stored item is unboxed to int, so every data entry must be a boxed int.
				m_Data.CopyTo(imageIndices, 0);
				return imageIndices;
			}
			set
			{
				// Copies the indices, so later edits to the caller's array do not change the
				// cylinder. A null value throws.
				object[] images = new object[value.Length];
				System.Array.Copy(value, images, value.Length);
				this.SetData(images);
			}
		}
		#endregion

		#region Handlers
		#region Painting
		/// <summary>Paints a data item.</summary>
		/// <param name="aGraphics">Object used to paint.</param>
		/// <param name="aRectF">Bounding box of the object including the border width.</param>
		/// <param name="aIndex">Zero based index of the item.</param>
		/// <remarks>This method is used to draw an item managed by the cylinder control.</remarks>
		protected override void DrawItem(Graphics aGraphics, RectangleF aRectF, int aIndex)
		{
			if (m_disposed)
				throw new System.ObjectDisposedException(Resources.ImageCylinderErrorDisposed);
			if(m_imageList == null)
				return;
			// Only Bitmap images are drawn; others leave the slot empty. An index outside the
			// image list throws. Each read of Images[] makes a new copy, so it is read once and
			// disposed after drawing.
			System.Drawing.Image item = m_imageList.Images[(int)m_Data[aIndex]];
			if (item is System.Drawing.Bitmap)
			{
				System.Drawing.Bitmap image = (System.Drawing.Bitmap)item;
				Rectangle source = new Rectangle(0, 0, image.Width, image.Height);
				Rectangle target = Rectangle.Round(aRectF);
				AdjustForAlignment(ref source, ref target);
				System.Drawing.Imaging.ImageAttributes imagetAttr = new System.Drawing.Imaging.ImageAttributes();
				// The top-left pixel's colour becomes transparent everywhere in the image.
				System.Drawing.Color transparentColor = image.GetPixel(0, 0);
				imagetAttr.SetColorKey( transparentColor, transparentColor);
				aGraphics.DrawImage(image, target, source.X, source.Y, source.Width, source.Height, GraphicsUnit.Pixel, imagetAttr);
				imagetAttr.Dispose();
			}
			item.Dispose();
		}
		#endregion
		#endregion

		#region Helpers
		private void AdjustForAlignment(ref Rectangle source, ref Rectangle target)
		{
			string alignment = m_alignment.ToString();
			// Vertical placement: a 20-pixel image in a 30-pixel slot moves down 5 pixels when
			// centred, or 10 when aligned to the bottom.
			if(alignment.Contains(Resources.AlignmentCenter))
			{
				if(source.Height > target.Height)
					source.Y = (source.Height - target.Height) / 2;
				else
					target.Y += (target.Height - source.Height) / 2;
			}
			else if(alignment.Contains(Resources.AlignmentBottom))
			{
				if(source.Height > target.Height)
					source.Y = source.Height - target.Height;
				else
					target.Y += (target.Height - source.Height);
			}
			if(alignment.Contains(Resources.AlignmentMiddle))
			{
				if(source.Width > target.Width)
					source.X = (source.Width - target.Width) / 2;
				else
					target.X += (target.Width - source.Width) / 2;
			}
			else if(alignment.Contains(Resources.AlignmentRight))
			{
				if(source.Width > target.Width)
					source.X = source.Width - target.Width;
				else
					target.X += (target.Width - source.Width);
			}
			// The image is drawn at its own pixel size, never scaled to the slot.
			target.Size = source.Size;
		}

		private void DestroyHandle()
		{
			if(m_imageList != null)
			{
				m_imageList.Dispose();
				m_imageList = null;
			}
		}
		#endregion

		#region IDisposable Members
		/// <summary>Disposes the object.</summary>
		public void Dispose()
		{
			Dispose(true);
			System.GC.SuppressFinalize(this);
		}

		/// <summary>Disposes the <see cref="ImageCylinder"/> object.</summary>
		/// <param name="disposing">True if we are actually disposing.</param>
		public override void Dispose(bool disposing)
		{
			// Repeated calls do nothing after the first.
			if(!m_disposed)
			{
				base.Dispose(disposing);
				// The image list is disposed only on explicit disposal, not from the finalizer.
				if(disposing)
					DestroyHandle();
				m_disposed = true;
			}
		}

		/// <summary>Destructor.</summary>
		~ImageCylinder()
		{
			Dispose(false);
		}
		#endregion
	}
}
