namespace Intermec.DataCollection
{
    /// <summary>
    /// Types of the messages that ITCIMAGER_GetMessage returns to SignatureCapture2's reader.
    /// </summary>
    internal enum MessageType
    {
        /// <summary>A signature capture is complete; the message's second datum is the 0-based scenario.</summary>
        SPIQ_SIGCAP_COMPLETE = 1,
        /// <summary>Aiming guidance; the message's second datum holds the direction flags.</summary>
        SPIQ_DIRECTION = 2
    }
}
