Imports System.Threading
Imports Extensions
Imports Extensions.API

' Forms are created on one thread, so test collections do not run in parallel.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class ExtensionsTests

    <Fact>
    Public Sub SoftTimerKeepsEarlierRunsUntilReset()
        Dim oTimer As New CSoftTimer(False)
        ' A timer built with False is stopped before it ever starts, and Elapsed must still read
        ' zero.
        oTimer.ClockStop()
        Assert.Equal(0L, oTimer.Elapsed)
        oTimer.ClockStart()
        Thread.Sleep(300)
        oTimer.ClockStop()
        Dim lFirstRun As Long = oTimer.Elapsed
        Assert.InRange(lFirstRun, 290L, 600L)
        ' Sleeping while stopped checks that idle time is not added to Elapsed.
        Thread.Sleep(200)
        Assert.Equal(lFirstRun, oTimer.Elapsed)
        oTimer.ClockStart()
        Thread.Sleep(300)
        ' Elapsed is read while the second run is still going and must include the first run, so
        ' the bounds are shifted by lFirstRun.
        Assert.InRange(oTimer.Elapsed, lFirstRun + 290L, lFirstRun + 600L)
        oTimer.Reset()
        Assert.Equal(0L, oTimer.Elapsed)
    End Sub

    <Fact>
    Public Sub SoftTimerTimesOutOnlyPastTimeOutValue()
        Dim oTimer As New CSoftTimer(False)
        ' A TimeOutValue of zero must never report a timeout.
        oTimer.TimeOutValue = 0
        Assert.False(oTimer.Timeout)
        ' The 300 ms sleep must carry the timer past its value of 200.
        oTimer = New CSoftTimer(200)
        Assert.False(oTimer.Timeout)
        Thread.Sleep(300)
        Assert.True(oTimer.Timeout)
    End Sub

    <Fact>
    Public Sub SoftTimerWaitsTheGivenSeconds()
        Dim oWatch As Stopwatch = Stopwatch.StartNew()
        Dim oTimer As New CSoftTimer()
        oTimer.Wait(0.5)
        Assert.InRange(oWatch.ElapsedMilliseconds, 490L, 1000L)
        oWatch.Restart()
        ' Wait takes seconds, so 0.001 must return almost at once.
        oTimer.Wait(0.001)
        Assert.InRange(oWatch.ElapsedMilliseconds, 0L, 100L)
    End Sub

    Private Function ClickInMsgBox(sButtonName As String, ByRef oResult As DialogResult) As String
        Dim frm As New frmMultiButtonMsgBox
        ' The click happens once the form is shown, so the modal Show returns its caption without
        ' user input.
        AddHandler frm.Shown, Sub() CType(frm.Controls(sButtonName), Button).PerformClick()
        Dim sCaption As String = frm.Show("Save the changes?", {"Yes", "No", "Cancel"})
        oResult = frm.DialogResult
        ' Three captions need 6 + 80 * 3 = 246 pixels of client width.
        Assert.True(frm.ClientSize.Width >= 6 + 80 * 3)
        frm.Dispose()
        Return sCaption
    End Function

    <Fact>
    Public Sub MultiButtonMsgBoxReturnsTheClickedCaption()
        Dim oResult As DialogResult
        Assert.Equal("No", ClickInMsgBox("cmd1", oResult))
        Assert.Equal(DialogResult.OK, oResult)
        Assert.Equal("Cancel", ClickInMsgBox("cmd2", oResult))
        Assert.Equal(DialogResult.Cancel, oResult)
    End Sub

    <Fact>
    Public Sub MakeLongPacksTwoWords()
        ' The low word comes first: 2 * 65536 + 5 = 131077.
        Assert.Equal(131077, CAPI.MAKELONG(5, 2))
        ' -1 keeps only its low 16 bits.
        Assert.Equal(&HFFFF, CAPI.MAKELONG(-1, 0))
        ' &H8000 as the high word sets the sign bit.
        Assert.True(CAPI.MAKELONG(0, &H8000) < 0)
    End Sub

End Class
