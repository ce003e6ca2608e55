' Declares Win32 functions from user32, kernel32, shell32, advapi32, version, winmm and mpr as
' Shared P/Invoke bindings, with a few managed helpers that turn their raw results into .NET
' values. Many functions are declared twice: once with IntPtr handles and Auto or Unicode
' marshalling, and once as ANSI entry points with Int32 handles and VBByRefStr strings. The
' compiler picks between them by the argument types given. Several declarations only work as
' sequences: size the version block before reading it, open or create a registry key before using
' and closing it, and start a shutdown before aborting it. Two helpers wrap any failure in an
' Exception whose message starts with "CAPI.<method>:" and keep the original as the inner
' exception.
Imports System.Runtime.InteropServices
Imports Extensions.API
Imports System.Reflection
Imports System.Text

Namespace API
Public Class CAPI
    Private sModule As String = "CAPI"

#Region " ErrorRaisedEvent "
    ''' <summary>
    ''' Instance event that hands an ErrorLog.ErrorDetail to handlers; every method in the class is
    ''' Shared, so a handler can only be attached through a CAPI instance.
    ''' </summary>
    Public Event ErrorRaised(ByVal oDetail As ErrorLog.ErrorDetail)
#End Region

#Region " DLL Calls "

    ''' <summary>
    ''' Eight distinct codes: 0, 1, and every integer from -1 to -6; the source order is not
    ''' numeric, so compare results by member rather than by position.
    ''' </summary>
    Public Enum ReturnCodes As Integer

        DISP_CHANGE_SUCCESSFUL = 0
        DISP_CHANGE_BADDUALVIEW = -6
        DISP_CHANGE_BADFLAGS = -4
        DISP_CHANGE_BADMODE = -2
        DISP_CHANGE_BADPARAM = -5
        DISP_CHANGE_FAILED = -1

        DISP_CHANGE_NOTUPDATED = -3
        DISP_CHANGE_RESTART = 1

    End Enum

    ''' <summary>
    ''' Values run consecutively from 1 to 7, so GetUserNotificationState maps each native state in
    ''' that range to a named member with a plain cast.
    ''' </summary>
    Public Enum NotificationStates As Integer

        QUNS_NOT_PRESENT = 1
        QUNS_BUSY = 2
        QUNS_RUNNING_D3D_FULL_SCREEN = 3
        QUNS_PRESENTATION_MODE = 4
        QUNS_ACCEPTS_NOTIFICATIONS = 5
        QUNS_QUIET_TIME = 6
        QUNS_APP = 7

    End Enum

    ''' <summary>
    ''' Packs two 16-bit halves into one Integer: loWord is masked to its low 16 bits and hiWord is
    ''' shifted into the high half. For example, MAKELONG(5, 2) gives 2*65536+5 = 131077, and a
    ''' loWord of &amp;H12345 contributes only &amp;H2345. A hiWord of &amp;H8000 or more sets the
    ''' sign bit, so the result is negative; VB shifts drop high bits instead of overflowing.
    ''' </summary>
    Public Shared Function MAKELONG(ByVal loWord As Integer, ByVal hiWord As Integer) As Integer
        Return (hiWord << 16) Or (loWord And &HFFFF)
    End Function

    ''' <summary>
    ''' Both search arguments are strings here; the two overloads below bind the same entry point
    ''' but take an IntPtr in one slot, so passing IntPtr.Zero there sends a null pointer and the
    ''' search matches on caption or class alone.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="FindWindow", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function FindWindow(ByVal lpClassName As String,
ByVal lpWindowName As String) As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="FindWindow", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function FindWindowByCaption(ByVal zero As IntPtr, ByVal lpWindowName As String) As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="FindWindow", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function FindWindowByClass(ByVal lpClassName As String, ByVal zero As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' Walks the children of parentHandle: pass IntPtr.Zero as childAfter to start at the first
    ''' child, or the previous result to continue; IntPtr.Zero comes back when nothing further
    ''' matches.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="FindWindowEx", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function FindWindowEx(ByVal parentHandle As IntPtr, ByVal childAfter As IntPtr, ByVal lclassName As String, ByVal windowTitle As String) As IntPtr
    End Function

    <DllImport("user32.dll", ExactSpelling:=True, CharSet:=CharSet.Auto)>
    Public Shared Function GetParent(
ByVal hWnd As IntPtr
) As IntPtr
    End Function


    <DllImport("user32.dll", EntryPoint:="GetWindow", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function GetWindow(ByVal hWnd As IntPtr, ByVal msg As WndMsg) As IntPtr
    End Function

    ''' <summary>
    ''' The StringBuilder needs a capacity of at least nMaxCount; the result is the number of
    ''' characters copied, or 0 on failure, with the error code then available from
    ''' Marshal.GetLastWin32Error because SetLastError is True.
    ''' </summary>
    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function GetClassName(ByVal hwnd As IntPtr, <Out> ByVal lpClassName As StringBuilder, ByVal nMaxCount As Integer) As Integer
    End Function

    ''' <summary>
    ''' The lock request is asynchronous, so True means the request was accepted, not that the
    ''' desktop is already locked.
    ''' </summary>
    <DllImport("user32.dll", SetLastError:=True)>
    Public Shared Function LockWorkStation() As Boolean
    End Function

    ''' <summary>
    ''' Tells FormatMessage to look the id up in the system message table, which is how
    ''' APIErrorToString turns a number into text.
    ''' </summary>
    Public Const FORMAT_MESSAGE_FROM_SYSTEM As Int32 = &H1000

    ''' <summary>
    ''' Writes the text of a system message into lpBuffer and returns its length, or 0 when there
    ''' is none.
    ''' </summary>
    <DllImport("kernel32", EntryPoint:="FormatMessageA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function FormatMessage(ByVal dwFlags As Int32, ByVal lpSource As IntPtr, ByVal dwMessageId As Int32, ByVal dwLanguageId As Int32,
        <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpBuffer As String, ByVal nSize As Int32, ByVal Arguments As IntPtr) As Int32
    End Function

    ''' <summary>
    ''' Converts a Win32 error code to its system message; registry functions below return such
    ''' codes directly, while calls declared with SetLastError expose theirs through
    ''' Marshal.GetLastWin32Error.
    ''' </summary>
    Public Shared Function APIErrorToString(ByRef lError As Integer) As String
        Try
            Dim sBuffer As String

            Dim lErrMsgLen As Integer

            Dim nSize As Integer = 1000

            ' The buffer starts as 1000 spaces that FormatMessage overwrites through VBByRefStr.
            ' Its return value is the character count, so Left drops the unused padding; a count
            ' of 25 keeps the first 25 characters, including the line break that system messages
            ' usually end with.
            sBuffer = Space(nSize)
            lErrMsgLen = FormatMessage(FORMAT_MESSAGE_FROM_SYSTEM, 0, lError, 0, sBuffer, nSize, 0)

            ' A nonzero length converts to True. Zero means no system text exists for the code, so
            ' an unknown code of 12345 yields "System error code: 12345".
            If lErrMsgLen Then
                APIErrorToString = Left(sBuffer, lErrMsgLen)
            Else
                APIErrorToString = "System error code: " & CStr(lError)
            End If

            Exit Function

        Catch ex As Exception
            ' The message becomes "CAPI.APIErrorToString:" plus the original message, and the
            ' caught exception is kept as InnerException.
            Throw New Exception("CAPI." & MethodBase.GetCurrentMethod.Name & ":" & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Blocks until the target window's procedure has handled the message; what the IntPtr result
    ''' means depends on the message sent.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As WndMsg, ByVal wParam As IntPtr,
                                       ByVal lParam As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' Same native function, with lParam marshalled as a pointer to the string's text, for messages
    ''' whose lParam carries text.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function SendMessageByString(ByVal hWnd As IntPtr, ByVal Msg As WndMsg, ByVal wParam As IntPtr,
                                       ByVal lParam As String) As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="SendMessageA", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function SendMessageByObject(ByVal hWnd As IntPtr, ByVal Msg As WndMsg, ByVal wParam As IntPtr,
                                       ByVal lParam As Object) As IntPtr
    End Function


    ''' <summary>
    ''' Returns after timeout milliseconds if the target does not respond; the message's own result
    ''' arrives through result, and a zero return means failure or timeout.
    ''' </summary>
    <DllImport("user32.dll", SetLastError:=True)>
    Public Shared Function SendMessageTimeout(ByVal windowHandle As System.IntPtr, ByVal Msg As Integer, ByVal wParam As System.IntPtr, ByVal lParam As System.IntPtr,
                                                 ByVal flags As SendMessageTimeoutFlags, ByVal timeout As Integer, ByRef result As System.IntPtr) As System.IntPtr
    End Function
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function SetActiveWindow(ByVal hWnd As IntPtr) As IntPtr
    End Function
    ''' <summary>
    ''' Fills the structure with the tick count of the session's last keyboard or mouse input.
    ''' </summary>
    <DllImport("user32.dll")>
    Public Shared Function GetLastInputInfo(ByRef plii As LASTINPUTINFO) As Boolean
    End Function
    Public Shared Function LastInputTime() As Integer
        Try
            Dim lastInputInfo As New LASTINPUTINFO()

            ' cbSize must equal the structure's marshalled size before the call, or the native
            ' function rejects it and returns False.
            lastInputInfo.cbSize = Marshal.SizeOf(lastInputInfo)
            lastInputInfo.dwTime = 0

            ' Idle time is TickCount minus dwTime in milliseconds, rounded to whole seconds:
            ' 125700 and 120000 give 5700 ms, which is 5.7 and CInt rounds to 6. When the call
            ' returns False, no Return runs and the function yields 0.
            If CAPI.GetLastInputInfo(lastInputInfo) Then
                Return CInt((Environment.TickCount() - lastInputInfo.dwTime) / 1000)
            End If
        Catch ex As Exception
            Throw New Exception("CAPI." & MethodBase.GetCurrentMethod.Name & ":" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Asks the shell whether the user can currently receive notifications and returns the state as
    ''' a NotificationStates member.
    ''' </summary>
    Public Shared Function GetUserNotificationState() As NotificationStates
        Dim iState As Integer

        ' iState starts at 0, which matches no member; if the native call leaves it unchanged, the
        ' cast yields that undefined value 0 without throwing.
        SHQueryUserNotificationState(iState)
        Return CType(iState, NotificationStates)
    End Function

    ''' <summary>
    ''' No CharSet is given, so the ANSI form is bound and the text comes back as ANSI; lpString
    ''' needs a capacity of at least cch.
    ''' </summary>
    <DllImport("user32.dll")>
    Public Shared Function GetWindowText(ByVal hwnd As Integer, ByVal lpString As StringBuilder, ByVal cch As Integer) As Integer
    End Function

    ''' <summary>
    ''' The length excludes the terminator, so add 1 when sizing a buffer for GetWindowText.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function GetWindowTextLength(ByVal hwnd As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' The Boolean reports whether the window was visible before the call, not whether the command
    ''' succeeded.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function ShowWindow(ByVal hwnd As IntPtr, ByVal nCmdShow As ShowWindowCommands) As Boolean
    End Function

    ''' <summary>
    ''' GlobalAlloc returns a handle, GlobalLock turns it into an address, and each lock needs a
    ''' matching GlobalUnlock before GlobalFree releases the block.
    ''' </summary>
    <DllImport("kernel32", CharSet:=CharSet.Ansi)>
    Public Shared Function GlobalAlloc(ByVal wFlags As Integer, ByVal dwBytes As Integer) As Integer
    End Function

    <DllImport("kernel32", CharSet:=CharSet.Ansi)>
    Public Shared Function GlobalFree(ByVal hMem As Integer) As Integer
    End Function

    <DllImport("kernel32", CharSet:=CharSet.Ansi)>
    Public Shared Function GlobalLock(ByVal hMem As Integer) As Integer
    End Function

    <DllImport("kernel32", CharSet:=CharSet.Ansi)>
    Public Shared Function GlobalUnlock(ByVal hMem As Integer) As Integer
    End Function

    <DllImport("kernel32", CharSet:=CharSet.Ansi)>
    Public Shared Sub MoveMemory(ByVal Destination As Integer, ByVal Source As Integer, ByVal Length As Integer)
    End Sub

    <DllImport("kernel32.dll", CharSet:=CharSet.Ansi)>
    Public Shared Sub CopyMemory(ByVal Destination As Integer, ByVal Source As Integer, ByVal Length As Integer)
    End Sub

    ''' <summary>
    ''' Overload chosen by argument type: a String source is marshalled as a pointer to its ANSI
    ''' text, so Length counts bytes of that text.
    ''' </summary>
    <DllImport("kernel32.dll", CharSet:=CharSet.Ansi)>
    Public Shared Sub CopyMemory(ByVal Destination As Integer, ByVal Source As String, ByVal Length As Integer)
    End Sub

    ''' <summary>
    ''' Length should match the marshalled size of the structure, for example from Marshal.SizeOf.
    ''' </summary>
    <DllImport("kernel32.dll", CharSet:=CharSet.Ansi)>
    Public Shared Sub CopyMemory(ByVal Destination As IntPtr, ByVal Source As DROPLISTS, ByVal Length As Integer)
    End Sub

    ''' <summary>
    ''' The rectangle is relative to the client area, so its origin is 0,0 and its far corner gives
    ''' the client width and height.
    ''' </summary>
    <DllImport("User32", SetLastError:=True)>
    Public Shared Function GetClientRect(ByVal hWnd As System.IntPtr, ByRef lpRect As RECT) As Integer
    End Function

    ''' <summary>
    ''' ByRef lets the native call overwrite the passed value with screen coordinates in place.
    ''' </summary>
    <DllImport("User32", SetLastError:=True)>
    Public Shared Function ClientToScreen(ByVal hWnd As System.IntPtr, ByRef lpRect As RECT) As Integer
    End Function

    ''' <summary>
    ''' The position or size arguments are ignored when uFlags asks to keep the current position or
    ''' size; True means success.
    ''' </summary>
    <DllImport("User32", SetLastError:=True)>
    Public Shared Function SetWindowPos(ByVal hWnd As System.IntPtr,
                     ByVal hWndInsertAfter As SetWindowPosConst,
                     ByVal X As Integer, ByVal Y As Integer,
                     ByVal cx As Integer, ByVal cy As Integer,
                     ByVal uFlags As SetWindowPosFlags) As Boolean
    End Function

    ''' <summary>
    ''' Returns an HRESULT and writes the state into result; GetUserNotificationState wraps this
    ''' call.
    ''' </summary>
    <DllImport("shell32", SetLastError:=True)>
    Public Shared Function SHQueryUserNotificationState(ByRef result As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' With no CharSet given, lpvParam is passed as a pointer to ANSI text, so this form suits only
    ''' actions whose parameter is a string.
    ''' </summary>
    <DllImport("user32")>
    Public Shared Function SystemParametersInfo(ByVal uAction As Integer, ByVal uParam As Integer, ByVal lpvParam As String,
                                                ByVal fuWinIni As Integer) As Integer
    End Function

    ''' <summary>
    ''' Returns the number of icons extracted. Each output holds a single handle, so pass 1 for
    ''' amountIcons; the caller owns the icons it receives and frees them with DestroyIcon.
    ''' </summary>
    <DllImport("Shell32.dll", EntryPoint:="ExtractIconExW", CharSet:=CharSet.Unicode, ExactSpelling:=True, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function ExtractIconEx(ByVal sFile As String, ByVal iIndex As Integer, ByRef piLargeVersion As IntPtr,
                                         ByRef piSmallVersion As IntPtr, ByVal amountIcons As Integer) As Integer
    End Function

    ''' <summary>
    ''' False means the call failed and the structure's contents should not be used.
    ''' </summary>
    <DllImport("kernel32.dll", CharSet:=CharSet.Ansi)>
    Public Shared Function GetSystemPowerStatus(ByRef lpSystemPowerStatus As SYSTEM_POWER_STATUS) As Boolean
    End Function

    ''' <summary>
    ''' Cancels a shutdown started by InitiateSystemShutdown while its timeout is still running;
    ''' VBByRefStr lets a VB String be passed ByRef as ANSI text.
    ''' </summary>
    <DllImport("advapi32.dll", EntryPoint:="AbortSystemShutdownA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function AbortSystemShutdown(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpMachineName As String) As Int32
    End Function

    <DllImport("kernel32", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function FindClose(ByVal hFindFile As Int32) As Int32
    End Function

    <DllImport("user32", EntryPoint:="FindWindowExA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function FindWindowEx(ByVal hWndParent As Int32, ByVal hWndChildAfter As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpClassName As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpWindowName As String) As Int32
    End Function

    ''' <summary>
    ''' The Int32 flags count any nonzero value as true; dwTimeout is in seconds, and during that
    ''' interval AbortSystemShutdown can still cancel.
    ''' </summary>
    <DllImport("advapi32.dll", EntryPoint:="InitiateSystemShutdownA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function InitiateSystemShutdown(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpMachineName As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpMessage As String, ByVal dwTimeout As Int32, ByVal bForceAppsClosed As Int32, ByVal bRebootAfterShutdown As Int32) As Int32
    End Function

    ''' <summary>
    ''' Alias for GetTickCount: milliseconds since system start held in an Int32, which turns
    ''' negative after about 24.9 days and later wraps.
    ''' </summary>
    <DllImport("kernel32", EntryPoint:="GetTickCount", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function GetCurrentTime() As Int32
    End Function

    <DllImport("user32", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function GetDesktopWindow() As Int32
    End Function

    ''' <summary>
    ''' Call GetFileVersionInfoSize first, allocate lpData with that many bytes, pass the same size
    ''' as dwLen, then read entries with VerQueryValue.
    ''' </summary>
    <DllImport("version.dll", EntryPoint:="GetFileVersionInfoA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function GetFileVersionInfo(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef lptstrFilename As String, ByVal dwHandle As Int32, ByVal dwLen As Int32, ByVal lpData() As Byte) As Int32
    End Function

    ''' <summary>
    ''' Returns the byte size of the version block, or 0 when the file has none.
    ''' </summary>
    <DllImport("version.dll", EntryPoint:="GetFileVersionInfoSizeA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function GetFileVersionInfoSize(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef lptstrFilename As String, ByVal lpdwHandle As Int32) As Int32
    End Function

    <DllImport("user32", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function GetNextWindow(ByVal hwnd As Int32, ByVal wFlag As Int32) As Int32
    End Function

    ''' <summary>
    ''' Copies the value of lpKeyName in section lpAppName of the INI file into lpReturnedString, or
    ''' lpDefault when the key is missing, and returns the character count.
    ''' </summary>
    <DllImport("kernel32", EntryPoint:="GetPrivateProfileStringA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Private Shared Function GetPrivateProfileStringX(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpAppName As String,
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpKeyName As String,
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpDefault As String,
            ByVal lpReturnedString As StringBuilder,
            ByVal nSize As Int32,
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpFileName As String) As Int32
    End Function

    'Wrapper for the GetPrivateProfileString API function declared above.
    'It creates the return buffer and returns its contents as a string.
    Public Shared Function GetPrivateProfileString(sApplication As String, sKeyName As String, sDefault As String, sFileName As String) As String
        ' Passing Capacity as nSize keeps the native write inside the 500-character buffer; longer
        ' values come back truncated, and a missing key returns sDefault.
        Dim strBuffer As New StringBuilder(500)

        GetPrivateProfileStringX(sApplication, sKeyName, sDefault, strBuffer,
                                 strBuffer.Capacity, sFileName)
        GetPrivateProfileString = strBuffer.ToString
    End Function

    ''' <summary>
    ''' The colour comes back as a COLORREF packed into an Int32, with red in the low byte.
    ''' </summary>
    <DllImport("user32", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function GetSysColor(ByVal nIndex As Int32) As Int32
    End Function

    <DllImport("kernel32", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function GetTickCount() As Int32
    End Function

    <DllImport("user32", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function GetWindow(ByVal hwnd As Int32, ByVal wCmd As Int32) As Int32
    End Function

    ''' <summary>
    ''' Fill lpString with cch spaces before the call; the return value is the character count, so
    ''' take that many from the left, as APIErrorToString does.
    ''' </summary>
    <DllImport("user32", EntryPoint:="GetWindowTextA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function GetWindowText(ByVal hwnd As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpString As String, ByVal cch As Int32) As Int32
    End Function

    ''' <summary>
    ''' KillTimer must receive the same hwnd and nIDEvent that were passed to SetTimer.
    ''' </summary>
    <DllImport("user32", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function KillTimer(ByVal hwnd As Int64, ByVal nIDEvent As Int64) As Int64
    End Function

    ''' <summary>
    ''' Int32 overloads of SendMessageA; VB chooses between these and the IntPtr versions above by
    ''' the argument types.
    ''' </summary>
    <DllImport("user32", EntryPoint:="SendMessageA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function SendMessageBynum(ByVal hwnd As Int32, ByVal wMsg As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As Int32
    End Function

    <DllImport("user32", EntryPoint:="SendMessageA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function SendMessageByString(ByVal hwnd As Int32, ByVal wMsg As Int32, ByVal wParam As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lParam As String) As Int32
    End Function

    <DllImport("user32", EntryPoint:="SendMessageA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function SendMessage(ByVal hwnd As Int32, ByVal wMsg As Int32, ByVal wParam As Int32, ByVal lParam As Object) As Int32
    End Function

    <DllImport("user32", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function SetActiveWindow(ByVal hwnd As Int32) As Int32
    End Function

    ''' <summary>
    ''' Focus can only go to a window attached to the calling thread's message queue; the return
    ''' value is the window that previously had focus.
    ''' </summary>
    <DllImport("user32", EntryPoint:="SetFocus", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function SetFocusAPI(ByVal hwnd As Int32) As Int32
    End Function

    <DllImport("user32", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function SetTimer(ByVal hwnd As Int64, ByVal nIDEvent As Int64, ByVal uElapse As Int64, ByVal lpTimerFunc As Int64) As Int64
    End Function

    ''' <summary>
    ''' A result greater than 32 means success; 32 or less is an error code.
    ''' </summary>
    <DllImport("shell32.dll", EntryPoint:="ShellExecuteA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function ShellExecute(ByVal hwnd As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpOperation As String,
        <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpFile As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpParameters As String,
        <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpDirectory As String, ByVal nShowCmd As Int32) As Int32
    End Function

    <DllImport("winmm.dll", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function timeKillEvent(ByVal uID As Int64) As Int64
    End Function

    ''' <summary>
    ''' Returns an event id, or 0 on failure; uDelay and uResolution are in milliseconds, and the id
    ''' is what timeKillEvent needs to stop the event.
    ''' </summary>
    <DllImport("winmm.dll", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function timeSetEvent(ByVal uDelay As Int64, ByVal uResolution As Int64, ByVal lpFunction As Int64, ByVal dwUser As Int64, ByVal uFlags As Int64) As Int64
    End Function

    ''' <summary>
    ''' lpSubBlock selects an entry in the block filled by GetFileVersionInfo; lpBuffer receives a
    ''' pointer to the entry and puLen its length.
    ''' </summary>
    <DllImport("version.dll", EntryPoint:="VerQueryValueA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function VerQueryValue(ByVal pBlock() As Byte, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpSubBlock As String, ByRef lpBuffer As IntPtr, ByRef puLen As Int32) As Int32
    End Function

    <DllImport("user32", EntryPoint:="WinHelpA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function WinHelp(ByVal hwnd As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpHelpFile As String, ByVal wCommand As Int32, ByVal dwData As Int32) As Int32
    End Function

    ''' <summary>
    ''' Returns 0 on success, otherwise a system error code that APIErrorToString can describe.
    ''' </summary>
    <DllImport("mpr.dll", EntryPoint:="WNetAddConnectionA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function WNetAddConnection(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpszNetPath As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpszPassword As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpszLocalName As String) As Int64
    End Function

    <DllImport("mpr.dll", EntryPoint:="WNetCancelConnectionA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function WNetCancelConnection(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpszName As String, ByVal bForce As Int32) As Int64
    End Function

    ''' <summary>
    ''' cbRemoteName passes the buffer size in and, when the buffer is too small, receives the size
    ''' needed.
    ''' </summary>
    <DllImport("mpr.dll", EntryPoint:="WNetGetConnectionA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function WNetGetConnection(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpszLocalName As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpszRemoteName As String, ByRef cbRemoteName As Int32) As Int64
    End Function

    ''' <summary>
    ''' Creates the file, section or key as needed; read the value back with
    ''' GetPrivateProfileString.
    ''' </summary>
    <DllImport("kernel32", EntryPoint:="WritePrivateProfileStringA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function WritePrivateProfileString(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpApplicationName As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpKeyName As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpString As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpFileName As String) As Int32
    End Function

    ''' <summary>
    ''' Releases a handle from RegOpenKey, RegOpenKeyEx, RegCreateKey or RegConnectRegistry; each
    ''' opened key needs exactly one such call.
    ''' </summary>
    <DllImport("advapi32.dll", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function RegCloseKey(ByVal hKey As Int32) As Int32
    End Function

    ''' <summary>
    ''' Registry functions return the error code itself, 0 for success, rather than setting the last
    ''' error.
    ''' </summary>
    <DllImport("advapi32.dll", EntryPoint:="RegConnectRegistryA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function RegConnectRegistry(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpMachineName As String, ByVal hKey As Int32, ByRef phkResult As IntPtr) As Int32
    End Function

    <DllImport("advapi32.dll", EntryPoint:="RegCreateKeyA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function RegCreateKey(ByVal hKey As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpSubKey As String, ByRef phkResult As IntPtr) As Int32
    End Function

    <DllImport("advapi32.dll", EntryPoint:="RegDeleteKeyA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function RegDeleteKey(ByVal hKey As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpSubKey As String) As Int32
    End Function

    <DllImport("advapi32.dll", EntryPoint:="RegDeleteValueA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function RegDeleteValue(ByVal hKey As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpValueName As String) As Int32
    End Function

    ''' <summary>
    ''' Call with dwIndex from 0 upward until the return is no longer 0; lpName must already hold
    ''' cbName characters of space.
    ''' </summary>
    <DllImport("advapi32.dll", EntryPoint:="RegEnumKeyA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function RegEnumKey(ByVal hKey As Int32, ByVal dwIndex As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpName As String, ByVal cbName As Int32) As Int32
    End Function

    ''' <summary>
    ''' lpcbName and lpcbClass pass buffer sizes in and receive the lengths written.
    ''' </summary>
    <DllImport("advapi32.dll", EntryPoint:="RegEnumKeyExA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function RegEnumKeyEx(ByVal hKey As Int32, ByVal dwIndex As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpName As String, ByRef lpcbName As Int32, ByVal lpReserved As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpClass As String, ByRef lpcbClass As Int32, ByRef lpftLastWriteTime As System.Runtime.InteropServices.ComTypes.FILETIME) As Int32
    End Function

    <DllImport("advapi32.dll", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function RegFlushKey(ByVal hKey As Int32) As Int32
    End Function

    ''' <summary>
    ''' Loads a hive file under a subkey of hKey; RegUnLoadKey with the same subkey removes it.
    ''' </summary>
    <DllImport("advapi32.dll", EntryPoint:="RegLoadKeyA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function RegLoadKey(ByVal hKey As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpSubKey As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpFile As String) As Int32
    End Function

    ''' <summary>
    ''' With fAsynchronus nonzero the call returns at once and signals hEvent on a change; with zero
    ''' it blocks until a change occurs.
    ''' </summary>
    <DllImport("advapi32.dll", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function RegNotifyChangeKeyValue(ByVal hKey As Int32, ByVal bWatchSubtree As Int32, ByVal dwNotifyFilter As Int32, ByVal hEvent As Int32, ByVal fAsynchronus As Int32) As Int32
    End Function

    <DllImport("advapi32.dll", EntryPoint:="RegOpenKeyA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function RegOpenKey(ByVal hKey As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpSubKey As String, ByRef phkResult As IntPtr) As Int32
    End Function

    ''' <summary>
    ''' samDesired is the access mask requested for the handle written to phkResult.
    ''' </summary>
    <DllImport("advapi32.dll", EntryPoint:="RegOpenKeyExA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function RegOpenKeyEx(ByVal hKey As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpSubKey As String, ByVal ulOptions As Int32, ByVal samDesired As Int32, ByRef phkResult As IntPtr) As Int32
    End Function

    <DllImport("advapi32.dll", EntryPoint:="RegQueryInfoKeyA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function RegQueryInfoKey(ByVal hKey As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpClass As String, ByRef lpcbClass As Int32, ByVal lpReserved As Int32, ByRef lpcSubKeys As Int32, ByRef lpcbMaxSubKeyLen As Int32, ByRef lpcbMaxClassLen As Int32, ByRef lpcValues As Int32, ByRef lpcbMaxValueNameLen As Int32, ByRef lpcbMaxValueLen As Int32, ByRef lpcbSecurityDescriptor As Int32, ByRef lpftLastWriteTime As System.Runtime.InteropServices.ComTypes.FILETIME) As Int32
    End Function

    ''' <summary>
    ''' lpcbValue passes the buffer size in bytes and receives the number of bytes written.
    ''' </summary>
    <DllImport("advapi32.dll", EntryPoint:="RegQueryValueA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function RegQueryValue(ByVal hKey As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpSubKey As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpValue As String, ByRef lpcbValue As Int32) As Int32
    End Function

    <DllImport("advapi32.dll", EntryPoint:="RegReplaceKeyA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function RegReplaceKey(ByVal hKey As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpSubKey As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpNewFile As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpOldFile As String) As Int32
    End Function

    <DllImport("advapi32.dll", EntryPoint:="RegRestoreKeyA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function RegRestoreKey(ByVal hKey As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpFile As String, ByVal dwFlags As Int32) As Int32
    End Function

    <DllImport("advapi32.dll", EntryPoint:="RegUnLoadKeyA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Public Shared Function RegUnLoadKey(ByVal hKey As Int32, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpSubKey As String) As Int32
    End Function


#End Region

End Class


End Namespace
