/*
 * Creates one ResourceManager for this assembly on first use, with its base name taken from
 * StringTable, and reads a single fixed string from it. Culture stays null until SetCulture is
 * called, and a null culture makes GetString use the current UI culture.
 */
using System.Diagnostics;
using System.Globalization;
using System.Resources;

[DebuggerNonUserCode]
internal sealed class StringResources
{
    private static ResourceManager resourceManager;

    private static CultureInfo culture;

    internal StringResources()
    {
    }

    internal static ResourceManager GetResourceManager()
    {
        // The manager is created only on the first call, and later calls reuse it.
        if (object.ReferenceEquals(resourceManager, null))
        {
            ResourceManager manager = new ResourceManager(StringTable.GetString(1078647734), typeof(StringResources).Assembly);
            resourceManager = manager;
        }
        return resourceManager;
    }

    internal static CultureInfo GetCulture()
    {
        return culture;
    }

    internal static void SetCulture(CultureInfo value)
    {
        culture = value;
    }

    internal static string GetText()
    {
        return GetResourceManager().GetString(StringTable.GetString(1078647698), culture);
    }
}
