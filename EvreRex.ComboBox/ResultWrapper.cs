/*
 * Converting a GdiStatus into this class throws an exception with a formatted message for every
 * status other than Ok, so a failure surfaces at the assignment.
 */
using System;

internal sealed class ResultWrapper
{
    public GdiStatus Value;

    public ResultWrapper()
    {
    }

    public static implicit operator ResultWrapper(GdiStatus status)
    {
        ResultWrapper result = new ResultWrapper();
        result.Value = status;
        if (status != GdiStatus.Ok)
        {
            throw new Exception(string.Format(StringTable.GetString(1078647479), status));
        }
        return result;
    }
}
