' Stand-in for the maker's RealTimer library: a high-resolution clock and blocking delays.
Imports System.Threading

Namespace RealTimer

    Public Class QueryPerformanceTimer
        Private Shared ReadOnly mClock As Stopwatch = Stopwatch.StartNew()

        Public Function GetRealTimerInMs() As Double
            Return mClock.Elapsed.TotalMilliseconds
        End Function

        Public Function GetRealTimerInSec() As Double
            Return mClock.Elapsed.TotalSeconds
        End Function

        Public Sub RealDelayIn_ms(ms As Double)
            RealTimerClass.RealDelayIn_ms(ms)
        End Sub

        Public Sub RealDelayInSec(sec As Double)
            RealTimerClass.RealDelayIn_ms(sec * 1000)
        End Sub
    End Class

    Public Class RealTimerClass
        Public Shared Sub RealDelayIn_ms(ms As Double)
            If ms > 0 Then Thread.Sleep(TimeSpan.FromMilliseconds(ms))
        End Sub

        Public Shared Sub RealDelayInSec(sec As Double)
            RealDelayIn_ms(sec * 1000)
        End Sub
    End Class

End Namespace
