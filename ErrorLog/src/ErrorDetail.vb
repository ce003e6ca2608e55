''' <summary>
''' Holds one log entry: a status, a summary, and optional detail, location and exception. The
''' constructor sets all five properties, and any omitted exception stays Nothing.
''' </summary>
Public Class ErrorDetail
    Property Status As LogStates
    Property Location As String
    Property Summary As String
    Property Detail As String
    Property Ex As Exception
    Public Sub New(iStatus As LogStates, sSummary As String, Optional sDetail As String = "", Optional sLocation As String = "", Optional oEx As Exception = Nothing)
        Status = iStatus
        Summary = sSummary
        Detail = sDetail
        Location = sLocation
        Ex = oEx
    End Sub
End Class
