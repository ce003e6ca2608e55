''' <summary>
''' Displays one ErrorDetail as an icon and a summary text. A status arrives either through a direct
''' SetStatus call or from the attached ucErrorLog's ErrorLogged event, which forwards to SetStatus.
''' The latest detail is held in oError so the details button can show it in a message box and the
''' clear button can drop it. The icon index is the LogStates value, so the image order must follow
''' the enum.
''' </summary>
Public Class ucStatusLine

#Region "Properties"

    Dim oError As ErrorDetail
    Dim bShowDetails As Boolean
    Dim sLocation As String
    ''' <summary>
    ''' Assigning a log here routes its ErrorLogged events into SetStatus.
    ''' </summary>
    Public WithEvents ErrorLog As ucErrorLog
    Public Property ShowDetailsButton()
        Get
            Return bShowDetails
        End Get
        Set(value)
            ' Setting the property also shows or hides the details button.
            bShowDetails = value
            cmdDetails.Visible = bShowDetails
        End Set
    End Property
#End Region

#Region "Events"
    Private Sub ucStatusLine_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            lblIcon.ImageIndex = LogStates.LSInfo
            lblStatus.Text = ""
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    Public Sub SetStatus(oStatus As ErrorDetail)
        oError = oStatus
        ' With an exception attached, the file line of its top stack frame is appended to
        ' Location, e.g. " L 42", on the passed object itself and on every call.
        If oError.Ex IsNot Nothing Then
            Dim oStack As New StackTrace(oError.Ex, True)
            If oStack.FrameCount > 0 Then
                oError.Location += " L " & oStack.GetFrame(0).GetFileLineNumber.ToString
            End If
        End If
        lblIcon.ImageIndex = oError.Status
        lblStatus.Text = oError.Summary
    End Sub
    Public Sub SetStatus(oState As LogStates, sText As String)
        ' Wraps the plain text in a new record so the details button still has something to show.
        oError = New ErrorDetail(oState, sText, "")
        lblIcon.ImageIndex = oState
        lblStatus.Text = sText
    End Sub
    Private Sub ErrorLog_ErrorLogged(oDetail As ErrorDetail) Handles ErrorLog.ErrorLogged
        SetStatus(oDetail)
    End Sub
    Private Sub ucStatusLine_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        lblIcon.Height = Me.Height
        lblIcon.Width = Me.Height
    End Sub
    Private Sub cmdDetails_Click(sender As Object, e As EventArgs) Handles cmdDetails.Click
        Try
            If oError Is Nothing Then Exit Sub
            Dim sText As String = ""
            ' A status outside these four cases leaves the header empty, so only detail and
            ' location appear.
            Select Case oError.Status
                Case LogStates.LSInfo
                    sText = "Info @ " & oError.Summary & vbCrLf
                Case LogStates.LSWarning
                    sText = "Warning @ " & oError.Summary & vbCrLf
                Case LogStates.LSError
                    sText = "Error @ " & oError.Summary & vbCrLf
                Case LogStates.LSClear
                    sText = "Clear @ " & oError.Summary & vbCrLf
            End Select
            sText += "Detail: " & oError.Detail & vbCrLf & "Location: " & oError.Location
            MsgBox(sText)
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub
    Private Sub cmdClear_Click(sender As Object, e As EventArgs) Handles cmdClear.Click
        ' With no record held, the details button does nothing until the next status.
        oError = Nothing
        lblStatus.Text = ""
        lblIcon.ImageIndex = LogStates.LSInfo

    End Sub

#End Region

End Class
