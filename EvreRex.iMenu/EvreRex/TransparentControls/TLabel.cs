using System.Drawing;
using System.Windows.Forms;

namespace EvreRex.TransparentControls
{
	/// <summary>
	/// Text drawn over its parent's background: BackColor is blended over the parent with
	/// BackColorOpacity (0 = the parent shows through, 255 = solid BackColor), and the text is
	/// aligned inside the margins by TextAlignHorizontal and TextAlignVertical.
	/// </summary>
	public class TLabel : Control
	{
		public TLabel()
		{
			this.SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer
				| ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor, true);
			// A label can take the focus (the screens move it onto a label so that the box left
			// behind validates), but tabbing passes it by.
			this.TabStop = false;
		}

		private byte backColorOpacity = 255;
		public byte BackColorOpacity
		{
			get { return this.backColorOpacity; }
			set { this.backColorOpacity = value; this.Invalidate(); }
		}

		private int marginLeftRight;
		public int MarginLeftRight
		{
			get { return this.marginLeftRight; }
			set { this.marginLeftRight = value; this.Invalidate(); }
		}

		private int marginTopBottom;
		public int MarginTopBottom
		{
			get { return this.marginTopBottom; }
			set { this.marginTopBottom = value; this.Invalidate(); }
		}

		private StringAlignment textAlignHorizontal = StringAlignment.Near;
		public StringAlignment TextAlignHorizontal
		{
			get { return this.textAlignHorizontal; }
			set { this.textAlignHorizontal = value; this.Invalidate(); }
		}

		private StringAlignment textAlignVertical = StringAlignment.Near;
		public StringAlignment TextAlignVertical
		{
			get { return this.textAlignVertical; }
			set { this.textAlignVertical = value; this.Invalidate(); }
		}

		protected override void OnTextChanged(System.EventArgs e)
		{
			base.OnTextChanged(e);
			this.Invalidate();
		}

		protected override void OnPaintBackground(PaintEventArgs e)
		{
			// The parent paints this label's area first, then BackColor is laid over it.
			if (this.Parent != null)
			{
				System.Drawing.Drawing2D.GraphicsState state = e.Graphics.Save();
				e.Graphics.TranslateTransform(-this.Left, -this.Top);
				using (PaintEventArgs parentArgs = new PaintEventArgs(e.Graphics, this.Bounds))
				{
					this.InvokePaintBackground(this.Parent, parentArgs);
				}
				e.Graphics.Restore(state);
			}
			Color back = this.BackColor;
			int alpha = back.A * this.backColorOpacity / 255;
			if (alpha > 0)
			{
				using (SolidBrush brush = new SolidBrush(Color.FromArgb(alpha, back)))
				{
					e.Graphics.FillRectangle(brush, this.ClientRectangle);
				}
			}
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			Rectangle textRect = new Rectangle(this.marginLeftRight, this.marginTopBottom,
				this.Width - 2 * this.marginLeftRight, this.Height - 2 * this.marginTopBottom);
			using (StringFormat format = new StringFormat())
			using (SolidBrush brush = new SolidBrush(this.Enabled ? this.ForeColor : SystemColors.GrayText))
			{
				format.Alignment = this.textAlignHorizontal;
				format.LineAlignment = this.textAlignVertical;
				e.Graphics.DrawString(this.Text, this.Font, brush, textRect, format);
			}
			base.OnPaint(e);
		}
	}
}
