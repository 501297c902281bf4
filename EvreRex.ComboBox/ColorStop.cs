using System.Drawing;

internal sealed class ColorStop
{
	public int Offset;

	public Color Color;

	public ColorStop(int offset, Color color)
	{
		Offset = offset;
		Color = color;
	}
}
