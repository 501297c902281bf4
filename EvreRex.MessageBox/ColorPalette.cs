/*
 * Holds four colours for CornerPainter's gradient fills: back, fore, alt-fore and alt-back. Each
 * setter stores its colour and raises PropertyChanged. ToString picks one of two looked-up
 * strings.
 */
using System;
using System.ComponentModel;
using System.Drawing;

internal sealed class ColorPalette : INotifyPropertyChanged
{
    public event PropertyChangedEventHandler PropertyChanged;

    /// <summary>
    /// The fields start as Color.Empty, which CornerPainter treats as unset when it chooses between
    /// the four-band texture, the two-band texture and no fill.
    /// </summary>
    private Color c1;
    private Color c2;
    private Color c3;
    private Color c4;

    public ColorPalette()
    {
    }

    protected void OnPropertyChanged(PropertyChangedEventArgs e)
    {
        if (this.PropertyChanged != null)
        {
            PropertyChanged(this, e);
        }
    }

    public Color GetBackColor()
    {
        return c1;
    }

    public void SetBackColor(Color linearColor1)
    {
        c1 = linearColor1;
        // All four setters send the same looked-up name, so a listener cannot tell which colour
        // changed. Setting an unchanged value still raises the event.
        OnPropertyChanged(new PropertyChangedEventArgs(StringLookup.GetString(1487893272)));
    }

    public Color GetForeColor()
    {
        return c2;
    }

    public void SetForeColor(Color linearColor2)
    {
        c2 = linearColor2;
        OnPropertyChanged(new PropertyChangedEventArgs(StringLookup.GetString(1487893272)));
    }

    public Color GetAltForeColor()
    {
        return c3;
    }

    public void SetAltForeColor(Color linearColor3)
    {
        c3 = linearColor3;
        OnPropertyChanged(new PropertyChangedEventArgs(StringLookup.GetString(1487893272)));
    }

    public Color GetAltBackColor()
    {
        return c4;
    }

    public void SetAltBackColor(Color linearColor4)
    {
        c4 = linearColor4;
        OnPropertyChanged(new PropertyChangedEventArgs(StringLookup.GetString(1487893272)));
    }

    public override String ToString()
    {
        // This is the same test that CornerPainter uses for the four-band texture. If either fore
        // colour is Empty, the first string is returned.
        if (c2.Equals(Color.Empty) || c3.Equals(Color.Empty))
        {
            return StringLookup.GetString(1487893295);
        }
        return StringLookup.GetString(1487893206);
    }
}
