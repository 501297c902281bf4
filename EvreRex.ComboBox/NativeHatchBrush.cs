/*
 * Creates a native GDI+ hatch brush from a hatch style and ARGB foreground and background colors,
 * keeps the call's status and hands the handle to the base brush.
 */
using System.Drawing;

//
// 摘要:
//     定义矩形区域，该矩形区域由一种方式和一个颜色叠化加背景色所指定。此类不能被继承。
internal sealed class NativeHatchBrush : GdiBrush
{
	//
	// 摘要:
	//     通过使用指定的样式和颜色，初始化新实例。
	public NativeHatchBrush(HatchStyles hatchStyles, Color foreColor, Color backColor)
	{
		HandleHolder handle;
		status = GdiPlusNative.GdipCreateHatchBrush(hatchStyles, foreColor.ToArgb(), backColor.ToArgb(), out handle);
		SetNativeBrush((BrushHandle)handle);
	}
}
