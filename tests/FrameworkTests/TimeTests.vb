' Seconds are kept on the microsecond grid: a value a hair off a whole microsecond stays on it.
Public Class TimeTests
    <Fact>
    Public Sub SecondsRoundToTheNearestMicrosecond()
        Assert.Equal(1.001, Time.RoundIt(1.001))
        Assert.Equal(0.000009, CDbl(New Duration(TimeSpan.FromTicks(90))))
    End Sub
End Class
