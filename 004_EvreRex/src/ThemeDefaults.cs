using System.Drawing;

/// <summary>
/// Default colours and sizes of the RoundComboBox and its list (unscaled; ans is the DPI scale set by
/// the control).
/// </summary>
internal static class ThemeDefaults
{
	// List background gradient (top, bottom), and border and list BackColor.
	internal static Color amx = Color.White;
	internal static Color amy = Color.FromArgb(214, 227, 247);
	internal static Color amz = Color.FromArgb(127, 127, 127);
	// Face gradient (top, bottom).
	internal static Color ana = Color.White;
	internal static Color anb = Color.FromArgb(214, 214, 214);
	// Arrow area gradient (top, bottom), arrow, focused border.
	internal static Color anf = Color.FromArgb(230, 230, 230);
	internal static Color ang = Color.FromArgb(160, 160, 160);
	internal static Color anh = Color.FromArgb(64, 64, 64);
	internal static Color anr = Color.FromArgb(57, 99, 175);
	// Arrow area width and default control height; list MaxHeight.
	internal static int anq = 21;
	internal static int anv = 150;
	internal static SizeF ans = new SizeF(1f, 1f);
	// Text inset from the left and right, as fractions of the width.
	internal static float ano = 0.04f;
	internal static float anp = 0.02f;
	// Arrow: base width as a fraction of the arrow area width, height and top as fractions of the
	// control height.
	internal static float ann = 0.5f;
	internal static float anm = 0.25f;
	internal static float ani = 0.38f;

	/// <summary>Corner radius.</summary>
	internal static int anx()
	{
		return 6;
	}

	/// <summary>Border width.</summary>
	internal static float anw()
	{
		return 1f;
	}
}
