''' <summary>
''' Shows a modal prompt with one button for each given caption and returns the caption of the
''' button clicked. Show builds the buttons at run time, tags each with its caption and wires it to
''' ButtonHandler, then blocks in ShowDialog. The handler stores the tag in sSelectedOption and sets
''' DialogResult, which closes the dialog so Show can return the stored caption.
''' </summary>
Public Class frmMultiButtonMsgBox

    Dim sModule As String = "frmMultiButtonMsgBox"

    Public Event ErrorRaised(oDetail As ErrorLog.ErrorDetail)
    Dim sSelectedOption As String

    Public Function Show(sPrompt As String, sButtons() As String) As String

        Try

            lblPrompt.Text = sPrompt
            Me.Text = String.Empty
            Dim iButtonIndex As Integer
            For Each sLoopButton As String In sButtons
                Dim oNewButton As New System.Windows.Forms.Button
                oNewButton.Name = "cmd" & iButtonIndex
                oNewButton.Text = sLoopButton
                oNewButton.Tag = sLoopButton
                AddHandler oNewButton.Click, AddressOf Me.ButtonHandler
                Me.Controls.Add(oNewButton)
                oNewButton.Top = 36
                ' Buttons sit in 80-pixel slots starting at x=3, so the third button is at 163.
                oNewButton.Left = 3 + 80 * iButtonIndex
                iButtonIndex += 1
            Next
            ' Width adds the borders to a client area that covers every slot plus margins, so three
            ' buttons give a client width of 246.
            Me.Width = 6 + 80 * iButtonIndex + Me.Width - Me.ClientSize.Width

            CenterToParent()
            ShowDialog()

            Return sSelectedOption

        Catch ex As Exception
            ' The message is prefixed with the module and method name, and the original exception
            ' is kept as the inner one.
            Throw New Exception(sModule & "." & System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message, ex)
        End Try

    End Function

    Private Function ButtonHandler(sender As Object, e As EventArgs)

        Try

            Dim oButton As Button = sender
            sSelectedOption = oButton.Tag
            ' Only a caption of exactly "Cancel" gives a Cancel result; any other caption gives
            ' OK, and both close the dialog.
            If sSelectedOption = "Cancel" Then
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Else
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            End If


        Catch ex As Exception
            Throw New Exception(sModule & "." & System.Reflection.MethodBase.GetCurrentMethod().Name & ":" & ex.Message, ex)
        End Try

    End Function

End Class
