/// <summary>
/// Holds one color as separate red, green, blue and alpha byte channels.
/// </summary>
internal struct ColorBytes
{
	public byte Red;

	public byte Green;

	public byte Blue;

	public byte Alpha;

	public ColorBytes(byte red, byte green, byte blue, byte alpha)
	{
		Red = red;
		Green = green;
		Blue = blue;
		Alpha = alpha;
	}
}
