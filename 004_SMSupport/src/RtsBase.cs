/*
 * Static helpers that create, start and stop RtsTimer objects for callers that hold a timer
 * reference.
 */
namespace SMSupport;

public class RtsBase
{
    public RtsBase()
    {
    }

    public static void RtsLock(RtsSemaphore S)
    {
    }

    public static void RtsUnlock(RtsSemaphore S)
    {
    }

    public static void RtsCreateSemaphore(ref RtsSemaphore S)
    {
    }

    public static void RtsDeleteSemaphore(RtsSemaphore S)
    {
    }

    public static void RtsStartTimer(ref RtsTimer Tmr, double Dur, Time TimeNow)
    {
        // Dur is divided by 1000 and rounded to whole microseconds, so a Dur of 2500 starts a
        // 2.5-second timer.
        Tmr.Start(new Duration(Time.RoundIt(Dur / 1000)), TimeNow);
    }

    public static void RtsStopTimer(ref RtsTimer Tmr)
    {
        Tmr.TStop();
    }

    public static void RtsCreateTimer(ref RtsTimer S)
    {
        S = new RtsTimer();
    }
}
