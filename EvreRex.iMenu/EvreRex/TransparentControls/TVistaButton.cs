using System;
using System.Drawing;
using System.IO;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using EvreRex.WaitingBar;

namespace EvreRex.TransparentControls
{
	/// <summary>
	/// Rounded gradient button drawn over its parent: the gradient (normal, focused, pressed or
	/// disabled) is laid over the parent with Opacity, the icon sits at IconPosition and the text
	/// is centred between the icon and TextMarginRight, or between the left edge and an icon in the
	/// right half. Click is raised by a tap that ends on the button, by Enter and by Space.
	/// </summary>
	public class TVistaButton : Control
	{
		private const int Radius = 4;

		private InkColor gradientBackground = new InkColor(Color.FromArgb(242, 242, 242), Color.FromArgb(235, 235, 235), Color.FromArgb(221, 221, 221), Color.FromArgb(207, 207, 207));
		private InkColor gradientBackgroundDisabled = new InkColor(Color.FromArgb(200, 200, 200), Color.FromArgb(150, 150, 150), Color.FromArgb(100, 100, 100), Color.FromArgb(150, 150, 150));
		private InkColor gradientBackgroundFocused = new InkColor(Color.FromArgb(234, 246, 253), Color.FromArgb(217, 240, 252), Color.FromArgb(190, 230, 253), Color.FromArgb(167, 217, 245));
		private InkColor gradientBackgroundPressed = new InkColor(Color.FromArgb(229, 244, 252), Color.FromArgb(196, 229, 246), Color.FromArgb(152, 209, 239), Color.FromArgb(104, 179, 219));
		private bool pressed;

		public TVistaButton()
		{
			this.SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer
				| ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor, true);
			// Click is raised here, from the tap and the keys, not by Control.
			this.SetStyle(ControlStyles.StandardClick | ControlStyles.StandardDoubleClick, false);
			System.ComponentModel.PropertyChangedEventHandler redraw = delegate { this.Invalidate(); };
			this.gradientBackground.PropertyChanged += redraw;
			this.gradientBackgroundDisabled.PropertyChanged += redraw;
			this.gradientBackgroundFocused.PropertyChanged += redraw;
			this.gradientBackgroundPressed.PropertyChanged += redraw;
		}

		#region Properties

		public InkColor GradientBackground { get { return this.gradientBackground; } }
		public InkColor GradientBackgroundDisabled { get { return this.gradientBackgroundDisabled; } }
		public InkColor GradientBackgroundFocused { get { return this.gradientBackgroundFocused; } }
		public InkColor GradientBackgroundPressed { get { return this.gradientBackgroundPressed; } }

		private byte opacity = 255;
		/// <summary>
		/// How solid the gradient is over the parent: 0 invisible, 255 opaque.
		/// </summary>
		public byte Opacity
		{
			get { return this.opacity; }
			set { this.opacity = value; this.Invalidate(); }
		}

		private int textMarginRight = 4;
		public int TextMarginRight
		{
			get { return this.textMarginRight; }
			set { this.textMarginRight = value; this.Invalidate(); }
		}

		private Point iconPosition = new Point(2, 2);
		public Point IconPosition
		{
			get { return this.iconPosition; }
			set { this.iconPosition = value; this.Invalidate(); }
		}

		private Bitmap imageDesignerIcon;
		/// <summary>
		/// The icon as the designer stored it; drawn unless an ImageResxIcon resource was found.
		/// </summary>
		public Bitmap ImageDesignerIcon
		{
			get { return this.imageDesignerIcon; }
			set { this.imageDesignerIcon = value; this.Invalidate(); }
		}

		private string imageResxIcon;
		private Bitmap resxIcon;
		/// <summary>
		/// Name of an icon embedded in the assembly that sets it (e.g. "Close16.png"), matched
		/// against the end of its manifest resource names as TImage does. When the assembly holds
		/// no such resource the ImageDesignerIcon is drawn.
		/// </summary>
		public string ImageResxIcon
		{
			get { return this.imageResxIcon; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				this.imageResxIcon = value;
				if (this.resxIcon != null)
				{
					this.resxIcon.Dispose();
					this.resxIcon = null;
				}
				if (value != null && value.Length > 0)
					this.resxIcon = LoadResourceBitmap(Assembly.GetCallingAssembly(), value);
				this.Invalidate();
			}
		}

		private static Bitmap LoadResourceBitmap(Assembly assembly, string name)
		{
			foreach (string resourceName in assembly.GetManifestResourceNames())
			{
				if (resourceName == name || resourceName.EndsWith("." + name, StringComparison.OrdinalIgnoreCase))
				{
					using (Stream stream = assembly.GetManifestResourceStream(resourceName))
					{
						// The bitmap is copied so it does not depend on the stream.
						using (Bitmap loaded = new Bitmap(stream))
							return new Bitmap(loaded);
					}
				}
			}
			return null;
		}

