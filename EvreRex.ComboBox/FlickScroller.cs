/*
 * Turns drag input into vertical scroll offsets for an IGestureHandler target and keeps the list
 * moving after the finger lifts. BeginDrag, UpdateDrag and EndDrag must be called in that order
 * for each gesture; they share lastFlick, the velocities, lastMove and hasFlicked. EndDrag then
 * either reports FingerLift at once or starts a UI timer that decays yVelocity until it reaches
 * zero and reports FlickFinished. StartFlick is a separate path that moves both axes in fixed
 * steps on a background thread.
 */
using System;
using System.Threading;
using System.Windows.Forms;
using System.Drawing;

internal sealed class FlickScroller
{
    #region Variable Declaration

    /// <summary>
    /// Number of content-size units moved per step of the background flick thread; it is static, so
    /// every instance shares it.
    /// </summary>
    public static int StepMultiplier = 2;

    /// <summary>
    /// Returned by _AnimateFlickVelocityTimeOut when the target's content height is 1 or less.
    /// </summary>
    private int animateFlickVelocityTimeOutInMillis = 330;

    /// <summary>
    /// Returned by _AnimateFlickVelocityTimeOut when the target's content height is above 1.
    /// </summary>
    private int m_AnimateFlickVelocityTimeOutInMillis = 280;

    /// <summary>
    /// Thread to move the window.
    /// </summary>
    private Thread moveThread = null;

    /// <summary>
    ///  Timer to move the window.
    /// </summary>
    private System.Windows.Forms.Timer m_AnimateVScrollTimer;

    /// <summary>
    /// Receiver of the scroll offsets.
    /// </summary>
    IGestureHandler m_Target;

    /// <summary>
    /// last flick point.
    /// </summary>
    Point lastFlick;

    /// <summary>
    /// Stored by SetThreshold, which also copies it into both minimal move distances.
    /// </summary>
    int m_PanFactor;

    /// <summary>
    /// Do the user wants to move the list view?
    /// </summary>
    bool m_PanEnable = true;

    /// <summary>
    /// Minimum horizontal distance to allow a scroll.
    /// </summary>
    int minimalMoveX;

    /// <summary>
    /// Minimum vertical distance to allow a scroll.
    /// </summary>
    int minimalMoveY;

    /// <summary>
    /// vertical velocity.
    /// </summary>
    int yVelocity;

    /// <summary>
    /// horizontal velocity.
    /// </summary>
    int xVelocity;

    /// <summary>
    /// isFlicking keeps the move thread looping, stopThread tells the timer to end the decay, and
    /// isNewGesture makes the next UpdateDrag only record its point.
    /// </summary>
    bool isFlicking;
    bool stopThread;
    bool isNewGesture = true;

    private int lastMove;

    private bool hasFlicked;


    #endregion Variable Declaration

    #region Constructor

    public FlickScroller(IGestureHandler owner)
    {
        isFlicking = false;
        m_Target = owner;
        lastFlick = new Point(0, 0);
        m_PanEnable = true;
        // The constructor sizes the dead zone from the content size, while SetThreshold later
        // replaces it with the raw threshold value.
        minimalMoveX = (int)(2 * m_Target.GetContentSize().Width);
        minimalMoveY = (int)(2 * m_Target.GetContentSize().Height);
        m_PanFactor = 2;
        hasFlicked = false;
        lastMove = 0;
        yVelocity = 0;
        xVelocity = 0;
        m_AnimateVScrollTimer = new System.Windows.Forms.Timer();
        m_AnimateVScrollTimer.Enabled = false;
        // Each tick runs one decay step through yVelocityDegration.
        m_AnimateVScrollTimer.Interval = 1;
        m_AnimateVScrollTimer.Tick += new EventHandler(m_AnimateVScrollTimer_Tick);
    }

    #endregion Constructor

    public int GetShortTimeout()
    {
        return animateFlickVelocityTimeOutInMillis;
    }

    public void SetShortTimeout(int value)
    {
        animateFlickVelocityTimeOutInMillis = value;
    }

    public int GetLongTimeout()
    {
        return m_AnimateFlickVelocityTimeOutInMillis;
    }

    public void SetLongTimeout(int value)
    {
        m_AnimateFlickVelocityTimeOutInMillis = value;
    }

