/*
 * Timer driven by caller-supplied time rather than a clock: Start stores now and now plus the
 * duration as the target, TStep moves now forward, and HasElapsed turns true once a running
 * timer's now reaches the target.
 */
namespace SMSupport;

public class RtsTimer
{
    public const double MaxDuration = 10000;
    private bool Running;
    private Time LocalTime;
    private Time TargetTime;

    public RtsTimer()
    {
        Running = false;
    }

    public void TStep(Time TimeNow)
    {
        LocalTime = TimeNow;
    }

    public void Start(Duration D, Time TimeNow)
    {
        LocalTime = TimeNow;
        TargetTime = LocalTime + D;
        Running = true;
    }

    public void TStop()
    {
        Running = false;
    }

    public bool IsRunning()
    {
        return Running;
    }

    public bool HasElapsed()
    {
        bool ReturnValue = false;
        if ((Running && (LocalTime >= TargetTime)))
        {
            ReturnValue = true;
        }
        return ReturnValue;
    }

    public Duration TimeToLive()
    {
        // A stopped timer reports MaxDuration, 10000 seconds, as its time left.
        Duration ReturnValue = new Duration(MaxDuration);
        if (Running)
        {
            ReturnValue = TargetTime - LocalTime;
        }
        return ReturnValue;
    }
}
