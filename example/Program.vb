Imports About
Imports ErrorLog
Imports Extensions
Imports Extensions.API

''' <summary>
''' Example program: one form that calls the three libraries.
''' </summary>
Module Program
    Sub Main()
        ' Run keeps the message loop going until MainForm closes, and the program ends then.
        Application.Run(New MainForm)
    End Sub
End Module

Public Class MainForm
    Inherits Form

    Private ReadOnly oLog As New ucErrorLog With {.Dock = DockStyle.Fill, .ShowStatusBar = True}
    ''' <summary>
    ''' Field initializers run in declaration order, so oLog already exists here; setting ErrorLog
    ''' joins the status line to the log's ErrorLogged event, so each logged message also shows on
    ''' the bottom line.
    ''' </summary>
    Private ReadOnly oStatus As New ucStatusLine With {.Dock = DockStyle.Bottom, .ErrorLog = oLog}
    Private ReadOnly txtInput As New TextBox With {.Dock = DockStyle.Top}

    Public Sub New()
        Text = "Example"
        Size = New Size(900, 500)
        Dim pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        ' Each of these buttons logs the current text box contents as its summary, with no detail
        ' or location.
        AddButton(pnlButtons, "Log information", Sub() oLog.LogMessage(LogStates.LSInfo, txtInput.Text))
        AddButton(pnlButtons, "Log warning", Sub() oLog.LogMessage(LogStates.LSWarning, txtInput.Text))
        AddButton(pnlButtons, "Log error", Sub() oLog.LogMessage(LogStates.LSError, txtInput.Text))
        AddButton(pnlButtons, "Ask a question", AddressOf Ask)
        AddButton(pnlButtons, "About", AddressOf ShowAbout)
        AddButton(pnlButtons, "System (file|section|key)", AddressOf LogSystem)
        ' Docking runs from the last control in the collection to the first, so txtInput takes the
        ' top edge and the button panel sits under it. The status line takes the bottom, and oLog,
        ' first in the list, fills what is left.
        Controls.AddRange({oLog, oStatus, pnlButtons, txtInput})
    End Sub

    Private Sub AddButton(pnlButtons As FlowLayoutPanel, sText As String, oClick As Action)
        Dim cmdButton As New Button With {.Text = sText, .AutoSize = True}
        ' The lambda drops the sender and event arguments, so any parameterless Action can serve
        ' as a click handler.
        AddHandler cmdButton.Click, Sub() oClick()
        pnlButtons.Controls.Add(cmdButton)
    End Sub

    Private Sub Ask()
        Dim oTimer As New CSoftTimer()
        Dim sAnswer As String = New frmMultiButtonMsgBox().Show("Save the changes?", {"Yes", "No", "Cancel"})
        ' The timer is stopped only after the modal box closes, so Elapsed covers the whole time
        ' the question was open.
        oTimer.ClockStop()
        oLog.LogMessage(LogStates.LSInfo, "Answer: " & sAnswer, "Answered after " & oTimer.Elapsed & " ms")
    End Sub

    Private Sub ShowAbout()
        Dim oAbout As New ucAbout With {.Description = "Shows the Extensions, ErrorLog and About libraries.",
            .Version = "1.0", .VersionDate = "2026-12-15", .Copyright = "Copyright (c) 2026",
            .Website = "example.com", .LicenceURL = "example.com/licence", .DocumentationURL = "example.com/docs",
            .LicencingModel = ucAbout.Licencing.Donationware}
        ' Failures inside the About control go to the same log, and through it to the status line.
        AddHandler oAbout.ErrorRaised, Sub(oDetail) oLog.LogMessage(oDetail)
        Dim frm As New Form With {.Text = "About", .ClientSize = oAbout.Size}
        frm.Controls.Add(oAbout)
        frm.Show(Me)
    End Sub

    Private Sub LogSystem()
        oLog.LogMessage(LogStates.LSInfo, "Last input " & CAPI.LastInputTime() & " s ago",
                        "Notification state: " & CAPI.GetUserNotificationState().ToString())
        ' Input such as "settings.ini|Database|Server" splits into file, section and key; any
        ' other count of parts shows a hint on the status label instead.
        Dim sParts() As String = txtInput.Text.Split("|"c)
        If sParts.Length = 3 Then
            oLog.LogMessage(LogStates.LSInfo, "INI value: " & CAPI.GetPrivateProfileString(sParts(1), sParts(2), "(not found)", sParts(0)))
        Else
            oLog.LogStatus("Type file|section|key in the text box to read an INI value.")
        End If
    End Sub

End Class
