/// <summary>
/// Stand-in for the missing lookup of this library's hidden strings. It decodes nothing: every id
/// is returned as hexadecimal text, as the first commit's own lookup does for a string it cannot
/// decode.
/// </summary>
internal static class StringLookup
{
    internal static string aai(int id)
    {
        return id.ToString("X");
    }

    internal static string GetString(int id)
    {
        return id.ToString("X");
    }
}
