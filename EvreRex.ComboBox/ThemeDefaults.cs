using System.Drawing;

/// <summary>
/// Default colours and sizes of the RoundComboBox and its list (unscaled; ScaleFactor is the DPI
/// scale set by the control).
/// </summary>
internal static class ThemeDefaults
{
	// List background gradient (top, bottom), and border and list BackColor.
	internal static Color ListGradientStartColor = Color.White;
	internal static Color ListGradientEndColor = Color.FromArgb(214, 227, 247);
	internal static Color BorderColor = Color.FromArgb(127, 127, 127);
	// Face gradient (top, bottom).
	internal static Color TopColor = Color.White;
	internal static Color BottomColor = Color.FromArgb(214, 214, 214);
	// Arrow area gradient (top, bottom), arrow, focused border.
	internal static Color ArrowBackgroundTopColor = Color.FromArgb(230, 230, 230);
	internal static Color ArrowBackgroundBottomColor = Color.FromArgb(160, 160, 160);
	internal static Color ArrowColor = Color.FromArgb(64, 64, 64);
	internal static Color FocusedBorderColor = Color.FromArgb(57, 99, 175);
	// Arrow area width and default control height; list MaxHeight.
	internal static int ArrowRegionWidth = 21;
	internal static int ListMaxHeight = 150;
	internal static SizeF ScaleFactor = new SizeF(1f, 1f);
	// Text inset from the left and right, as fractions of the width.
	internal static float TextLeftInset = 0.04f;
	internal static float TextRightInset = 0.02f;
	// Arrow: base width as a fraction of the arrow area width, height and top as fractions of the
	// control height.
	internal static float ArrowBaseWidth = 0.5f;
	internal static float ArrowHeight = 0.25f;
	internal static float ArrowTop = 0.38f;

	/// <summary>Corner radius.</summary>
	internal static int CornerRadius()
	{
		return 6;
	}

	/// <summary>Border width.</summary>
	internal static float BorderWidth()
	{
		return 1f;
	}
}
