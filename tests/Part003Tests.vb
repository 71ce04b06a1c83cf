Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit

' 003_PelriRa: usage tracking, its upload by FTP and by POST, and the error report dialog.
Public Class Part003Tests

    ''' <summary>
    ''' Each test instance gets a fresh GUID-based name, so it has its own registry subtree under
    ''' HKCU and counts from earlier runs or other tests cannot leak into the asserted values.
    ''' </summary>
    Private ReadOnly appName As String = "Tests" & Guid.NewGuid.ToString("N")

    ''' <summary>
    ''' Each instance also gets its own temporary folder as the app path, so the FTP test can check
    ''' that no CSV is left behind.
    ''' </summary>
    Private ReadOnly appPath As String = NewFolder()

    ''' <summary>
    ''' Wires an instrument to this test's name, folder and product code. The host is the FTP or
    ''' POST target, and the credentials match the user/pass the FTP server is started with.
    ''' </summary>
    Private Function NewInstrument(ByVal host As String) As PelriRa.clsInstrument
        Dim instrument As New PelriRa.clsInstrument
        instrument.SetAppName = appName
        instrument.SetAppPath = appPath
        instrument.SetProductCode = "TESTS"
        instrument.SetFTPHost = host
        instrument.SetAuthUserID = "user"
        instrument.SetAuthPassword = "pass"
        Return instrument
    End Function

    ''' <summary>
    ''' Opens the per-module usage key read-only. It returns Nothing when the key is absent, which
    ''' is how the FTP test tells whether usage was kept.
    ''' </summary>
    Private Function UsageKey(ByVal moduleName As String) As RegistryKey
        Return Registry.CurrentUser.OpenSubKey("SOFTWARE\BRINOMEX\" & appName & "\Usage\" & moduleName)
    End Function

    <Fact>
    Public Sub UsageTrackingCountsEachRunAndKeepsTheFirstStart()
        Dim instrument As PelriRa.clsInstrument = NewInstrument("")
        instrument.StartUsageTrack("frmOne")
        instrument.EndUsageTrack("frmOne")
        ' FirstTimeStartDate is read after the first run so the second run can be checked against
        ' it: Count goes from 1 to 2 while this value stays the same.
        Dim firstStart As String = UsageKey("frmOne").GetValue("FirstTimeStartDate")
        instrument.StartUsageTrack("frmOne")
        instrument.EndUsageTrack("frmOne")
        Dim key As RegistryKey = UsageKey("frmOne")
        ' Count is compared with the string "2", so the test expects it stored as a string value.
        Assert.Equal("2", key.GetValue("Count"))
        Assert.Equal(firstStart, key.GetValue("FirstTimeStartDate"))
        Assert.NotNull(key.GetValue("StartDate"))
        Assert.NotNull(key.GetValue("EndDate"))
        ' Start and end run back to back, so Seconds may well be 0; only a non-negative value is
        ' required.
        Assert.True(CInt(key.GetValue("Seconds")) >= 0)
    End Sub

    <Fact>
    Public Sub FtpUploadSendsTheCsvThenDeletesTheUsage()
        Dim root As String = NewFolder()
        Dim port As Integer
        Dim server As Process = StartFtpServer(root, port)
        Try
            Dim instrument As PelriRa.clsInstrument = NewInstrument("")
            instrument.StartUsageTrack("frmTwo")
            instrument.EndUsageTrack("frmTwo")
            ' With no server to take it, the usage stays for the next upload.
            NewInstrument("ftp://127.0.0.1:" & FreePort() & "/").FTPUsageLogToBRINOMEX()
            Assert.NotNull(UsageKey("frmTwo"))
            ' Only this second upload reaches a listening server. Stopping it in Finally kills the
            ' process even when an assert above fails.
            NewInstrument("ftp://127.0.0.1:" & port & "/").FTPUsageLogToBRINOMEX()
        Finally
            StopServer(server)
        End Try
        ' Single() fails unless exactly one CSV arrived on the server.
        Dim lines As String() = File.ReadAllLines(Directory.GetFiles(root, "*.csv").Single())
        Assert.StartsWith("ProductCode,ModuleID,Seconds,Count", lines(0))
        ' The row is compared in lower case, so the test does not fix the casing of product code
        ' and module ID: one run reads as 0 seconds and count 1.
        Assert.StartsWith("""tests"",""frmtwo"",""0"",""1"",", lines(1).ToLower)
        ' After a successful upload the whole Usage key is gone, not only the module's subkey, and
        ' the local CSV is removed too.
        Assert.Null(Registry.CurrentUser.OpenSubKey("SOFTWARE\BRINOMEX\" & appName & "\Usage"))
        Assert.Empty(Directory.GetFiles(appPath, "*.csv"))
    End Sub

    <Fact>
    Public Sub PostSendsTheUsageAsJson()
        Dim folder As String = NewFolder()
        Dim port As Integer
        Dim server As Process = StartVendorService(folder, port)
        Try
            ' For POST, the host setting carries an HTTP URL to the /UsageLog path instead of an
            ' FTP address.
            Dim instrument As PelriRa.clsInstrument = NewInstrument("http://127.0.0.1:" & port & "/UsageLog")
            instrument.StartUsageTrack("frmThree")
            instrument.EndUsageTrack("frmThree")
            instrument.POSTUsageLogToBRINOMEX()
        Finally
            StopServer(server)
        End Try
        Dim posted As String = File.ReadAllText(Directory.GetFiles(Path.Combine(folder, "posts")).Single())
        ' Unlike the quoted CSV fields, seconds and count are JSON numbers here.
        Assert.StartsWith("[{""prodcode"":""tests"",""moduleid"":""frmthree"",""seconds"":0,""count"":1,", posted.ToLower)
    End Sub

    ' Opens the error dialog, then presses the named button once it shows.
    Private Sub ReportError(ByVal serverAddress As String, ByVal buttonName As String)
        Dim dialog As New PelriRa.frmSendMessage
        dialog.SetBRINOMEXServerAddress = serverAddress
        ' On first show, clicks the named button found anywhere in the dialog's control tree;
        ' index 0 throws if no control has that name.
        AddHandler dialog.Shown, Sub() CType(dialog.Controls.Find(buttonName, True)(0), Button).PerformClick()
        dialog.SendErrorsToBRINOMEX("91", "Object variable not set", "frmSettings", "AOQB2015")
        ' The check runs whichever button was pressed, so both the Send and Cancel paths must
        ' leave the formatted error text in the message box.
        Assert.Contains("Error Number :91", dialog.Controls.Find("txtErrorMessage", True)(0).Text)
    End Sub

    <Fact>
    Public Sub ErrorReportIsPostedOnlyWhenSendIsPressed()
        Dim folder As String = NewFolder()
        Dim port As Integer
        Dim server As Process = StartVendorService(folder, port)
        Try
            ' Cancel goes first, so the posts folder is still empty before Send adds the single
            ' post read below.
            ReportError("http://127.0.0.1:" & port & "/ErrorReport", "cmdCancel")
            Assert.Empty(Directory.GetFiles(Path.Combine(folder, "posts")))
            ReportError("http://127.0.0.1:" & port & "/ErrorReport", "cmdSend")
        Finally
            StopServer(server)
        End Try
        Dim posted As String = File.ReadAllText(Directory.GetFiles(Path.Combine(folder, "posts")).Single())
        ' The body is form-encoded with module, error number and message in that order; the
        ' message is matched only by its first word.
        Assert.StartsWith("ModuleID=frmSettings&ErrorNo=91&ErrorMessage=Object", posted)
        Assert.Contains("&ProdCode=AOQB2015&CultureName=", posted)
    End Sub

End Class
