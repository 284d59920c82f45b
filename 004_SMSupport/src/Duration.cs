using System;

namespace SMSupport;

/// <summary>
/// Wraps a TimeSpan; values given in seconds are rounded to whole microseconds on the way in.
/// </summary>
public class Duration
{
    private TimeSpan Dur;

    public Duration()
    {
        Dur = TimeSpan.Zero;
    }

    public Duration(double D)
    {
        // RoundIt keeps the stored span on the microsecond grid so later reads compare equal.
        Dur = TimeSpan.FromSeconds(Time.RoundIt(D));
    }

    public Duration(TimeSpan Ts)
    {
        Dur = Ts;
    }

    public static explicit operator Duration(double X)
    {
        return new Duration(X);
    }

    public static implicit operator double(Duration X)
    {
        // patch to fix roundoff at 8th decimal place
        // so that editing a description and clicking OK will not
        // produce a Diff result due just to roundoff.
        double V = X.Dur.TotalMilliseconds * 1000;

        // V is in microseconds, e.g. 1.5 s gives 1500000 before scaling back to 1.5.
        long VV = (long)Math.Round(V);
        return VV / 1000000.0;
    }

    public static Duration MinOf(Duration A, Duration B)
    {
        Duration ReturnValue;
        // Ties return A, so equal durations keep the first argument.
        if (A.Dur > B.Dur)
        {
            ReturnValue = B;
        }
        else
        {
            ReturnValue = A;
        }
        return ReturnValue;
    }
}
