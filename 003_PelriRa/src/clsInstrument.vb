' Records per-form usage in the registry and ships it to a remote server, after setter properties
' copy configuration into shared module globals. The usage values sit under the app code's Usage
' key: first and latest start time, end time, open count and total seconds. StartUsageTrack must
' run before EndUsageTrack for a form, or the end call falls back to the current time and adds
' about zero seconds. The FTP path writes the data to a timestamped CSV and uploads it, while the
' POST path sends it as JSON with the stored credentials.
Imports System
Imports System.IO
Imports Microsoft.VisualBasic
Imports PelriRa.mdlGeneralModule

Public Class clsInstrument

    ''' <summary>
    ''' The host value is also the web API endpoint used by POSTUsageLogToBRINOMEX.
    ''' </summary>
    Public WriteOnly Property SetFTPHost() As String
        Set(value As String)
            gs_FTPHost = value
        End Set
    End Property

    Public WriteOnly Property SetAuthUserID() As String
        Set(value As String)
            gs_AuthUserID = value
        End Set
    End Property

    Public WriteOnly Property SetAuthPassword() As String
        Set(value As String)
            gs_AuthPassword = value
        End Set
    End Property

    Public WriteOnly Property SetAppPath
        Set(value)
            gs_AppPath = value
        End Set
    End Property

    ''' <summary>
    ''' The value goes into gs_AppCode, which roots every usage registry key below.
    ''' </summary>
    Public WriteOnly Property SetAppName
        Set(value)
            gs_AppCode = value
        End Set
    End Property

    Public WriteOnly Property SetCompanyName
        Set(value)
            gs_CompanyName = value
        End Set
    End Property

    Public WriteOnly Property SetProductCode
        Set(value)
            gs_ProductCode = value
        End Set
    End Property

    Public WriteOnly Property SetLicenseKey
        Set(value)
            gs_LicenseKey = value
        End Set
    End Property

    Public WriteOnly Property SetProductVersion
        Set(value)
            gs_ProductVersion = value
        End Set
    End Property

    Public WriteOnly Property SetDataProvider
        Set(value)
            gs_DataProvider = value
        End Set
    End Property

    Public WriteOnly Property SetUserID
        Set(value)
            gs_UserID = value
        End Set
    End Property

    Sub StartUsageTrack(ByVal FormName As String)
        Dim sValue As String
        Dim sValue1 As String
        Dim ex As Exception
        Try

            sValue1 = Now.ToString
            ' The first-start date is written only while empty, so it keeps the earliest session
            ' until the keys are deleted.
            sValue = gf_GetRegSetting(gs_AppCode & "\Usage", FormName, "FirstTimeStartDate", "")
            If sValue = "" Then
                gf_SaveRegSetting(gs_AppCode & "\Usage", FormName, "FirstTimeStartDate", Now.ToString)
            End If

            gf_SaveRegSetting(gs_AppCode & "\Usage", FormName, "StartDate", Now.ToString)

        Catch ex
        End Try
    End Sub

    Sub EndUsageTrack(ByVal FormName As String)
        Dim iSeconds As Integer
        Dim iTotalSeconds As Integer
        Dim sCount As String
        Dim sStartDate As String
        Dim ldtEndDate As DateTime
        Dim lt_ElapsedTime As TimeSpan
        Dim ex As Exception
        Try

            ' A non-numeric count makes CInt throw; the catch then skips every later update in
            ' this call.
            sCount = gf_GetRegSetting(gs_AppCode & "\Usage", FormName, "Count", "0")
            sCount = CStr(CInt(sCount) + 1)
            gf_SaveRegSetting(gs_AppCode & "\Usage", FormName, "Count", sCount)

            ' A missing StartDate defaults to now, so the elapsed time comes out near zero.
            sStartDate = gf_GetRegSetting(gs_AppCode & "\Usage", FormName, "StartDate", Now.ToString)
            gf_SaveRegSetting(gs_AppCode & "\Usage", FormName, "EndDate", Now.ToString)
            ' The string was written by Now.ToString in the current culture, so it is parsed back
            ' the same way.
            ldtEndDate = Convert.ToDateTime(sStartDate)
            lt_ElapsedTime = Now.Subtract(ldtEndDate)

            ' Whole seconds only; for example, 45.7 seconds adds 45, and a stored 120 becomes 165.
            iSeconds = CInt(Math.Truncate(lt_ElapsedTime.TotalSeconds))
            iTotalSeconds = gf_GetRegSetting(gs_AppCode & "\Usage", FormName, "Seconds", "0")
            iSeconds = CInt(iTotalSeconds) + CInt(iSeconds)
            gf_SaveRegSetting(gs_AppCode & "\Usage", FormName, "Seconds", iSeconds.ToString)

        Catch ex
        End Try
    End Sub

    Sub FTPUsageLogToBRINOMEX()

        'Write CSV file name and path
        Dim lsDetArray(8) As String
        ' The date and time parts are joined without padding or separators, then an underscore,
        ' the week of year and the extension.
        lsDetArray(0) = Now.Year
        lsDetArray(1) = Now.Month
        lsDetArray(2) = Now.Day
        lsDetArray(3) = Now.Hour
        lsDetArray(4) = Now.Minute
        lsDetArray(5) = Now.Second
        lsDetArray(6) = "_"
        lsDetArray(7) = DatePart(DateInterval.WeekOfYear, Now)
        lsDetArray(8) = ".csv"
        gs_CSVFileName = String.Concat(lsDetArray)

        ' Both names are kept in shared globals rather than passed to the calls below.
        gs_CSVFileNamePath = gs_AppPath & "\" & gs_CSVFileName

        'Write the Usage data present in Registry to CSV file
        Call gf_WriteRegistryToCSVFile()

        'Call the FTP upload code; the registry keys stay for the next upload when it fails
        If gf_UploadFTPFile() Then
            'Delete the registry keys
            Call gp_DeleteKeys(gs_AppCode, "Usage")
        End If

        'Delete the CSV file
        Call gp_DeleteCSVFile(gs_AppCode, "Usage")

    End Sub

    Sub POSTUsageLogToBRINOMEX()

        'Call the Web API POST method to Upload data
        Dim ls_JSONString As String = Nothing
        Dim ls_RetVal As String

        'JSON stream
        ls_JSONString = gf_WriteRegistryToJSONStream()


        ' In VB a Nothing string compares equal to "", so a null result also skips the post.
        If ls_JSONString <> "" Then

            ls_RetVal = gf_POSTUsageDataUsingWebAPI(gs_FTPHost, ls_JSONString, False, "", 0, "", gs_AuthUserID, gs_AuthPassword, 2000)

            ' The reply is matched bare or wrapped in double quotes, as a JSON string body would
            ' arrive.
            If ls_RetVal = "Success" Or ls_RetVal = Chr(34) & "Success" & Chr(34) Then

            End If

        End If

    End Sub

End Class
