namespace EvreRex.iWheel
{
    /// <summary>
    /// Event arguments for the SelectionIndexChanged event.
    /// </summary>
    public delegate void IndexChangedEventHandler(object sender, IndexChangedEventArgs e);
}
