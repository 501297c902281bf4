/// <summary>
/// Stand-in for the hidden string table that TImageCollection and EvreRex.ToolBar's
/// ToolBar read. The table is not in the repository and is not written: this decodes nothing
/// and returns the id as hexadecimal text, as StringLookup does for a string it cannot decode.
/// </summary>
internal static class StringTable
{
	internal static string jr(int id)
	{
		return id.ToString("X");
	}
}
