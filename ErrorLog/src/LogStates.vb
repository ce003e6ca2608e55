''' <summary>
''' Values double as image indexes for the status line's icon.
''' </summary>
Public Enum LogStates
    LSInfo = 0
    LSWarning = 1
    LSError = 2
    LSClear = 3
End Enum
