Imports System.Runtime.InteropServices

Namespace API

    ''' <summary>
    ''' Window messages for SendMessage, and the relationship commands that GetWindow takes.
    ''' </summary>
    Public Enum WndMsg As Integer

        GW_HWNDFIRST = 0
        GW_HWNDLAST = 1
        GW_HWNDNEXT = 2
        GW_HWNDPREV = 3
        GW_OWNER = 4
        GW_CHILD = 5
        WM_SETTEXT = &HC
        WM_GETTEXT = &HD
        WM_GETTEXTLENGTH = &HE
        WM_CLOSE = &H10
        WM_KEYDOWN = &H100
        WM_KEYUP = &H101
        WM_COMMAND = &H111
        WM_SYSCOMMAND = &H112

    End Enum

    <Flags>
    Public Enum SendMessageTimeoutFlags As Integer

        SMTO_NORMAL = 0
        SMTO_BLOCK = 1
        SMTO_ABORTIFHUNG = 2
        SMTO_NOTIMEOUTIFNOTHUNG = 8
        SMTO_ERRORONEXIT = &H20

    End Enum

    ''' <summary>
    ''' cbSize must hold the size of the structure before GetLastInputInfo is called. dwTime is the
    ''' tick count of the last input.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure LASTINPUTINFO
        Public cbSize As Integer
        Public dwTime As Integer
    End Structure

    Public Enum ShowWindowCommands As Integer

        SW_HIDE = 0
        SW_SHOWNORMAL = 1
        SW_SHOWMINIMIZED = 2
        SW_SHOWMAXIMIZED = 3
        SW_SHOWNOACTIVATE = 4
        SW_SHOW = 5
        SW_MINIMIZE = 6
        SW_SHOWMINNOACTIVE = 7
        SW_SHOWNA = 8
        SW_RESTORE = 9
        SW_SHOWDEFAULT = 10

    End Enum

    ''' <summary>
    ''' The header of a file-drop list (DROPFILES). pFiles is the offset from the start of the
    ''' header to the file names; fWide is nonzero when the names are Unicode.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure DROPLISTS
        Public pFiles As Integer
        Public ptX As Integer
        Public ptY As Integer
        Public fNC As Integer
        Public fWide As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Public Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    ''' <summary>
    ''' The special window handles that SetWindowPos takes as hWndInsertAfter.
    ''' </summary>
    Public Enum SetWindowPosConst As Integer

        HWND_TOP = 0
        HWND_BOTTOM = 1
        HWND_TOPMOST = -1
        HWND_NOTOPMOST = -2

    End Enum

    <Flags>
    Public Enum SetWindowPosFlags As Integer

        SWP_NOSIZE = &H1
        SWP_NOMOVE = &H2
        SWP_NOZORDER = &H4
        SWP_NOREDRAW = &H8
        SWP_NOACTIVATE = &H10
        SWP_FRAMECHANGED = &H20
        SWP_SHOWWINDOW = &H40
        SWP_HIDEWINDOW = &H80
        SWP_NOOWNERZORDER = &H200

    End Enum

    <StructLayout(LayoutKind.Sequential)>
    Public Structure SYSTEM_POWER_STATUS
        Public ACLineStatus As Byte
        Public BatteryFlag As Byte
        Public BatteryLifePercent As Byte
        Public SystemStatusFlag As Byte
        Public BatteryLifeTime As Integer
        Public BatteryFullLifeTime As Integer
    End Structure

End Namespace