		#endregion Properties

		#region Input

		protected override void OnMouseDown(MouseEventArgs e)
		{
			base.OnMouseDown(e);
			if (e.Button == MouseButtons.Left)
			{
				this.Focus();
				this.SetPressed(true);
			}
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);
			if (this.pressed)
			{
				this.SetPressed(false);
				if (this.ClientRectangle.Contains(e.X, e.Y))
					this.OnClick(EventArgs.Empty);
			}
		}

		protected override bool IsInputKey(Keys keyData)
		{
			return keyData == Keys.Enter || keyData == Keys.Space || base.IsInputKey(keyData);
		}

		protected override void OnKeyDown(KeyEventArgs e)
		{
			base.OnKeyDown(e);
			if (e.KeyCode == Keys.Space)
				this.SetPressed(true);
			else if (e.KeyCode == Keys.Enter)
				this.OnClick(EventArgs.Empty);
		}

		protected override void OnKeyUp(KeyEventArgs e)
		{
			base.OnKeyUp(e);
			if (e.KeyCode == Keys.Space && this.pressed)
			{
				this.SetPressed(false);
				this.OnClick(EventArgs.Empty);
			}
		}

		protected override void OnLostFocus(EventArgs e)
		{
			base.OnLostFocus(e);
			this.SetPressed(false);
			this.Invalidate();
		}

		protected override void OnGotFocus(EventArgs e)
		{
			base.OnGotFocus(e);
			this.Invalidate();
		}

		protected override void OnEnabledChanged(EventArgs e)
		{
			base.OnEnabledChanged(e);
			this.pressed = false;
			this.Invalidate();
		}

		protected override void OnTextChanged(EventArgs e)
		{
			base.OnTextChanged(e);
			this.Invalidate();
		}

		private void SetPressed(bool value)
		{
			if (this.pressed != value)
			{
				this.pressed = value;
				this.Invalidate();
			}
		}

		#endregion Input

		#region Painting

		protected override void OnPaintBackground(PaintEventArgs e)
		{
			// The parent paints the button's area, then the gradient is laid over it.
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
			else if (this.BackColor.A > 0)
			{
				e.Graphics.Clear(this.BackColor);
			}
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			Graphics g = e.Graphics;
			InkColor ink = !this.Enabled ? this.gradientBackgroundDisabled
				: this.pressed ? this.gradientBackgroundPressed
				: this.Focused ? this.gradientBackgroundFocused
				: this.gradientBackground;
			Rectangle rect = new Rectangle(0, 0, this.Width - 1, this.Height - 1);
			System.Drawing.Drawing2D.SmoothingMode smoothing = g.SmoothingMode;
			g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
			InkPainter.FillGradient(g, rect, ink, this.opacity, Radius);
			using (System.Drawing.Drawing2D.GraphicsPath outline = ShapeRenderer.RoundedPath(rect, Radius))
			using (Pen pen = new Pen(Color.FromArgb(ink.Color1.A * this.opacity / 255, ink.Color1)))
			{
				g.DrawPath(pen, outline);
			}
			g.SmoothingMode = smoothing;

			Bitmap icon = this.resxIcon != null ? this.resxIcon : this.imageDesignerIcon;
			int textLeft = 0;
			int textRight = this.Width - this.textMarginRight;
			if (icon != null)
			{
				g.DrawImage(icon, this.iconPosition.X, this.iconPosition.Y, icon.Width, icon.Height);
				// An icon in the right half (the Next buttons) has the text on its left.
				if (this.iconPosition.X + icon.Width / 2 > this.Width / 2)
					textRight = this.iconPosition.X;
				else
					textLeft = this.iconPosition.X + icon.Width;
			}
			Rectangle textRect = new Rectangle(textLeft, 0, textRight - textLeft, this.Height);
			using (StringFormat format = new StringFormat())
			using (SolidBrush brush = new SolidBrush(this.Enabled ? this.ForeColor : SystemColors.GrayText))
			{
				format.Alignment = StringAlignment.Center;
				format.LineAlignment = StringAlignment.Center;
				g.DrawString(this.Text, this.Font, brush, textRect, format);
			}
			base.OnPaint(e);
		}

		#endregion Painting

		protected override void Dispose(bool disposing)
		{
			if (disposing && this.resxIcon != null)
			{
				this.resxIcon.Dispose();
				this.resxIcon = null;
			}
			base.Dispose(disposing);
		}
	}
}
