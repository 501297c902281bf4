/*
 * Keeps an ordered list of color stops, typed as ColorStop on the way in and out, plus a wrap mode
 * that callers set directly; the renderer's CreateColorStops builds one for each blended fill.
 */
using System;
using System.Collections;

//
// Summary:
//     Holds the color stops of a gradient fill.
internal sealed class ColorStopCollection : CollectionBase
{
	public FrameStyle WrapMode;

	public ColorStopCollection()
	{
	}

	public int AddStop(ColorStop stop)
	{
		return List.Add(stop);
	}

	public int IndexOfStop(ColorStop stop)
	{
		return List.IndexOf(stop);
	}

	public void InsertStop(int index, ColorStop stop)
	{
		List.Insert(index, stop);
	}

	public void RemoveStop(ColorStop stop)
	{
		List.Remove(stop);
	}

	public bool ContainsStop(ColorStop stop)
	{
		return List.Contains(stop);
	}

	public ColorStop GetStop(int index)
	{
		// Out-of-range indexes throw here instead of returning null, unlike GetRow in the row
		// collection.
		if (index >= 0 && index < List.Count)
		{
			return (ColorStop)List[index];
		}
		throw new ArgumentOutOfRangeException();
	}

	public void SetStop(int index, ColorStop stop)
	{
		if (index >= 0 && index < List.Count)
		{
			List[index] = stop;
			return;
		}
		throw new ArgumentOutOfRangeException();
	}
}
