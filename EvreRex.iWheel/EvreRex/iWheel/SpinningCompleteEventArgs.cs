namespace EvreRex.iWheel
{
    /// <summary>
    /// Event arguments for the SpinningComplete event.
    /// </summary>
    public delegate void SpinningCompleteEventHandler(object sender, CylinderSpinningCompleteEventArgs e);

}
