' Queries a QuickBooks company file through the QBFC library for active employees, customers,
' vendors, service items and other-charge items, and for time records, invoices, journal entries
' and received payments, and turns invoice lines and journal lines into rows for reconciling
' retainer payments. Each query function follows the same sequence: it builds a message set
' request from the shared session manager and the country and version values in QBVars.QB, appends
' one query, sends it with DoRequests and reads the first response's status code. The
' reconciliation function combines the invoice and journal entry queries into one DataTable of
' retainer amounts per customer. Apart from that DataTable, the functions share no state of their
' own; each sends its own request on the session held in QBVars.QB.
Imports PelviDor.clsBQDataTools
Imports PelviDor.clsBQProcs
Imports QBFC5Lib
Partial Public Class clsBQQBProcs
#Region "QB Invoice Routines"


    '**********************************************************************************
    ' Procedure:   funGetInvoiceAmount
    ' Overview :   Get the total line amount for the invoice after applying discount if any
    '**********************************************************************************
    Private Shared Function funGetInvoiceAmount(ByVal objInvoiceRet As IInvoiceRet) As Double
        ' Works out the invoice total from Subtotal, AppliedAmount and BalanceRemaining, with any
        ' missing field counted as zero.
        Dim dblSubtotal As Double
        Dim dblAppliedAmount As Double
        Dim dblBalanceRemaining As Double
        Dim dblTotalAmount As Double

        ' Get subtotal
        If objInvoiceRet.Subtotal IsNot Nothing Then
            dblSubtotal = objInvoiceRet.Subtotal.GetValue
            ' The subtotal is added into dblTotalAmount negated and then added back in the last
            ' step, so the result reduces to BalanceRemaining minus AppliedAmount; for example,
            ' subtotal 100, applied amount -40 and balance 60 give -100, then -60, then 0, and
            ' finally 100 + 0 = 100.
            dblTotalAmount = -1 * objInvoiceRet.Subtotal.GetValue
        End If

        ' Get applied amount, if any
        If objInvoiceRet.AppliedAmount IsNot Nothing Then
            dblAppliedAmount = -1 * objInvoiceRet.AppliedAmount.GetValue
            dblTotalAmount += -1 * objInvoiceRet.AppliedAmount.GetValue
        End If

        ' get balance remaining
        If objInvoiceRet.BalanceRemaining IsNot Nothing Then
            dblTotalAmount += objInvoiceRet.BalanceRemaining.GetValue
        End If

        ' add all
        funGetInvoiceAmount = dblSubtotal + dblTotalAmount
    End Function


