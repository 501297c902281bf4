using System.Drawing;

namespace EvreRex.ComboBox
{
	/// <summary>
	/// The vertical scroll bar a list draws and keeps in step with its rows.
	/// </summary>
	public interface IVScrollBar
	{
		Point Location { get; set; }
		Size Size { get; set; }
		bool Visible { get; set; }
		int LargeChange { get; set; }
		int Maximum { get; set; }
		int Minimum { get; set; }
		int SmallChange { get; set; }
		int Value { get; set; }
		void Draw(Graphics e);
	}
}
