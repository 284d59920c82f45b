/*
 * Wraps a TimeSpan as an instant. The difference of two instants is a Duration, and adding a
 * Duration shifts an instant by its seconds. RoundIt snaps a seconds value to whole microseconds.
 */
using System;

namespace SMSupport;

public struct Time
{
    private TimeSpan Tm;

    public static explicit operator TimeSpan(Time X)
    {
        return X.Tm;
    }

    public static explicit operator Time(TimeSpan X)
    {
        Time ReturnValue;
        ReturnValue.Tm = X;
        return ReturnValue;
    }

    public static Duration operator -(Time A, Time B)
    {
        return new Duration(A.Tm - B.Tm);
    }

    public static Time operator +(Time A, Duration B)
    {
        Time ReturnValue;
        ReturnValue.Tm = A.Tm.Add(TimeSpan.FromSeconds(B));
        return ReturnValue;
    }

    public static bool operator >=(Time A, Time B)
    {
        return A.Tm >= B.Tm;
    }

    public static bool operator <=(Time A, Time B)
    {
        return A.Tm <= B.Tm;
    }

    public static double RoundIt(double D)
    {
        // For example, 1.0000004 scales to 1000000.4, rounds to 1000000 and returns 1.0.
        double V = D * 1000000;
        // Values a hair off a whole microsecond land on it.
        long VV = (long)Math.Round(V);
        return VV / 1000000.0;
    }
}
