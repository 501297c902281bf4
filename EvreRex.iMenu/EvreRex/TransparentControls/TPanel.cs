using System.Windows.Forms;

namespace EvreRex.TransparentControls
{
	/// <summary>
	/// A page of controls: shown, hidden and moved with its children as one unit. Its
	/// BackgroundImage (if any) is the background its transparent children paint over.
	/// </summary>
	public class TPanel : Panel
	{
		public TPanel()
		{
			this.SetStyle(ControlStyles.SupportsTransparentBackColor, true);
		}

		/// <summary>
		/// Paints through an off-screen buffer so a page with many children does not flicker.
		/// </summary>
		public bool EnableDoubleBuffering
		{
			get { return this.DoubleBuffered; }
			set { this.DoubleBuffered = value; }
		}
	}
}
