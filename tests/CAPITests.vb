Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Extensions.API

' These run on the stand-in for the Windows DLLs in stubs/, which must be on LD_LIBRARY_PATH.
Public Class CAPITests

    <Fact>
    Public Sub GetPrivateProfileStringReadsAKeyOrGivesTheDefault()
        Dim sFile As String = Path.GetTempFileName()
        ' The file holds a comment line, the same key in an earlier section, spaces around "=" and
        ' a 600-character value.
        File.WriteAllLines(sFile, {"; settings", "[Other]", "Server=other", "[Database]", "Server = db.local", "Name=" & New String("x"c, 600)})
        Try
            ' Section and key match regardless of case, the spaces around the value are dropped,
            ' and the Other section's Server is not returned.
            Assert.Equal("db.local", CAPI.GetPrivateProfileString("database", "SERVER", "none", sFile))
            Assert.Equal("none", CAPI.GetPrivateProfileString("Database", "Port", "none", sFile))
            Assert.Equal("none", CAPI.GetPrivateProfileString("Missing", "Server", "none", sFile))
            ' The 600-character value comes back cut to its first 499 characters.
            Assert.Equal(New String("x"c, 499), CAPI.GetPrivateProfileString("Database", "Name", "none", sFile))
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub LastInputTimeCountsWholeSeconds()
        Dim iBefore As Integer = CAPI.LastInputTime()
        Thread.Sleep(1600)
        ' No input arrives during the 1.6 s sleep, so the count grows by one or two whole seconds,
        ' depending on where the second boundaries fall.
        Assert.InRange(CAPI.LastInputTime() - iBefore, 1, 2)
    End Sub

    <Fact>
    Public Sub GetUserNotificationStateAcceptsNotificationsOnADisplay()
        Assert.Equal(CAPI.NotificationStates.QUNS_ACCEPTS_NOTIFICATIONS, CAPI.GetUserNotificationState())
    End Sub

    <Fact>
    Public Sub APIErrorToStringGivesTheSystemTextOrTheCode()
        Assert.Equal("Access is denied." & vbCrLf, CAPI.APIErrorToString(5))
        ' A code with no system text falls back to a message that shows the number.
        Assert.Equal("System error code: 12345", CAPI.APIErrorToString(12345))
    End Sub

    <Fact>
    Public Sub DeclarationsTakeTheWin32Layout()
        ' With four-byte integers in sequential layout, DROPLISTS is five integers, 20 bytes, with
        ' fNC fourth at offset 12. SYSTEM_POWER_STATUS packs its four bytes into the first four,
        ' so BatteryLifeTime starts at 4 and the whole is 12.
        Assert.Equal({8, 20, 16, 12}, {GetType(LASTINPUTINFO), GetType(DROPLISTS), GetType(RECT), GetType(SYSTEM_POWER_STATUS)}.Select(Function(t) Marshal.SizeOf(t)))
        Assert.Equal(12, Marshal.OffsetOf(GetType(DROPLISTS), "fNC").ToInt32())
        Assert.Equal(4, Marshal.OffsetOf(GetType(SYSTEM_POWER_STATUS), "BatteryLifeTime").ToInt32())
        ' The opened key handle and the version data come back to the caller.
        Assert.All({"RegConnectRegistry", "RegCreateKey", "RegOpenKey", "RegOpenKeyEx", "GetFileVersionInfo"},
                   Sub(sName) Assert.True(GetType(CAPI).GetMethod(sName).GetParameters().Last().ParameterType.HasElementType, sName))
    End Sub

End Class
