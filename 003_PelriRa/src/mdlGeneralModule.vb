' Keeps application-wide settings in public module variables and uses them to record per-module
' usage data in the current user's registry and send it out. The registry helpers read, write and
' delete values under a vendor key in HKEY_CURRENT_USER\SOFTWARE, below the gs_AppCode subkey, and
' usage lives in one subkey per module beneath a Usage subkey. Two exporters walk those module
' subkeys. One appends quoted rows to the CSV file at gs_CSVFileNamePath, which gf_UploadFTPFile
' then sends to gs_FTPHost and gp_DeleteCSVFile removes; the other builds a JSON array that
' gf_POSTUsageDataUsingWebAPI can post. The globals must be filled in before either exporter runs,
' and both exporters overwrite the shared per-module variables as they go.
Imports System.Net
Imports System.Windows.Forms
Imports Jayrock.Json

Module mdlGeneralModule


#Region " Public variable declarations "
    Public gs_ConnectionString As String
    Public gs_HelpFilePath As String
    Public gs_VelroVioProdCode As String
    Public gs_CompanyName As String
    Public gs_AppPath As String
    ''' <summary>
    ''' Registry path segment below the vendor key; both exporters read usage from its Usage subkey,
    ''' so it must be set before they run.
    ''' </summary>
    Public gs_AppCode As String
    Public gs_LicenseKey As String
    Public gs_ProductVersion As String
    Public gs_DataProvider As String
    Public gs_UserID As String
    ''' <summary>
    ''' Joined directly in front of the generated file name in gf_UploadFTPFile, so it has to be a
    ''' full ftp URI that ends with a slash.
    ''' </summary>
    Public gs_FTPHost As String
    Public gs_AuthUserID As String
    Public gs_AuthPassword As String
    Public gs_CSVFileName As String
    ''' <summary>
    ''' One path shared by the CSV writer, the FTP upload and the delete routine, so a file written
    ''' by one is the file the others act on.
    ''' </summary>
    Public gs_CSVFileNamePath As String
    Public gs_ProductCode As String

    ''' <summary>
    ''' From here to gs_EndDate the exporters overwrite these values for each module they process,
    ''' so after an export they hold the last module's values.
    ''' </summary>
    Public gs_FormName As String
    Public gs_Seconds As String
    Public gs_Count As String
    Public gs_StartDate As String
    Public gs_EndDate As String
    Public gs_TransactionDate As String
    Public gs_UsageSeconds As String
    Public gs_BRINOMEXServerAddress As String

#End Region

#Region " Global function for handling error and exceptions "


    '-----------------------------------------------------------------
    ' Global function . This function passes the exception, determines the 
    ' return code depending on the error message,  and returns a return code 
    ' to the calling function. This is a generic function to handle most 
    ' top-level exceptions
    '-----------------------------------------------------------------
    Public Sub gp_ExceptionHandler(ByRef ex As Exception, Optional ByVal noMessage As Boolean = False)

        Dim sErrorMessage As String
        Dim sMessageToDisplay As String

        sMessageToDisplay = "VelroVio has detected an error in the application. Please contact VelroVio" & vbNewLine
        sMessageToDisplay &= "technical support for assistance. You can do so by sending an email" & vbNewLine
        sMessageToDisplay &= "to ""support@helpdesk.example"" or by calling 555-555-0100. The error details are:" & vbNewLine & vbNewLine

        sErrorMessage = "Error Source: " & ex.Source & vbNewLine
        sErrorMessage &= "Error Message: " & ex.Message & vbNewLine
        sErrorMessage &= ex.StackTrace & vbNewLine & vbNewLine

        sMessageToDisplay &= sErrorMessage
        sMessageToDisplay &= "Thank You." & vbNewLine

        ' An exact match on this message restarts the application after a short notice, even when
        ' noMessage is True. Any other message shows the full details unless noMessage is True, in
        ' which case nothing is shown at all.
        If ex.Message = "Disk or network error." Then
            MsgBox("The connection to the server is lost.Application needs to be restarted.")
            Application.Restart()
        ElseIf noMessage = False Then
            MsgBox(sMessageToDisplay, MsgBoxStyle.Exclamation, "Warning")
            ' MsgBox is modal, so pending window messages such as repaints are processed here
            ' after it closes and before the beep.
            Application.DoEvents()
            Beep()
        End If
    End Sub

