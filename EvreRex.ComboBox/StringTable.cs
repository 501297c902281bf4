/// <summary>
/// Stand-in for the library's string table, whose encoded data is not part of this source. It
/// decodes nothing: every lookup returns the id as hexadecimal text, as the iMenu string lookup does
/// for a string it cannot decode.
/// </summary>
internal static class StringTable
{
	internal static string GetString(int id)
	{
		return id.ToString("X");
	}
}
