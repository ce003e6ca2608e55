' Measures elapsed milliseconds from Environment.TickCount, summed over any number of start/stop
' intervals, and also offers a blocking wait. lElapsed holds finished intervals, and while bTime
' is set the running span since lStart is added on each read of Elapsed. Timeout compares that
' total with TimeOutValue, which is why the constructor taking a timeout starts the clock at once.
Imports System.Threading

Public Class CSoftTimer
    Dim lStart As Long
    Dim lElapsed As Long
    Dim ModuleName As String
    Dim bTime As Boolean
    Public TimeOutValue As Integer
    Public Sub New(ByVal iTimeout As Integer)
        TimeOutValue = iTimeout
        ClockStart()
    End Sub
    Public Sub New(ByVal bStart As Boolean)
        If bStart Then
            ClockStart()
        End If
    End Sub
    Public Sub Wait(ByVal sInterval As Single)
        Dim lStartTickCount As Long
        Dim lTimeout As Long

        If sInterval < 0.01 Then
            Exit Sub
        End If

        lStartTickCount = Environment.TickCount
        ' Seconds are turned into a tick deadline, so 1.5 gives a deadline 1500 ms after the
        ' start.
        lTimeout = lStartTickCount + sInterval * 1000
        Do While Environment.TickCount < lTimeout
            ' Polling in 200 ms steps means the wait can run up to about 200 ms past the deadline.
            Thread.Sleep(200)
            Thread.Yield()
        Loop
    End Sub
    Public ReadOnly Property Elapsed() As Long
        Get
            If bTime Then
                Elapsed = lElapsed + Environment.TickCount - lStart
            Else
                Elapsed = lElapsed
            End If
        End Get
    End Property
    Public Sub Reset()
        lElapsed = 0
        bTime = False
    End Sub
    Public Sub ClockStart(Optional ByVal bReset = False)
        If bReset Then
            lElapsed = 0
        End If
        ' Calling this while running keeps the first lStart, so time is not lost or counted twice.
        If Not bTime Then
            lStart = Environment.TickCount
            bTime = True
        End If
    End Sub
    Public Sub ClockStop()
        If bTime Then
            lElapsed = lElapsed + Environment.TickCount - lStart
        End If
        bTime = False
    End Sub
    Public Sub New()
        ModuleName = TypeName(Me)
        ClockStart()
    End Sub
    Public ReadOnly Property Timeout() As Boolean
        Get
            ' Only a total strictly above TimeOutValue counts as timed out.
            Timeout = Elapsed > TimeOutValue
        End Get
    End Property
End Class
