using System.Drawing;
using System.Windows.Forms;
using EvreRex.WaitingBar;

namespace EvreRex.TransparentControls
{
	/// <summary>
	/// TPanel filled top to bottom with a four-colour gradient.
	/// </summary>
	public class TPanelVista : TPanel
	{
		private InkColor gradientBackground = new InkColor(Color.WhiteSmoke, Color.Empty, Color.Empty, Color.LightGray);

		public TPanelVista()
		{
			this.gradientBackground.PropertyChanged += delegate { this.Invalidate(); };
		}

		public InkColor GradientBackground
		{
			get { return this.gradientBackground; }
		}

		protected override void OnPaintBackground(PaintEventArgs e)
		{
			base.OnPaintBackground(e);
			InkPainter.FillGradient(e.Graphics, this.ClientRectangle, this.gradientBackground, 255, 0);
		}
	}
}
