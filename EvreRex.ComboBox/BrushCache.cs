using System.Drawing;
using System.Collections;

/// <summary>
/// BrushCache class contains some methods for Brush operation.
/// </summary>
internal sealed class BrushCache
{
    // Create brush Hash Table
    static Hashtable ht;
    static BrushCache()
    {
        ht = new Hashtable();
    }

    /// <summary>
    /// Create SolidBrush
    /// </summary>
    public static SolidBrush GetBrush(Color color)
    {
        // Brushes are keyed by color and reused, so callers must not dispose a returned brush.
        if (ht[color] != null)
            return (SolidBrush)ht[color];

        SolidBrush br = new SolidBrush(color);
        ht[color] = br;
        return br;
    }

    /// <summary>
    /// Clear hash table
    /// </summary>
    public static void ClearBrushCache()
    {
        // Drops the references without disposing the brushes.
        ht.Clear();
    }
}
