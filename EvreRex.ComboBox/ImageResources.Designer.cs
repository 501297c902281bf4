[System.Diagnostics.DebuggerNonUserCodeAttribute]
internal sealed class ImageResources {
    private static System.Resources.ResourceManager resourceManager;
    private static System.Globalization.CultureInfo resourceCulture;
    internal ImageResources() {
    }
    internal static System.Resources.ResourceManager GetResourceManager() {
        if (object.ReferenceEquals(resourceManager, null)) {
            System.Resources.ResourceManager manager = new System.Resources.ResourceManager(StringTable.GetString(1078647778), typeof(ImageResources).Assembly);
            resourceManager = manager;
        }
        return resourceManager;
    }
    internal static System.Globalization.CultureInfo GetResourceCulture() {
        return resourceCulture;
    }
    internal static void SetResourceCulture(System.Globalization.CultureInfo value) {
        resourceCulture = value;
    }
    internal static System.Drawing.Bitmap GetSmallBitmap() {
        object resource = GetObject(StringTable.GetString(1078647756));
        return (System.Drawing.Bitmap)resource;
    }
    internal static System.Drawing.Bitmap GetLargeBitmap() {
        object resource = GetObject(StringTable.GetString(1078647612));
        return (System.Drawing.Bitmap)resource;
    }
    private static System.Drawing.Bitmap placeholder;
    /// <summary>
    /// The image resources are not part of this source; while they are missing a blank 16x16
    /// placeholder stands in for each.
    /// </summary>
    private static object GetObject(string name) {
        try {
            return GetResourceManager().GetObject(name, resourceCulture);
        }
        catch (System.Resources.MissingManifestResourceException) {
            if (placeholder == null) {
                placeholder = new System.Drawing.Bitmap(16, 16);
            }
            return placeholder;
        }
    }
}