    public IGestureHandler GetTarget()
    {
        return m_Target;
    }

    public void SetTarget(IGestureHandler value)
    {
        m_Target = value;
    }

    public bool GetEnabled()
    {
        return m_PanEnable;
    }

    public void SetEnabled(bool value)
    {
        m_PanEnable = value;
    }

    public int GetThreshold()
    {
        return m_PanFactor;
    }

    public void SetThreshold(int value)
    {
        m_PanFactor = value;
        minimalMoveX = m_PanFactor;
        minimalMoveY = m_PanFactor;
    }

    /// <summary>
    /// Stops any running decay and restarts velocity tracking from the current tick count; it does
    /// nothing while panning is disabled.
    /// </summary>
    public void ResetDrag()
    {
        if (m_PanEnable)
        {
            animateVScrollTimerStop();
            yVelocity = 0; // reset Velocity
            xVelocity = 0; // reset Velocity
            lastMove = Environment.TickCount;
            hasFlicked = false;
        }
    }

    public void BeginDrag(int x, int y)
    {
        if (this.m_Target == null)
            return;

        lastFlick.X = x;
        lastFlick.Y = y;
        ResetDrag();
        isNewGesture = false;
    }

    /// <summary>
    /// Adds each move's delta to the velocity and scrolls the target by the inverted vertical
    /// delta; moves inside the dead zone on both axes are ignored and do not update lastFlick.
    /// </summary>
    public void UpdateDrag(int x, int y)
    {
        if (this.m_Target == null)
            return;

        if (m_PanEnable)
        {
            if (isNewGesture)
            {
                lastFlick.X = x;
                lastFlick.Y = y;
                isNewGesture = false;
                return;
            }
            int diffY = y - lastFlick.Y;
            int diffX = x - lastFlick.X;
            // With a threshold of 2, a move of 1 pixel on each axis is dropped, while a move of 2
            // on either axis passes.
            if (Math.Abs(diffY) < minimalMoveY
                && Math.Abs(diffX) < minimalMoveX)
            {
                return;
            }

            yVelocity += diffY;
            xVelocity += diffX;

            // Any vertical delta below 10 after a pause longer than the timeout clears the
            // accumulated velocity, so a slow drag is not followed by a flick.
            if (diffY < 10 && Environment.TickCount - lastMove > _AnimateFlickVelocityTimeOut())
            {
                yVelocity = 0; // do not flick
                xVelocity = 0; // do not flick
                lastMove = Environment.TickCount;
                hasFlicked = false;
            }
            else
            {
                lastMove = Environment.TickCount;
                hasFlicked = true;
            }

            lastFlick.X = x;
            lastFlick.Y = y;

            if (diffY != 0)
            {
                this.m_Target.SetOffsetY(-diffY);
            }
        }
    }

    /// <summary>
    /// Decides whether the lift starts an animated flick: only when a flick was recorded and the
    /// last move happened within the timeout.
    /// </summary>
    public void EndDrag(int x, int y)
    {
        if (this.m_Target == null)
            return;
        isNewGesture = true;

        if (m_PanEnable && hasFlicked)
        {
            if (Environment.TickCount - lastMove > _AnimateFlickVelocityTimeOut())
            {
                ResetDrag();
                this.m_Target.HandleFlick(FlickPhase.FingerLift);
                return;
            }
            int diffY = y - lastFlick.Y;
            yVelocity += diffY;
            // Divides the velocity by the number of whole 50 ms slices since the last move; for
            // example, 60 after 120 ms becomes 60 / 2 = 30, and under 50 ms it stays unchanged.
            int diffTime = (Environment.TickCount - lastMove) / 50;
            if (diffTime > 0)
                yVelocity = yVelocity / diffTime;
            animateVScrollTimerStart();
        }
        else
        {
            this.m_Target.HandleFlick(FlickPhase.FingerLift);
        }
        hasFlicked = false;
    }

    /// <summary>
    /// Any move thread that is already running is stopped and joined first, so only one thread is
    /// ever moving the target.
    /// </summary>
    public void StartFlick(int xVel, int yVel)
    {
        if (this.moveThread != null && this.moveThread.IsAlive)
        {
            this.isFlicking = false;
            this.moveThread.Join();
        }
        xVelocity = xVel;
        yVelocity = yVel;
        isFlicking = true;
        StartFlickThread();
    }

