namespace EvreRex
{
	/// <summary>
	/// Where a list item draws its text or image in its area. Left, Right and HCenter are vertically
	/// centred; Top is at the top left.
	/// </summary>
	public enum Alignment
	{
		TopLeft = 0,
		Top = 1,
		MiddleLeft = 3,
		MiddleCenter = 4,
		MiddleRight = 5,
		Left = 9,
		Right = 10,
		HCenter = 11
	}

	internal static class AlignmentMap
	{
		/// <summary>
		/// The list engine's alignment for an item alignment.
		/// </summary>
		internal static EvreRex.ComboBox.Alignment ToList(Alignment value)
		{
			switch (value)
			{
				case Alignment.TopLeft:
				case Alignment.Top:
					return EvreRex.ComboBox.Alignment.TopLeft;
				case Alignment.MiddleCenter:
				case Alignment.HCenter:
					return EvreRex.ComboBox.Alignment.MiddleCenter;
				case Alignment.MiddleRight:
				case Alignment.Right:
					return EvreRex.ComboBox.Alignment.MiddleRight;
				default:
					return EvreRex.ComboBox.Alignment.MiddleLeft;
			}
		}
	}
}
