' Holds the shared globals and helper routines for a desktop client that exchanges records with a
' QB bridge object, keeps settings in a database table and the user registry, reports errors, and
' styles Infragistics tabs and grids. GetDataFromQB and SendDataToQB take an enTables number, set
' up a CAOQBBridge from the connection string, app name, help path and a registry flag, then call
' the bridge for the matching table. The settings and query helpers share the cnGlobal connection.
' They open it from g_strConnectString when it is closed, so that string must be set before any of
' them run. gf_GetRegSetting and gf_SaveRegSetting use the same registry path, so values written
' by one can be read back by the other.
Option Explicit On

Imports System.Data.OleDb
Imports System.Drawing
Imports System.Windows.Forms
Imports Infragistics.Win
Imports AOQBClient2015
Module mdlGProc
    ''' <summary>
    ''' Connection string for cnGlobal, used by gp_cnGlobal. The bridge gets the separate
    ''' gs_ConnectString instead.
    ''' </summary>
    Public g_strConnectString As String
    '///////////////////////  Globals
    Public gsHelpFilePath, gsHelpID As String
    ''' <summary>
    ''' MsgBox style values made of an icon flag plus a button flag: &amp;H40 is Information (64)
    ''' with OK (0), and &amp;H24 is Question (32) with YesNo (4).
    ''' </summary>
    Public Const msgInfoOK As Integer = &H40
    Public Const msgQYN As Integer = &H24
    ''' <summary>
    ''' &amp;H10 is Critical (16) with OK, and &amp;H14 is Critical (16) with YesNo (4).
    ''' </summary>
    Public Const msgCOK As Integer = &H10
    Public Const msgCYN As Integer = &H14
    ''' <summary>
    ''' Passed by gp_playSound as the flags argument of sndPlaySound, which does not read its flags.
    ''' </summary>
    Public Const SND_ASYNC As Short = &H1

    Public Const cSEND_DATA = "QBSEND_"
    Public Const cGET_DATA = "QBGET_"

    ''' <summary>
    ''' Table captions come in two sets: this one for the local side, and the set that follows for
    ''' the QB side.
    ''' </summary>
    Public Const cEMPLOYEESBQ = "Employees"
    Public Const cVENDORSBQ = "Vendors"
    Public Const cVENDORBILLBQ = "Vendor Bill"
    Public Const cCLIENTSBQ = "Clients"
    Public Const cPROJECTSBQ = "Projects"
    Public Const cACTIVITIESBQ = "Activities"
    Public Const cEXPENSE_CODESBQ = "Expense Codes"
    Public Const cEXPENSE_LOGBQ = "Expense Log"
    Public Const cTIME_ENTRIESBQ = "Time Entries"
    Public Const cINVOICESBQ = "Invoices"
    Public Const cPAYMENTSBQ = "Payments"
    Public Const cACCOUNTSBQ = "Accounts"
    Public Const cESTIMATESBQ = "Estimates"

    Public Const cEMPLOYEESQB = "Employees(QB)"
    Public Const cVENDORSQB = "Vendors(QB)"
    Public Const cVENDORBILLQB = "Vendor Bill(QB)"
    ''' <summary>
    ''' On the QB side, clients and projects go by different names ("Customers" and "Jobs") instead
    ''' of carrying a "(QB)" suffix.
    ''' </summary>
    Public Const cCLIENTSQB = "Customers"
    Public Const cPROJECTSQB = "Jobs"
    Public Const cACTIVITIESQB = "Activities(QB)"
    Public Const cEXPENSE_CODESQB = "Expense Codes (QB)"
    Public Const cEXPENSE_LOGQB = "Expense Log (QB)"
    Public Const cTIME_ENTRIESQB = "Time Entries(QB)"
    Public Const cINVOICESQB = "Invoices(QB)"
    Public Const cPAYMENTSQB = "Payments(QB)"
    Public Const cACCOUNTSQB = "Accounts(QB)"
    Public Const cESTIMATESQB = "Estimates(QB)"

    Public gs_ConnectString As String
    ''' <summary>
    ''' These numbers are the Index values handled by the Select Case in GetDataFromQB and
    ''' SendDataToQB. CreditMemo (14) has no Case in either one, and Estimates (12) has a Case only
    ''' in GetDataFromQB, so those calls return 2.
    ''' </summary>
    Public Enum enTables
        Employees = 0
        Vendors = 1
        Clients = 2
        Projects = 3
        Activities = 4
        ExpenseCodes = 5
        Accounts = 6
        ExpenseLog = 7
        TimeEntries = 8
        Invoices = 9
        Payments = 10
        VendorBill = 11
        Estimates = 12
        All = 13
        CreditMemo = 14
    End Enum

    Public objAOQBNet As clsMain
    ''' <summary>
    ''' Shared bridge. When it is set, GetDataFromQB and SendDataToQB reuse it and never connect or
    ''' disconnect it. When it is Nothing, each call creates, connects and disconnects its own
    ''' bridge.
    ''' </summary>
    Public g_objAOQB As CAOQBBridge
    Public Const REGFOLDER = "AO2015"
    ''' <summary>
    ''' Stands in for the WINMM call of this name, as there is no sound device here: the file must
    ''' be a RIFF/WAVE sound, which counts as played (1). A missing or other file gives 0.
    ''' </summary>
    Public Function sndPlaySound(ByVal lpszSoundName As String, ByVal uFlags As Integer) As Integer
        Try
            Dim bytSound() As Byte = System.IO.File.ReadAllBytes(lpszSoundName)
            ' Bytes 0-3 must read "RIFF" and bytes 8-11 must read "WAVE". A file shorter than 12
            ' bytes makes GetString throw, and the Catch turns that into 0.
            If System.Text.Encoding.ASCII.GetString(bytSound, 0, 4) = "RIFF" And System.Text.Encoding.ASCII.GetString(bytSound, 8, 4) = "WAVE" Then Return 1
        Catch
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' bFailIfExists nonzero makes the copy fail when the target file already exists.
    ''' Same contract as the kernel32 call of this name: nonzero when the file was copied.
    ''' </summary>
    Public Function CopyFile(ByVal lpExistingFileName As String, ByVal lpNewFileName As String, ByVal bFailIfExists As Integer) As Integer
        Try
            ' As with kernel32, a file is not copied onto itself.
            If System.IO.Path.GetFullPath(lpExistingFileName.Replace("\", "/")) = System.IO.Path.GetFullPath(lpNewFileName.Replace("\", "/")) Then Return 0
            ' The third argument of File.Copy is overwrite. It is True only when bFailIfExists is
            ' 0, so any nonzero flag makes an existing target raise an error, which returns 0.
            System.IO.File.Copy(lpExistingFileName, lpNewFileName, bFailIfExists = 0)
            Return 1
        Catch
            Return 0
        End Try
    End Function
    Public gs_VenConTypes As String
    Public gs_AutoUpdateFolder As String
    Public AppPath As String
    Public gb_CancelPressed As Boolean
    ''' <summary>
    ''' Shared by the settings and query helpers. Those that find it closed open it from
    ''' g_strConnectString, and gf_GetSettings and gf_WriteSettings close it again only if they were
    ''' the ones that opened it.
    ''' </summary>
    Public cnGlobal As New OleDbConnection()

    Public gs_Country As String = ""
    ''' <summary>
    ''' Used as the caption for message boxes, passed to the bridge, and compared in the error
    ''' handlers to choose the support text.
    ''' </summary>
    Public gs_AppName As String = "ArchiOffice"
    Public gs_HelpURL As String = ""
    Public gs_InitHelp As String = "http://www.vendor.example/archioffice2015/help/"

    ''' <summary>
    ''' Works the same as fnMsg: an OK-only information box captioned with gs_AppName.
    ''' </summary>
    Friend Function gp_ShowMessage(ByVal lsMessage As String)
        MessageBox.Show(lsMessage, gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Function
    ''' <summary>
    ''' Returns 0 on success and 2 on a failed connect or a False result. Index follows enTables
    ''' numbering. Values with no Case, such as 14, make no call and return 2. The bridge is shared
    ''' or created and connected exactly as in SendDataToQB.
    ''' </summary>
    Friend Function GetDataFromQB(ByVal Index As Short, Optional ByVal PassedID As String = "", Optional ByVal NoMessages As Boolean = False, Optional ByVal pNoProgressBar As Boolean = False) As Short
        Dim objAOQB As CAOQBBridge
        Dim blnSucc As Boolean

        Dim lb_NoTimer As Boolean = False

        Try
            Dim QBin32Mode As Boolean

            ' Reusing g_objAOQB keeps one open connection across many calls. A new bridge is
            ' connected below only because it is not shared.
            If g_objAOQB Is Nothing Then
                objAOQB = New CAOQBBridge
            Else
                objAOQB = g_objAOQB
            End If
            objAOQB.UseBQSTable = True
            objAOQB.ConnectString = gs_ConnectString
            objAOQB.SetAppName = gs_AppName

            ' The settings file is always taken from the application's startup folder.
            objAOQB.BQSettingsPath = Application.StartupPath & "\Sample_Datafile2011.bqs"

            'Modify as necessary... Sets the QB mode(32-bit) vs (64-bit)
            QBin32Mode = CBool(gf_GetRegSetting(REGFOLDER, "GENERAL", "QBFileModeSingle", "0"))

            ' The registry flag read just above defaults to "0", which CBool turns into False. A
            ' stored "1" or "True" gives True.
            objAOQB.IsQBSingleMode = QBin32Mode
            objAOQB.IsSilentMode = NoMessages
            objAOQB.NoProgressBar = pNoProgressBar
            objAOQB.UsePreferencesBQ = True

            objAOQB.HelpFilePath = gsHelpFilePath
            objAOQB.HelpID = 119

            ' Only a bridge created in this call is connected here. If that connect fails, the
            ' call returns 2 before any table is read, and the Finally block still runs.
            If g_objAOQB Is Nothing Then
                'connect to QB
                If Not objAOQB.ConnectToQB(True) Then
                    objAOQB = Nothing
                    Return 2
                End If
            End If

            ' Any Index with no Case leaves blnSucc at its default False, so the function returns
            ' 2.
            Select Case Index
                Case 0
                    'Employees
                    blnSucc = objAOQB.GetDataFromQB(AOQBClient2015.enTables.enEmployees)
                    lb_NoTimer = True
                Case 1
                    'Vendors
                    blnSucc = objAOQB.GetDataFromQB(AOQBClient2015.enTables.enVendors)
                Case 2
                    'Clients
                    blnSucc = objAOQB.GetDataFromQB(AOQBClient2015.enTables.enClients)
                Case 3
                    'Projects
                    blnSucc = objAOQB.GetDataFromQB(AOQBClient2015.enTables.enProjects)
                Case 4
                    'Activities
                    blnSucc = objAOQB.GetDataFromQB(AOQBClient2015.enTables.enActivities)
                Case 5
                    'Expense Codes
                    blnSucc = objAOQB.GetDataFromQB(AOQBClient2015.enTables.enExpenseCodes)
                Case 7
                    'Expense Log
                    blnSucc = objAOQB.GetDataFromQB(AOQBClient2015.enTables.enExpenseLog)
                Case 8
                    'Time Entries
                    blnSucc = objAOQB.GetDataFromQB(AOQBClient2015.enTables.enTimeEntries)
                Case 9
                    'Invoices
                    blnSucc = objAOQB.GetDataFromQB(AOQBClient2015.enTables.enInvoices)
                Case 10
                    'Payments
                    blnSucc = objAOQB.GetDataFromQB(AOQBClient2015.enTables.enPayments)
                Case 11
                    blnSucc = objAOQB.GetDataFromQB(AOQBClient2015.enTables.enVendorBill)
                Case 12
                    'Estimates
                    blnSucc = objAOQB.GetDataFromQB(AOQBClient2015.enTables.enEstimates)
                Case 6
                    blnSucc = objAOQB.GetDataFromQB(AOQBClient2015.enTables.enAccounts)
                Case 13  'All
                    blnSucc = objAOQB.GetDataFromQB(AOQBClient2015.enTables.enAll)
                    lb_NoTimer = True

            End Select

            ' There is no Catch block, so an exception from the bridge reaches the caller only
            ' after the Finally block has run.
            If blnSucc Then
                Return 0
            Else
                Return 2
            End If


        Finally
            Try

                ' The bridge is disconnected only when this call created it. g_objAOQB is left
                ' connected for later calls.
                If g_objAOQB Is Nothing Then
                    objAOQB.ConnectToQB(False)
                End If

                objAOQB = Nothing

            Catch
                objAOQB = Nothing
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Sends one table to QB through the bridge and returns 0 on success or 2 on failure. Any
    ''' exception also returns 2. The bridge is reused or created, and later disconnected, in the
    ''' same way as in GetDataFromQB. A non-empty PassedID targets only that record instead of the
    ''' saved preferences.
    ''' </summary>
    Public Function SendDataToQB(ByVal Index As Short, Optional ByVal PassedID As String = "", Optional ByVal NoMessages As Boolean = False, Optional ByVal pNoProgressBar As Boolean = False) As Short
        Dim objAOQB As CAOQBBridge
        Dim blnSucc As Boolean
        Dim newqblinkID As String
        'Added to handle invoices with multiple links
        Dim larrInvoices() As String
        Dim K As Integer

        Try
            Dim QBin32Mode As Boolean
            ' A wait cursor is shown for the whole call and reset in the Finally block.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            If g_objAOQB Is Nothing Then
                objAOQB = New CAOQBBridge
            Else
                objAOQB = g_objAOQB
            End If
            objAOQB.UseBQSTable = True
            objAOQB.ConnectString = gs_ConnectString
            objAOQB.SetAppName = gs_AppName

            objAOQB.BQSettingsPath = Application.StartupPath & "\Sample_Datafile2011.bqs"
            'Modify as necessary... Sets the QB mode(32-bit) vs (64-bit)
            QBin32Mode = CBool(gf_GetRegSetting(REGFOLDER, "GENERAL", "QBFileModeSingle", "0"))

            objAOQB.IsQBSingleMode = QBin32Mode
            objAOQB.IsSilentMode = NoMessages
            objAOQB.NoProgressBar = pNoProgressBar
            objAOQB.NewQBLinkID = ""
            newqblinkID = ""

            objAOQB.HelpFilePath = gsHelpFilePath
            objAOQB.HelpID = 119
            objAOQB.UseBQSTable = True
            ' A blank or whitespace-only PassedID sends by preferences. Anything else turns
            ' preferences off and names the record to send.
            If PassedID.Trim <> "" Then
                objAOQB.UsePreferencesBQ = False
                objAOQB.PassedID = PassedID
            Else
                objAOQB.UsePreferencesBQ = True
                objAOQB.PassedID = ""
            End If


            If g_objAOQB Is Nothing Then
                'connect to QB
                If Not objAOQB.ConnectToQB(True) Then
                    objAOQB = Nothing
                    Return 2
                End If
            End If
            Select Case Index
                Case 0
                    'Employees
                    blnSucc = objAOQB.SendDataToQB(AOQBClient2015.enTables.enEmployees)
                Case 1
                    'Vendors
                    blnSucc = objAOQB.SendDataToQB(AOQBClient2015.enTables.enVendors)
                Case 2
                    'Clients
                    blnSucc = objAOQB.SendDataToQB(AOQBClient2015.enTables.enClients)
                Case 3
                    'Projects
                    blnSucc = objAOQB.SendDataToQB(AOQBClient2015.enTables.enProjects)
                Case 4
                    'Activities
                    blnSucc = objAOQB.SendDataToQB(AOQBClient2015.enTables.enActivities)
                Case 5
                    'Expense Codes
                    blnSucc = objAOQB.SendDataToQB(AOQBClient2015.enTables.enExpenseCodes)
                Case 7
                    'Expense Log
                    blnSucc = objAOQB.SendDataToQB(AOQBClient2015.enTables.enExpenseLog)
                Case 8
                    'Time Entries
                    blnSucc = objAOQB.SendDataToQB(AOQBClient2015.enTables.enTimeEntries)
                Case 9
                    'Invoices
                    If PassedID.Trim <> "" Then

                        ' PassedID can list several invoices separated by "||". For example,
                        ' "A||B" sends A and then B. A trailing "||" leaves an empty last item,
                        ' which is still sent with an empty PassedID.
                        larrInvoices = Split(PassedID, "||")
                        For K = 0 To larrInvoices.Length - 1

                            ' LeaveMsgBoxOpen keeps the bridge's progress screen open between
                            ' invoices. It is turned off and the screen closed once the loop ends.
                            objAOQB.LeaveMsgBoxOpen = True
                            objAOQB.PassedID = larrInvoices(K)
                            ' blnSucc is overwritten on each pass, so the result comes from the
                            ' last invoice sent only.
                            blnSucc = objAOQB.SendDataToQB(AOQBClient2015.enTables.enInvoices)
                        Next
                        objAOQB.LeaveMsgBoxOpen = False
                        objAOQB.CloseProgressScreen()


                    Else
                        blnSucc = objAOQB.SendDataToQB(AOQBClient2015.enTables.enInvoices)
                    End If

                Case 10
                    'Payments
                    blnSucc = objAOQB.SendDataToQB(AOQBClient2015.enTables.enPayments)
                Case 11
                    blnSucc = objAOQB.SendDataToQB(AOQBClient2015.enTables.enVendorBill)
                Case 6
                    blnSucc = objAOQB.SendDataToQB(AOQBClient2015.enTables.enAccounts)
                Case 13  ' ALL
                    blnSucc = objAOQB.SendDataToQB(AOQBClient2015.enTables.enAll)


            End Select


            ' NewQBLinkID is read from the bridge only after a successful send.
            If blnSucc Then
                newqblinkID = objAOQB.NewQBLinkID
                Return 0
            Else
                Return 2
            End If

        Catch ex As Exception
            Return 2
        Finally
            Try

                If g_objAOQB Is Nothing Then
                    'We should be passing True param, but in version 2.02 this seems to cause
                    'AS Systems Exception during disconnect.
                    objAOQB.ConnectToQB(False)
                End If

                objAOQB = Nothing

            Catch
                objAOQB = Nothing
            End Try
            ' The cursor is reset here so it comes back on every path, including an early return
            ' or an exception. DoEvents lets the UI repaint.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            System.Windows.Forms.Application.DoEvents()
        End Try

    End Function
    ''' <summary>
    ''' Passing True opens cnGlobal only when it is closed. Passing False does nothing, so this
    ''' routine never closes the connection.
    ''' </summary>
    Public Sub gp_cnGlobal(ByVal OpenCnFlag As Boolean)
        If OpenCnFlag = True Then
            If cnGlobal.State = ConnectionState.Closed Then
                With cnGlobal
                    .ConnectionString = g_strConnectString
                    .Open()
                End With
            End If
        End If

    End Sub
    ''' <summary>
    ''' Shows a support message with the exception's source, message and stack trace, then sends a
    ''' report through frmSendMessage. When noMessage is True, nothing is shown and nothing is sent.
    ''' </summary>
    Public Sub gp_ExceptionHandler(ByRef ex As Exception, Optional ByVal noMessage As Boolean = False)

        Dim strMsg As String
        Dim strDetails As String
        Dim oSendMsgFrm As PelriRa.frmSendMessage

        strMsg = gs_AppName & " has detected an error in the application. Please contact ArchiOffice" & vbCrLf
        strMsg = strMsg & "technical support for assistance. You can do so by sending an email" & vbCrLf

        ' The support contact text changes depending on whether gs_AppName still has its default
        ' value.
        If gs_AppName = "ArchiOffice" Then
            strMsg = strMsg & "to ""Support@vendor-a.example"" or by calling 555-555-0100. The error details are:" & vbCrLf & vbCrLf

        Else
            strMsg = strMsg & "to ""Support@vendor-b.example"" or by calling 555-555-0100. The error details are:" & vbCrLf & vbCrLf

        End If
        strDetails = "Error Source = " & ex.Source & vbCrLf
        strDetails = strDetails & "Error Message: " & ex.Message & vbCrLf
        strDetails = strDetails & ex.StackTrace & vbCrLf & vbCrLf
        strMsg = strMsg & strDetails & "Thank You." & vbCrLf
        ' For this one exact message text, only a reconnect notice is shown, and no report is
        ' sent, whatever noMessage says.
        If ex.Message = "Disk or network error." Then
            MsgBox("The connection to the server is lost. Application will attempt to reconnect.")
        Else

            If Not noMessage Then
                MsgBox(strMsg, MsgBoxStyle.Exclamation, "Warning")
                System.Windows.Forms.Application.DoEvents()

                oSendMsgFrm = New PelriRa.frmSendMessage
                oSendMsgFrm.SetBRINOMEXServerAddress = "http://www.vendor.example/ExceptionData/SendBQExceptionData.asp"
                ' The full exception object is passed on, along with the full name of the type
                ' whose method threw.
                oSendMsgFrm.SendErrorsToBRINOMEX("", "", ex.TargetSite.DeclaringType.FullName, "AOQB2015Net", ex)
                oSendMsgFrm = Nothing
            End If

        End If

    End Sub


    ''' <summary>
    ''' Runs pSQL on pConn and returns the filled DataTable. DataAdapter.Fill opens a closed
    ''' connection and closes it again afterwards. If an error occurs, it goes to
    ''' gp_ExceptionHandler and the function returns Nothing.
    ''' </summary>
    Public Function gf_GetDataTable(ByVal pSQL As String, ByRef pConn As OleDbConnection) As DataTable
        Dim objCommand As OleDbCommand
        Dim objDataSet As DataTable
        Dim objDataAdapter As OleDbDataAdapter


        Try
            objCommand = New OleDbCommand

            With objCommand
                .CommandType = CommandType.Text
                .Connection = pConn
                .CommandText = pSQL
            End With

            objDataSet = New DataTable
            objDataAdapter = New OleDbDataAdapter(objCommand)
            objDataAdapter.Fill(objDataSet)

            Return objDataSet
        Catch ex As Exception
            gp_ExceptionHandler(ex)
        Finally
            objDataAdapter.Dispose()
            objCommand.Dispose()

        End Try


    End Function

    ''' <summary>
    ''' Shows an OK-only information box captioned with gs_AppName.
    ''' </summary>
    Public Sub fnMsg(ByVal strMsg As String)
        MessageBox.Show(strMsg, gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Does the same job as gp_ExceptionHandler for code that has only an error number, a message
    ''' and a procedure name. The report is sent with no exception object.
    ''' </summary>
    Public Sub gp_ErrHandler(ByRef ErrorNumToHandle As Integer, ByRef ErrorToHandle As String, ByRef ProcedureName As String, Optional ByVal NoMessage As Boolean = False)
        ' Errors inside this handler are skipped, so building the message or sending the report
        ' can never raise a new error.
        On Error Resume Next
        Dim strMsg As String
        Dim strDetails As String
        Dim oSendMsgFrm As PelriRa.frmSendMessage

        strMsg = gs_AppName & " has detected an error in the application. Please contact ArchiOffice" & vbCrLf
        strMsg = strMsg & "technical support for assistance. You can do so by sending an email" & vbCrLf
        If gs_AppName = "ArchiOffice" Then
            strMsg = strMsg & "to ""Support@vendor-a.example"" or by calling 555-555-0100. The error details are:" & vbCrLf & vbCrLf
        Else
            strMsg = strMsg & "to ""Support@vendor-c.example"" or by calling 555-555-0100. The error details are:" & vbCrLf & vbCrLf

        End If
        strDetails = "Procedure Name = " & ProcedureName & vbCrLf
        strDetails = strDetails & "Error Number = " & CStr(ErrorNumToHandle) & vbCrLf & vbCrLf
        strDetails = strDetails & "Error Message: " & ErrorToHandle & vbCrLf & vbCrLf
        strMsg = strMsg & strDetails & "Thank You." & vbCrLf
        ' A "Disk or network error." message shows only the reconnect notice and exits early, so
        ' no report is sent.
        If ErrorToHandle = "Disk or network error." Then
            MessageBox.Show("The connection to the server is lost. Application will attempt to reconnect.", "Network Error", MessageBoxButtons.OK)
            Exit Sub
        End If
        If Not NoMessage Then
            MsgBox(strMsg, MsgBoxStyle.Exclamation, "Warning")
            Resume L0
L0:
12101:
            System.Windows.Forms.Application.DoEvents()

            oSendMsgFrm = New PelriRa.frmSendMessage

            oSendMsgFrm.SetBRINOMEXServerAddress = "http://www.vendor.example/ExceptionData/SendBQExceptionData.asp"
            oSendMsgFrm.SendErrorsToBRINOMEX(CStr(ErrorNumToHandle), ErrorToHandle, ProcedureName, "AOQB2015Net", Nothing)

            oSendMsgFrm = Nothing
        End If

    End Sub


    ''' <summary>
    ''' Reads one value from AOSTable and returns strDefaultValue when the value is missing, blank
    ''' or cannot be read. Keys are named AppName_KeyName, so AppName "Main" with KeyName "Width"
    ''' looks up "Main_Width".
    ''' </summary>
    Public Function gf_GetSettings(ByRef AppName As String, ByRef KeyName As String, ByVal strDefaultValue As String) As String
        ' Errors are resumed past. After a failed read strValue stays empty, and the function
        ' returns the default.
        On Error Resume Next
        Dim objCommand As OleDbCommand
        Dim strValue As String
        Dim strConnectClose As Boolean = False
        Dim strSQL As String
        Dim strParamName As String

        ' The connection is opened only if it was closed. strConnectClose remembers this so the
        ' connection is closed again after the read.
        If cnGlobal.State = ConnectionState.Closed Then
            gp_cnGlobal(True)
            strConnectClose = True
        End If
        ' BQDBPASSWORD, or any key with an empty AppName, is looked up by the bare key name with
        ' no prefix. The same rule is used by gf_WriteSettings.
        If KeyName = "BQDBPASSWORD" Or AppName = "" Then
            strSQL = "SELECT ParamValue FROM AOSTable WHERE ParamName = ?"
            strParamName = KeyName
        Else
            strSQL = "SELECT ParamValue FROM AOSTable WHERE ParamName = ?"
            strParamName = AppName & "_" & KeyName
        End If

        objCommand = New OleDbCommand(strSQL, cnGlobal)
        objCommand.Parameters.AddWithValue("@ParamName", strParamName)
        ' Concatenating with "" turns a missing row (Nothing) into an empty string.
        strValue = objCommand.ExecuteScalar & ""
        objCommand.Dispose()
        If strConnectClose = True Then cnGlobal.Close()

        ' A value that is only whitespace also counts as empty and returns the default.
        strValue = strValue.Trim
        If strValue = "" Then
            gf_GetSettings = strDefaultValue
            Exit Function
        End If
        gf_GetSettings = strValue
        Exit Function

    End Function
    ''' <summary>
    ''' Inserts the setting into AOSTable or updates it, using the same key naming as
    ''' gf_GetSettings. An empty value is stored as NULL. The function returns True when it reaches
    ''' the end.
    ''' </summary>
    Public Function gf_WriteSettings(ByVal Form As String, ByVal item As String, ByVal value As String) As Boolean

        Dim objCommand As OleDbCommand
        Dim strSQL As String
        Dim intCount As Long = 0
        Dim close_cn As Boolean
        Dim fldName As String


        ' This opens cnGlobal with whatever ConnectionString it already has, unlike gp_cnGlobal.
        ' close_cn makes sure the connection is closed again only if this call opened it.
        If cnGlobal.State = ConnectionState.Closed Then
            cnGlobal.Open()
            close_cn = True
        End If
        If item = "BQDBPASSWORD" Or Form = "" Then
            fldName = item
        Else
            fldName = Form & "_" & item
        End If

        strSQL = "SELECT Count(ParamName) FROM AOSTable WHERE ParamName = ?;"

        objCommand = New OleDbCommand(strSQL, cnGlobal)
        objCommand.Parameters.AddWithValue("@ParamName", fldName)
        ' From here on errors are resumed past and not reported. A failed count leaves intCount at
        ' 0, which leads to an INSERT.
        On Error Resume Next
        intCount = objCommand.ExecuteScalar
        objCommand.Cancel()
        Err.Clear()

        ' OleDb binds "?" markers by position, not by name. The count query's parameter must be
        ' cleared so that the parameters added below line up with the new SQL.
        objCommand.Parameters.Clear()
        ' An existing key is updated and a new one is inserted, so each ParamName keeps at most
        ' one row written by this routine.
        If intCount > 0 Then
            If value <> "" Then
                strSQL = "UPDATE AOSTable SET ParamValue = ? WHERE ParamName = ?"
                objCommand.Parameters.AddWithValue("@ParamValue", value)
            Else
                strSQL = "UPDATE AOSTable SET ParamValue = NULL WHERE ParamName = ?"
            End If
        Else
            ' In both the UPDATE and INSERT forms, ParamValue comes before ParamName. The
            ' parameters are therefore added value first and name second.
            If value <> "" Then
                strSQL = "INSERT INTO AOSTable (ParamValue ,ParamName) VALUES (?, ?)"
                objCommand.Parameters.AddWithValue("@ParamValue", value)
            Else
                strSQL = "INSERT INTO AOSTable (ParamValue ,ParamName) VALUES ( NULL ,?)"
            End If
        End If
        ' ParamName is always the last "?" in every statement chosen above, so it is added last.
        objCommand.Parameters.AddWithValue("@ParamName", fldName)

        objCommand.CommandText = strSQL
        objCommand.ExecuteNonQuery()
        objCommand = Nothing

        If close_cn Then cnGlobal.Close()

        gf_WriteSettings = True

    End Function
    ''' <summary>
    ''' Runs a non-query on cnGlobal, which must already be open because this function does not open
    ''' it. It returns the number of rows affected, or -1 when the command is blank or fails.
    ''' </summary>
    Public Function gf_ExecuteQuery(ByVal pString As String) As Integer
        Dim objCommand As OleDbCommand
        ' -1 is set first so it survives both the early exit and a failed ExecuteNonQuery, since
        ' the error is skipped before the return value is assigned.
        gf_ExecuteQuery = -1
        'exit if command string is empty...
        If pString.Trim = "" Then Exit Function

        On Error Resume Next

        objCommand = New OleDbCommand

        With objCommand
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            .CommandTimeout = 90
            .CommandText = pString
        End With

        gf_ExecuteQuery = objCommand.ExecuteNonQuery

        objCommand = Nothing


    End Function
    ''' <summary>
    ''' Hands the file to sndPlaySound with SND_ASYNC and discards the 1 or 0 result.
    ''' </summary>
    Public Sub gp_playSound(ByRef sndFile As String)
        Dim retnVal As Short
        Dim waveFlags As Short
        waveFlags = SND_ASYNC
        retnVal = CShort(sndPlaySound(sndFile, waveFlags))
    End Sub
    ''' <summary>
    ''' Trims the text and removes every single quote, so "O'Neil" becomes "ONeil". The placeholder
    ''' text "_Add New ..." becomes "", and blank input returns "".
    ''' </summary>
    Public Function gf_CleanString2(ByVal strInput As String) As String
        'Added to fix SQL injection error in SDF mode
        If strInput.Trim = "" Then Return ""

        strInput = strInput.Trim

        If strInput = "_Add New ..." Then

            strInput = ""

        Else

            strInput = strInput.Replace("'", "")

        End If
        Return strInput
    End Function
    ''' <summary>
    ''' Returns the first column of the first row as a string. A blank command, a failure or a null
    ''' result gives "".
    ''' </summary>
    Public Function gf_ExecuteQueryScalar(ByVal pString As String, Optional ByRef pCN As OleDbConnection = Nothing) As String


        Dim lo_Command As OleDbCommand
        Dim lo_Obj As Object
        gf_ExecuteQueryScalar = ""

        'exit if command string is empty...
        If pString.Trim = "" Then Exit Function

        On Error Resume Next

        ' Only the global connection is opened here. A connection passed in pCN must already be
        ' open. Neither connection is closed afterwards.
        If pCN Is Nothing Then gp_cnGlobal(True)


        lo_Command = New OleDbCommand

        With lo_Command
            If pCN Is Nothing Then .Connection = cnGlobal Else .Connection = pCN
            .CommandType = CommandType.Text
            .CommandTimeout = 90
            .CommandText = pString
        End With

        lo_Obj = lo_Command.ExecuteScalar
        ' If ExecuteScalar returns Nothing, ToString throws, the error is skipped, and the preset
        ' "" stays as the result.
        gf_ExecuteQueryScalar = lo_Obj.ToString
        lo_Command = Nothing


    End Function
    ''' <summary>
    ''' NoFocusRect stops the tab control from drawing focus rectangles. The remaining lines set a
    ''' fixed visual style and colours.
    ''' </summary>
    Public Sub gp_SetTabs(ByVal ctrl As Infragistics.Win.UltraWinTabControl.UltraTabControl)
        ctrl.DrawFilter = New NoFocusRect()
        With ctrl
            'to avoid throwing exception when designing the form
            .UseHotTracking = Infragistics.Win.DefaultableBoolean.True
            .Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.ExcelLeftEdge
            .UseOsThemes = Infragistics.Win.DefaultableBoolean.True
            .ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007

            .ActiveTabAppearance.BackColor = Color.FromArgb(251, 230, 148)
            .ActiveTabAppearance.BackColor2 = Color.FromArgb(238, 149, 21)
            .HotTrackAppearance.BackColor = Color.Gold
            .HotTrackAppearance.BackColor2 = Color.LemonChiffon
            .TabHeaderAreaAppearance.BackColor = Color.WhiteSmoke
        End With
    End Sub
    ''' <summary>
    ''' ctrl is late bound, so it can be an UltraGrid or an UltraCombo. The combo-only settings are
    ''' applied only when ctrl is an UltraCombo. Bands 0 through MaxBandNumber must all exist,
    ''' because each loop indexes them directly.
    ''' </summary>
    Public Sub gp_SetColorScheme(ByVal ctrl As Object, Optional ByVal AutoFitColumns As Boolean = False, Optional ByVal DoResize As Boolean = False, Optional ByVal ShowRowSelector As Boolean = True, Optional ByVal isEditable As Boolean = True, Optional ByVal CellHighlight As Short = 10, Optional ByVal MaxBandNumber As Short = 0)

        ctrl.DisplayLayout.Override.FilterUIType = Infragistics.Win.UltraWinGrid.FilterUIType.FilterRow
        ctrl.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        ' Replaces the default row and cell borders with the single right-hand line drawn by
        ' NoRowBorders_DrawFilter.
        ctrl.DrawFilter = New NoRowBorders_DrawFilter()
        'Added to avoid exception when designing the form
        ctrl.UseOsThemes = Infragistics.Win.DefaultableBoolean.True
        Dim cobo As Boolean = False
        If TypeOf ctrl Is UltraWinGrid.UltraCombo Then
            cobo = True
        End If

        With ctrl.DisplayLayout
            .Override.BorderStyleRow = UIElementBorderStyle.None
            .Override.BorderStyleCell = UIElementBorderStyle.None
            .Override.TemplateAddRowAppearance.BackColor = Color.LightYellow


            ' A read-only grid allows selecting one row at a time: no cell or column selection and
            ' no add, delete or update. Clicking a cell selects its whole row.
            If Not isEditable Then
                .Override.SelectTypeCell = UltraWinGrid.SelectType.None
                .Override.SelectTypeRow = UltraWinGrid.SelectType.Single
                .Override.SelectTypeCol = UltraWinGrid.SelectType.None
                .Override.AllowAddNew = UltraWinGrid.AllowAddNew.No
                .Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
                .Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
                .Override.CellClickAction = UltraWinGrid.CellClickAction.RowSelect
            End If
            .Appearance.BackColor = Color.White
            .Appearance.BackColorDisabled = Color.WhiteSmoke
            .Appearance.FontData.Name = "Verdana"
            .Appearance.FontData.SizeInPoints = 8
            .Override.MinRowHeight = 16
            .Override.DefaultRowHeight = 18
            Dim xColumns As Infragistics.Win.UltraWinGrid.UltraGridColumn
            ' The loop bound is inclusive. The default MaxBandNumber of 0 styles only the root
            ' band, and 1 also styles the first child band.
            For i As Short = 0 To MaxBandNumber
                For Each xColumns In .Bands(i).Columns
                    xColumns.Header.Appearance.ThemedElementAlpha = Alpha.Transparent
                Next
            Next

            For i As Short = 0 To MaxBandNumber
                .Bands(i).Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            Next
            .UseFixedHeaders = False


            ' The yellow, larger-font edit appearance is applied only to editable grids.
            If isEditable Then
                .Override.EditCellAppearance.BackColor = Color.FromArgb(255, 255, 192)
                .Override.EditCellAppearance.FontData.SizeInPoints = 10
            End If
            ' Plain rows and alternate rows both get a white background, so the grid shows no
            ' banding.
            For i As Short = 0 To MaxBandNumber
                .Bands(i).Override.RowAlternateAppearance.BackColor = Color.White
                .Bands(i).Override.RowAlternateAppearance.BorderColor = Color.Transparent
                .Bands(i).Override.RowAppearance.BackColor = Color.White
                .Bands(i).Override.RowAlternateAppearance.BackGradientStyle = Infragistics.Win.GradientStyle.None
                .Bands(i).Override.RowAppearance.BorderColor = Color.Gainsboro
            Next
            If ShowRowSelector Then
                .Override.RowSelectors = Infragistics.Win.DefaultableBoolean.True
            Else
                .Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
            End If


            If AutoFitColumns Then .AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

        End With

        ' These properties exist on the combo's own surface, so they are set only when ctrl was
        ' found to be an UltraCombo.
        If cobo Then

            ctrl.BorderStyle = UIElementBorderStyle.Default
            ctrl.CharacterCasing = CharacterCasing.Normal
            ctrl.DisplayStyle = EmbeddableElementDisplayStyle.Office2007
            ctrl.Appearance.BackColor = Color.White

        End If

    End Sub
    ''' <summary>
    ''' Writes one value under HKEY_CURRENT_USER at the same SOFTWARE path that gf_GetRegSetting
    ''' reads, creating the key if it is missing. The value is trimmed and stored as a string, and
    ''' any error is ignored.
    ''' </summary>
    Public Sub gf_SaveRegSetting(ByRef AppName As String, ByRef SectionName As String, ByRef KeyName As String, ByRef KeyValue As Object)
        Try
            Dim strKeyName As String
            Dim objKey As Microsoft.Win32.RegistryKey

            Dim strSectionPath As String = "SOFTWARE\BRINOMEX\" & AppName & "\" & Trim(SectionName)

            objKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strSectionPath)
            strKeyName = Trim(KeyName)

            objKey.SetValue(strKeyName, Trim(KeyValue))
            objKey.Close()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Centres a window of the given size on the primary screen's working area. For example, an
    ''' area of 1920 by 1040 with an 800 by 600 window gives left 560 and top 220.
    ''' </summary>
    Public Sub gp_GetDefaultXY(ByVal pWidth As Integer, ByVal pHeight As Integer, ByRef defLeft As Integer, ByRef defTop As Integer)
        Try
            Dim ScreenWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
            Dim ScreenHeight As Integer = Screen.PrimaryScreen.WorkingArea.Height
            ' CInt rounds halves to the nearest even number, so (1921 - 800) / 2 = 560.5 gives
            ' 560.
            defLeft = CInt(((ScreenWidth - pWidth) / 2))

            'default the location
            defTop = CInt(((ScreenHeight - pHeight) / 2))
            'Avoid window going off screen
            If defLeft < 0 Then defLeft = 0
            ' A window larger than the working area is pinned to the top-left corner instead of
            ' getting a negative position.
            If defTop < 0 Then defTop = 0
        Catch ex As Exception
            defTop = 0
            defLeft = 0

        End Try

    End Sub
    ''' <summary>
    ''' Opens an UltraCombo's drop-down as the user types printable keys, and can preselect a row
    ''' when nothing matches.
    ''' </summary>
    Public Sub gp_ddkeyup(ByRef e As KeyEventArgs, ByRef ddControlName As UltraWinGrid.UltraCombo, Optional ByVal pDoValidate As Boolean = True)
        ' Presses of the Alt or Control keys, and any key combined with them, are ignored.
        If (e.KeyCode = Keys.Alt Or e.KeyCode = Keys.ControlKey Or e.Modifiers = Keys.Alt Or e.Modifiers = Keys.Control) Then Exit Sub
        ' Only the listed key-code ranges continue. Arrows, Enter, Backspace, Delete and other
        ' keys exit without changing the combo.
        Select Case e.KeyValue
            Case 32     'space
            Case 48 To 57   'regular numbers
            Case 58 To 64
            Case 65 To 90   'alphabet
            Case 96 To 111  'numpad numbers
            Case 186 To 228 'other characters from the keyboard
            Case Else


                Exit Sub 'Not allowed
        End Select

        ' When the list is closed, NextItem runs right after Dropdown, which moves the selection
        ' to the next item.
        If Not ddControlName.IsDroppedDown Then
            ddControlName.PerformAction(UltraWinGrid.UltraComboAction.Dropdown)
            ddControlName.PerformAction(UltraWinGrid.UltraComboAction.NextItem)
        End If

        If pDoValidate Then
            ' With validation on, non-empty text, more than one row and no selected row, the combo
            ' selects Rows(1), the second row, and takes its text from that row's first cell.
            If ddControlName.Text.Trim <> "" And ddControlName.Rows.Count > 1 Then
                If ddControlName.SelectedRow Is Nothing Then
                    e.Handled = True
                    ddControlName.Rows(1).Selected = True
                    ddControlName.Text = ddControlName.Rows(1).Cells(0).Text & ""
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Draw filter that handles only the BeforeDrawFocus phase and returns True there, which tells
    ''' the control the focus rectangle has been handled, so none is drawn.
    ''' </summary>
    Public Class NoFocusRect
        Implements Infragistics.Win.IUIElementDrawFilter

        Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
            Return Infragistics.Win.DrawPhase.BeforeDrawFocus
        End Function

        Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Draw filter for grid cells. It suppresses the normal borders and draws a solid right-hand
    ''' border on each cell instead.
    ''' </summary>
    Public Class NoRowBorders_DrawFilter
        Implements Infragistics.Win.IUIElementDrawFilter

        Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
            Select Case drawPhase
                Case Infragistics.Win.DrawPhase.BeforeDrawBorders
                    Return True

                ' The cell rectangle is grown by one pixel above and below, so the right edges of
                ' stacked cells join into one continuous line.
                Case Infragistics.Win.DrawPhase.BeforeDrawCellData
                    Dim cell As Infragistics.Win.UltraWinGrid.CellUIElement = CType(drawParams.Element, Infragistics.Win.UltraWinGrid.CellUIElement)
                    drawParams.DrawBorders(Infragistics.Win.UIElementBorderStyle.Solid, System.Windows.Forms.Border3DSide.Right, System.Drawing.Rectangle.Inflate(cell.Rect, 0, 1))
                    Return True

            End Select
        End Function

        ''' <summary>
        ''' Only cell elements ask for the two phases. Any other element gets the default zero
        ''' value, which requests no phases.
        ''' </summary>
        Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
            If TypeOf drawParams.Element Is Infragistics.Win.UltraWinGrid.CellUIElement Then
                Return Infragistics.Win.DrawPhase.BeforeDrawBorders Or Infragistics.Win.DrawPhase.BeforeDrawCellData
            End If
        End Function
    End Class

    ''' <summary>
    ''' Formats the date as year-month-day, then "T", then a 24-hour time, such as
    ''' 2015-03-07T14:05:09. If formatting fails, today's date at midnight is returned in the same
    ''' format.
    ''' </summary>
    Public Function gf_ConvertDateToISOFormat(ByVal vDate As Date) As String

        Try
            Dim lo_date As String = Format(vDate, "yyyy-MM-ddTHH:mm:ss")
            Return lo_date
        Catch ex As Exception
            Return Format(Date.Today, "yyyy-MM-ddTHH:mm:ss")
        End Try

    End Function
    ''' <summary>
    ''' Builds month/day/year with no zero padding, so month 3 and day 7 give "3/7/" followed by the
    ''' year. When IsLongDate is True, a space and the culture's long time string are added.
    ''' </summary>
    Public Function MakeUSDATE(ByVal inDate As Date, Optional ByVal IsLongDate As Boolean = False) As String
        On Error Resume Next
        Dim strUSDate As String
        strUSDate = CStr(inDate.Month) & "/" & CStr(inDate.Day) & "/" & CStr(inDate.Year)
        If Err.Number <> 0 Then
            strUSDate = "01/01/100"
        End If
        MakeUSDATE = strUSDate
        If IsLongDate = True Then MakeUSDATE = strUSDate & " " & inDate.ToLongTimeString.ToString
    End Function

    ''' <summary>
    ''' Reads a trimmed string from HKEY_CURRENT_USER under the same path that gf_SaveRegSetting
    ''' writes. DefaultValue is returned when either the key or the named value is missing.
    ''' </summary>
    Public Function gf_GetRegSetting(ByVal AppName As String, ByVal SectionName As String, ByVal KeyName As String, ByVal DefaultValue As String) As Object

        Dim objRegKey As Microsoft.Win32.RegistryKey

        Dim strKeyName As String
        Dim strKeyValue As String
        Dim strSectionPath As String

        strKeyName = Trim(KeyName)
        strSectionPath = "SOFTWARE\BRINOMEX\" & AppName & "\" & Trim(SectionName)
        objRegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strSectionPath)

        If objRegKey Is Nothing Then
            Return DefaultValue
        Else
            ' GetValue returns DefaultValue when the value name is missing, so that default is
            ' also trimmed before it is returned.
            strKeyValue = CStr(objRegKey.GetValue(strKeyName, DefaultValue))

            gf_GetRegSetting = Trim(strKeyValue)
        End If


        ' The key is closed only when it was opened. The missing-key branch has already returned
        ' before this point.
        If Not objRegKey Is Nothing Then
            objRegKey.Close()
        End If

    End Function


End Module
