Imports System.Data.OleDb
Imports System.Globalization
Imports QBFC5Lib
Imports PelviDor
Imports PelviDor.QBVars
Imports PelviDor.mdlDecl.[Global]

Namespace Global.AOQBClient2015

    ''' <summary>
    ''' The get and send members: each moves the records of one table between the office database and
    ''' the accounting host, by the options that the settings screen stored in AOSTable (QBGET_ and
    ''' QBSEND_ sections). A record is the same on both sides when the office row's link column holds
    ''' the host's ListID or TxnID. The tables themselves are in CAOQBBridge.SyncTables.vb.
    ''' </summary>
    Partial Public Class CAOQBBridge

        Public Property BQSettingsPath As String = ""
        Public Property HelpFilePath As String = ""
        Public Property HelpID As Integer

        ''' <summary>
        ''' With UsePreferencesBQ = False a send takes only the office row of this id.
        ''' </summary>
        Public Property PassedID As String = ""

        ''' <summary>
        ''' The ListID or TxnID (TxnLineID for an expense) of the last record a send added.
        ''' </summary>
        Public Property NewQBLinkID As String = ""

        Public Property NoProgressBar As Boolean

        ''' <summary>
        ''' True keeps the progress window open after a get or send, for the next one; CloseProgressScreen
        ''' closes it.
        ''' </summary>
        Public Property LeaveMsgBoxOpen As Boolean

        ' The table being synced: its AOSTable section and tree key, its counts, and its options.
        Private m_Section As String = ""
        Private m_Key As String = ""
        Private m_Added, m_Updated, m_Skipped As Integer
        Private m_Problem As String = ""
        Private m_Cancelled As Boolean
        Private m_Overwrite As String = ""
        Private m_LastSendAt As Date
        Private m_InvoiceItem As String

        ''' <summary>
        ''' One host record as the sync compares it. For an expense line: the line, with its bill or
        ''' check in ParentKind/ParentID and the payee's ListID.
        ''' </summary>
        Private Class HostRec
            Public Ret As Object
            Public ID, Name, EditSeq As String
            Public Active As Boolean
            Public Modified As Date
            Public ParentKind, ParentID, PayeeID As String
            Public TxnDate As Date

            Public Sub New(ByVal pRet As Object, ByVal pID As IQBType, ByVal pName As IQBType, ByVal pActive As IQBBoolType, ByVal pModified As IQBDateTimeType, ByVal pEditSeq As IQBType)
                Ret = pRet
                ID = funText(pID)
                Name = funText(pName)
                EditSeq = funText(pEditSeq)
                Active = pActive Is Nothing OrElse pActive.GetValue
                If pModified IsNot Nothing Then Modified = pModified.GetValue
            End Sub
        End Class

        Public Sub CloseProgressScreen()
            clsProgress.subCloseProgressWindow()
        End Sub

        ''' <summary>
        ''' Brings the host's records of a table into the office database. False when the table has no
        ''' get, the connection failed or the get stopped on an error.
        ''' </summary>
        Public Function GetDataFromQB(ByVal pTable As enTables) As Boolean
            Return funSync(pTable, False)
        End Function

        ''' <summary>
        ''' Sends the office rows of a table to the host; a row that is not linked yet is added and gets
        ''' the new ListID/TxnID in its link column.
        ''' </summary>
        Public Function SendDataToQB(ByVal pTable As enTables) As Boolean
            Return funSync(pTable, True)
        End Function

        Private Function funSync(ByVal pTable As enTables, ByVal pSend As Boolean) As Boolean

            ' enAll runs the tables in 001's getall/sendall order and stops after a Cancel.
            If pTable = enTables.enAll Then
                If Not ConnectToQB(True) Then Return False
                Dim blnAllOK As Boolean = True
                Dim arrTables() As enTables = {enTables.enActivities, enTables.enExpenseCodes, enTables.enEmployees, enTables.enVendors, _
                    enTables.enClients, enTables.enProjects, enTables.enTimeEntries, enTables.enExpenseLog, enTables.enInvoices, enTables.enPayments}
                For Each enTable As enTables In arrTables
                    If pSend AndAlso enTable = enTables.enExpenseLog Then Continue For
                    blnAllOK = funSync(enTable, pSend) And blnAllOK
                    If m_Cancelled Then Exit For
                Next
                Return blnAllOK
            End If
            If pTable = enTables.enAccounts OrElse pTable = enTables.enVendorBill OrElse pTable = enTables.enEstimates Then Return False

            ' 001's command line never connects first.
            If Not ConnectToQB(True) Then Return False

            m_Section = If(pSend, "QBSEND_", "QBGET_")
            m_Key = funTableKey(pTable, pSend)
            m_Cancelled = False
            If funSetting("_chkSkip", "0") = "1" Then Return True

            m_Added = 0 : m_Updated = 0 : m_Skipped = 0 : m_Problem = "" : m_InvoiceItem = Nothing
            m_Overwrite = If(funSetting("_OptNever", "False") = "True", "Never", If(funSetting("_OptAlways", "False") = "True", "Always", "MostRecent"))
            If Not Date.TryParse(funSetting("_LastSendAt"), CultureInfo.InvariantCulture, DateTimeStyles.None, m_LastSendAt) Then m_LastSendAt = Date.MinValue

            Dim blnOK As Boolean = True
            Try
                If Not NoProgressBar Then clsProgress.subShowProgressWindow(If(pSend, "Sending ", "Getting ") & funTableKey(pTable, True))
                If pSend Then subSend(pTable) Else subGet(pTable)
                ' A send of one passed row is no full send, so the time of the last one stays.
                If Not m_Cancelled AndAlso (UsePreferencesBQ OrElse Not pSend) Then
                    clsProcs.funSetDbValue(m_Section, m_Key & "_LastSendAt", Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture), BQSettingsPath)
                End If
            Catch ex As Exception
                blnOK = False
                If Not IsSilentMode Then MessageBox.Show("Problem was encountered while " & If(pSend, "sending ", "getting ") & funTableKey(pTable, True) & ":" & vbCr & ex.Message, gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                If Not LeaveMsgBoxOpen Then CloseProgressScreen()
            End Try

            If blnOK AndAlso Not IsSilentMode Then
                Dim strMsg As String = String.Format("{0}: {1} added, {2} updated, {3} skipped.", funTableKey(pTable, True), m_Added, m_Updated, m_Skipped)
                If m_Cancelled Then strMsg &= vbCr & "Cancelled."
                If m_Problem <> "" Then strMsg &= vbCr & "The accounting host answered: " & m_Problem
                MessageBox.Show(strMsg, gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Return blnOK

        End Function

        ''' <summary>
        ''' Host records into office rows: a record that is linked, or whose name an unlinked row has,
        ''' is updated by the overwrite rule; any other is added.
        ''' </summary>
        Private Sub subGet(ByVal pTable As enTables)
            Dim lstHost As List(Of HostRec) = funHostRecords(pTable, funSetting("_chkActiveOnly", "0") = "1", True)
            Dim dtOffice As DataTable = funOfficeRows(pTable)
            Dim blnFilter As Boolean = funSetting("_OptFilter1b", "False") = "True"
            Dim strFrom As String = funSetting("_cmbFilter1a"), strTo As String = funSetting("_cmbFilter1b")

            For i As Integer = 0 To lstHost.Count - 1
                If Not funStep(i, lstHost.Count) Then Exit Sub
                Dim objRec As HostRec = lstHost(i)
                If blnFilter AndAlso Not funInRange(objRec.Name, strFrom, strTo) Then Continue For

                Dim drOffice As DataRow = funFindRow(dtOffice, "link", objRec.ID)
                If drOffice Is Nothing AndAlso objRec.Name <> "" Then
                    ' An unlinked row of the same name is the same record.
                    drOffice = funFindRow(dtOffice, "name", objRec.Name, True)
                    If drOffice IsNot Nothing Then subLink(pTable, drOffice, objRec.ID)
                End If

                If drOffice IsNot Nothing AndAlso Not funOverwrite(objRec.Modified) Then
                    m_Skipped += 1
                ElseIf Not funWriteOffice(pTable, objRec, drOffice) Then
                    m_Skipped += 1
                ElseIf drOffice Is Nothing Then
                    m_Added += 1
                Else
                    m_Updated += 1
                End If
            Next
        End Sub

        ''' <summary>
        ''' Office rows into host records: an unlinked row is added (or linked to the host record of its
        ''' name), a linked one is changed by the overwrite rule.
        ''' </summary>
        Private Sub subSend(ByVal pTable As enTables)
            Dim dtOffice As DataTable = funOfficeRows(pTable)
            Dim lstRows As List(Of DataRow) = funSendRows(dtOffice)
            Dim lstHost As List(Of HostRec) = funHostRecords(pTable, False, False)

            For i As Integer = 0 To lstRows.Count - 1
                If Not funStep(i, lstRows.Count) Then Exit Sub
                Dim drOffice As DataRow = lstRows(i)
                Dim strLink As String = funStr(drOffice("link"))
                Dim objRec As HostRec = lstHost.Find(Function(r) strLink <> "" AndAlso r.ID = strLink)

                If strLink <> "" AndAlso objRec Is Nothing Then
                    ' Linked to a record the host no longer has: left alone.
                    m_Skipped += 1
                    Continue For
                End If
                If strLink = "" AndAlso dtOffice.Columns.Contains("name") AndAlso funStr(drOffice("name")) <> "" Then
                    Dim strName As String = funStr(drOffice("name"))
                    objRec = lstHost.Find(Function(r) String.Equals(r.Name, strName, StringComparison.OrdinalIgnoreCase) AndAlso funFindRow(dtOffice, "link", r.ID) Is Nothing)
                    If objRec IsNot Nothing Then subLink(pTable, drOffice, objRec.ID)
                End If

                If objRec IsNot Nothing AndAlso Not funOverwrite(funDate(drOffice("modified"))) Then
                    m_Skipped += 1
                    Continue For
                End If
                Dim strID As String = funWriteHost(pTable, drOffice, objRec)
                If strID = "" Then
                    m_Skipped += 1
                ElseIf objRec Is Nothing Then
                    subLink(pTable, drOffice, strID)
                    NewQBLinkID = strID
                    m_Added += 1
                Else
                    m_Updated += 1
                End If
            Next
        End Sub

        ''' <summary>
        ''' The office rows a send takes: the passed row only, or the rows that the filter, active-only
        ''' and date options let through.
        ''' </summary>
        Private Function funSendRows(ByVal dtOffice As DataTable) As List(Of DataRow)
            Dim lstRows As New List(Of DataRow)
            Dim strPassed As String = If(PassedID, "").Trim.Trim("{"c, "}"c)
            Dim blnFilter As Boolean = funSetting("_OptFilter1b", "False") = "True"
            Dim strFrom As String = funSetting("_cmbFilter1a"), strTo As String = funSetting("_cmbFilter1b")
            Dim blnActiveOnly As Boolean = funSetting("_chkActiveOnly", "0") = "1"
            Dim blnDates As Boolean = dtOffice.Columns.Contains("txndate") AndAlso funSetting("_optFromDate", "False") = "True"
            Dim dtFrom As Date = Date.MinValue, dtTo As Date = Date.MaxValue
            If blnDates Then
                If Not Date.TryParse(funSetting("_ssdtFrom"), dtFrom) Then dtFrom = Date.MinValue
                If Not Date.TryParse(funSetting("_ssdtTo"), dtTo) Then dtTo = Date.MaxValue
            End If

            For Each drOffice As DataRow In dtOffice.Rows
                If Not UsePreferencesBQ Then
                    If String.Equals(funStr(drOffice("id")), strPassed, StringComparison.OrdinalIgnoreCase) Then lstRows.Add(drOffice)
                    Continue For
                End If
                If blnFilter AndAlso Not funInRange(funStr(drOffice("f1")), strFrom, strTo) Then Continue For
                If blnActiveOnly AndAlso Not funBool(drOffice("active")) Then Continue For
                If blnDates AndAlso (IsDBNull(drOffice("txndate")) OrElse CDate(drOffice("txndate")).Date < dtFrom.Date OrElse CDate(drOffice("txndate")).Date > dtTo.Date) Then Continue For
                lstRows.Add(drOffice)
            Next
            Return lstRows
        End Function

        ''' <summary>
        ''' The overwrite rule for a record on both sides, by the time its source changed.
        ''' </summary>
        Private Function funOverwrite(ByVal pChanged As Date) As Boolean
            Select Case m_Overwrite
                Case "Never" : Return False
                Case "Always" : Return True
                Case Else : Return pChanged > m_LastSendAt
            End Select
        End Function

        ''' <summary>
        ''' Moves the progress bar; False once Cancel was pressed, which is kept in AOQB_CANCELPRESSED for
        ''' 001's getall and sendall.
        ''' </summary>
        Private Function funStep(ByVal pDone As Integer, ByVal pTotal As Integer) As Boolean
            If Not ProgressBox.IsCreated Then Return True
            clsProgress.subUpdateProgressWindow(pDone, Math.Max(pTotal, 1))
            If clsProgress.funGetCancelStatus() Then
                m_Cancelled = True
                clsProcs.funSetDbValue("AOQB", "CANCELPRESSED", "1", BQSettingsPath)
            End If
            Return Not m_Cancelled
        End Function

#Region " Settings "

        ''' <summary>
        ''' The AOSTable key of a table: the settings tree's key (send or get node).
        ''' </summary>
        Private Shared Function funTableKey(ByVal pTable As enTables, ByVal pSend As Boolean) As String
            Select Case pTable
                Case enTables.enEmployees : Return If(pSend, "Employees", "Employees(QB)")
                Case enTables.enVendors : Return If(pSend, "Vendors", "Vendors(QB)")
                Case enTables.enClients : Return If(pSend, "Clients", "Customers")
                Case enTables.enProjects : Return If(pSend, "Projects", "Jobs")
                Case enTables.enActivities : Return If(pSend, "Activities", "Activities(QB)")
                Case enTables.enExpenseCodes : Return If(pSend, "Expense Codes", "Expense Codes (QB)")
                Case enTables.enExpenseLog : Return If(pSend, "Expense Log", "Expense Log (QB)")
                Case enTables.enTimeEntries : Return If(pSend, "Time Entries", "Time Entries(QB)")
                Case enTables.enInvoices : Return If(pSend, "Invoices", "Invoices(QB)")
                Case Else : Return If(pSend, "Payments", "Payments(QB)")
            End Select
        End Function

        ''' <summary>
        ''' A per-table option, e.g. "_chkSkip" reads QBSEND__Employees_chkSkip.
        ''' </summary>
        Private Function funSetting(ByVal pName As String, Optional ByVal pDefault As String = "") As String
            Return clsProcs.funGetDbValue(m_Section, m_Key & pName, BQSettingsPath, pDefault)
        End Function

        ''' <summary>
        ''' A GENERAL_ option, e.g. "_cmbAcInc" reads GENERAL__cmbAcInc.
        ''' </summary>
        Private Function funGeneral(ByVal pName As String) As String
            Return clsProcs.funGetDbValue("GENERAL", pName, BQSettingsPath)
        End Function

        ''' <summary>
        ''' The filter's range, compared without regard to case; an empty bound is open.
        ''' </summary>
        Private Shared Function funInRange(ByVal pValue As String, ByVal pFrom As String, ByVal pTo As String) As Boolean
            If pFrom <> "" AndAlso String.Compare(pValue, pFrom, StringComparison.OrdinalIgnoreCase) < 0 Then Return False
            If pTo <> "" AndAlso String.Compare(pValue, pTo, StringComparison.OrdinalIgnoreCase) > 0 Then Return False
            Return True
        End Function

#End Region

#Region " Office database "

        ''' <summary>
        ''' The office table, id column and link column of a table's records.
        ''' </summary>
        Private Shared Function funLinkTarget(ByVal pTable As enTables) As String()
            Select Case pTable
                Case enTables.enEmployees : Return {"user_table", "user_id", "QBLinkID"}
                Case enTables.enVendors : Return {"contact", "contact_id", "QB_ID"}
                Case enTables.enClients : Return {"contact", "contact_id", "QBLinkID"}
                Case enTables.enProjects : Return {"project", "project_id", "QBLinkID"}
                Case enTables.enActivities : Return {"pref_job_codes", "pref_job_code_id", "QBLinkID"}
                Case enTables.enExpenseCodes : Return {"account_code", "account_code_id", "QBLinkID"}
                Case enTables.enInvoices : Return {"invoice", "invoice_id", "QBLinkID"}
                Case enTables.enPayments : Return {"transaction_table", "trans_id", "QBLinkID"}
                Case Else : Return {"time_expense", "time_expense_id", "QBLinkID"}
            End Select
        End Function

        ''' <summary>
        ''' Writes the host's id into the office row's link column.
        ''' </summary>
        Private Shared Sub subLink(ByVal pTable As enTables, ByVal drOffice As DataRow, ByVal pLinkID As String)
            Dim arrTarget() As String = funLinkTarget(pTable)
            subExecute("UPDATE " & arrTarget(0) & " SET " & arrTarget(2) & " = ? WHERE " & arrTarget(1) & " = ?", pLinkID, drOffice("id"))
            drOffice("link") = pLinkID
        End Sub

        ''' <summary>
        ''' The id of the office row linked to this host id; "" when there is none.
        ''' </summary>
        Private Shared Function funLinkedID(ByVal pTable As enTables, ByVal pLinkID As String) As String
            If pLinkID = "" Then Return ""
            Dim arrTarget() As String = funLinkTarget(pTable)
            Return funScalar("SELECT " & arrTarget(1) & " FROM " & arrTarget(0) & " WHERE " & arrTarget(2) & " = ?", pLinkID)
        End Function

        ''' <summary>
        ''' The first row whose column equals the value (pUnlinked: among rows without a link), ignoring case.
        ''' </summary>
        Private Shared Function funFindRow(ByVal dtOffice As DataTable, ByVal pColumn As String, ByVal pValue As String, Optional ByVal pUnlinked As Boolean = False) As DataRow
            If pValue = "" OrElse Not dtOffice.Columns.Contains(pColumn) Then Return Nothing
            For Each drOffice As DataRow In dtOffice.Rows
                If pUnlinked AndAlso funStr(drOffice("link")) <> "" Then Continue For
                If String.Equals(funStr(drOffice(pColumn)), pValue, StringComparison.OrdinalIgnoreCase) Then Return drOffice
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' A command on the open office database; the values fill its ? markers in order (dates as
        ''' 'yyyy-MM-dd HH:mm:ss' text, Nothing and "" as NULL).
        ''' </summary>
        Private Shared Function funCommand(ByVal pSQL As String, ByVal pValues() As Object) As OleDbCommand
            Dim cmdSQL As New OleDbCommand(pSQL, Connection)
            For Each objValue As Object In pValues
                If TypeOf objValue Is Date Then objValue = CDate(objValue).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
                If objValue Is Nothing OrElse (TypeOf objValue Is String AndAlso CStr(objValue) = "") Then objValue = DBNull.Value
                cmdSQL.Parameters.AddWithValue("?", objValue)
            Next
            Return cmdSQL
        End Function

        Private Shared Function funTable(ByVal pSQL As String, ByVal ParamArray pValues() As Object) As DataTable
            Dim dtResult As New DataTable
            Using cmdSQL As OleDbCommand = funCommand(pSQL, pValues), daSQL As New OleDbDataAdapter(cmdSQL)
                daSQL.Fill(dtResult)
            End Using
            Return dtResult
        End Function

        Private Shared Sub subExecute(ByVal pSQL As String, ByVal ParamArray pValues() As Object)
            Using cmdSQL As OleDbCommand = funCommand(pSQL, pValues)
                cmdSQL.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>
        ''' The first column of the first row as text; "" for no row or NULL.
        ''' </summary>
        Private Shared Function funScalar(ByVal pSQL As String, ByVal ParamArray pValues() As Object) As String
            Using cmdSQL As OleDbCommand = funCommand(pSQL, pValues)
                Return Convert.ToString(cmdSQL.ExecuteScalar())
            End Using
        End Function

        ''' <summary>
        ''' A new id for an office row: GUID text without braces.
        ''' </summary>
        Private Shared Function funNewID() As String
            Return Guid.NewGuid.ToString
        End Function

        Private Shared Function funStr(ByVal pValue As Object) As String
            If pValue Is Nothing OrElse IsDBNull(pValue) Then Return ""
            Return CStr(pValue).Trim
        End Function

        Private Shared Function funBool(ByVal pValue As Object) As Boolean
            Return IsDBNull(pValue) OrElse Val(CStr(pValue)) <> 0
        End Function

        Private Shared Function funDate(ByVal pValue As Object) As Date
            If IsDBNull(pValue) Then Return Date.MinValue
            Return CDate(pValue)
        End Function

        Private Shared Function funDouble(ByVal pValue As Object) As Double
            If IsDBNull(pValue) Then Return 0
            Return CDbl(pValue)
        End Function

        ''' <summary>
        ''' The first of the values that is not empty.
        ''' </summary>
        Private Shared Function funFirst(ByVal ParamArray pValues() As Object) As String
            For Each objValue As Object In pValues
                If funStr(objValue) <> "" Then Return funStr(objValue)
            Next
            Return ""
        End Function

#End Region

#Region " Accounting host "

        Private Shared Function funNewRequest() As IMsgSetRequest
            Return QB.SessionManager.CreateMsgSetRequest(QB.Country, QB.MajorVer, QB.MinorVer)
        End Function

        ''' <summary>
        ''' Transactions of one kind (TimeTracking, Invoice, ReceivePayment, Bill, Check) with their
        ''' lines: the one of pTxnID, else with pDated those in the table's date range, else all.
        ''' Nothing when there are none.
        ''' </summary>
        Private Function funQueryTxns(ByVal pKind As String, ByVal pDated As Boolean, Optional ByVal pTxnID As String = "") As Object
            Dim rqSet As IMsgSetRequest = funNewRequest()
            Dim objQuery As IORTxnQuery
            Select Case pKind
                Case "TimeTracking"
                    objQuery = rqSet.AppendTimeTrackingQueryRq().ORTimeTrackingQuery
                Case "Invoice"
                    Dim rqInvoice As IInvoiceQuery = rqSet.AppendInvoiceQueryRq()
                    rqInvoice.IncludeLineItems.SetValue(True)
                    objQuery = rqInvoice.ORInvoiceQuery
                Case "ReceivePayment"
                    objQuery = rqSet.AppendReceivePaymentQueryRq().ORReceivePaymentQuery
                Case "Bill"
                    Dim rqBill As IBillQuery = rqSet.AppendBillQueryRq()
                    rqBill.IncludeLineItems.SetValue(True)
                    objQuery = rqBill.ORBillQuery
                Case Else
                    Dim rqCheck As ICheckQuery = rqSet.AppendCheckQueryRq()
                    rqCheck.IncludeLineItems.SetValue(True)
                    objQuery = rqCheck.ORCheckQuery
            End Select

            Dim dtFrom, dtTo As Date
            If pTxnID <> "" Then
                objQuery.TxnIDList.Add(pTxnID)
            ElseIf pDated AndAlso funSetting("_optFromDate", "False") = "True" Then
                If Date.TryParse(funSetting("_ssdtFrom"), dtFrom) Then objQuery.TxnFilter.FromTxnDate.SetValue(dtFrom)
                If Date.TryParse(funSetting("_ssdtTo"), dtTo) Then objQuery.TxnFilter.ToTxnDate.SetValue(dtTo)
            End If

            Dim objResp As IResponse = QB.SessionManager.DoRequests(rqSet).ResponseList.GetAt(0)
            m_NoRecsInQBTable = (objResp.StatusCode = 1)
            If objResp.StatusCode > 1 Then Throw New Exception(objResp.StatusMessage)
            Return objResp.Detail
        End Function

        ''' <summary>
        ''' Runs one add or mod request; the answer's record, or Nothing when the host refused it.
        ''' </summary>
        Private Function funDoRequest(ByVal rqSet As IMsgSetRequest) As Object
            Dim objResp As IResponse = QB.SessionManager.DoRequests(rqSet).ResponseList.GetAt(0)
            If objResp.StatusCode = 0 Then Return objResp.Detail
            If m_Problem = "" Then m_Problem = objResp.StatusMessage
            Return Nothing
        End Function

        Private Shared Function funText(ByVal pField As IQBType) As String
            If pField Is Nothing Then Return ""
            Return pField.GetAsString()
        End Function

        Private Shared Function funRefID(ByVal pRef As IQBBaseRef) As String
            If pRef Is Nothing Then Return ""
            Return funText(pRef.ListID)
        End Function

        ''' <summary>
        ''' Sets a request's field from an office value; an empty value leaves it unset.
        ''' </summary>
        Private Shared Sub subSet(ByVal pField As IQBStringType, ByVal pValue As Object)
            If funStr(pValue) <> "" Then pField.SetValue(funStr(pValue))
        End Sub

        Private Shared Sub subSetRef(ByVal pRef As IQBBaseRef, ByVal pListID As Object)
            If funStr(pListID) <> "" Then pRef.ListID.SetValue(funStr(pListID))
        End Sub

        Private Shared Sub subSetDate(ByVal pField As IQBDateType, ByVal pValue As Object)
            If Not IsDBNull(pValue) Then pField.SetValue(CDate(pValue).Date)
        End Sub

        ''' <summary>
        ''' The ListID and EditSequence that a mod request names its record by.
        ''' </summary>
        Private Shared Sub subModKey(ByVal pID As IQBIDType, ByVal pEditSeq As IQBStringType, ByVal objRec As HostRec)
            pID.SetValue(objRec.ID)
            pEditSeq.SetValue(objRec.EditSeq)
        End Sub

#End Region

    End Class

End Namespace