#End Region
#Region "QB Employee Routines"
    '**********************************************************************************
    ' Procedure:   funGetEmployees
    ' Overview :   getting employees (resource) list from QuickBooks, return the lists if any
    '
    '**********************************************************************************
    Private Shared Function funGetEmployees() As IEmployeeRetList
        ' Returns the active employees, or Nothing when QuickBooks reports none, reports an error
        ' status, or the request fails; the first two cases also show a message box.
        Dim rqSet As IMsgSetRequest
        Dim pEmployeeQuery As IEmployeeQuery
        Dim rsSet As IMsgSetResponse
        Dim objRespList As IResponseList
        Dim objIEmployeeRet As IResponse

        ' initialize the message set request object
        rqSet = _
            QBVars.QB.SessionManager.CreateMsgSetRequest(QBVars.QB.Country, _
                  QBVars.QB.MajorVer, QBVars.QB.MinorVer)
        pEmployeeQuery = rqSet.AppendEmployeeQueryRq()
        ' Only active employees are requested, so inactive records never appear in the returned
        ' list.
        pEmployeeQuery.ORListQuery.ListFilter.ActiveStatus.SetValue(ENActiveStatus.asActiveOnly)

        ' The handler is set only after the request is built, so a failure in CreateMsgSetRequest
        ' or in setting up the query reaches the caller as an exception rather than returning
        ' Nothing.
        On Error GoTo ErrHandler
        ' do request based on the message set request previously
        rsSet = QBVars.QB.SessionManager.DoRequests(rqSet)

        objRespList = rsSet.ResponseList
        ' Only one query was appended, so the response list holds just that query's response at
        ' index 0.
        objIEmployeeRet = objRespList.GetAt(0)
        ' Status 0 means success, and Detail holds the typed result list; status 1 is handled as
        ' an empty result, and any other code is handled as a failure.
        If (objIEmployeeRet.StatusCode = 0) Then
            funGetEmployees = objIEmployeeRet.Detail
        ElseIf (objIEmployeeRet.StatusCode = 1) Then
            MessageBox.Show("There are no Employees" + vbCr + "in the " + "QuickBooks company file.", _
                           gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            funGetEmployees = Nothing
        Else
            MessageBox.Show("Problem was encountered while getting" + vbCr + _
                           "Employee list from QuickBooks.", gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            funGetEmployees = Nothing
        End If
        Exit Function
' Errors raised by DoRequests or while reading the response end up here and return Nothing without
' any message.
ErrHandler:
        funGetEmployees = Nothing
    End Function
#End Region
#Region "QB Customer Routines"
    '**********************************************************************************
    ' Procedure:   funGetCustomers
    ' Overview :   Get Customer list from QuickBooks, return the result list
    '
    '**********************************************************************************
    Private Shared Function funGetCustomers() As ICustomerRetList
        ' Follows the same request and status pattern as funGetEmployees, but reads active
        ' customers and jobs through the customer-specific filter path.
        Dim rqSet As IMsgSetRequest
        Dim objICustomerQuery As ICustomerQuery
        Dim rsSet As IMsgSetResponse
        Dim objRespList As IResponseList
        Dim objICustomerRet As IResponse

        ' initialize the message set request object
        rqSet = _
         QBVars.QB.SessionManager.CreateMsgSetRequest(QBVars.QB.Country, _
               QBVars.QB.MajorVer, QBVars.QB.MinorVer)
        objICustomerQuery = rqSet.AppendCustomerQueryRq()
        objICustomerQuery.ORCustomerListQuery. _
         CustomerListFilter.ActiveStatus.SetValue(ENActiveStatus.asActiveOnly)

        On Error GoTo ErrHandler
        ' do request based on the message set request previously
        rsSet = QBVars.QB.SessionManager.DoRequests(rqSet)

        objRespList = rsSet.ResponseList
        objICustomerRet = objRespList.GetAt(0)
        If (objICustomerRet.StatusCode = 0) Then
            funGetCustomers = objICustomerRet.Detail
        ElseIf (objICustomerRet.StatusCode = 1) Then
            MessageBox.Show("There are no Customers/Jobs" + vbCr + "in the " + _
                           "QuickBooks company file.", gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            funGetCustomers = Nothing
        Else
            MessageBox.Show("Problem was encountered while getting" + vbCr + _
                           "Customer/Job list from QuickBooks.", gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            funGetCustomers = Nothing
        End If
        Exit Function
ErrHandler:
        funGetCustomers = Nothing
        Exit Function
    End Function
#End Region
#Region "QB Vendor Routines"

    '**********************************************************************************
    ' Procedure:   funGetVendors
    ' Overview :   Get Vendor list from QuickBooks, return the result list
    '
    '**********************************************************************************
    Private Shared Function funGetVendors() As IVendorRetList
        ' Follows the same pattern for active vendors; callers cannot tell an empty vendor list
        ' from a failed request, because both return Nothing.
        Dim rqSet As IMsgSetRequest
        Dim objIVendorQuery As IVendorQuery
        Dim rsSet As IMsgSetResponse
        Dim objRespList As IResponseList
        Dim objIVendorRet As IResponse

        ' initialize the message set request object
        rqSet = _
         QBVars.QB.SessionManager.CreateMsgSetRequest(QBVars.QB.Country, _
               QBVars.QB.MajorVer, QBVars.QB.MinorVer)
        objIVendorQuery = rqSet.AppendVendorQueryRq()
        objIVendorQuery.ORVendorListQuery. _
         VendorListFilter.ActiveStatus.SetValue(ENActiveStatus.asActiveOnly)

        On Error GoTo ErrHandler
        ' do request based on the message set request previously
        rsSet = QBVars.QB.SessionManager.DoRequests(rqSet)

        objRespList = rsSet.ResponseList
        objIVendorRet = objRespList.GetAt(0)
        If (objIVendorRet.StatusCode = 0) Then
            funGetVendors = objIVendorRet.Detail
        ElseIf (objIVendorRet.StatusCode = 1) Then
            MessageBox.Show("There are no Vendors" + vbCr + "in the " + _
                           "QuickBooks company file.", gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            funGetVendors = Nothing
        Else
            MessageBox.Show("Problem was encountered while getting" + vbCr + _
                           "Vendor list from QuickBooks.", gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            funGetVendors = Nothing
        End If
        Exit Function
ErrHandler:
        funGetVendors = Nothing
        Exit Function
    End Function
#End Region
#Region "QB Service Item (Services or Activities) Routines"

    '**********************************************************************************
    ' Procedure:   funGetActivities
    ' Overview :   Get service item list from QuickBooks
    '
    '**********************************************************************************
    Private Shared Function funGetActivities() As IItemServiceRetList
        ' Returns the active service items, again with Nothing for an empty result, an error
        ' status or a failed request.
        Dim rqSet As IMsgSetRequest
        Dim pListQuery As IItemServiceQuery
        Dim rsSet As IMsgSetResponse
        Dim objRespList As IResponseList
        Dim objRet As IResponse

        ' initialize the message set request object
        rqSet = _
            QBVars.QB.SessionManager.CreateMsgSetRequest(QBVars.QB.Country, _
                  QBVars.QB.MajorVer, QBVars.QB.MinorVer)
        pListQuery = rqSet.AppendItemServiceQueryRq()
        pListQuery.ORListQuery.ListFilter.ActiveStatus.SetValue(ENActiveStatus.asActiveOnly)

        On Error GoTo ErrHandler
        ' do request based on the message set request previously
        rsSet = QBVars.QB.SessionManager.DoRequests(rqSet)

        objRespList = rsSet.ResponseList
        objRet = objRespList.GetAt(0)
        If (objRet.StatusCode = 0) Then
            funGetActivities = objRet.Detail
        ElseIf (objRet.StatusCode = 1) Then
            MessageBox.Show("There are no Service Items" + vbCr + "in the " + "QuickBooks company file.", _
                           gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            funGetActivities = Nothing
        Else
            MessageBox.Show("Problem was encountered while getting" + vbCr + _
                           "Service Items from QuickBooks.", gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            funGetActivities = Nothing
        End If
        Exit Function
ErrHandler:
        funGetActivities = Nothing
    End Function
    '**********************************************************************************
    ' Procedure:   funGetExpenseCodes
    ' Overview :   getting expense codes item list from QuickBooks
    '
    '**********************************************************************************
    Private Shared Function funGetExpenseCodes() As IItemOtherChargeRetList
        ' Returns the active other-charge items, which the messages below call Other Charge Items,
        ' using the same status handling.
        Dim rqSet As IMsgSetRequest
        Dim pListQuery As IItemOtherChargeQuery
        Dim rsSet As IMsgSetResponse
        Dim objRespList As IResponseList
        Dim objRet As IResponse

        ' initialize the message set request object
        rqSet = _
            QBVars.QB.SessionManager.CreateMsgSetRequest(QBVars.QB.Country, _
                  QBVars.QB.MajorVer, QBVars.QB.MinorVer)
        pListQuery = rqSet.AppendItemOtherChargeQueryRq()
        pListQuery.ORListQuery.ListFilter.ActiveStatus.SetValue(ENActiveStatus.asActiveOnly)

        On Error GoTo ErrHandler
        ' do request based on the message set request previously
        rsSet = QBVars.QB.SessionManager.DoRequests(rqSet)

        objRespList = rsSet.ResponseList
        objRet = objRespList.GetAt(0)
        If (objRet.StatusCode = 0) Then
            funGetExpenseCodes = objRet.Detail
        ElseIf (objRet.StatusCode = 1) Then
            MessageBox.Show("There are no Other Charge Items" + vbCr + "in the " + "QuickBooks company file.", _
                           gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            funGetExpenseCodes = Nothing
        Else
            MessageBox.Show("Problem was encountered while getting" + vbCr + _
                           "Other Charge Items from QuickBooks.", gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            funGetExpenseCodes = Nothing
        End If
        Exit Function
ErrHandler:
        funGetExpenseCodes = Nothing
    End Function
#End Region
#Region "QB Time Entry Routines"

    '**********************************************************************************
    ' Procedure:   funGetTimeEntries
    ' Overview :   getting employee time records
    '**********************************************************************************
    Private Shared Function funGetTimeEntries() As ITimeTrackingRetList
        Dim rqSet As IMsgSetRequest
        Dim rsSet As IMsgSetResponse
        Dim objRespList As IResponseList
        Dim objRet As IResponse

        ' initialize the message set request object
        rqSet = _
            QBVars.QB.SessionManager.CreateMsgSetRequest(QBVars.QB.Country, _
                  QBVars.QB.MajorVer, QBVars.QB.MinorVer)
        ' No filter is set on this query, so every time tracking record in the company file is
        ' returned, with no active-status or date limit.
        rqSet.AppendTimeTrackingQueryRq()

        On Error GoTo ErrHandler
        ' do request based on the message set request previously
        rsSet = QBVars.QB.SessionManager.DoRequests(rqSet)

        objRespList = rsSet.ResponseList
        objRet = objRespList.GetAt(0)
        If (objRet.StatusCode = 0) Then
            funGetTimeEntries = objRet.Detail
        ElseIf (objRet.StatusCode = 1) Then
            MessageBox.Show("There are no Time records" + vbCr + "in the " + _
                           "QuickBooks company file.", gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            funGetTimeEntries = Nothing
        Else
            MessageBox.Show("Problem was encountered while getting" + vbCr + _
                           "Time records from QuickBooks.", gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            funGetTimeEntries = Nothing
        End If
        Exit Function
ErrHandler:
        funGetTimeEntries = Nothing
    End Function
#End Region
#Region "QB Invoice Routines"

    '**********************************************************************************
    ' Procedure:   funGetInvoices
    ' Overview :   Get Invoice list from QuickBooks
    '
    '**********************************************************************************
    Private Shared Function funGetInvoices(Optional ByVal pIncludeLineItems As Boolean = False, _
                                    Optional ByVal pQBLinkID As String = "") As IInvoiceRetList
        ' pIncludeLineItems both asks QuickBooks for line details and works as a quiet flag: when
        ' it is True, the empty-result and failure messages below are suppressed.
        Dim rqSet As IMsgSetRequest
        Dim objInvoiceQuery As IInvoiceQuery
        Dim rsSet As IMsgSetResponse
        Dim objRespList As IResponseList
        Dim objRet As IResponse

        ' initialize the message set request object
        rqSet = _
            QBVars.QB.SessionManager.CreateMsgSetRequest(QBVars.QB.Country, _
                    QBVars.QB.MajorVer, QBVars.QB.MinorVer)
        objInvoiceQuery = rqSet.AppendInvoiceQueryRq()
        ' roeStop tells QuickBooks to stop processing the message set at the first error; this set
        ' contains a single query.
        rqSet.Attributes.OnError = ENRqOnError.roeStop
        If pIncludeLineItems Then
            objInvoiceQuery.IncludeLineItems.SetValue(pIncludeLineItems)
        End If
        ' A non-empty pQBLinkID limits the query to that one transaction ID and always includes
        ' its line items and linked transactions, whatever pIncludeLineItems says.
        If pQBLinkID <> String.Empty Then
            objInvoiceQuery.ORInvoiceQuery.TxnIDList.Add(pQBLinkID)
            objInvoiceQuery.IncludeLineItems.SetValue(True)
            objInvoiceQuery.IncludeLinkedTxns.SetValue(True)
        End If

        On Error GoTo ErrHandler
        ' do request based on the message set request previously
        rsSet = QBVars.QB.SessionManager.DoRequests(rqSet)

        objRespList = rsSet.ResponseList
        objRet = objRespList.GetAt(0)
        If (objRet.StatusCode = 0) Then
            funGetInvoices = objRet.Detail
        ElseIf (objRet.StatusCode = 1) Then
            ' The empty-result message appears only when pIncludeLineItems is False, so a call
            ' such as funGetInvoices(False, someID) can still show it.
            If pIncludeLineItems = False Then
                MessageBox.Show("There are no Invoices" + vbCr + "in the " + _
                               "QuickBooks company file.", gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            funGetInvoices = Nothing
        Else
            If pIncludeLineItems = False Then
                MessageBox.Show("Problem was encountered while getting" + vbCr + _
                               "Invoices from QuickBooks.", gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            funGetInvoices = Nothing
        End If
        Exit Function
ErrHandler:
        funGetInvoices = Nothing
    End Function

#End Region
#Region "QB JournalEntry Routines"

    '**********************************************************************************
    ' Procedure:   funGetJournalEntries
    ' Overview :   Get JournalEntry list from QuickBooks
    '
    '**********************************************************************************
    Private Shared Function funGetJournalEntries() As IJournalEntryRetList
        Dim rqSet As IMsgSetRequest
        Dim rsSet As IMsgSetResponse
        Dim objRespList As IResponseList
        Dim objRet As IResponse

        ' initialize the message set request object
        rqSet = _
            QBVars.QB.SessionManager.CreateMsgSetRequest(QBVars.QB.Country, _
                    QBVars.QB.MajorVer, QBVars.QB.MinorVer)
        ' Line items are always requested, because funGetFromAndTransferRetainerPayments walks the
        ' debit lines of each entry.
        rqSet.AppendJournalEntryQueryRq.IncludeLineItems.SetValue(True)
        rqSet.Attributes.OnError = ENRqOnError.roeStop

        On Error GoTo ErrHandler
        ' do request based on the message set request previously
        rsSet = QBVars.QB.SessionManager.DoRequests(rqSet)

        objRespList = rsSet.ResponseList
        objRet = objRespList.GetAt(0)
        If (objRet.StatusCode = 0) Then
            funGetJournalEntries = objRet.Detail
        ElseIf (objRet.StatusCode = 1) Then
            funGetJournalEntries = Nothing
        Else
            MessageBox.Show("Problem was encountered while getting" + vbCr + _
                           "Journal Entries from QuickBooks.", gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            funGetJournalEntries = Nothing
        End If
        Exit Function
ErrHandler:
        ' Unlike the other queries, a failed request here shows the same warning as an error
        ' status before returning Nothing.
        MessageBox.Show("Problem was encountered while getting" + vbCr + _
                       "Journal Entries from QuickBooks.", gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        funGetJournalEntries = Nothing
    End Function
#End Region
#Region "QB ReceivedPayment Routines"
    ''' <summary>
    ''' Returns all received payments, with no filter. pRowCount only controls whether an empty
    ''' result shows a message: a value of 0 shows it, and any other value keeps it quiet. Error
    ''' statuses always warn.
    ''' </summary>
    Private Shared Function funGetPayments(ByVal pRowCount As Integer) As IReceivePaymentRetList
        Dim rqSet As IMsgSetRequest
        Dim rsSet As IMsgSetResponse
        Dim objRespList As IResponseList
        Dim objRet As IResponse

        ' initialize the message set request object
        rqSet = _
         QBVars.QB.SessionManager.CreateMsgSetRequest(QBVars.QB.Country, _
                  QBVars.QB.MajorVer, QBVars.QB.MinorVer)
        rqSet.AppendReceivePaymentQueryRq()

        On Error GoTo ErrHandler
        ' do request based on the message set request previously
        rsSet = QBVars.QB.SessionManager.DoRequests(rqSet)

        objRespList = rsSet.ResponseList
        objRet = objRespList.GetAt(0)
        If (objRet.StatusCode = 0) Then
            funGetPayments = objRet.Detail
        ElseIf (objRet.StatusCode = 1) Then
            If pRowCount = 0 Then
                MessageBox.Show("There are no Payment records" + vbCr + "in the " + _
                              "QuickBooks company file.", gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            funGetPayments = Nothing
        Else
            MessageBox.Show("Problem was encountered while getting" + vbCr + _
                           "Payment records from QuickBooks.", gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            funGetPayments = Nothing
        End If
        Exit Function
ErrHandler:
        funGetPayments = Nothing
    End Function
#End Region
#Region "QB Reconciliation Routines"
    ''' <summary>
    ''' Builds a table of retainer amounts from two sources: negative invoice lines, only when
    ''' pRetainerAsLineItem is True, and journal lines that debit the AOUnearnedRetAccount account.
    ''' Invoice rows carry the line's service date and TxnLineID, while journal rows carry no date
    ''' and use the entry's TxnID. Any exception makes the whole function return Nothing, so callers
    ''' must treat Nothing as a failure, as distinct from an empty table.
    ''' </summary>
    Private Shared Function funGetFromAndTransferRetainerPayments(ByVal pRetainerAsLineItem As Boolean) As DataTable
        Dim dtQBRecords As DataTable
        Dim dRowQB As DataRow = Nothing
        Dim boolIsRetainerTransfer As Boolean
        Dim strCustomer As String
        Dim strCustomerID As String
        Dim strTxnDte As String
        Dim strTxnID As String
        Dim objInvoiceRet As IInvoiceRet
        Dim objInvoiceRetList As IInvoiceRetList
        Dim objJournalEntryRet As IJournalEntryRet
        Dim objJournalEntryRetList As IJournalEntryRetList
        Dim intInvoiceRetListCtr As Integer
        Dim intInvoiceLineRetListCtr As Integer
        Dim intJournalEntryRetListCtr As Integer
        Dim intJournalLineCtr As Integer

        Try
            ''***' Get invoices with their line items
            objInvoiceRetList = funGetInvoices(True)

            ''***' Prepare table to hold the retainer transaction info
            dtQBRecords = New DataTable
            ' The column names and types form the contract with the callers that read this table;
            ' each row added below fills them by name.
            With dtQBRecords.Columns
                .Add(New DataColumn("QBDate", Type.GetType("System.DateTime")))
                .Add(New DataColumn("QBAmount", Type.GetType("System.Double")))
                .Add(New DataColumn("QBClientName", Type.GetType("System.String")))
                .Add(New DataColumn("QBLinkID", Type.GetType("System.String")))
                .Add(New DataColumn("IsActive", Type.GetType("System.Boolean")))
                .Add(New DataColumn("QBCustLinkID", Type.GetType("System.String")))
            End With

            ''***' Retainer as line item
            If pRetainerAsLineItem AndAlso objInvoiceRetList IsNot Nothing Then

                ''***' check each invoice for line items with a negative amount and add those line items
                For intInvoiceRetListCtr = 0 To objInvoiceRetList.Count - 1
                    ' Invoices without line items cannot hold a retainer line and are skipped.
                    objInvoiceRet = objInvoiceRetList.GetAt(intInvoiceRetListCtr)
                    If objInvoiceRet.ORInvoiceLineRetList Is Nothing Then
                        Continue For
                    End If

                    ' strCustomer, strTxnDte and strCustomerID are not cleared between invoices,
                    ' so when one of these fields is missing, the value from the previous invoice
                    ' is kept.
                    If objInvoiceRet.CustomerRef.FullName IsNot Nothing Then
                        strCustomer = objInvoiceRet.CustomerRef.FullName.GetValue()
                    End If

                    If objInvoiceRet.TxnDate IsNot Nothing Then
                        strTxnDte = objInvoiceRet.TxnDate.GetValue()
                    End If
                    If objInvoiceRet.CustomerRef.ListID IsNot Nothing Then
                        strCustomerID = objInvoiceRet.CustomerRef.ListID.GetValue()
                    End If

                    For intInvoiceLineRetListCtr = 0 To objInvoiceRet.ORInvoiceLineRetList.Count - 1
                        ' The chain of AndAlso checks stops at the first missing part, so
                        ' Amount.GetValue is read only when the line, its invoice line and its
                        ' amount all exist.
                        If objInvoiceRet.ORInvoiceLineRetList.GetAt(intInvoiceLineRetListCtr) IsNot Nothing AndAlso objInvoiceRet.ORInvoiceLineRetList.GetAt(intInvoiceLineRetListCtr).InvoiceLineRet IsNot Nothing AndAlso objInvoiceRet.ORInvoiceLineRetList.GetAt(intInvoiceLineRetListCtr).InvoiceLineRet.Amount IsNot Nothing Then
                            ' Only negative lines count as retainer amounts; for example, an
                            ' invoice with lines of 500 and -200 produces a single row with
                            ' QBAmount -200.
                            If objInvoiceRet.ORInvoiceLineRetList.GetAt(intInvoiceLineRetListCtr).InvoiceLineRet.Amount.GetValue < 0 Then

                                ''' '''' If the retainer is nothing but an item applied to another item
                                If objInvoiceRet.ORInvoiceLineRetList.Count = 2 AndAlso (funIsLineItem(objInvoiceRet.ORInvoiceLineRetList.GetAt(0), "AORetainerChargeItem") AndAlso funIsLineItem(objInvoiceRet.ORInvoiceLineRetList.GetAt(1), "AORetainerPayment")) Then
                                    ' An invoice made of exactly two lines, AORetainerChargeItem
                                    ' first and AORetainerPayment second, only applies one item
                                    ' against the other, so none of its lines are recorded.
                                    Continue For
                                End If
                                ' BeginEdit and EndEdit wrap the column assignments before the row
                                ' is added to the table; any column left unset stays DBNull.
                                dRowQB = dtQBRecords.NewRow
                                dRowQB.BeginEdit()

                                If objInvoiceRet.ORInvoiceLineRetList.GetAt(intInvoiceLineRetListCtr).InvoiceLineRet.ServiceDate IsNot Nothing Then
                                    dRowQB.Item("QBDate") = objInvoiceRet.ORInvoiceLineRetList.GetAt(intInvoiceLineRetListCtr).InvoiceLineRet.ServiceDate.GetValue
                                End If

                                If objInvoiceRet.ORInvoiceLineRetList.GetAt(intInvoiceLineRetListCtr).InvoiceLineRet.Amount IsNot Nothing Then
                                    dRowQB.Item("QBAmount") = objInvoiceRet.ORInvoiceLineRetList.GetAt(intInvoiceLineRetListCtr).InvoiceLineRet.Amount.GetValue
                                End If

                                dRowQB.Item("QBClientName") = strCustomer
                                If objInvoiceRet.ORInvoiceLineRetList.GetAt(intInvoiceLineRetListCtr).InvoiceLineRet.TxnLineID IsNot Nothing Then
                                    dRowQB.Item("QBLinkID") = objInvoiceRet.ORInvoiceLineRetList.GetAt(intInvoiceLineRetListCtr).InvoiceLineRet.TxnLineID.GetValue
                                End If

                                ' Every row is added with IsActive set to True; this function
                                ' never writes False.
                                dRowQB.Item("IsActive") = True
                                dRowQB.Item("QBCustLinkID") = strCustomerID
                                dRowQB.EndEdit()
                                dtQBRecords.Rows.Add(dRowQB)
                            End If
                        End If
                    Next


                Next

            End If

            ''***' Get From Retainer to Checking and Retainer to Retainer Transfer 

            objJournalEntryRetList = funGetJournalEntries()
            ' With no journal entries, the table holds only the invoice rows, which may be none at
            ' all.
            If objJournalEntryRetList Is Nothing Then

                Return dtQBRecords
            End If


            For intJournalEntryRetListCtr = 0 To objJournalEntryRetList.Count - 1

                objJournalEntryRet = objJournalEntryRetList.GetAt(intJournalEntryRetListCtr)
                If objJournalEntryRet.ORJournalLineList Is Nothing Then
                    Continue For
                End If

                ' Every row taken from this entry shares the entry's TxnID as its QBLinkID,
                ' because journal lines carry no per-line link here.
                strTxnID = objJournalEntryRet.TxnID.GetValue

                ' Lines are read as pairs at indexes 0 and 1, 2 and 3, and so on. An even index
                ' starts a pair, and the flag marks whether either debit line in that pair hits
                ' the unearned retainer account.
                For intJournalLineCtr = 0 To objJournalEntryRet.ORJournalLineList.Count - 1
                    ' Detection runs only at the start of a pair and only while no pair is
                    ' flagged. boolIsRetainerTransfer is not reset between journal entries, so a
                    ' flag left set at the end of one entry carries into the next.
                    If intJournalLineCtr Mod 2 = 0 AndAlso boolIsRetainerTransfer = False _
                Then

                        If objJournalEntryRet.ORJournalLineList.GetAt(intJournalLineCtr).JournalDebitLine IsNot Nothing AndAlso objJournalEntryRet.ORJournalLineList.GetAt(intJournalLineCtr).JournalDebitLine.AccountRef.FullName.GetValue = "AOUnearnedRetAccount" Then
                            boolIsRetainerTransfer = True
                        End If

                        ' Looking ahead to index + 1 lets a pair be flagged when only its second
                        ' line debits the retainer account; the bounds check keeps an odd last
                        ' line from reading past the list.
                        If boolIsRetainerTransfer = False AndAlso intJournalLineCtr + 1 < objJournalEntryRet.ORJournalLineList.Count AndAlso objJournalEntryRet.ORJournalLineList.GetAt(intJournalLineCtr + 1) IsNot Nothing AndAlso objJournalEntryRet.ORJournalLineList.GetAt(intJournalLineCtr + 1).JournalDebitLine IsNot Nothing AndAlso objJournalEntryRet.ORJournalLineList.GetAt(intJournalLineCtr + 1).JournalDebitLine.AccountRef IsNot Nothing AndAlso objJournalEntryRet.ORJournalLineList.GetAt(intJournalLineCtr + 1).JournalDebitLine.AccountRef.FullName IsNot Nothing Then
                            If objJournalEntryRet.ORJournalLineList.GetAt(intJournalLineCtr + 1).JournalDebitLine IsNot Nothing AndAlso objJournalEntryRet.ORJournalLineList.GetAt(intJournalLineCtr + 1).JournalDebitLine.AccountRef.FullName.GetValue = "AOUnearnedRetAccount" Then
                                boolIsRetainerTransfer = True
                            End If

                        End If
                    End If
                    If boolIsRetainerTransfer Then
                        ' Clearing on the odd index ends the flag after the second line of the
                        ' pair, while that line is still processed below.
                        If intJournalLineCtr Mod 2 > 0 Then
                            boolIsRetainerTransfer = False
                        End If
                        If objJournalEntryRet.ORJournalLineList.GetAt(intJournalLineCtr).JournalDebitLine IsNot Nothing AndAlso objJournalEntryRet.ORJournalLineList.GetAt(intJournalLineCtr).JournalDebitLine.AccountRef.FullName.GetValue = "AOUnearnedRetAccount" Then

                            dRowQB = dtQBRecords.NewRow
                            dRowQB.BeginEdit()

                            ' Journal rows are written with no date, unlike invoice rows, which
                            ' take the line's service date when it exists.
                            dRowQB.Item("QBDate") = DBNull.Value

                            If objJournalEntryRet.ORJournalLineList.GetAt(intJournalLineCtr).JournalDebitLine.Amount IsNot Nothing Then
                                dRowQB.Item("QBAmount") = objJournalEntryRet.ORJournalLineList.GetAt(intJournalLineCtr).JournalDebitLine.Amount.GetValue
                            End If

                            If objJournalEntryRet.ORJournalLineList.GetAt(intJournalLineCtr).JournalDebitLine.EntityRef IsNot Nothing Then
                                dRowQB.Item("QBClientName") = objJournalEntryRet.ORJournalLineList.GetAt(intJournalLineCtr).JournalDebitLine.EntityRef.FullName.GetValue
                                dRowQB.Item("QBCustLinkID") = objJournalEntryRet.ORJournalLineList.GetAt(intJournalLineCtr).JournalDebitLine.EntityRef.ListID.GetValue
                                strCustomerID = objJournalEntryRet.ORJournalLineList.GetAt(intJournalLineCtr).JournalDebitLine.EntityRef.ListID.GetValue
                            End If

                            ' strCustomerID is also updated above, but the row takes its customer
                            ' link from EntityRef directly.
                            dRowQB.Item("QBLinkID") = strTxnID
                            dRowQB.Item("IsActive") = True

                            dRowQB.EndEdit()
                            dtQBRecords.Rows.Add(dRowQB)
                        End If
                    End If
                Next
            Next

            Return dtQBRecords

        Catch ex As Exception
            ' Any exception discards rows already collected and returns Nothing instead of a
            ' partial table.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Tells whether an invoice line refers to the item with the given full name; the AndAlso chain
    ''' returns False at the first missing part instead of failing on a missing line, item reference
    ''' or name.
    ''' </summary>
    Private Shared Function funIsLineItem(ByVal objLine As IORInvoiceLineRet, ByVal strItemName As String) As Boolean
        Return objLine IsNot Nothing AndAlso objLine.InvoiceLineRet IsNot Nothing AndAlso _
            objLine.InvoiceLineRet.ItemRef IsNot Nothing AndAlso objLine.InvoiceLineRet.ItemRef.FullName IsNot Nothing AndAlso _
            objLine.InvoiceLineRet.ItemRef.FullName.GetValue = strItemName
    End Function
#End Region

End Class
