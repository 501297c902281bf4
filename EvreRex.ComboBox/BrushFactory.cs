using System.Collections.Generic;
using System.Drawing;

/// <summary>
/// Solid brushes and pens cached by colour; callers use them without disposing.
/// </summary>
internal static class BrushFactory
{
	private static Dictionary<Color, SolidBrush> brushes = new Dictionary<Color, SolidBrush>();

	private static Dictionary<Color, Pen> pens = new Dictionary<Color, Pen>();

	internal static SolidBrush GetSolidBrush(Color color)
	{
		SolidBrush brush;
		if (!brushes.TryGetValue(color, out brush))
		{
			brush = new SolidBrush(color);
			brushes.Add(color, brush);
		}
		return brush;
	}

	internal static Pen GetPen(Color color)
	{
		Pen pen;
		if (!pens.TryGetValue(color, out pen))
		{
			pen = new Pen(color);
			pens.Add(color, pen);
		}
		return pen;
	}
}
