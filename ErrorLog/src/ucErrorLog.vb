' Shows logged messages in a newest-first list, copies each new one to the Windows event log and
' raises ErrorLogged for the caller. Both LogMessage overloads lead into the ErrorDetail version,
' which runs on the UI thread. That version compares each message with the row in oLogItem, which
' is the row it last created. A matching summary only increments that row's repeat count. Column
' widths are saved through SaveSetting once RestoreColumnWidths has run, and a right-click menu or
' double-click shows a text summary of the selected row.
Imports System.Diagnostics

Public Class ucErrorLog

    ''' <summary>
    ''' Holds the row most recently created by LogMessage, so that the next message can be checked
    ''' against it for a repeat. It starts as an empty item that is not in the list.
    ''' </summary>
    Private oLogItem As New ListViewItem
    Public Event ErrorLogged(ByVal oDetail As ErrorDetail)

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Property CollapseRepeatingMessages() As Boolean = True

    Public Property ShowHideButton() As Boolean = True

    Public Property ShowStatusBar() As Boolean = False

    Public Property DebugPrint() As Boolean = True

    Public Property LogWindowsEvents() As Boolean = True

    Public Property LogWindowsName() As String = "ErrorLog"

    Private moMenu As New ContextMenu
    Private WithEvents moMenuCopy As New MenuItem
    Private WithEvents moMenuView As New MenuItem

    Private bRestored As Boolean

    ''' <summary>
    ''' Wraps the arguments in an ErrorDetail and passes it to the other overload, so both overloads
    ''' share the same handling.
    ''' </summary>
    Public Sub LogMessage(ByVal iStatus As LogStates, ByVal sSummary As String, Optional ByVal sDetail As String = "",
                     Optional ByVal sLocation As String = "", Optional ByVal oEx As Exception = Nothing)

        Try
            LogMessage(New ErrorDetail(iStatus, sSummary, sDetail, sLocation, oEx))
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    Public Sub LogMessage(ByVal oDetail As ErrorDetail)

        Try
            ' Messages may be logged from worker threads; each is handled on the UI thread, where
            ' the last row is read and changed.
            If Me.InvokeRequired Then
                Me.Invoke(New Action(Of ErrorDetail)(AddressOf LogMessage), oDetail)
                Exit Sub
            End If

            Dim bRepeat As Boolean

            Dim sLocation As String = oDetail.Location

            ' The location gets the line number of the last frame in the exception's trace. For
            ' example, "Main" becomes "Main L42". Without file and line information the number is
            ' 0.
            If oDetail.Ex IsNot Nothing Then
                Dim Frame As Diagnostics.StackFrame
                Dim st As New StackTrace(oDetail.Ex, True)
                If st.FrameCount > 0 Then
                    Frame = st.GetFrame(st.FrameCount - 1)
                    sLocation += " L" + Frame.GetFileLineNumber().ToString()
                End If
            End If

            ' Pads the starting item, which has only its text subitem, so that SubItems(1) and
            ' SubItems(3) exist before the repeat check reads them.
            If oLogItem.SubItems.Count < 3 Then
                oLogItem.SubItems.Add("")
                oLogItem.SubItems.Add("")
                oLogItem.SubItems.Add(0)
                oLogItem.SubItems.Add("")
            End If

            ' Only the most recent row is compared. A, A, B, A gives three rows, and the first row
            ' has a repeat count of 1.
            If oLogItem.SubItems(1).Text = oDetail.Summary And CollapseRepeatingMessages Then
                bRepeat = True
                ' The Rpt column counts extra occurrences. A row created at "0" shows 2 after the
                ' same summary is logged twice more.
                oLogItem.SubItems(3).Text = Int(oLogItem.SubItems(3).Text) + 1
            Else
                oLogItem = New ListViewItem
                ' The LogStates value is stored as the state image index, and TextSummary reads it
                ' back as the level.
                oLogItem.StateImageIndex = oDetail.Status
                oLogItem.SubItems(0).Text = Format(Now, "dd/MM HH:mm:ss")
                oLogItem.SubItems.Add(oDetail.Summary)
                oLogItem.SubItems.Add(oDetail.Detail)
                oLogItem.SubItems.Add("0")
                oLogItem.SubItems.Add(sLocation)

                AddItemToList(oLogItem)
            End If

            Debug.Print(oDetail.Summary)

            If LogWindowsEvents Then
                Dim eEventLogEntryType As EventLogEntryType
                If oDetail.Status = LogStates.LSError Then
                    eEventLogEntryType = EventLogEntryType.Error
                ElseIf oDetail.Status = LogStates.LSWarning Then
                    eEventLogEntryType = EventLogEntryType.Warning
                Else
                    eEventLogEntryType = EventLogEntryType.Information
                End If

                ' Repeats are skipped here, so a burst of identical messages makes a single
                ' event-log entry.
                If Not bRepeat Then
                    ' A failed write is only printed, so ErrorLogged is still raised.
                    Try
                        EventLog.WriteEntry(LogWindowsName, oDetail.Summary + vbNewLine + oDetail.Detail + vbNewLine + sLocation, eEventLogEntryType)
                    Catch ex As Exception
                        Debug.Print(ex.Message)
                    End Try
                End If
            End If

            RaiseEvent ErrorLogged(oDetail)

        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

    End Sub

    Private Sub AddItemToList(ByVal oLogItem As ListViewItem)

        If Me.lstOutput.InvokeRequired Then
            Me.lstOutput.Invoke(New Action(Of Object)(AddressOf AddItemToList), oLogItem)
        Else
            ' Inserting at index 0 keeps the newest row at the top.
            Me.lstOutput.Items.Insert(0, oLogItem)
        End If

    End Sub

    ''' <summary>
    ''' DoEvents lets the label repaint while the caller keeps the UI thread busy.
    ''' </summary>
    Public Sub LogStatus(ByVal sText As String)

        Try
            Debug.Print(sText)
            lblStatus.Text = sText
            Application.DoEvents()
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

    End Sub

    Private Sub cmdHide_Click(sender As Object, e As EventArgs) Handles cmdHide.Click
        ' When the status bar is shown, only the list is hidden, so status text stays visible.
        If ShowStatusBar Then
            lstOutput.Hide()
        Else
            Me.Hide()
        End If
    End Sub

    Private Sub ucErrorLog_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        Try
            ' The 10 pixels are slack beside the three fixed-width columns. For example, a width
            ' of 800 with fixed columns of 100, 50 and 150 leaves (800 - 310) / 2 = 245 for both
            ' Summary and Detail.
            Dim iColSizes As Integer = colTime.Width + colRpt.Width + colLocation.Width + 10
            Dim iRemaining As Integer = (Me.Width - iColSizes) / 2
            If iRemaining > 0 Then
                colSummary.Width = iRemaining
                colDetail.Width = iRemaining
            End If
            ' Keeps the hide button 17 pixels in from the right edge as the control resizes.
            cmdHide.Left = Me.Width - cmdHide.Width - 17
            cmdHide.Visible = ShowHideButton
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    Private Sub ucErrorLog_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try
            lblStatus.Visible = ShowStatusBar
            lstOutput.BackColor = Me.BackColor
            ' Index sets the order of the menu items: Copy first, then View.
            moMenu.MenuItems.AddRange(New MenuItem() {moMenuCopy, moMenuView})

            moMenuCopy.Index = 0
            moMenuCopy.Text = "&Copy"
            moMenuView.Index = 1
            moMenuView.Text = "&View"

        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    Private Sub lstOutput_MouseClick(sender As Object, e As MouseEventArgs) Handles lstOutput.MouseClick
        Try
            If e.Button = MouseButtons.Right Then
                moMenu.Show(lstOutput, e.Location)
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    Private Sub moMenuCopy_Click(sender As Object, e As EventArgs) Handles moMenuCopy.Click
        Try
            ' If no row is selected, SelectedItems(0) throws, and the exception is only printed.
            Clipboard.SetText(TextSummary(lstOutput.SelectedItems(0)))
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    Private Sub moMenuView_Click(sender As Object, e As EventArgs) Handles moMenuView.Click
        Try
            MsgBox(TextSummary(lstOutput.SelectedItems(0)))
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    Private Sub lstOutput_DoubleClick(sender As Object, e As EventArgs) Handles lstOutput.DoubleClick
        Try
            MsgBox(TextSummary(lstOutput.SelectedItems(0)))
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the text for the Copy, View and double-click actions from the subitem layout that
    ''' LogMessage creates: time, summary, detail, repeat count and location. The heading line is
    ''' left out for a state index that matches no LogStates case. If any step throws, the function
    ''' returns Nothing.
    ''' </summary>
    Private Function TextSummary(oItem As ListViewItem) As String
        Try
            Dim sText As String = ""

            Select Case oItem.StateImageIndex
                Case LogStates.LSInfo
                    sText = "Info @ " & oItem.SubItems(0).Text & vbNewLine
                Case LogStates.LSWarning
                    sText = "Warning @ " & oItem.SubItems(0).Text & vbNewLine
                Case LogStates.LSError
                    sText = "Error @ " & oItem.SubItems(0).Text & vbNewLine
                Case LogStates.LSClear
                    sText = "Clear @ " & oItem.SubItems(0).Text & vbNewLine
            End Select

            sText += "Summary: " & oItem.SubItems(1).Text & vbNewLine &
                "Detail: " & oItem.SubItems(2).Text & vbNewLine &
                "Repeated: " & oItem.SubItems(3).Text & " times. Location: " & oItem.SubItems(4).Text

            Return sText

        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Function

    Private Sub lstOutput_ColumnWidthChanged(sender As Object, e As ColumnWidthChangedEventArgs) Handles lstOutput.ColumnWidthChanged
        Try
            ' Saving waits for RestoreColumnWidths, so widths changed during start-up or by the
            ' restore itself never overwrite the stored list.
            If bRestored Then
                ' Widths are saved as one comma-separated string in column order, for example
                ' "90,245,245,40,120".
                SaveSetting(Application.ProductName, "Settings", Me.Name & "Widths", String.Join(",", ColumnWidths))
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    Public Sub RestoreColumnWidths()
        Try
            ' An empty stored value means nothing was saved, and the current widths are kept.
            Dim sWidths As String = GetSetting(Application.ProductName, "Settings", Me.Name & "Widths", "")
            If sWidths <> "" Then
                Dim lWidths As New List(Of Integer)
                For Each s As String In sWidths.Split(",")
                    ' Each entry is converted to Integer on Add. A non-numeric entry throws, the
                    ' error is printed and bRestored stays False, so later width changes are not
                    ' saved.
                    lWidths.Add(s)
                Next
                ColumnWidths = lWidths
            End If
            ' Saving is switched on only after the restored widths are applied. The
            ' ColumnWidthChanged events raised by the restore therefore do not write back.
            bRestored = True
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    Public Property ColumnWidths() As List(Of Integer)
        Get
            Dim Widths As New List(Of Integer)
            For Each oColumn As ColumnHeader In lstOutput.Columns
                Widths.Add(oColumn.Width)
            Next
            Return Widths
        End Get
        Set(value As List(Of Integer))
            Dim i As Integer = 0
            ' Widths are applied by position from column 0.
            For Each iWidth As Integer In value
                lstOutput.Columns(i).Width = iWidth
                i += 1
            Next
        End Set
    End Property

    Public Function GetLogType(ByVal iState As LogStates) As String
        Try
            Select Case iState
                Case LogStates.LSInfo
                    Return "Information"
                Case LogStates.LSError
                    Return "Error"
                Case LogStates.LSWarning
                    Return "Warning"
                Case LogStates.LSClear
                    Return "Clear"
                Case Else
                    ' Values outside the known states are returned with their number, so callers
                    ' always get text.
                    Return "Unknown Error Type " & iState
            End Select

        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Function
End Class
