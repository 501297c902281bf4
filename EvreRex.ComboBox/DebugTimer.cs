/*
 * Measures milliseconds since one shared static start mark. Calls to StartTimer and ShowElapsed
 * are dropped unless DEBUG is defined, while both getters compute the same difference.
 */
using System;
using System.Diagnostics;

internal sealed class DebugTimer
{

    private static int debugVariable;

    public DebugTimer()
    {
    }

    [Conditional("DEBUG")]
    public static void StartTimer()
    {
        debugVariable = Environment.TickCount;
    }

    [Conditional("DEBUG")]
    public static void ShowElapsed(String sMessage)
    {
        // Unchecked int subtraction still gives the right span after Environment.TickCount wraps
        // around.
        int difference = Environment.TickCount - debugVariable;
        System.Windows.Forms.MessageBox.Show(sMessage + difference.ToString() + "ms");
    }

    public static int GetElapsedTime()
    {
        int difference = Environment.TickCount - debugVariable;
        return (difference);
    }

    public static int GetElapsedMilliseconds()
    {
        int difference = Environment.TickCount - debugVariable;
        return (difference);
    }
}
