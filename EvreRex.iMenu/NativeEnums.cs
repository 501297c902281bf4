/// <summary>
/// NLED state values passed to NLedSetDevice by LedController.
/// </summary>
internal enum LedState
{
	Off = 0,
	On = 1,
}

/// <summary>
/// What the imaging factory does with a buffer handed to CreateImageFromBuffer when the image is
/// released (BufferDisposalFlag of the imaging API).
/// </summary>
internal enum BufferFlags
{
	None = 0,
	GlobalFree = 1,
	LocalFree = 2,
}
