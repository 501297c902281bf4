using System.Collections.Generic;
using System.Drawing;

namespace EvreRex.WaitingBar
{
    /// <summary>
    /// Solid brushes shared by every bar, one per color
    /// </summary>
    internal static class GraphicsResources
    {
        private static readonly Dictionary<int, SolidBrush> s_brushes = new Dictionary<int, SolidBrush>();

        public static Brush GetSharedSolidBrush(Color color)
        {
            lock (s_brushes)
            {
                SolidBrush brush;
                if (!s_brushes.TryGetValue(color.ToArgb(), out brush))
                {
                    brush = new SolidBrush(color);
                    s_brushes[color.ToArgb()] = brush;
                }
                return brush;
            }
        }

        /// <summary>
        /// Frees the cached brushes; they are made again when asked for.
        /// </summary>
        public static void Shutdown()
        {
            lock (s_brushes)
            {
                foreach (SolidBrush brush in s_brushes.Values)
                    brush.Dispose();
                s_brushes.Clear();
            }
        }
    }
}
