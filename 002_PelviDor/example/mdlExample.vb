''' <summary>
''' Plays the host of the record-link screen: sets clsLink's properties and calls clsLink.start().
''' Usage: PelviDorExample.exe "connection string" "company file" [help file]
''' The company file is handed to the accounting host as its open company file (QB_COMPANY_FILE), which
''' BeginSession opens when AOSTable holds no GENERAL_QBDBPath.
''' </summary>
Public Module mdlExample

    <STAThread()>
    Public Function Main(ByVal args() As String) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("Usage: PelviDorExample.exe ""connection string"" ""company file"" [help file]")
            Return 2
        End If
        Return If(Start(args(0), args(1), If(args.Length > 2, args(2), "")), 0, 1)
    End Function

    Public Function Start(ByVal connectionString As String, ByVal companyFile As String, ByVal helpFile As String) As Boolean
        Environment.SetEnvironmentVariable("QB_COMPANY_FILE", companyFile)
        Dim builder As New System.Data.Common.DbConnectionStringBuilder With {.ConnectionString = connectionString}
        PelviDor.clsLink.ConnectionString = connectionString
        PelviDor.clsLink.Provider = If(builder.ContainsKey("Provider"), CStr(builder("Provider")), "")
        PelviDor.clsLink.Database = If(builder.ContainsKey("DBF"), CStr(builder("DBF")), "")
        PelviDor.clsLink.ApplicationID = ""
        PelviDor.clsLink.ApplicationName = "AO"
        PelviDor.clsLink.ConnectionMode = PelviDor.QBVars.QBConnecitonMode.DontCare
        PelviDor.clsLink.UseBQSTable = True
        PelviDor.clsLink.SettingPath = ""
        PelviDor.clsLink.HelpFile = helpFile
        PelviDor.clsLink.HelpIndex = 0
        Return PelviDor.clsLink.start()
    End Function

End Module
