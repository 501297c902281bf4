using System;

namespace EvreRex.WaitingBar
{
    /// <summary>
    /// Cached layers of the bar that ResetContent/UnprepareContent free
    /// </summary>
    [Flags]
    internal enum CacheFlags
    {
        BACKGROUND = 1,
        FOREGROUND = 2,
        PROGRESS = 4,
    }
}
