using System.Resources;

namespace EvreRex.iWheel
{
    /// <summary>
    /// The library's texts, kept in Resources.resx (embedded as EvreRex.iWheel.Resources).
    /// </summary>
    internal static class Resources
    {
        private static ResourceManager s_ResourceManager;

        internal static ResourceManager GetResourceManager()
        {
            if (s_ResourceManager == null)
            {
                s_ResourceManager = new ResourceManager("EvreRex.iWheel.Resources", typeof(Resources).Assembly);
            }
            return s_ResourceManager;
        }

        internal static string ImageCylinderErrorDisposed
        {
            get { return GetResourceManager().GetString("ImageCylinderErrorDisposed"); }
        }

        /// <summary>
        /// The ImageAlignment name part of a vertically centred alignment ("Middle").
        /// </summary>
        internal static string AlignmentCenter
        {
            get { return GetResourceManager().GetString("AlignmentCenter"); }
        }

        internal static string AlignmentBottom
        {
            get { return GetResourceManager().GetString("AlignmentBottom"); }
        }

        /// <summary>
        /// The ImageAlignment name part of a horizontally centred alignment ("Center").
        /// </summary>
        internal static string AlignmentMiddle
        {
            get { return GetResourceManager().GetString("AlignmentMiddle"); }
        }

        internal static string AlignmentRight
        {
            get { return GetResourceManager().GetString("AlignmentRight"); }
        }
    }
}

/// <summary>
/// Stand-in for the hidden string lookup: the encoded table is not in the repo and is not
/// decoded, so the id comes back as hexadecimal text.
/// </summary>
internal static class ResourceLocator
{
    internal static string GetString(int id)
    {
        return id.ToString("X");
    }
}
