' Connects the program to its OleDb database and to a running QuickBooks company through the
' QBFC5Lib session manager, then opens the main form. Callers first set the write-only shared
' properties, which fill private fields and, for some, the matching [Global] values; start then
' reads those fields. start runs funConnectBQ, funConnectQB and clsProcs.subSetDecFormat in that
' order, because reading the QBDBPath setting and the decimal-places setting both query the shared
' Connection that funConnectBQ opens. The shared Connection and QB.SessionManager are reused
' across calls, and funGetQBVersion fills QB.Country, QB.MajorVer and QB.MinorVer once a session
' has begun.
Imports PelviDor.QBVars
Imports PelviDor.mdlDecl.[Global]
Imports QBFC5Lib

Public Class clsLink

#Region " Declarations "

    ''' <summary>
    ''' These fields are read only by start; of the setters below, Provider, Database, UseBQSTable
    ''' and SettingPath also copy into [Global], while ConnectionString, ApplicationID,
    ''' ApplicationName and ConnectionMode are kept only here.
    ''' </summary>
    Private Shared _Provider As String
    Private Shared _Database As String
    Private Shared _ConnectionString As String
    Private Shared _ApplicationID As String
    Private Shared _ApplicationName As String
    Private Shared _UseBQSTable As Boolean
    Private Shared _SettingPath As String
    Private Shared _ConnectionMode As QBVars.QBConnecitonMode

#End Region

#Region " Properties "

    Public Shared WriteOnly Property Provider() As String
        Set(ByVal Value As String)
            _Provider = Value
            [Global].Provider = Value
        End Set
    End Property

    Public Shared WriteOnly Property Database() As String
        Set(ByVal Value As String)
            _Database = Value
            [Global].Database = Value
        End Set
    End Property

    Public Shared WriteOnly Property ConnectionString() As String
        Set(ByVal Value As String)
            _ConnectionString = Value
        End Set
    End Property

    ''' <summary>
    ''' HelpFile and HelpIndex keep no field in this class and write straight into [Global].
    ''' </summary>
    Public Shared WriteOnly Property HelpFile() As String
        Set(ByVal Value As String)
            [Global].HelpFile = Value
        End Set
    End Property

    Public Shared WriteOnly Property HelpIndex() As Integer
        Set(ByVal Value As Integer)
            [Global].HelpIndex = Value
        End Set
    End Property

    Public Shared WriteOnly Property ApplicationID() As String
        Set(ByVal Value As String)
            _ApplicationID = Value
        End Set
    End Property

    Public Shared WriteOnly Property ApplicationName() As String
        Set(ByVal Value As String)
            _ApplicationName = Value
        End Set
    End Property

    Public Shared WriteOnly Property ConnectionMode() As QBVars.QBConnecitonMode
        Set(ByVal Value As QBVars.QBConnecitonMode)
            _ConnectionMode = Value
        End Set
    End Property

    Public Shared WriteOnly Property UseBQSTable() As Boolean
        Set(ByVal Value As Boolean)
            _UseBQSTable = Value
            [Global].UseBQSTable = Value
        End Set
    End Property

    Public Shared WriteOnly Property SettingPath() As String
        Set(ByVal Value As String)
            _SettingPath = Value
            [Global].SettingPath = Value
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Returns False, the Boolean default, as soon as either connection fails, leaving the main
    ''' form unshown; the properties must be set before calling because the stored fields go
    ''' straight to the connect functions.
    ''' </summary>
    Public Shared Function start() As Boolean

        If Not funConnectBQ(_ConnectionString) Then
            Exit Function
        End If

        If Not funConnectQB(_ApplicationID, _ApplicationName, _UseBQSTable, _SettingPath, _ConnectionMode) Then
            Exit Function
        End If

        ' Builds the shared number and currency formats before the main form opens.
        clsProcs.subSetDecFormat()

        ' Now start the app
        frmMainQBLink.DefInstance.ShowDialog()
        ' ShowDialog blocks, so True is returned only once the main form has been closed.
        Return True

    End Function

    ''' <summary>
    ''' Opens the shared Connection with the given string, creating it on first use; on failure it
    ''' shows the error through clsProcs.subExceptionHandler and returns False, and the Finally
    ''' block resets the cursor in every case.
    ''' </summary>
    Friend Shared Function funConnectBQ(ByVal strConnectionString As String) As Boolean

        'Returns true if connection is successful
        Dim blnOK As Boolean = True

        Cursor.Current = Cursors.WaitCursor

        Try
            If Connection Is Nothing Then
                Connection = New System.Data.OleDb.OleDbConnection
            Else
                ' An OleDbConnection rejects a new ConnectionString while it is open, so an
                ' existing connection is closed first; closing one that is already closed does
                ' nothing.
                Connection.Close()
            End If

            Connection.ConnectionString = strConnectionString
            Connection.Open()
        Catch ex As Exception
            blnOK = False
            clsProcs.subExceptionHandler(ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try

        'Returns true if connection is successful
        Return blnOK

    End Function

    ''' <summary>
    ''' Disposes the shared Connection if one exists; any exception is swallowed and reported only
    ''' through a False result.
    ''' </summary>
    Friend Shared Function funDisConnectBQ() As Boolean

        'Returns true if disconnection is successful
        Dim blnOK As Boolean = True

        Try
            If Not Connection Is Nothing Then
                Connection.Dispose()
            End If
        Catch ex As Exception
            blnOK = False
        End Try

        'Returns true if disconnection is successful
        Return blnOK

    End Function

    ''' <summary>
    ''' Opens a QBFC connection and session, then identifies the running edition; failures inside
    ''' the Try show a message box and return False.
    ''' </summary>
    Friend Shared Function funConnectQB(ByVal strAppID As String, ByVal strAppName As String, ByVal blnUseBQSTable As Boolean, ByVal strSettingPath As String, ByVal enConnectionMode As QBVars.QBConnecitonMode) As Boolean

        'Returns true if connection is successful
        Dim blnOK As Boolean

        Dim strMessage As New System.Text.StringBuilder

        ' A manager left over from an earlier call has its session ended and its connection closed
        ' before reuse; these two calls sit outside the Try, so an exception from them reaches the
        ' caller.
        If QB.SessionManager Is Nothing Then
            QB.SessionManager = New QBSessionManager
        Else
            QB.SessionManager.EndSession()
            QB.SessionManager.CloseConnection()
        End If

        Cursor.Current = Cursors.WaitCursor

        Try
            Dim sMajorVer As Short, sMinorVer As Short, sReleaseNumber As Short
            Dim enReleaseLevel As QBFC5Lib.ENReleaseLevel
            ' Reads the QBFC library's own version numbers; when the major number is below 2 the
            ' update message is shown and False is returned early, with the cursor still reset by
            ' Finally.
            QB.SessionManager.GetVersion(sMajorVer, sMinorVer, enReleaseLevel, sReleaseNumber)

            If (sMajorVer < 2) Or ((sMajorVer = 2) And (sMinorVer < 0)) Then
                'Display a message box to tell the user to update QB
                strMessage.Append("You are using an older version of QuickBooks. This" & vbCr)
                strMessage.Append("application requires QuickBooks 2002 Pro or better" & vbCr)
                strMessage.Append("version. If you are using QuickBooks 2002 Pro," & vbCr)
                strMessage.Append("please make sure you have downloaded the latest free" & vbCr)
                strMessage.Append("update from Intuit's web site at www.Intuit.com, or" & vbCr)
                strMessage.Append("simply click on the Update option on your QuickBook's" & vbCr)
                strMessage.Append("File menu." & vbCr)
                MessageBox.Show(strMessage.ToString, gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Return False
            End If

            'Open the QB session 
            QB.SessionManager.OpenConnection(strAppID, strAppName)
            Dim strDBPath As String = ""

            ' The company file path comes from the stored GENERAL_QBDBPath setting only when the
            ' settings table is in use, and that read needs the OleDb Connection already open.
            If blnUseBQSTable Then
                strDBPath = clsProcs.funGetDbValue("GENERAL", "QBDBPath", strSettingPath)
            End If

            ' Each enum value maps to the matching QBFC open mode; any other value begins no
            ' session, and the version query below then runs without one.
            If enConnectionMode = QBConnecitonMode.SingleUser Then
                QB.SessionManager.BeginSession(strDBPath, QBFC5Lib.ENOpenMode.omSingleUser)
            ElseIf enConnectionMode = QBConnecitonMode.MultiUser Then
                QB.SessionManager.BeginSession(strDBPath, QBFC5Lib.ENOpenMode.omMultiUser)
            ElseIf enConnectionMode = QBConnecitonMode.DontCare Then
                QB.SessionManager.BeginSession(strDBPath, QBFC5Lib.ENOpenMode.omDontCare)
            End If

            ' Success now depends on funGetQBVersion recognising the edition; when it does not,
            ' that function has already shown its own message.
            If funGetQBVersion(QB.SessionManager) Then
                blnOK = True
            Else
                blnOK = False
            End If
        Catch ex As Exception
            blnOK = False
            Dim strError As String = "Unable to Connect to Quickbooks." & vbCr
            ' Err.Number holds the COM error code of the failure; each listed code adds its own
            ' hint to the message, and any other code gets the generic advice.
            Select Case Err.Number
                Case -2147220458, -2147220457
                    strError += "Please make sure QuickBooks is running and the Company file is open"
                    Exit Select
                Case -2147220474 'open another company
                    strError += "Please make sure you have selected the correct QuickBooks Company file"
                    Exit Select
                Case -2147220456
                    strError += "Please run QuickBooks, open this company file and give the" & vbNewLine & "permission for this application to access this Company file."
                    Exit Select
                Case -2147220451
                    strError += "Please open QuickBooks and make sure you have allowed this" & vbNewLine & "application to log on automatically."
                    Exit Select
                Case -2147220460
                    strError += "QuickBooks is waiting for an input from you." & vbNewLine & "Please respond to the QuickBooks application before continuing." & vbNewLine
                    Exit Select
                Case -2147220470
                    strError += "You have opened a different Company file in QuickBooks." & vbNewLine & "Please close that Company file before connecting to this file." & vbNewLine
                    Exit Select
                Case Else
                    strError += "Please make sure that you have started" & vbNewLine & "QuickBooks and opened your Company file."
                    Exit Select
            End Select
            MessageBox.Show(strError, gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try

        'Returns true if connection is successful
        Return blnOK

    End Function

    ''' <summary>
    ''' Ends the session, closes the connection and drops the manager, so the next funConnectQB
    ''' builds a new QBSessionManager instead of reusing this one; exceptions are swallowed and
    ''' reported as False.
    ''' </summary>
    Friend Shared Function funDisConnectQB() As Boolean

        'Returns true if disconnection is successful
        Dim blnOK As Boolean = True

        Try
            If Not QB.SessionManager Is Nothing Then
                QB.SessionManager.EndSession()
                QB.SessionManager.CloseConnection()
                QB.SessionManager = Nothing
            End If
        Catch ex As Exception
            blnOK = False
        End Try

        'Returns true if disconnection is successful
        Return blnOK

    End Function

    ''' <summary>
    ''' Finds which regional edition answers a host query and records QB.Country, QB.MajorVer and
    ''' QB.MinorVer from the reply; returns False with a warning when no edition answers.
    ''' </summary>
    Friend Shared Function funGetQBVersion(ByRef objSessionManager As QBSessionManager) As Boolean

        ' Cleared first so the check after the loop sees only a country set by this call.
        QB.Country = ""
        Dim sXMLMajorVer As Short
        Dim intMajorVer As Integer
        Dim objHostRet As IHostRet
        Dim objMsgSetReq As QBFC5Lib.IMsgSetRequest
        Dim QBResp As QBFC5Lib.IResponse
        Dim objRespList As QBFC5Lib.IResponseList
        Dim objMsgSetResp As QBFC5Lib.IMsgSetResponse

        Dim strCountry As String = ""

        ' Tries US with XML major version 1, CA with 2, UK with 3 and AU with 3, stopping at the
        ' first request whose HostQuery response has status code 0; an exception or a non-zero
        ' status moves on to the next country.
        For i As Short = 1 To 4
            Select Case i
                Case 1
                    strCountry = "US"
                    sXMLMajorVer = 1
                Case 2
                    strCountry = "CA"
                    sXMLMajorVer = 2
                Case 3
                    strCountry = "UK"
                    sXMLMajorVer = 3
                Case 4
                    strCountry = "AU"
                    sXMLMajorVer = 3
            End Select

            Try
                objMsgSetReq = objSessionManager.CreateMsgSetRequest(strCountry, sXMLMajorVer, 0)
                objMsgSetReq.Attributes.OnError = QBFC5Lib.ENRqOnError.roeStop
                objMsgSetReq.AppendHostQueryRq()
                objMsgSetResp = objSessionManager.DoRequests(objMsgSetReq)
                objRespList = objMsgSetResp.ResponseList
                QBResp = objRespList.GetAt(0)
                If QBResp.StatusCode = 0 Then
                    QB.Country = strCountry
                    Exit For
                End If
            Catch ex As Exception
            End Try

        Next

        If QB.Country = "" Then
            MessageBox.Show("The edition of QuickBooks that you are using is not supported", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            ' Because the loop exits right after a success, QBResp still holds that successful
            ' HostQuery response here.
            objHostRet = QBResp.Detail
            intMajorVer = Convert.ToInt16(objHostRet.MajorVersion.GetValue)
            ' Host major version 10 maps to QBMJVer2002 with QBVer1, 12 to QBMJVer2003 with QBVer1
            ' for US and QBVer0 otherwise, and 13 or above to QBMJVer2004 with QBVer0; for example
            ' 12 reported through CA gives QBMJVer2003 and QBVer0.
            Select Case intMajorVer
                Case 10
                    QB.MajorVer = ENUM_QBMajorVer.QBMJVer2002
                    QB.MinorVer = ENUM_QBVer.QBVer1
                Case 12
                    QB.MajorVer = ENUM_QBMajorVer.QBMJVer2003
                    If QB.Country.ToUpper() = "US" Then
                        QB.MinorVer = ENUM_QBVer.QBVer1
                    Else
                        QB.MinorVer = ENUM_QBVer.QBVer0
                    End If
                Case Is >= 13
                    QB.MajorVer = ENUM_QBMajorVer.QBMJVer2004          '6.0 onward - Pro and higher
                    QB.MinorVer = ENUM_QBVer.QBVer0
                Case Else                                       'should not occur
                    QB.MajorVer = ENUM_QBMajorVer.QBMJVer2002
                    QB.MinorVer = ENUM_QBVer.QBVer0
            End Select
            Return True
        End If

    End Function

#End Region

End Class
