Imports System.IO
Imports System.Reflection
Imports ErrorLog

Public Class ErrorLogTests

    ''' <summary>
    ''' A shown form hosting a ucErrorLog and a ucStatusLine that follows it, as a program joins them.
    ''' </summary>
    Private Function ShowLog(Optional bShowStatusBar As Boolean = False) As ucErrorLog
        Dim frm As New Form With {.Width = 900, .Height = 600}
        ' Event log writing is off, so these tests touch no system log; the one test that checks
        ' it turns it on itself.
        Dim oLog As New ucErrorLog With {.LogWindowsEvents = False, .ShowStatusBar = bShowStatusBar}
        Dim oLine As New ucStatusLine With {.ErrorLog = oLog, .Dock = DockStyle.Bottom}
        frm.Controls.Add(oLog)
        frm.Controls.Add(oLine)
        ' Showing the form runs both controls' Load handlers, which set the status label's
        ' visibility and the status line's starting icon.
        frm.Show()
        Return oLog
    End Function

    Private Function Rows(oLog As ucErrorLog) As ListView
        ' Finds the list by name among the log control's direct children.
        Return oLog.Controls("lstOutput")
    End Function

    Private Function Line(oLog As ucErrorLog) As ucStatusLine
        ' The status line is a sibling of the log on the host form, so it is found through
        ' ParentForm.
        Return oLog.ParentForm.Controls.OfType(Of ucStatusLine).First()
    End Function

    ''' <summary>
    ''' Runs an action that opens a MsgBox, closes the box once it shows and returns its text.
    ''' </summary>
    Private Shared Function MsgBoxText(oAction As Action) As String
        Dim sText As String = Nothing
        ' The timer ticks on the UI thread while the modal box runs its own message loop, which is
        ' what lets the tick handler find the box and close it.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick,
            Sub()
                For Each frm As Form In Application.OpenForms
                    If frm.GetType().Name = "MessageBoxForm" Then
                        oTimer.Stop()
                        ' Reads the box's text from a private field of the message box form. If no
                        ' box ever opens, the timer runs until it is disposed and Nothing is
                        ' returned.
                        sText = frm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm)
                        frm.Close()
                        Exit For
                    End If
                Next
            End Sub
        oTimer.Start()
        oAction()
        oTimer.Dispose()
        Return sText
    End Function

    Private Function ThrowAndCatch() As Exception
        Try
            ' Throwing for real gives the exception a stack trace, which an exception that was
            ' only created lacks.
            Throw New InvalidOperationException("Save failed")
        Catch ex As Exception
            Return ex
        End Try
    End Function

    <Fact>
    Public Sub LogMessagePutsNewestRowOnTopAndCountsRepeats()
        Dim oLog As ucErrorLog = ShowLog()
        Dim oRaised As New List(Of ErrorDetail)
        AddHandler oLog.ErrorLogged, Sub(oDetail) oRaised.Add(oDetail)
        oLog.LogMessage(LogStates.LSInfo, "Started")
        oLog.LogMessage(LogStates.LSWarning, "Disk low", "5% free", "Form1.Save")
        ' Same summary as the row on top, so this only raises that row's count to 1; its detail
        ' stays "5% free" and no row is added.
        oLog.LogMessage(New ErrorDetail(LogStates.LSWarning, "Disk low", "4% free"))
        Dim oItems As ListView.ListViewItemCollection = Rows(oLog).Items
        Assert.Equal(2, oItems.Count)
        ' The subitems after the time are summary, detail, repeat count and location.
        Assert.Equal({"Disk low", "5% free", "1", "Form1.Save"}, oItems(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Select(Function(s) s.Text))
        Assert.Equal(LogStates.LSWarning, CType(oItems(0).StateImageIndex, LogStates))
        Assert.Matches("^\d\d/\d\d \d\d:\d\d:\d\d$", oItems(0).Text)
        Assert.Equal("Started", oItems(1).SubItems(1).Text)
        ' ErrorLogged fires for the repeat too, so three calls raise three events for two rows.
        Assert.Equal(3, oRaised.Count)
        oLog.CollapseRepeatingMessages = False
        oLog.LogMessage(LogStates.LSWarning, "Disk low")
        ' With collapsing off, the same summary adds a third row.
        Assert.Equal(3, oItems.Count)
    End Sub

    <Fact>
    Public Sub LogMessageAddsTheLineOfAnExceptionToItsLocation()
        Dim oLog As ucErrorLog = ShowLog()
        oLog.LogMessage(LogStates.LSError, "Save failed", "", "Tests.Save", ThrowAndCatch())
        ' The caught exception's trace holds only ThrowAndCatch, whose line is appended after "
        ' L". The pattern needs a nonzero line, so the test needs debug symbols.
        Assert.Matches("^Tests\.Save L[1-9]\d*$", Rows(oLog).Items(0).SubItems(4).Text)
    End Sub

    <Fact>
    Public Sub LogMessageWritesTheWindowsEventLogOncePerRepeat()
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "eventlog-" & Guid.NewGuid().ToString("N"))
        ' The environment variable sends event log entries to a fresh folder, where each entry is
        ' written as a numbered .log file under Application.
        Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", "local:" & sFolder)
        Try
            Dim oLog As ucErrorLog = ShowLog()
            oLog.LogWindowsEvents = True
            oLog.LogMessage(LogStates.LSError, "Disk full", "No space", "Form1.Save")
            ' The second identical call is a repeat and writes no entry, so three calls give two
            ' entries.
            oLog.LogMessage(LogStates.LSError, "Disk full", "No space", "Form1.Save")
            oLog.LogMessage(LogStates.LSWarning, "Disk low")
            Dim sEntries() As String = Directory.GetFiles(Path.Combine(sFolder, "Application"), "*.log").
                OrderBy(Function(f) CInt(Path.GetFileNameWithoutExtension(f))).Select(Function(f) File.ReadAllText(f)).ToArray()
            Assert.Equal(2, sEntries.Length)
            Assert.Contains("EntryType: " & CInt(EventLogEntryType.Error) & vbLf & "Source: ErrorLog", sEntries(0))
            Assert.Contains("Disk full" & vbNewLine & "No space" & vbNewLine & "Form1.Save", sEntries(0))
            Assert.Contains("EntryType: " & CInt(EventLogEntryType.Warning), sEntries(1))
            ' A log that cannot be written to still leaves the message raised.
            Dim oRaised As New List(Of ErrorDetail)
            AddHandler oLog.ErrorLogged, Sub(oDetail) oRaised.Add(oDetail)
            ' The new folder lies under the test assembly's file path, where no folder can be
            ' made, so the write fails. LogMessage catches the failure and still raises the event.
            Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", "local:" & Path.Combine(GetType(ErrorLogTests).Assembly.Location, "log"))
            oLog.LogMessage(LogStates.LSError, "Disk gone")
            ' The handler was added after the earlier calls, so only this message is seen.
            Assert.Equal("Disk gone", oRaised.Single().Summary)
        Finally
            ' Clearing the variable and deleting the folder keep the redirect from reaching other
            ' tests.
            Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", Nothing)
            Directory.Delete(sFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub LogStatusShowsTheText()
        Dim oLog As ucErrorLog = ShowLog(True)
        oLog.LogStatus("Loading")
        Assert.Equal("Loading", oLog.Controls("lblStatus").Text)
        ' The label shows because ShowLog(True) set ShowStatusBar before Load applied it.
        Assert.True(oLog.Controls("lblStatus").Visible)
    End Sub

    <Fact>
    Public Sub RowMenuAndDoubleClickGiveTheRowSummary()
        Dim oLog As ucErrorLog = ShowLog()
        oLog.LogMessage(LogStates.LSWarning, "Disk low", "5% free", "Form1.Save")
        Dim oRow As ListViewItem = Rows(oLog).Items(0)
        oRow.Selected = True
        Dim sExpected As String = "Warning @ " & oRow.Text & vbNewLine & "Summary: Disk low" & vbNewLine &
            "Detail: 5% free" & vbNewLine & "Repeated: 0 times. Location: Form1.Save"
        Dim oMenu As Type = GetType(ucErrorLog)
        ' A WithEvents field is reached as a non-public property, so GetProperty finds the menu
        ' item where GetField would not.
        Dim oCopy As MenuItem = oMenu.GetProperty("moMenuCopy", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(oLog)
        Clipboard.Clear()
        oCopy.PerformClick()
        Assert.Equal(sExpected, Clipboard.GetText())
        Dim oView As MenuItem = oMenu.GetProperty("moMenuView", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(oLog)
        Assert.Equal(sExpected, MsgBoxText(Sub() oView.PerformClick()))
        ' ListView offers no public way to raise DoubleClick, so the protected OnDoubleClick is
        ' invoked on the list.
        Dim oDoubleClick As MethodInfo = GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic)
        Assert.Equal(sExpected, MsgBoxText(Sub() oDoubleClick.Invoke(Rows(oLog), {EventArgs.Empty})))
    End Sub

    <Fact>
    Public Sub HideButtonHidesTheListOnlyWithTheStatusBar()
        Dim oLog As ucErrorLog = ShowLog(True)
        CType(oLog.Controls("cmdHide"), Button).PerformClick()
        Assert.False(Rows(oLog).Visible)
        Assert.True(oLog.Visible)
        oLog = ShowLog(False)
        CType(oLog.Controls("cmdHide"), Button).PerformClick()
        ' Without the status bar the whole control hides.
        Assert.False(oLog.Visible)
    End Sub

    <Fact>
    Public Sub ResizeSharesTheFreeWidthBetweenSummaryAndDetail()
        Dim oLog As ucErrorLog = ShowLog()
        oLog.Width = 1000
        ' The fixed columns take 120 + 30 + 200 + 10 = 360, leaving (1000 - 360) / 2 = 320 each
        ' for Summary and Detail. The list follows column order: Time, Summary, Detail, Rpt,
        ' Location.
        Assert.Equal({120, 320, 320, 30, 200}, oLog.ColumnWidths)
        Assert.Equal(1000 - oLog.Controls("cmdHide").Width - 17, oLog.Controls("cmdHide").Left)
    End Sub

    <Fact>
    Public Sub ColumnWidthsChangedAfterRestoreComeBackInANewControl()
        ' A fixed name gives every new control the same settings key, so they share stored widths.
        Dim oNewLog As Func(Of ucErrorLog) = Function() New ucErrorLog With {.Name = "logWidthsTest"}
        ' A width that differs from run to run, so a value saved by an earlier run cannot pass.
        Dim iWidth As Integer = New Random().Next(100, 200)
        Dim oLog As ucErrorLog = oNewLog()
        oLog.RestoreColumnWidths()
        ' RestoreColumnWidths has set bRestored, so each width change here is saved.
        oLog.ColumnWidths = New List(Of Integer) From {iWidth, 250, 260, 40, 180}
        ' This control never restored, so its changes fire the same event but are not saved.
        oNewLog().ColumnWidths = New List(Of Integer) From {99, 98, 97, 96, 95}
        oLog = oNewLog()
        oLog.RestoreColumnWidths()
        ' Only the first control's widths were stored, so a fresh control restores them.
        Assert.Equal({iWidth, 250, 260, 40, 180}, oLog.ColumnWidths)
    End Sub

    <Fact>
    Public Sub GetLogTypeNamesEachState()
        Dim oLog As New ucErrorLog
        ' A value outside the enum gets the fallback text with its number appended.
        Assert.Equal({"Information", "Warning", "Error", "Clear", "Unknown Error Type 7"},
                     {LogStates.LSInfo, LogStates.LSWarning, LogStates.LSError, LogStates.LSClear, CType(7, LogStates)}.Select(Function(s) oLog.GetLogType(s)))
    End Sub

    <Fact>
    Public Sub StatusLineShowsFollowsDetailsAndClears()
        Dim oLog As ucErrorLog = ShowLog()
        Dim oLine As ucStatusLine = Line(oLog)
        Dim oIcon As Label = oLine.Controls("lblIcon")
        ' Load set the information icon, index 0.
        Assert.Equal(0, oIcon.ImageIndex)
        oLog.LogMessage(LogStates.LSError, "Disk full", "No space", "Form1.Save")
        Assert.Equal("Disk full", oLine.Controls("lblStatus").Text)
        ' ErrorLogged reached the status line, which shows the summary and uses the error status,
        ' 2, as its icon index.
        Assert.Equal(2, oIcon.ImageIndex)
        Dim oDetails As Button = oLine.Controls("cmdDetails")
        Assert.Equal("Error @ Disk full" & vbCrLf & "Detail: No space" & vbCrLf & "Location: Form1.Save", MsgBoxText(Sub() oDetails.PerformClick()))
        ' Setting a status directly replaces the one taken from the log.
        oLine.SetStatus(LogStates.LSWarning, "Retrying")
        Assert.Equal("Retrying", oLine.Controls("lblStatus").Text)
        Assert.Equal(1, oIcon.ImageIndex)
        CType(oLine.Controls("cmdClear"), Button).PerformClick()
        Assert.Equal("", oLine.Controls("lblStatus").Text)
        Assert.Equal(0, oIcon.ImageIndex)
        ' After Clear, the details button returns before any box opens, so no text is read.
        Assert.Null(MsgBoxText(Sub() oDetails.PerformClick()))
        oLine.ShowDetailsButton = False
        ' Setting the property hides the button at once.
        Assert.False(oDetails.Visible)
    End Sub

End Class
