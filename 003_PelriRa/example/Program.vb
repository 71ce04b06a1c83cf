' Example start of 003: tracks one module's usage and sends it by FTP or by POST.
Module Program

    Sub Main(ByVal args As String())
        ' Mode, target, user and password are needed; the module name is optional and defaults to
        ' frmExample.
        If args.Length < 4 Then
            Console.WriteLine("usage: PelriRaExample.exe ftp|post <ftp folder or URL> <user> <password> [module]")
            Return
        End If
        Dim moduleName As String = If(args.Length > 4, args(4), "frmExample")
        Dim instrument As New PelriRa.clsInstrument
        instrument.SetAppName = "PelriRaExample"
        instrument.SetAppPath = IO.Path.GetTempPath()
        instrument.SetProductCode = "EXAMPLE"
        instrument.SetFTPHost = args(1)
        instrument.SetAuthUserID = args(2)
        instrument.SetAuthPassword = args(3)
        ' Start and end are called back to back, so the logged usage covers almost no time before
        ' it is sent.
        instrument.StartUsageTrack(moduleName)
        instrument.EndUsageTrack(moduleName)
        ' Any first argument other than ftp, in any letter case, takes the POST path.
        If args(0).ToLower = "ftp" Then
            instrument.FTPUsageLogToBRINOMEX()
        Else
            instrument.POSTUsageLogToBRINOMEX()
        End If
        Console.WriteLine("usage of " & moduleName & " sent")
    End Sub

End Module
