using System;
using System.Windows.Forms;

/// <summary>
/// Moves one cylinder for its host, on the UI thread with a timer. A drag scrolls with the
/// pointer. A release at speed flings the cylinder on, slowing down by the tune step each tick,
/// and then centres it through the item in its direction; a slow release centres it on the
/// nearest item. Centring glides to the item without overshoot and ends by reporting the value
/// through the host.
/// </summary>
internal sealed class SpinEngine
{
    /// <summary>
    /// Deceleration of a flung cylinder in pixels per tick per tick (times the host's scale),
    /// shared by every cylinder.
    /// </summary>
    internal static int s_TuneStep = 2;

    private const int TickInterval = 20;

    private IWheelHost m_Host;
    private Timer m_Timer;
    private bool m_Spun;
    // fling: pixels per tick; glide: pixels still to go
    private int m_Speed;
    private int m_Distance;
    // pointer: last position scrolled to, and the last speed sample (pixels per millisecond)
    private int m_LastY;
    private int m_SampleY;
    private int m_SampleTick;
    private float m_Velocity;

    public SpinEngine(IWheelHost host)
    {
        m_Host = host;
        m_Timer = new Timer();
        m_Timer.Interval = TickInterval;
        m_Timer.Tick += new EventHandler(m_Timer_Tick);
    }

    /// <summary>
    /// True while the cylinder is flung, from the release until it slows down to rest.
    /// </summary>
    public bool IsSpun()
    {
        return m_Spun;
    }

    /// <summary>
    /// Stops a fling or glide where it is, without a report. The cylinder also calls it when
    /// it reaches the end of a list that does not wrap; a running fling or glide then ends there.
    /// </summary>
    public void ScrollStop()
    {
        m_Timer.Enabled = false;
        m_Spun = false;
    }

    public void StartSpin(int x, int y)
    {
        ScrollStop();
        m_LastY = y;
        m_SampleY = y;
        m_SampleTick = Environment.TickCount;
        m_Velocity = 0;
    }

    /// <summary>
    /// Scrolls by the pointer's move since the last call (moving up scrolls forward) and takes
    /// a speed sample when the pointer has moved and time has passed.
    /// </summary>
    public void DrivenScroll(int x, int y)
    {
        m_Host.DelegateScroll(m_LastY - y);
        m_LastY = y;
        int tick = Environment.TickCount;
        if (y != m_SampleY && tick != m_SampleTick)
        {
            m_Velocity = (m_SampleY - y) / (float)(tick - m_SampleTick);
            m_SampleY = y;
            m_SampleTick = tick;
        }
    }

    public void EndSpin(int x, int y)
    {
        DrivenScroll(x, y);
        // A pointer that rested before the release does not fling.
        m_Speed = (Environment.TickCount - m_SampleTick > 100) ? 0 : (int)(m_Velocity * TickInterval);
        if (Math.Abs(m_Speed) > Deceleration())
        {
            m_Spun = true;
            m_Timer.Enabled = true;
        }
        else
        {
            m_Host.CheckForAutoCenter(ScrollAction.CenterNearestItem);
        }
    }

    /// <summary>
    /// Glides dy pixels, halving the rest each tick, then reports the value (dx is not used).
    /// </summary>
    public void SpinNoBounceAwayFrom(int dx, int dy)
    {
        ScrollStop();
        m_Distance = dy;
        if (dy == 0)
        {
            m_Host.ManageValueChanged();
        }
        else
        {
            m_Timer.Enabled = true;
        }
    }

    private int Deceleration()
    {
        return Math.Max(1, (int)(s_TuneStep * m_Host.GetGSizer().Height));
    }

    private void m_Timer_Tick(object sender, EventArgs e)
    {
        bool fling = m_Spun;
        int step;
        if (fling)
        {
            step = m_Speed;
            m_Speed -= Math.Sign(m_Speed) * Math.Min(Math.Abs(m_Speed), Deceleration());
        }
        else
        {
            step = (m_Distance / 2 != 0) ? m_Distance / 2 : m_Distance;
            m_Distance -= step;
        }
        m_Host.DelegateScroll(step);
        // A list end stops the timer from inside DelegateScroll.
        if (!m_Timer.Enabled || (fling ? m_Speed == 0 : m_Distance == 0))
        {
            ScrollStop();
            if (fling)
            {
                m_Host.CheckForAutoCenter(ScrollAction.CenterSelectedItem);
            }
            else
            {
                m_Host.ManageValueChanged();
            }
        }
    }
}