#End Region

#Region "Functions for deleting key and registry settings"

    ''' <summary>
    ''' Opens or creates HKCU\SOFTWARE\&lt;vendor&gt;\AppCode\SectionName and stores KeyValue under
    ''' the trimmed KeyName as a trimmed string, so every value is saved as text. AppCode may itself
    ''' contain a backslash, which is how callers reach module subkeys under Usage. Errors are shown
    ''' in a message box and not rethrown, so callers cannot detect a failed save.
    ''' </summary>
    Public Sub gf_SaveRegSetting(ByRef AppCode As String, ByRef SectionName As String, ByRef KeyName As String, ByRef KeyValue As Object)
        Try
            Dim SubKeyPath As String

            Dim MyKey As Microsoft.Win32.RegistryKey
            Dim MySubKey As String
            Dim MyValue As String

            SubKeyPath = "SOFTWARE\BRINOMEX\" + AppCode + "\" + Trim(SectionName)
            'can raise an error if invalid characters
            MyKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(SubKeyPath)
            MySubKey = Trim(KeyName)
            MyValue = Trim(KeyValue)
            MyKey.SetValue(MySubKey, MyValue)
            MyKey.Close()
        Catch
            MessageBox.Show(Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Reads a value from the same path scheme as gf_SaveRegSetting. A missing key returns
    ''' DefaultValue untrimmed. A missing value inside an existing key returns DefaultValue trimmed.
    ''' With no declared return type the result is an Object holding a string; for example, a
    ''' missing Count with default "0" gives "0".
    ''' </summary>
    Public Function gf_GetRegSetting(ByVal AppCode As String, ByVal SectionName As String, ByVal KeyName As String, ByVal DefaultValue As String)
        Dim MyKey As String

        Dim MyValue As String
        Dim MyParam As String
        Dim SubkeyPath As String

        Dim RegVar As Microsoft.Win32.RegistryKey

        MyParam = Trim(KeyName)
        SubkeyPath = "SOFTWARE\BRINOMEX\" + AppCode + "\" + Trim(SectionName)

        'If section or key don't exist then return informed default value
        RegVar = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(SubkeyPath)

        If RegVar Is Nothing Then

            Return DefaultValue
        Else
            MyValue = RegVar.GetValue(MyParam, DefaultValue)

            MyKey = Trim(MyValue)
            RegVar.Close()
        End If
        Return MyKey
    End Function
#End Region

#Region " Functions for deleting key and registry settings "

    ''' <summary>
    ''' Deletes the key named FormName, with all its subkeys and values, from under the AppCode key.
    ''' The section key is opened only to test that it exists and is closed before the parent
    ''' deletes the tree. When neither key exists nothing happens.
    ''' </summary>
    Public Sub gp_DeleteKeys(ByVal AppCode As String, ByVal FormName As String)
        'Here You can Check Code for recursive Key Delete

        Dim RegSectionKey As Microsoft.Win32.RegistryKey
        Dim RegParentKey As Microsoft.Win32.RegistryKey
        Dim MyParent As String
        Dim Section As String
        Dim MyParam As String

        MyParent = "SOFTWARE\BRINOMEX\" + AppCode
        Section = "SOFTWARE\BRINOMEX\" + AppCode + "\" + FormName
        MyParam = Trim(FormName)
        RegParentKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(MyParent, True)
        RegSectionKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Section, True)
        If Not RegSectionKey Is Nothing Then
            RegSectionKey.Close()
            ' DeleteSubKeyTree is called on the parent because a key is removed through the key
            ' that contains it.
            RegParentKey.DeleteSubKeyTree(MyParam)
            RegParentKey.Close()
            RegParentKey = Nothing

        ElseIf Not RegParentKey Is Nothing Then
            RegParentKey.Close()
        End If
        RegSectionKey = Nothing

    End Sub


#End Region

#Region " Functions for writing to CSV File & FTP file to server"

    ''' <summary>
    ''' Strips the characters Windows does not allow in file names, and spaces as well, rather than
    ''' replacing them; for example "Q1 Sales: A/B?" becomes "Q1SalesAB". sInput must not be
    ''' Nothing, because calling Replace on it would throw.
    ''' </summary>
    Public Function gf_CleanFileNameString(ByVal sInput As String) As String

        Dim sOutput As String

        sOutput = sInput.Replace("\", "").Replace("/", "").Replace(":", "").Replace("*", "") _
            .Replace("?", "").Replace("""", "").Replace("<", "").Replace(">", "") _
            .Replace("|", "").Replace(" ", "")

        Return sOutput

    End Function

    ''' <summary>
    ''' Appends one row per module under the Usage key to the CSV file, reading Seconds, Count,
    ''' FirstTimeStartDate and EndDate through gf_GetRegSetting. Dates pass through MakeUSDATE in
    ''' long form.
    ''' </summary>
    Public Sub gf_WriteRegistryToCSVFile()
        Try

            Dim CSVFileStreamWriter As System.IO.StreamWriter

            Dim sFileInfo As System.IO.FileInfo


            sFileInfo = New System.IO.FileInfo(mdlGeneralModule.gs_CSVFileNamePath)

            ' An existing file is appended to without a header, and a new file gets the header
            ' first. If either open raises an IOException, for example because the file is locked,
            ' the routine returns silently and writes no rows.
            If sFileInfo.Exists Then

                Try
                    CSVFileStreamWriter = sFileInfo.AppendText
                Catch ioex As System.IO.IOException
                    Exit Sub
                End Try

            Else

                Try
                    CSVFileStreamWriter = sFileInfo.CreateText

                    Dim sHeader As String

                    ' Eleven columns; their order must stay in step with the fields joined into
                    ' sLine below.
                    sHeader = "ProductCode,ModuleID,Seconds,Count,StartDate,EndDate,CompanyName,LogDate,LicenseKey,ProductVersion,DataProvider"

                    CSVFileStreamWriter.WriteLine(sHeader)
                    CSVFileStreamWriter.Flush()
                Catch ioex2 As System.IO.IOException
                    Exit Sub
                End Try

            End If


            Dim RegVar As Microsoft.Win32.RegistryKey
            Dim sUsageKey As String
            Dim sModuleName As String
            Dim sModuleNames() As String
            Dim i As Integer
            Dim sLine As String

            sUsageKey = "SOFTWARE\BRINOMEX\" & mdlGeneralModule.gs_AppCode & "\Usage"

            RegVar = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sUsageKey)

            Try

                If Not RegVar Is Nothing Then

                    If RegVar.SubKeyCount > 0 Then

                        sModuleNames = RegVar.GetSubKeyNames

                        For i = 0 To sModuleNames.Length - 1

                            sModuleName = sModuleNames(i)
                            mdlGeneralModule.gs_FormName = sModuleName

                            ' Missing values default to "0", and missing dates to the current
                            ' time. The string returned for a date is converted implicitly to a
                            ' Date using the current culture before MakeUSDATE receives it.
                            mdlGeneralModule.gs_Seconds = gf_GetRegSetting(mdlGeneralModule.gs_AppCode & "\Usage", sModuleName, "Seconds", "0")
                            mdlGeneralModule.gs_Count = gf_GetRegSetting(mdlGeneralModule.gs_AppCode & "\Usage", sModuleName, "Count", "0")
                            mdlGeneralModule.gs_StartDate = MakeUSDATE(gf_GetRegSetting(mdlGeneralModule.gs_AppCode & "\Usage", sModuleName, "FirstTimeStartDate", Now.ToString), True)
                            mdlGeneralModule.gs_EndDate = MakeUSDATE(gf_GetRegSetting(mdlGeneralModule.gs_AppCode & "\Usage", sModuleName, "EndDate", Now.ToString), True)

                            ' Every field is wrapped in double quotes. LogDate is UTC now
                            ' converted with VB's default date-to-string conversion rather than
                            ' MakeUSDATE, so its format follows the current culture.
                            sLine = """" & mdlGeneralModule.gs_ProductCode & """,""" & mdlGeneralModule.gs_FormName & """,""" & mdlGeneralModule.gs_Seconds _
                                & """,""" & mdlGeneralModule.gs_Count & """,""" & mdlGeneralModule.gs_StartDate & """,""" & mdlGeneralModule.gs_EndDate _
                                & """,""" & mdlGeneralModule.gs_CompanyName & """,""" & TimeZone.CurrentTimeZone.ToUniversalTime(Now) & """,""" & mdlGeneralModule.gs_LicenseKey & """,""" _
                                & mdlGeneralModule.gs_ProductVersion & """,""" & mdlGeneralModule.gs_DataProvider & """"

                            CSVFileStreamWriter.WriteLine(sLine)
                            ' Flushing after each row keeps the rows already written on disk if a
                            ' later module raises an error.
                            CSVFileStreamWriter.Flush()
                        Next

                        RegVar.Close()

                    End If

                End If

            Finally
                ' Runs on every path, so the registry key and the CSV writer are released even
                ' when reading a module fails partway.
                If Not RegVar Is Nothing Then RegVar.Close()
                CSVFileStreamWriter.Close()
            End Try

        Catch ex As Exception


            ' Registry, conversion and write errors end up here and are shown through
            ' gp_ExceptionHandler instead of reaching the caller.
            mdlGeneralModule.gp_ExceptionHandler(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Removes the file at gs_CSVFileNamePath if it exists. An IOException, such as the file being
    ''' in use, is ignored and leaves the file in place; other exception types propagate to the
    ''' caller.
    ''' </summary>
    Public Sub gp_DeleteCSVFile(ByVal AppCode As String, ByVal FormName As String)

        Dim sFileInfo As System.IO.FileInfo

        sFileInfo = New System.IO.FileInfo(mdlGeneralModule.gs_CSVFileNamePath)

        If sFileInfo.Exists Then

            Try
                sFileInfo.Delete()
            Catch ioex As System.IO.IOException

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Uploads the CSV file to gs_FTPHost under a new name in ASCII mode, closing the control
    ''' connection afterwards. ContentLength is set from the file's length on disk.
    ''' </summary>
    Public Function gf_UploadFTPFile()
        Dim buffer() As Byte
        Dim readBytes As Integer

        Dim sDateTimeString As String
        Dim sFTPFileName As String
        Dim sFTPDestinationFile As String

        ' Date parts are joined without zero padding, so month 1 with day 12 and month 11 with day
        ' 2 both give "112". The GUID appended next keeps each name unique regardless.
        sDateTimeString = Now.Year & Now.Month & Now.Day & Now.Hour & Now.Minute & Now.Second & "_" & DatePart(DateInterval.WeekOfYear, Now)
        sFTPFileName = sDateTimeString & "_" & System.Guid.NewGuid.ToString & ".csv"


        sFTPDestinationFile = gs_FTPHost & sFTPFileName


        Dim requestObj As FtpWebRequest = WebRequest.Create(sFTPDestinationFile)
        requestObj.Credentials = New NetworkCredential(gs_AuthUserID, gs_AuthPassword)
        requestObj.KeepAlive = False
        requestObj.UseBinary = False
        requestObj.Method = WebRequestMethods.Ftp.UploadFile

        Dim objFile As New System.IO.FileInfo(gs_CSVFileNamePath)
        requestObj.ContentLength = objFile.Length

        ReDim buffer(2047)
        Using fs As System.IO.FileStream = objFile.OpenRead()
            Try

                Using strm As System.IO.Stream = requestObj.GetRequestStream()
                    ' Copies the file in 2048-byte chunks until a read returns fewer bytes. A file
                    ' of exactly 4096 bytes makes a third read that returns 0 and writes nothing.
                    Do
                        readBytes = fs.Read(buffer, 0, 2048)
                        strm.Write(buffer, 0, readBytes)
                    Loop While readBytes >= 2048
                    strm.Close()
                End Using
            Catch ex As Exception
                ' Only exceptions raised while writing the request stream return False. Errors
                ' from WebRequest.Create or OpenRead are outside this Try and propagate to the
                ' caller.
                Return False
            Finally
                fs.Close()
            End Try
        End Using

        requestObj = Nothing
        ' Returns True when the upload block completed; an exception inside it returns False.
        Return True

    End Function

    ''' <summary>
    ''' Percent-encodes a fixed list of reserved and unsafe ASCII characters. Letters, digits and
    ''' any character not listed, including non-ASCII text, pass through unchanged.
    ''' </summary>
    Public Function MyUrlEncode(ByVal URLin As String) As String
        Dim sTemp As String = URLin
        ' In VB, Nothing compares equal to "", so a Nothing input also returns an empty string.
        If sTemp = "" Then
            Return ""
        End If
        ' "%" must be replaced before everything else; otherwise the "%" in codes added later
        ' would be encoded again. For example "a b%" becomes "a%20b%25" rather than "a%2520b%25".
        sTemp = sTemp.Replace("%", "%25")       '// special characters first
        sTemp = sTemp.Replace("$", "%24")
        sTemp = sTemp.Replace("&", "%26")
        sTemp = sTemp.Replace("+", "%2B")
        sTemp = sTemp.Replace(",", "%2C")
        sTemp = sTemp.Replace("/", "%2F")
        sTemp = sTemp.Replace(":", "%3A")
        sTemp = sTemp.Replace(";", "%3B")
        sTemp = sTemp.Replace("=", "%3D")
        sTemp = sTemp.Replace("?", "%3F")
        sTemp = sTemp.Replace("@", "%40")
        sTemp = sTemp.Replace(" ", "%20")
        sTemp = sTemp.Replace("""", "%22")      '// control characters second
        sTemp = sTemp.Replace("<", "%3C")
        sTemp = sTemp.Replace(">", "%3E")
        sTemp = sTemp.Replace("#", "%23")
        sTemp = sTemp.Replace("{", "%7B")
        sTemp = sTemp.Replace("}", "%7D")
        sTemp = sTemp.Replace("|", "%7C")
        sTemp = sTemp.Replace("\", "%5C")
        sTemp = sTemp.Replace("^", "%5E")
        sTemp = sTemp.Replace("~", "%7E")
        sTemp = sTemp.Replace("[", "%5B")
        sTemp = sTemp.Replace("]", "%5D")
        sTemp = sTemp.Replace("`", "%60")
        Return sTemp

    End Function


    ''' <summary>
    ''' Formats a date as month/day/year without zero padding, and optionally appends the culture's
    ''' long time with colons as separators. Any A.M./P.M. marker becomes AM/PM.
    ''' </summary>
    Public Function MakeUSDATE(ByVal inDate As Date, Optional ByVal IsLongDate As Boolean = False) As String

        On Error Resume Next
        Dim sTemp As String, sTmp As String

        ' Month 3 and day 7 give "3/7/" followed by the four-digit year.
        sTemp = inDate.Month & "/" & inDate.Day & "/" & inDate.Year
        ' The fallback covers only errors raised inside this function. A string argument that
        ' cannot convert to Date fails in the caller before this line runs.
        If Err.Number Then sTemp = "01/01/1990"

        MakeUSDATE = sTemp

        If IsLongDate Then
            MakeUSDATE = sTemp & " " & inDate.ToLongTimeString.ToString

            ' Cultures that use another time separator, such as ".", are normalized so the time
            ' part always uses ":".
            sTmp = System.Globalization.DateTimeFormatInfo.CurrentInfo.TimeSeparator

            If sTmp <> ":" Then 'convert the time separator to a colon
                MakeUSDATE = MakeUSDATE.Replace(sTmp, ":")
            End If
        End If 'IsLongDate

        ' When a dotted marker is present the whole result is uppercased before the markers are
        ' shortened, so "2:05:09 p.m." becomes "2:05:09 PM".
        If (MakeUSDATE.ToUpper.Contains("A.M.") Or MakeUSDATE.ToUpper.Contains("P.M.")) Then
            MakeUSDATE = MakeUSDATE.ToUpper.Replace("A.M.", "AM").Replace("P.M.", "PM")
        End If
    End Function

    ''' <summary>
    ''' Posts a JSON body and returns the response text, or "timed out error" or "Error" on failure.
    ''' pTimeOut is in milliseconds and, as an Int16, cannot exceed 32767.
    ''' </summary>
    Public Function gf_POSTUsageDataUsingWebAPI(ByVal URL As String, ByVal pDataInJson As String, Optional ByVal UseProxy As Boolean = False, Optional ByVal ProxyAddress As String = "", Optional ByVal ProxyPort As Integer = 0, Optional ByVal Domain As String = "", Optional ByVal UserName As String = "", Optional ByVal PassWord As String = "", Optional ByVal pTimeOut As Int16 = 2000) As String
        'Posting Usage Data using Web Api.
        Dim pReturnedMessage As String = Nothing

        Try
            Dim ByteArray(999) As Byte
            Dim myWebRequest As System.Net.WebRequest = System.Net.WebRequest.Create(URL)

            ' The same UserName and PassWord serve as proxy credentials here, with Domain added
            ' only when it is non-empty.
            If UseProxy = True Then
                Dim myProxy As New System.Net.WebProxy(ProxyAddress, ProxyPort)

                Dim Credential As NetworkCredential
                If Domain <> "" Then
                    Credential = New NetworkCredential(UserName, PassWord, Domain)
                Else
                    Credential = New NetworkCredential(UserName, PassWord)
                End If

                myProxy.Credentials = Credential

                myWebRequest.Proxy = myProxy

            End If

            ' The Basic Authorization header is sent on every call, with or without a proxy. Empty
            ' credentials still produce a header that encodes ":".
            Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(UserName & ":" & PassWord)
            myWebRequest.Headers("Authorization") = "Basic " + System.Convert.ToBase64String(bytes)
            myWebRequest.Method = "POST"
            '' Timeout value (in milliseconds).
            myWebRequest.Timeout = pTimeOut


            myWebRequest.ContentType = "application/json; charset=utf-8"
            ' The length is counted in UTF-8 bytes. StreamWriter writes UTF-8 without a byte-order
            ' mark by default, so the bytes sent match this count.
            myWebRequest.ContentLength = System.Text.Encoding.UTF8.GetByteCount(pDataInJson)
            Dim sw As New System.IO.StreamWriter(myWebRequest.GetRequestStream)
            sw.Write(pDataInJson)
            sw.Flush()
            sw.Close()

            ' A non-success HTTP status makes GetResponse throw a WebException, which is reported
            ' as "Error" unless it is a timeout.
            Dim myWebResponse As System.Net.WebResponse = myWebRequest.GetResponse
            Dim responseStream As System.IO.StreamReader = New System.IO.StreamReader(myWebResponse.GetResponseStream, System.Text.Encoding.UTF8)

            pReturnedMessage = responseStream.ReadToEnd()
            responseStream.Close()

        Catch ex As Exception
            '' Error is returned if Timeout occured. So passing that to web service
            If ex.Message.Contains("timed out") OrElse (TypeOf ex Is WebException AndAlso DirectCast(ex, WebException).Status = WebExceptionStatus.Timeout) Then
                '' Used this type of word, because I know that this word is available in the web service. 
                '' So ensuring that timeout message is coming to web service, else there may be some disconnection happened.
                pReturnedMessage = "timed out error"
            Else
                '' No Implementation. Just the error is handled by not throwing the error and will continue the process.
                pReturnedMessage = "Error"
            End If
        End Try

        ' Holds the server's response body on success, so callers distinguish outcomes by
        ' comparing against the two fixed failure strings.
        Return pReturnedMessage
    End Function



    ''' <summary>
    ''' Builds a JSON array with one object per module under the Usage key. Each object has twelve
    ''' members, including UserID, which the CSV lacks. It returns the JSON text, or String.Empty
    ''' when there is no data.
    ''' </summary>
    Public Function gf_WriteRegistryToJSONStream() As String
        'Saving Usage Data to Json String.

        Dim output As New System.IO.StringWriter
        Dim writer As New JsonTextWriter(output)

        Try
            Dim RegVar As Microsoft.Win32.RegistryKey
            Dim sUsageKey As String
            Dim sModuleName As String
            Dim sModuleNames() As String
            Dim i As Integer

            sUsageKey = "SOFTWARE\BRINOMEX\" & mdlGeneralModule.gs_AppCode & "\Usage"
            RegVar = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sUsageKey)

            Try

                If Not RegVar Is Nothing Then

                    If RegVar.SubKeyCount > 0 Then

                        sModuleNames = RegVar.GetSubKeyNames

                        ' The array is opened only when at least one module subkey exists. With no
                        ' Usage key or no modules nothing is written, and the function returns
                        ' String.Empty.
                        writer.WriteStartArray()

                        For i = 0 To sModuleNames.Length - 1

                            sModuleName = sModuleNames(i)
                            mdlGeneralModule.gs_FormName = sModuleName

                            mdlGeneralModule.gs_Seconds = gf_GetRegSetting(mdlGeneralModule.gs_AppCode & "\Usage", sModuleName, "Seconds", "0")
                            mdlGeneralModule.gs_Count = gf_GetRegSetting(mdlGeneralModule.gs_AppCode & "\Usage", sModuleName, "Count", "0")
                            ' Unlike the CSV export, start and end dates are written in the short
                            ' form without a time.
                            mdlGeneralModule.gs_StartDate = MakeUSDATE(gf_GetRegSetting(mdlGeneralModule.gs_AppCode & "\Usage", sModuleName, "FirstTimeStartDate", Now.ToString))
                            mdlGeneralModule.gs_EndDate = MakeUSDATE(gf_GetRegSetting(mdlGeneralModule.gs_AppCode & "\Usage", sModuleName, "EndDate", Now.ToString))

                            writer.WriteStartObject()

                            writer.WriteMember("ProdCode")
                            writer.WriteString(mdlGeneralModule.gs_ProductCode)

                            writer.WriteMember("ModuleID")
                            writer.WriteString(mdlGeneralModule.gs_FormName)

                            writer.WriteMember("Seconds")
                            ' Seconds and Count are written as JSON numbers from the registry
                            ' text, with "0" used when a value is missing.
                            writer.WriteNumber(mdlGeneralModule.gs_Seconds)

                            writer.WriteMember("Count")
                            writer.WriteNumber(mdlGeneralModule.gs_Count)

                            writer.WriteMember("StartDate")
                            writer.WriteString(mdlGeneralModule.gs_StartDate)

                            writer.WriteMember("EndDate")
                            writer.WriteString(mdlGeneralModule.gs_EndDate)

                            writer.WriteMember("CompanyName")
                            writer.WriteString(mdlGeneralModule.gs_CompanyName)


                            ' LogDate is the current UTC time in MakeUSDATE's long form, so it
                            ' carries a colon-separated time.
                            writer.WriteMember("LogDate")

                            '//Convert to US Date format
                            writer.WriteString(MakeUSDATE(TimeZone.CurrentTimeZone.ToUniversalTime(Now), True))

                            writer.WriteMember("LicenseKey")
                            writer.WriteString(mdlGeneralModule.gs_LicenseKey)

                            writer.WriteMember("ProductVersion")
                            writer.WriteString(mdlGeneralModule.gs_ProductVersion)

                            writer.WriteMember("DataProvider")
                            writer.WriteString(mdlGeneralModule.gs_DataProvider)

                            writer.WriteMember("UserID")
                            writer.WriteString(mdlGeneralModule.gs_UserID)

                            writer.WriteEndObject()

                        Next

                        writer.WriteEndArray()
                        writer.Flush()
                        RegVar.Close()
                    End If
                End If
            Finally
                If Not RegVar Is Nothing Then RegVar.Close()
            End Try
        Catch ex As Exception

            ' After the error is reported the caller gets an empty string, the same result as when
            ' there is no data.
            mdlGeneralModule.gp_ExceptionHandler(ex)
            Return String.Empty

        End Try

        If output.ToString.Length > 0 Then
            Return output.ToString
        End If

        Return String.Empty

    End Function
#End Region
End Module
