using System.Windows.Forms;

namespace EvreRex.TransparentControls
{
	/// <summary>
	/// Lighter TForm without double buffering, for simple screens.
	/// </summary>
	public class TFormLite : Form
	{
		public TFormLite()
		{
		}
	}
}