    private void animateVScrollTimerStart()
    {
        this.m_AnimateVScrollTimer.Enabled = true;
        // Clearing stopThread here lets a stop flag left by an earlier decay not end the new one
        // on its first tick.
        stopThread = false;
    }

    private void animateVScrollTimerStop()
    {
        this.m_AnimateVScrollTimer.Enabled = false;
    }

    /// <summary>
    /// Runs on the UI thread; after the decay sets stopThread, the target is told the flick
    /// finished and the timer turns itself off.
    /// </summary>
    void m_AnimateVScrollTimer_Tick(object sender, EventArgs e)
    {
        if (this.m_Target == null)
            return;

        yVelocityDegration();
        if (stopThread)
        {
            this.m_Target.HandleFlick(FlickPhase.FlickFinished);
            this.m_AnimateVScrollTimer.Enabled = false;
        }
    }

    /// <summary>
    /// Halts the timer-driven decay before starting the thread, so the two paths do not both move
    /// the target.
    /// </summary>
    private void StartFlickThread()
    {
        if(this.moveThread != null)
        {
            animateVScrollTimerStop();
        }

        this.isFlicking = true;

        this.moveThread = new Thread(new ThreadStart(this.RoundComboBoxFlick));
        this.moveThread.Priority = ThreadPriority.Normal;
        this.moveThread.IsBackground = true;
        this.moveThread.Name = "MoveThread";

        this.moveThread.Start();
    }

    /// <summary>
    /// Move the window.
    /// </summary>
    void RoundComboBoxFlick()
    {
        // The signs are fixed at start, so the loop ends once each velocity crosses zero or
        // reaches it, or when StartFlick clears isFlicking.
        int direction = Math.Sign(xVelocity);
        int deff = Math.Sign(yVelocity);

        while (this.isFlicking && (yVelocity * deff > 0 || this.xVelocity * direction > 0))
        {
            // With content height 10, the step is 20; a yVelocity of 50 gives steps at 50, 30 and
            // 10, then stops at -10.
            int diff = deff * FlickScroller.StepMultiplier * (int)m_Target.GetContentSize().Height;
            this.m_Target.SetOffsetY(diff);
            yVelocity = yVelocity - diff;
            // The horizontal step has the sign opposite to the velocity, and it is added, so
            // xVelocity also moves toward zero.
            diff = 0 - direction * FlickScroller.StepMultiplier * (int)this.m_Target.GetContentSize().Width;
            this.m_Target.SetOffsetX(diff);
            xVelocity = xVelocity + diff;
            Thread.Sleep(120);
        }
        isFlicking = false;
    }

    /// <summary>
    /// Decay step for a velocity: 40 percent of its size plus 1, truncated; 10 gives 5.
    /// </summary>
    private int veloChange(int velo)
    {
        return (int)(Math.Abs(velo) * 0.4f + 1);
    }

    /// <summary>
    /// Scrolls by the inverted velocity and then moves it toward zero; 10 gives offsets of -10, -5,
    /// -2 and -1, and the next tick, at 0, sets stopThread.
    /// </summary>
    void yVelocityDegration()
    {
        if (this.m_Target == null)
            return;

        if (yVelocity <= 0)
        {
            this.m_Target.SetOffsetY(-yVelocity);
            yVelocity = yVelocity + veloChange(yVelocity);
            if (yVelocity > 0)
            {
                yVelocity = 0;
                this.stopThread = true;
            }
        }
        else if (yVelocity >= 0)
        {
            this.m_Target.SetOffsetY(-yVelocity);
            yVelocity = yVelocity - veloChange(yVelocity);
            if (yVelocity < 0)
            {
                yVelocity = 0;
                this.stopThread = true;
            }
        }
        else
            this.stopThread = true;
    }

    /// <summary>
    /// Picks the timeout used by UpdateDrag and EndDrag from the target's current content height.
    /// </summary>
    private int _AnimateFlickVelocityTimeOut()
    {
        if (this.m_Target.GetContentSize().Height > 1)
        {
            return this.m_AnimateFlickVelocityTimeOutInMillis;
        }

        return this.animateFlickVelocityTimeOutInMillis;
    }
}
