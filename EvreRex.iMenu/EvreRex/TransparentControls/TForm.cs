using System.Windows.Forms;

namespace EvreRex.TransparentControls
{
	/// <summary>
	/// Form that hosts transparent controls: its background is what TLabel, TVistaButton and
	/// TPanel paint behind themselves. Dispose(bool) stays overridable as on Form.
	/// </summary>
	public class TForm : Form
	{
		public TForm()
		{
			this.SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer, true);
		}
	}
}
