Imports System.Data.OleDb
Imports AOQBClient2015

Module mdlMain

    ''' <summary>
    ''' Runs the whole tool from one command-line argument shaped as "Verb?ConnectionString". It
    ''' checks the database connection, retrying with a new server name if needed, and picks the
    ''' product name. It then saves the connection string and hands off to the settings screen,
    ''' fp_GetFromQB or fp_SendToQB. Almost every path ends the process with End instead of
    ''' returning.
    ''' </summary>
    Public Sub Main()
        Try
            Dim ConnToCheck As OleDbConnection
            ' Stays empty until the user types a new server name after a "Database server not
            ' found" error. The next successful pass of the loop writes that name into AOSTable.
            Dim ActualServerName As String = ""

            ' Both paths must be set before gp_GetUpdates runs, because it reads them to find the
            ' local update files and to choose where downloads are written.
            gs_AutoUpdateFolder = Application.StartupPath
            AppPath = Application.StartupPath

            ' With MessageOnly True, a newer release only brings up the update dialog; nothing is
            ' copied or downloaded, and no "latest version" message appears.
            gp_GetUpdates(True)
            ' Usage text shown when the argument is missing or the verb is not recognised. The
            ' Send verbs handled further down are accepted but are not listed here.
            Dim s_Message As String
            s_Message = "01. ConnectionString_Eg"
            s_Message += ControlChars.NewLine
            s_Message += "02. SyncSettings?{ConnectionString}"
            s_Message += ControlChars.NewLine
            s_Message += "03. GetActivity?{ConnectionString}"
            s_Message += ControlChars.NewLine
            s_Message += "04. GetExpense?{ConnectionString}"
            s_Message += ControlChars.NewLine
            s_Message += "05. GetEmployee?{ConnectionString}"
            s_Message += ControlChars.NewLine
            s_Message += "06. GetVendor?{ConnectionString}"
            s_Message += ControlChars.NewLine
            s_Message += "07. GetClient?{ConnectionString}"
            s_Message += ControlChars.NewLine
            s_Message += "08. GetProject?{ConnectionString}"
            s_Message += ControlChars.NewLine
            s_Message += "09. GetTimeEntry?{ConnectionString}"
            s_Message += ControlChars.NewLine
            s_Message += "10. GetExpenseEntry?{ConnectionString}"
            s_Message += ControlChars.NewLine
            s_Message += "11. GetInvoice?{ConnectionString}"
            s_Message += ControlChars.NewLine
            s_Message += "12. GetPayment?{ConnectionString}"
            ' Command() returns the raw argument text after the executable name. Each "|." becomes
            ' a space, so "DBF=C:\Program|.Files\x.db" becomes "DBF=C:\Program Files\x.db".
            Dim CmdLine As String = Command()
            CmdLine = CmdLine.Replace("|.", " ")
            ' With no arguments, the connection string last saved at SaveSetting below is reused
            ' and the verb becomes SyncSettings. If nothing was saved, CmdLine is "SyncSettings?"
            ' and the empty-connection-string check ends the process.
            If CmdLine = "" Then
                CmdLine = GetSetting("AO2015", "AOSettings", "Conn", "")
                CmdLine = "SyncSettings?" + CmdLine
            End If
            Dim Param() As String
            ' Normally this loop runs once. It repeats only when the server-not-found handler
            ' rebuilds CmdLine with a new ENG value and reaches Continue While.
            While True

                ' Removes one leading and one trailing double quote, so a quoted argument parses
                ' the same as an unquoted one.
                If CmdLine.StartsWith(Chr(34)) Then
                    CmdLine = CmdLine.Substring(1, CmdLine.Length - 1)
                End If
                If CmdLine.EndsWith(Chr(34)) Then
                    CmdLine = CmdLine.Substring(0, CmdLine.Length - 1)
                End If
                ' Splits on every '?', so "GetClient?Provider=P;ENG=e" gives Param(0)="GetClient"
                ' and Param(1)="Provider=P;ENG=e". Text after a second '?' would land in Param(2)
                ' and is never read.
                Param = CmdLine.Split(CType("?", Char))
                If Param.Length > 1 Then g_strConnectString = Param(1)
                ' Three early exits, each ending the process: no text at all shows usage, a lone
                ' ConnectionString_Eg prints a sample, and any verb without a connection string
                ' shows an error plus usage.
                If Param.Length = 0 OrElse (Param.Length = 1 And Param(0).Trim() = "") Then
                    gp_ShowMessage("No parameter specified.")
                    gp_ShowMessage(s_Message)
                    End
                ElseIf (Param.Length() = 1 AndAlso Param(0).Trim().ToLower = "connectionstring_eg") Then
                    ' Prints a sample connection string and ends; no connection is attempted.
                    gp_ShowMessage("Provider=SAOLEDB.11;UID=dba;Pwd=sql;ENG=servoy_repository;DBF=C:\Program Files\ArchiOffice 2011\Servoy\application_server\database\archioffice.db")
                    End
                ElseIf (Param.Length = 1 OrElse Param(1).Trim() = "") Then
                    gp_ShowMessage("Connection string not specified or Parameter not in correct format.")
                    gp_ShowMessage(s_Message)
                    End
                End If
                ' The inner Catch handles failures to open or query. An exception thrown inside
                ' that handler, such as indexing cArray(3) when the string has fewer than four ';'
                ' parts, reaches the outer Catch and leaves the loop without showing an error.
                Try
                    Try
                        ConnToCheck = New OleDbConnection(Param(1))
                        ConnToCheck.Open()
                        Dim CommToCheck As New OleDbCommand()
                        CommToCheck.Connection = ConnToCheck
                        ' Counting AOSTable rows proves the database is reachable and has that
                        ' table; the count itself is discarded.
                        CommToCheck.CommandText = "SELECT Count(*) FROM AOSTable"
                        CommToCheck.ExecuteScalar()
                        Try
                            ' True only on a retry after the user supplied a server name. That
                            ' name is stored in the GENERAL_SYBASEINSTANCE row, and any failure of
                            ' this update is ignored.
                            If ActualServerName <> "" Then
                                CommToCheck.CommandText = "UPDATE AOSTable SET ParamValue = ? WHERE ParamName = 'GENERAL_SYBASEINSTANCE'"
                                CommToCheck.Parameters.AddWithValue("@ParamValue", ActualServerName)
                                CommToCheck.ExecuteNonQuery()
                            End If
                        Catch ex As Exception

                        End Try
                    Catch DbEx As Exception
                        ' Matches on the exact message text. Any other failure falls through to
                        ' the error message and End.
                        If DbEx.Message = "Database server not found" Then
                            ' InputBox returns an empty string when the user cancels or types
                            ' nothing, and that ends the process.
                            ActualServerName = InputBox("Database could not be found. If you have changed the server name.Please provide the new name. If you are not sure, ignore this prompt and contact your network administrator.", gs_AppName)
                            If ActualServerName = "" Then
                                End
                            Else
                                ' Replaces the fourth ';' part (index 3) with "ENG= " plus the
                                ' name, then rejoins the parts. For example
                                ' "GetClient?Provider=P;UID=u;Pwd=p;ENG=old;DBF=d" becomes
                                ' "...;ENG= new;DBF=d". The verb prefix stays inside part 0, and
                                ' the trailing ';' added by the join is removed.
                                Dim cArray() As String = CType(CmdLine, String).Split(CType(";", Char))
                                cArray(3) = "ENG= " & ActualServerName
                                CmdLine = ""
                                For Each s As String In cArray
                                    CmdLine &= s & ";"
                                Next
                                CmdLine = CmdLine.Remove(CmdLine.Length - 1, 1)
                                Continue While
                            End If
                        End If
                        gp_ShowMessage("Error encountered:" & ControlChars.NewLine & DbEx.Message)
                        ConnToCheck = Nothing
                        End
                    End Try
                    ' Success path: closes the probe connection and leaves the loop with Param
                    ' holding the accepted values.
                    ConnToCheck.Close()
                    ConnToCheck = Nothing
                    Exit While
                Catch ex As Exception
                    Exit While
                End Try
            End While

            ' If ol_client.eo_version reads "1", gs_AppName and gs_HelpURL switch to the alternate
            ' product values. Appending "" turns a Nothing result into "" so the comparison cannot
            ' fail. Any error, such as a missing table, keeps the defaults.
            Try
                ConnToCheck = New OleDbConnection(Param(1))
                ConnToCheck.Open()
                Dim CommToCheck As New OleDbCommand()
                CommToCheck.Connection = ConnToCheck
                CommToCheck.CommandText = "SELECT eo_version FROM ol_client"
                If CommToCheck.ExecuteScalar() & "" = "1" Then
                    gs_AppName = "EngineerOffice"
                    gs_HelpURL = "http://www.brinomex.com/engineeroffice2015/help/"
                End If
                ConnToCheck.Close()
                ConnToCheck = Nothing
            Catch ex As Exception
                If ConnToCheck IsNot Nothing Then ConnToCheck.Close()
            End Try

            ' Saves the accepted connection string under the same key read at startup when no
            ' arguments are given, so the next bare launch reuses it.
            SaveSetting("AO2015", "AOSettings", "Conn", Param(1))

            ' Verbs are compared case-insensitively. SyncSettings opens the clsMain settings
            ' screen and then ends, so Exit Sub is never reached.
            If Param(0).ToLower = "syncsettings" Then
                gs_ConnectString = Param(1)
                objAOQBNet = New clsMain()
                objAOQBNet.ConnectionString = gs_ConnectString
                objAOQBNet.ShowSyncSetting()

                objAOQBNet = Nothing
                g_objAOQB = Nothing

                End
                Exit Sub
            ElseIf Param(0).ToLower.StartsWith("get") Then
                fp_GetFromQB(Param)
                Try
                    ConnToCheck = New OleDbConnection(Param(1))
                    ConnToCheck.Open()
                    Dim CommToCheck As New OleDbCommand()
                    CommToCheck.Connection = ConnToCheck
                    CommToCheck.CommandText = "UPDATE AOSTABLE SET ParamValue = '1' WHERE ParamName = 'QBSYNC_COMPLETE'"
                    CommToCheck.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                ConnToCheck.Close()
                ConnToCheck = Nothing
                End
                Exit Sub
            ElseIf Param(0).ToLower.StartsWith("send") Then
                fp_SendToQB(Param)
                Exit Sub
            Else
                gp_ShowMessage(s_Message)
            End If
        Catch ex As Exception
            ' Any error not handled above is shown as a message, and the process ends.
            gp_ShowMessage(ex.Message)
            End
        End Try

    End Sub
    ''' <summary>
    ''' Maps the lower-cased verb to the numeric code passed to SendDataToQB: employee 0, vendor 1,
    ''' client 2, project 3, activity 4, expense 5, expenseentry 7, timeentry 8, invoice 9, payment
    ''' 10. These are the same codes fp_GetFromQB uses. Each case sets gs_ConnectString, creates a
    ''' new CAOQBBridge in g_objAOQB, sends, calls ConnectToQB(False), releases the bridge and ends
    ''' the process.
    ''' </summary>
    Public Sub fp_SendToQB(ByVal strArray() As String)
        Dim strCmd As String = strArray(0).ToLower()

        Select Case strCmd
            Case "sendactivity"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge()
                SendDataToQB(4, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                End
            Case "sendexpense"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge()
                SendDataToQB(5, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                End
            Case "sendemployee"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge()
                SendDataToQB(0, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                End
            Case "sendvendor"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge()
                SendDataToQB(1, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                End
            Case "sendclient"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge()
                SendDataToQB(2, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                End
            Case "sendproject"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge()
                SendDataToQB(3, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                End
            Case "sendtimeentry"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge()
                SendDataToQB(8, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                End
            Case "sendexpenseentry"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge()
                SendDataToQB(7, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                End
            Case "sendinvoice"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge()
                SendDataToQB(9, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                End
            Case "sendpayment"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge()
                SendDataToQB(10, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                End
            ' Sends codes 4, 5, 0, 1, 2, 3, 8, 9, 10 in that order, with the third argument True
            ' except for code 10. Before each call after the first, AOQB_CANCELPRESSED is read,
            ' and any value other than 0 skips that call and every later one.
            Case "sendall"

                    gs_ConnectString = strArray(1)
                    g_objAOQB = New CAOQBBridge()
                    SendDataToQB(4, "", True, False)
                    If gf_GetSettings("", "AOQB_CANCELPRESSED", "0") = 0 Then SendDataToQB(5, "", True, False)
                    If gf_GetSettings("", "AOQB_CANCELPRESSED", "0") = 0 Then SendDataToQB(0, "", True, False)
                    If gf_GetSettings("", "AOQB_CANCELPRESSED", "0") = 0 Then SendDataToQB(1, "", True, False)
                    If gf_GetSettings("", "AOQB_CANCELPRESSED", "0") = 0 Then SendDataToQB(2, "", True, False)
                    If gf_GetSettings("", "AOQB_CANCELPRESSED", "0") = 0 Then SendDataToQB(3, "", True, False)
                    If gf_GetSettings("", "AOQB_CANCELPRESSED", "0") = 0 Then SendDataToQB(8, "", True, False)
                    If gf_GetSettings("", "AOQB_CANCELPRESSED", "0") = 0 Then
                    End If
                    If gf_GetSettings("", "AOQB_CANCELPRESSED", "0") = 0 Then SendDataToQB(9, "", True, False)
                    If gf_GetSettings("", "AOQB_CANCELPRESSED", "0") = 0 Then SendDataToQB(10, "", False, False)
                    ' Clears the cancel flag so the next run does not start out skipping.
                    gf_WriteSettings("", "AOQB_CANCELPRESSED", "0")
                    g_objAOQB.ConnectToQB(False)
                    g_objAOQB = Nothing
                    End

        End Select
    End Sub
    ''' <summary>
    ''' Uses the same verb-to-code mapping as fp_SendToQB. Cases end with Exit Sub rather than End,
    ''' so Main can still mark QBSYNC_COMPLETE and then end. An unknown verb does nothing.
    ''' </summary>
    Public Sub fp_GetFromQB(ByVal strArray() As String)
        Dim strCmd As String = strArray(0).ToLower()
        Select Case strCmd
            Case "getactivity"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge
                GetDataFromQB(4, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                Exit Sub
            Case "getexpense"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge
                GetDataFromQB(5, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                Exit Sub
            Case "getemployee"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge
                GetDataFromQB(0, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                Exit Sub
            Case "getvendor"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge
                GetDataFromQB(1, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                Exit Sub
            Case "getclient"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge
                GetDataFromQB(2, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                Exit Sub
            Case "getproject"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge
                GetDataFromQB(3, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                Exit Sub
            Case "gettimeentry"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge
                GetDataFromQB(8, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                Exit Sub
            Case "getexpenseentry"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge
                GetDataFromQB(7, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                Exit Sub
            Case "getinvoice"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge
                GetDataFromQB(9, "", False, False)
                ' An invoice pull also requests code 14, with the third argument True, once the
                ' invoices are done.
                GetDataFromQB(14, "", True, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                Exit Sub
            Case "getpayment"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge
                GetDataFromQB(10, "", False, False)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                Exit Sub
            ' Requests code 4, then code 5 in four calls, then 0, 1, 2, 3, 8, 7, 9, 10, all with
            ' the third argument True. Each call after the first is skipped once
            ' AOQB_CANCELPRESSED is no longer 0, and the flag is reset at the end.
            Case "getall"
                gs_ConnectString = strArray(1)
                g_objAOQB = New CAOQBBridge
                GetDataFromQB(4, "", True, False)
                If gf_GetSettings("", "AOQB_CANCELPRESSED", 0) = 0 Then GetDataFromQB(5, "", True, False)
                If gf_GetSettings("", "AOQB_CANCELPRESSED", 0) = 0 Then GetDataFromQB(5, "", True, False)
                If gf_GetSettings("", "AOQB_CANCELPRESSED", 0) = 0 Then GetDataFromQB(5, "", True, False)
                If gf_GetSettings("", "AOQB_CANCELPRESSED", 0) = 0 Then GetDataFromQB(5, "", True, False)
                If gf_GetSettings("", "AOQB_CANCELPRESSED", 0) = 0 Then GetDataFromQB(0, "", True, False)
                If gf_GetSettings("", "AOQB_CANCELPRESSED", 0) = 0 Then GetDataFromQB(1, "", True, False)
                If gf_GetSettings("", "AOQB_CANCELPRESSED", 0) = 0 Then GetDataFromQB(2, "", True, False)
                If gf_GetSettings("", "AOQB_CANCELPRESSED", 0) = 0 Then GetDataFromQB(3, "", True, False)
                If gf_GetSettings("", "AOQB_CANCELPRESSED", 0) = 0 Then GetDataFromQB(8, "", True, False)
                If gf_GetSettings("", "AOQB_CANCELPRESSED", 0) = 0 Then GetDataFromQB(7, "", True, False)
                If gf_GetSettings("", "AOQB_CANCELPRESSED", 0) = 0 Then GetDataFromQB(9, "", True, False)
                If gf_GetSettings("", "AOQB_CANCELPRESSED", 0) = 0 Then GetDataFromQB(10, "", True, False)
                gf_WriteSettings("", "AOQB_CANCELPRESSED", 0)
                g_objAOQB.ConnectToQB(False)
                g_objAOQB = Nothing
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' First offers to install an update downloaded earlier. It then reads the release description
    ''' from the local update folder or the web and compares that release with this executable's
    ''' file version. A newer release is either shown in frmUpdate (MessageOnly) or copied or
    ''' downloaded.
    ''' </summary>
    Public Sub gp_GetUpdates(Optional ByVal MessageOnly As Boolean = False)
        ' Any failing statement is skipped rather than ending the method. A short or missing
        ' release document therefore leaves some fields unset, and the comparison still runs.
        On Error Resume Next
        Dim sTemp() As String
        Dim sMajor, sMinor, sBuild, sPath, sError, sReleaseMajor, sReleaseMinor, sReleaseBuild, sReleaseNotes As String
        Dim sLastReleaseDate, sReleaseHow, sReleaseReason, sReleaseImpact As String
        Dim VA_Doc As String = ""
        Dim sVersion, sLogNumber As String
        Dim VA_Msg As String = ""
        Dim bNetworkFound As Boolean = False
        Dim ofp As System.IO.StreamReader
        Dim lngRetVal As Long
        ' RunUpdate "1" marks an update executable already in place. Yes launches it, clears the
        ' flag and exits with code 1. No leaves the flag set, so the question returns at the next
        ' start.
        If gf_GetRegSetting("AO2015", "GENERAL", "RunUpdate", "0") = "1" Then
            If MsgBox("Would you like to install the recently downloaded update?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, gs_AppName & " QuickBooks Sync Tool") = MsgBoxResult.Yes Then
                Shell(AppPath & "\" & "AOQBUpdate.exe", AppWinStyle.MinimizedFocus)
                gf_SaveRegSetting("AO2015", "GENERAL", "RunUpdate", "0")
                Environment.Exit(1)
            End If
        End If
        ' If AOQB2015Update.exe is in the update folder, that folder's copy of the product's
        ' Updates.txt is read and bNetworkFound is set. Otherwise the document is downloaded and
        ' cached into the folder.
        If gs_AutoUpdateFolder <> "" Then
            If System.IO.File.Exists(gs_AutoUpdateFolder & "\" & "AOQB2015Update.exe") Then
                ofp = New System.IO.StreamReader(gs_AutoUpdateFolder & "\" & My.Resources.CompactProductCode & "Updates.txt")
                VA_Doc = ofp.ReadToEnd
                ofp.Close()
                bNetworkFound = True
            Else
                VA_Doc = gf_GetWebDoc("http://www.brinomex.com/UserService/" & My.Resources.CompactProductCode & "Updates.txt")
                Dim ofp1 As New System.IO.StreamWriter(gs_AutoUpdateFolder & "\" & My.Resources.CompactProductCode & "Updates.txt")
                ofp1.Write(VA_Doc)
                ofp1.Close()
            End If
        Else
            VA_Doc = gf_GetWebDoc("http://www.brinomex.com/UserService/" & My.Resources.CompactProductCode & "Updates.txt")
            bNetworkFound = False
        End If
        While True
            ' Removes LF, then splits on CR, and takes every odd index as a value. For example
            ' "Major\r\n4\r\nMinor\r\n2" gives the list ["Major","4","Minor","2"], so
            ' sReleaseMajor is "4". Indexes up to 23 are read, so 24 lines are expected.
            VA_Doc = VA_Doc.Replace(ControlChars.Lf, "")
            sTemp = VA_Doc.Split(ControlChars.CrLf)
            If UBound(sTemp) > 0 Then
                sReleaseMajor = sTemp(1)
                sReleaseMinor = sTemp(3)
                sReleaseBuild = sTemp(5)
                sPath = sTemp(7)
                sError = sTemp(9)
                sReleaseHow = sTemp(11)
                sReleaseImpact = sTemp(13)
                sReleaseReason = sTemp(15)
                sLastReleaseDate = sTemp(17)
                sReleaseNotes = sTemp(19)
                sLogNumber = sTemp(21)
                sVersion = sTemp(23)
            End If
            ' The current version is taken from the executing assembly's file version. Revision
            ' numbers are ignored on both sides.
            sMajor = Diagnostics.FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileMajorPart
            sMinor = Diagnostics.FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileMinorPart
            sBuild = Diagnostics.FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileBuildPart
            ' Version compares numerically part by part, so release 4.2.10 counts as newer than
            ' current 4.2.9. An sError of "1" suppresses any action for that release.
            If New Version(CInt(sReleaseMajor), CInt(sReleaseMinor), CInt(sReleaseBuild)) > New Version(CInt(sMajor), CInt(sMinor), CInt(sBuild)) Then
                'there is a new version
                If sError <> "1" Then
                    VA_Doc = ""
                    ' Without MessageOnly, a folder copy is copied into the application directory,
                    ' and RunUpdate=1 is recorded so the next start offers to install it. When the
                    ' update folder already is the application directory, success is assumed.
                    ' Otherwise the file at sPath is downloaded through gf_GetWebDoc with
                    ' ShowProgress, which handles saving and the install prompt.
                    If Not MessageOnly Then
                        If bNetworkFound Then
                            lngRetVal = CopyFile(gs_AutoUpdateFolder & "\" & "AOQB2015Update.exe", My.Application.Info.DirectoryPath & "\" & "AOQB2015Update.exe", 0)
                            If gs_AutoUpdateFolder.Equals(My.Application.Info.DirectoryPath) Then
                                lngRetVal = 1
                            End If
                            If lngRetVal Then
                                gf_SaveRegSetting("AO2015", "GENERAL", "RunUpdate", "1")
                                MessageBox.Show("Download from Network completed successfully!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                            Exit Sub
                        Else
                            VA_Doc = gf_GetWebDoc(sPath, , , , , , , True)
                            Exit Sub
                        End If
                    Else
                        Dim sCurrentVersion, sUpdateVersion As String
                        ' Builds an RTF message with the current and offered versions, the release
                        ' notes, the log number and the version text. It is shown modally in
                        ' frmUpdate, with sLastReleaseDate stored on the link label's Tag for that
                        ' form to use.
                        sUpdateVersion = sReleaseMajor & "." & sReleaseMinor & "." & sReleaseBuild
                        sCurrentVersion = sMajor & "." & sMinor & "." & sBuild
                        VA_Msg = "{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fnil\fcharset0 Microsoft Sans Serif;}{\f1\fnil Microsoft Sans Serif;}}"
                        VA_Msg &= "\viewkind4\uc1\pard\b\fs24 There is a free " & gs_AppName & " QuickBooks Sync Application 2015 Update available. \b0\fs20 We recommend "
                        VA_Msg &= "that you download it now. Updates are provided to you via Internet by BRINOMEX Software Inc., "
                        VA_Msg &= "based on the most requested features and known problems.\par"
                        VA_Msg &= "\par "
                        VA_Msg &= "Your Current Version is\b\fs24  \fs20 " & sCurrentVersion & "\par"
                        VA_Msg &= "\fs24 Upgrade Version available = " & sUpdateVersion & "\b0\i\f1\par"
                        VA_Msg &= "\b\i0\f0\par"
                        VA_Msg &= "\ul Whats New is this Version?\par"
                        VA_Msg &= "\ulnone\b0\fs20 " & sReleaseNotes & "\par"
                        VA_Msg &= "\par"
                        VA_Msg &= "\ulnone\b0\fs20 " & sLogNumber & "\par"
                        VA_Msg &= "\par"
                        VA_Msg &= "\ulnone\b0\fs20 " & sVersion & "\par"
                        VA_Msg &= "\par"
                        VA_Msg &= "\b For detailed list of changes, click on the log file click below.\par"
                        VA_Msg &= "\par"
                        VA_Msg &= "}"
                        Dim Objfrm As New frmUpdate
                        Objfrm.txtMessage.Rtf = VA_Msg
                        Objfrm.lblLink.Tag = sLastReleaseDate
                        Objfrm.ShowDialog()
                        Objfrm.BringToFront()
                        Exit Sub
                    End If
                End If
                Exit Sub
            Else
                ' Not newer. If the folder copy was used, the loop retries once with the web
                ' document; clearing bNetworkFound makes that second pass end the loop. "Latest
                ' version" is reported only when MessageOnly is False.
                If bNetworkFound Then
                    VA_Doc = gf_GetWebDoc("http://www.brinomex.com/userservice/AOQB2015Updates.txt")
                    bNetworkFound = False
                Else
                    If Not MessageOnly Then gp_ShowMessage("You are using the latest version of " & gs_AppName & "-QuickBooks 2015 Sync Application")
                    Exit While
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' Issues a GET request, with an optional proxy whose credentials include the domain when one
    ''' is given. Without ShowProgress it returns the body decoded as UTF-8. With ShowProgress it
    ''' saves the body as AOQBUpdate.exe behind a progress form and returns "Done". Any exception
    ''' makes it return Nothing.
    ''' </summary>
    Public Function gf_GetWebDoc(ByVal URL As String, Optional ByVal UseProxy As Boolean = False, Optional ByVal ProxyAddress As String = "", Optional ByVal ProxyPort As Integer = 0, Optional ByVal UserName As String = "", Optional ByVal PassWord As String = "", Optional ByVal Domain As String = "", Optional ByVal ShowProgress As Boolean = False) As String
        Try

            ' The 1000-byte buffer (indexes 0 to 999) matches the count passed to Read.
            Dim Bytes(999) As Byte, B As Integer
            Dim NewReq As Net.WebRequest = Net.WebRequest.Create(URL)
            Dim NewPxy As Net.WebProxy

            If UseProxy Then
                NewPxy = New Net.WebProxy(ProxyAddress, ProxyPort)
                If Domain <> "" Then
                    NewPxy.Credentials = New Net.NetworkCredential(UserName, PassWord, Domain)
                Else
                    NewPxy.Credentials = New Net.NetworkCredential(UserName, PassWord)
                End If
                NewReq.Proxy = NewPxy
            End If
            NewReq.Method = "GET"
            ' 5000 ms limits how long GetResponse may wait.
            NewReq.Timeout = 5000
            Dim Response As Net.WebResponse = NewReq.GetResponse()
            If ShowProgress Then
                ' RunUpdate is cleared before writing and set back to "1" only after a completed
                ' download, so a cancelled or broken transfer is never offered for install.
                gf_SaveRegSetting("AO2015", "GENERAL", "RunUpdate", "0")
                Dim Writer As System.IO.FileStream
                ' Writes into the update folder when it exists, otherwise into AppPath.
                ' FileMode.Create overwrites any earlier file.
                If gs_AutoUpdateFolder <> "" Then
                    If System.IO.Directory.Exists(gs_AutoUpdateFolder) Then
                        Writer = New System.IO.FileStream(gs_AutoUpdateFolder & "\" & "AOQBUpdate.exe", System.IO.FileMode.Create)
                    Else
                        Writer = New System.IO.FileStream(AppPath & "\" & "AOQBUpdate.exe", System.IO.FileMode.Create)
                    End If
                Else
                    Writer = New System.IO.FileStream(AppPath & "\" & "AOQBUpdate.exe", System.IO.FileMode.Create)
                End If
                Dim NewStream As System.IO.Stream = Response.GetResponseStream()
                Dim msgf As New msgForm
                msgf.cmdCancel.Visible = True
                msgf.Text2.Text = "Downloading Update:"
                msgf.Show()
                msgf.pbProg.Maximum = Response.ContentLength
                gb_CancelPressed = False
                ' Writes exactly the B bytes each Read returned and stops when Read returns 0;
                ' 2500 bytes arrive as 1000, 1000, 500, then 0. The progress value is capped at
                ' Maximum. DoEvents keeps the form responsive, which is when a cancel click can
                ' set gb_CancelPressed.
                Do
                    B = NewStream.Read(Bytes, 0, 1000)
                    Writer.Write(Bytes, 0, B)
                    If msgf.pbProg.Value + B <= msgf.pbProg.Maximum Then
                        msgf.pbProg.Value += B
                    Else
                        msgf.pbProg.Value = msgf.pbProg.Maximum
                    End If
                    ' CInt rounds halves to even, so 1536 bytes shows as 2kb and 2560 bytes also
                    ' as 2kb.
                    msgf.txtProg.Text = "Downloading " & CInt(msgf.pbProg.Value / 1024) & "kb of " & CInt(Response.ContentLength / 1024) & "kb"
                    Application.DoEvents()
                    ' Cancelling closes everything and returns "Done" with RunUpdate still "0",
                    ' leaving the partial file on disk.
                    If gb_CancelPressed Then
                        gb_CancelPressed = False
                        NewStream.Close()
                        Writer.Close()
                        msgf.Close()
                        GoTo Out
                    End If
                Loop While B <> 0
                msgf.pbProg.Value = msgf.pbProg.Maximum
                ' When an update folder is set and the file exists there, it is copied into
                ' AppPath, and RunUpdate becomes "1" only if CopyFile reports success. With no
                ' folder, the file was written to AppPath, so the flag is set directly.
                If gs_AutoUpdateFolder <> "" Then
                    If System.IO.File.Exists(gs_AutoUpdateFolder & "\" & "AOQBUpdate.exe") Then
                        Dim lngRetVal As Long
                        lngRetVal = CopyFile(gs_AutoUpdateFolder & "\" & "AOQBUpdate.exe", AppPath & "\" & "AOQBUpdate.exe", 0)
                        If lngRetVal Then
                            gf_SaveRegSetting("AO2015", "GENERAL", "RunUpdate", "1")
                        End If
                    End If
                Else
                    gf_SaveRegSetting("AO2015", "GENERAL", "RunUpdate", "1")
                End If
                NewStream.Close()
                Writer.Close()
                msgf.Close()
                msgf = Nothing
                ' Yes launches the installer from AppPath when present and exits with code 1
                ' either way. No keeps RunUpdate at "1", so gp_GetUpdates asks again at the next
                ' start.
                If MsgBox("Download completed successfully." & vbCrLf & "Would you like to install the recently downloaded update?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, gs_AppName & " QuickBooks Sync Tool") = MsgBoxResult.Yes Then
                    If System.IO.File.Exists(AppPath & "\" & "AOQBUpdate.exe") Then
                        Shell(AppPath & "\" & "AOQBUpdate.exe", AppWinStyle.MinimizedFocus)
                        gf_SaveRegSetting("AO2015", "GENERAL", "RunUpdate", "0")
                    End If

                    Environment.Exit(1)
                End If
Out:
                Return "Done"
            Else
                ' The body is read whole as UTF-8 text; this path is used for the release
                ' description document.
                Dim RStream As New System.IO.StreamReader(Response.GetResponseStream, System.Text.Encoding.UTF8)
                Dim Text As String = RStream.ReadToEnd
                RStream.Close()
                Return Text
            End If
        Catch ex As Exception
        End Try
    End Function


End Module
