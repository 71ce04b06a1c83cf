Imports QBFC5Lib

Namespace Global.AOQBClient2015

    ''' <summary>
    ''' The tables of the get and send members: which host records and office rows each one compares,
    ''' and how a record is written to the other side.
    ''' </summary>
    Partial Public Class CAOQBBridge

        ''' <summary>
        ''' Office rows of a table with the columns the sync compares: id, link, name (lists and
        ''' invoices), f1 (filter 1), active, modified, txndate (transactions), and the table's fields.
        ''' </summary>
        Private Function funOfficeRows(ByVal pTable As enTables) As DataTable
            ' Contact types listed in GENERAL_VENDORCONTYPE ("id.|id.|") are vendors.
            Const VENDOR_TYPES As String = "(SELECT description FROM value_lists_values WHERE ? LIKE '%' + vl_values_id + '.|%')"
            ' Each name part comes from the joined address row when that row has one, else from
            ' the contact. The trailing space lets FROM follow straight after it. Only queries
            ' that select these columns get a composed name below.
            Const NAMES As String = "ISNULL(a.first_name, c.first_name) AS first_name, ISNULL(a.middle_initial, c.middle_initial) AS middle_name, ISNULL(a.last_name, c.last_name) AS last_name "
            Dim dtOffice As DataTable
            ' Every branch selects the same leading columns (id, link, f1, active, modified), so
            ' the compare code can read any table's rows alike. The other columns are the ones the
            ' send side needs for that table.
            Select Case pTable
                Case enTables.enEmployees
                    ' Employees are users whose contact has no type, or a type outside the vendor
                    ' types. The single parameter is the VENDORCONTYPE setting that the subquery
                    ' searches. Active is 1 only when status is exactly 'Active'. The row carries
                    ' contact_id so that an update can reach the contact and address rows.
                    dtOffice = funTable("SELECT u.user_id AS id, u.QBLinkID AS link, u.user_id AS f1, CASE WHEN u.status = 'Active' THEN 1 ELSE 0 END AS active, " & _
                        "u.modification_date AS modified, u.contact_id, " & NAMES & _
                        "FROM user_table u INNER JOIN contact c ON c.contact_id = u.contact_id " & _
                        "LEFT JOIN address a ON a.contact_id = c.contact_id AND a.mailing_flag = 1 " & _
                        "WHERE c.contact_type IS NULL OR c.contact_type NOT IN " & VENDOR_TYPES, funGeneral("VENDORCONTYPE"))
                ' Vendors are linked through contact.QB_ID, not QBLinkID, and always count as
                ' active. A vendor is a contact whose type is one of the types listed in the
                ' setting.
                Case enTables.enVendors
                    dtOffice = funTable("SELECT c.contact_id AS id, c.QB_ID AS link, c.contact_id AS f1, 1 AS active, c.modification_date AS modified, " & _
                        "ISNULL(c.contact_name, c.company_name) AS name, c.company_name, " & NAMES & _
                        "FROM contact c LEFT JOIN address a ON a.contact_id = c.contact_id AND a.mailing_flag = 1 " & _
                        "WHERE c.contact_type IN " & VENDOR_TYPES, funGeneral("VENDORCONTYPE"))
                ' The INNER JOIN on a billing address means a contact without a billing address
                ' row is never listed as a client. Every listed client counts as active.
                Case enTables.enClients
                    dtOffice = funTable("SELECT c.contact_id AS id, c.QBLinkID AS link, c.contact_id AS f1, 1 AS active, c.modification_date AS modified, " & _
                        "ISNULL(c.contact_name, c.company_name) AS name, c.company_name, " & NAMES & _
                        "FROM contact c INNER JOIN address a ON a.contact_id = c.contact_id AND a.billing_flag = 1")
                ' client_link is the QBLinkID of the project's contact. The send side needs it
                ' because a project is written as a job under that customer. It is empty when the
                ' client is not linked yet.
                Case enTables.enProjects
                    dtOffice = funTable("SELECT p.project_id AS id, p.QBLinkID AS link, p.project_id AS f1, CASE WHEN p.status = 'Active' THEN 1 ELSE 0 END AS active, " & _
                        "p.modification_date AS modified, p.project_name AS name, p.project_number, p.contact_id, c.QBLinkID AS client_link " & _
                        "FROM project p LEFT JOIN contact c ON c.contact_id = p.contact_id")
                ' A null active_flag counts as active. QBAccountID1 and QBAccountID2 hold the
                ' income and expense accounts that a new item is given when sent.
                Case enTables.enActivities
                    dtOffice = funTable("SELECT pref_job_code_id AS id, QBLinkID AS link, pref_job_code_id AS f1, ISNULL(active_flag, 1) AS active, " & _
                        "modification_date AS modified, description AS name, QBAccountID1, QBAccountID2 FROM pref_job_codes")
                ' The code column becomes the compared name and the name column becomes
                ' description, which is sent as the item's sales description.
                Case enTables.enExpenseCodes
                    dtOffice = funTable("SELECT account_code_id AS id, QBLinkID AS link, account_code_id AS f1, 1 AS active, " & _
                        "modification_date AS modified, code AS name, name AS description, QBAccountID1, QBAccountID2 FROM account_code")
                ' Only slips of type 1 are time entries. emp_link, job_link and item_link are the
                ' links of the user, project and job code, which the send side checks before it
                ' writes.
                Case enTables.enTimeEntries
                    dtOffice = funTable("SELECT t.time_expense_id AS id, t.QBLinkID AS link, t.user_id AS f1, 1 AS active, t.modification_date AS modified, " & _
                        "t.slip_date AS txndate, t.hours, t.notes, t.user_id, u.QBLinkID AS emp_link, t.project_id, p.QBLinkID AS job_link, " & _
                        "t.pref_job_code_id, j.QBLinkID AS item_link " & _
                        "FROM time_expense t LEFT JOIN user_table u ON u.user_id = t.user_id LEFT JOIN project p ON p.project_id = t.project_id " & _
                        "LEFT JOIN pref_job_codes j ON j.pref_job_code_id = t.pref_job_code_id WHERE t.slip_type_id = 1")
                ' Every slip type other than 1 is an expense. The account code's two account
                ' columns choose the account of the bill line.
                Case enTables.enExpenseLog
                    ' The vendor of an expense is its user's contact, linked as a vendor.
                    dtOffice = funTable("SELECT t.time_expense_id AS id, t.QBLinkID AS link, t.user_id AS f1, 1 AS active, t.modification_date AS modified, " & _
                        "t.slip_date AS txndate, t.amount, t.notes, t.user_id, c.QB_ID AS vendor_link, t.project_id, p.QBLinkID AS job_link, " & _
                        "a.QBAccountID1, a.QBAccountID2 " & _
                        "FROM time_expense t LEFT JOIN user_table u ON u.user_id = t.user_id LEFT JOIN contact c ON c.contact_id = u.contact_id " & _
                        "LEFT JOIN project p ON p.project_id = t.project_id LEFT JOIN account_code a ON a.account_code_id = t.account_code_id " & _
                        "WHERE t.slip_type_id <> 1")
                ' invoice_number is the compared name, matched against the host invoice's
                ' RefNumber.
                Case enTables.enInvoices
                    dtOffice = funTable("SELECT i.invoice_id AS id, i.QBLinkID AS link, i.project_id AS f1, 1 AS active, i.modification_date AS modified, " & _
                        "i.invoice_date AS txndate, i.invoice_number AS name, i.invoice_amount, i.project_id, p.QBLinkID AS job_link " & _
                        "FROM invoice i LEFT JOIN project p ON p.project_id = i.project_id")
                ' The remaining table is payments: transactions flagged as payments, carrying both
                ' the client and the project link. The send side chooses between the two.
                Case Else
                    dtOffice = funTable("SELECT t.trans_id AS id, t.QBLinkID AS link, t.contact_id AS f1, 1 AS active, t.modification_date AS modified, " & _
                        "t.transaction_date AS txndate, t.amount, t.contact_id, c.QBLinkID AS client_link, t.project_id, p.QBLinkID AS job_link " & _
                        "FROM transaction_table t LEFT JOIN contact c ON c.contact_id = t.contact_id LEFT JOIN project p ON p.project_id = t.project_id " & _
                        "WHERE t.flag_payment = 1")
            End Select

            ' A person's name is "First Middle Last", as the host makes an employee's.
            If dtOffice.Columns.Contains("first_name") Then
                ' The employee query selects no name column, so one is added here and filled for
                ' every row.
                If Not dtOffice.Columns.Contains("name") Then dtOffice.Columns.Add("name", GetType(String))
                For Each drOffice As DataRow In dtOffice.Rows
                    ' Only blank names are composed, so a vendor or client keeps its contact or
                    ' company name. For example, the parts "Ann", "" and "Lee" give "Ann Lee",
                    ' because empty parts are dropped before the join.
                    If funStr(drOffice("name")) = "" Then
                        drOffice("name") = String.Join(" ", New String() {funStr(drOffice("first_name")), funStr(drOffice("middle_name")), funStr(drOffice("last_name"))}.Where(Function(s) s <> ""))
                    End If
                Next
            End If
            Return dtOffice
        End Function

        ''' <summary>
        ''' The host records of a table: lists all or active only; transactions in the date range with
        ''' pDated, else all; for the expense log every expense line of the bills and checks.
        ''' </summary>
        Private Function funHostRecords(ByVal pTable As enTables, ByVal pActiveOnly As Boolean, ByVal pDated As Boolean) As List(Of HostRec)
            ' Lists and most transactions fill objList and are converted after the Select. The
            ' expense log builds its records inline and returns early.
            Dim lstHost As New List(Of HostRec)
            Dim objList As Object
            Select Case pTable
                Case enTables.enEmployees : objList = GetEmployees(pActiveOnly)
                Case enTables.enVendors : objList = GetVendors(pActiveOnly)
                ' Clients and projects share one customer query. The split by Sublevel happens
                ' below.
                Case enTables.enClients, enTables.enProjects : objList = GetCustomers(pActiveOnly)
                Case enTables.enActivities : objList = GetActivities(pActiveOnly)
                Case enTables.enExpenseCodes : objList = GetExpCodes(pActiveOnly)
                Case enTables.enTimeEntries : objList = funQueryTxns("TimeTracking", pDated)
                Case enTables.enInvoices : objList = funQueryTxns("Invoice", pDated)
                Case enTables.enPayments : objList = funQueryTxns("ReceivePayment", pDated)
                Case Else
                    ' Bills are read first and checks second. Each expense line becomes its own
                    ' record, so one bill or check can give several records.
                    Dim objBills As IBillRetList = funQueryTxns("Bill", pDated)
                    ' When the query answered nothing, the upper bound becomes -1 and the loop
                    ' does not run.
                    For i As Integer = 0 To If(objBills Is Nothing, 0, objBills.Count) - 1
                        Dim objBill As IBillRet = objBills.GetAt(i)
                        subAddLines(lstHost, objBill.ExpenseLineRetList, "Bill", objBill.TxnID, objBill.VendorRef, objBill.TxnDate, objBill.TimeModified)
                    Next
                    Dim objChecks As ICheckRetList = funQueryTxns("Check", pDated)
                    For i As Integer = 0 To If(objChecks Is Nothing, 0, objChecks.Count) - 1
                        Dim objCheck As ICheckRet = objChecks.GetAt(i)
                        subAddLines(lstHost, objCheck.ExpenseLineRetList, "Check", objCheck.TxnID, objCheck.PayeeEntityRef, objCheck.TxnDate, objCheck.TimeModified)
                    Next
                    Return lstHost
            End Select

            ' A missing list is either an empty host table or a failed query. The
            ' m_NoRecsInQBTable flag tells the two apart: when it is set, the empty list is
            ' returned, otherwise the sync is stopped with an exception.
            If objList Is Nothing Then
                If m_NoRecsInQBTable Then Return lstHost
                Throw New Exception("The accounting host did not answer the query.")
            End If
            Select Case pTable
                Case enTables.enEmployees
                    Dim objRets As IEmployeeRetList = objList
                    For i As Integer = 0 To objRets.Count - 1 : lstHost.Add(funRec(pTable, objRets.GetAt(i))) : Next
                Case enTables.enVendors
                    Dim objRets As IVendorRetList = objList
                    For i As Integer = 0 To objRets.Count - 1 : lstHost.Add(funRec(pTable, objRets.GetAt(i))) : Next
                Case enTables.enClients, enTables.enProjects
                    ' Clients are the customers at Sublevel 0, projects their jobs.
                    Dim objRets As ICustomerRetList = objList
                    For i As Integer = 0 To objRets.Count - 1
                        ' Two Booleans are compared. A customer at Sublevel 0 is kept only for
                        ' clients, and one at any deeper level only for projects. For example, a
                        ' Sublevel 2 job read for projects gives False = False, which is True, so
                        ' it is added.
                        If (objRets.GetAt(i).Sublevel.GetValue = 0) = (pTable = enTables.enClients) Then lstHost.Add(funRec(pTable, objRets.GetAt(i)))
                    Next
                Case enTables.enActivities
                    Dim objRets As IItemServiceRetList = objList
                    For i As Integer = 0 To objRets.Count - 1 : lstHost.Add(funRec(pTable, objRets.GetAt(i))) : Next
                Case enTables.enExpenseCodes
                    Dim objRets As IItemOtherChargeRetList = objList
                    For i As Integer = 0 To objRets.Count - 1 : lstHost.Add(funRec(pTable, objRets.GetAt(i))) : Next
                Case enTables.enTimeEntries
                    Dim objRets As ITimeTrackingRetList = objList
                    For i As Integer = 0 To objRets.Count - 1 : lstHost.Add(funRec(pTable, objRets.GetAt(i))) : Next
                Case enTables.enInvoices
                    Dim objRets As IInvoiceRetList = objList
                    For i As Integer = 0 To objRets.Count - 1 : lstHost.Add(funRec(pTable, objRets.GetAt(i))) : Next
                Case Else
                    Dim objRets As IReceivePaymentRetList = objList
                    For i As Integer = 0 To objRets.Count - 1 : lstHost.Add(funRec(pTable, objRets.GetAt(i))) : Next
            End Select
            Return lstHost
        End Function

        ''' <summary>
        ''' A host record (a query's or an add's answer) as the sync compares it; an invoice's name is
        ''' its RefNumber.
        ''' </summary>
        Private Shared Function funRec(ByVal pTable As enTables, ByVal pRet As Object) As HostRec
            ' Each branch casts the answer to its table's interface and passes the same six
            ' values: the answer itself, the key, the name, the active flag, the modified time and
            ' the edit sequence.
            Select Case pTable
                Case enTables.enEmployees
                    Dim objRet As IEmployeeRet = pRet
                    ' List records are keyed by ListID and carry their IsActive value.
                    Return New HostRec(pRet, objRet.ListID, objRet.Name, objRet.IsActive, objRet.TimeModified, objRet.EditSequence)
                Case enTables.enVendors
                    Dim objRet As IVendorRet = pRet
                    Return New HostRec(pRet, objRet.ListID, objRet.Name, objRet.IsActive, objRet.TimeModified, objRet.EditSequence)
                Case enTables.enClients, enTables.enProjects
                    Dim objRet As ICustomerRet = pRet
                    Return New HostRec(pRet, objRet.ListID, objRet.Name, objRet.IsActive, objRet.TimeModified, objRet.EditSequence)
                Case enTables.enActivities
                    Dim objRet As IItemServiceRet = pRet
                    Return New HostRec(pRet, objRet.ListID, objRet.Name, objRet.IsActive, objRet.TimeModified, objRet.EditSequence)
                Case enTables.enExpenseCodes
                    Dim objRet As IItemOtherChargeRet = pRet
                    Return New HostRec(pRet, objRet.ListID, objRet.Name, objRet.IsActive, objRet.TimeModified, objRet.EditSequence)
                Case enTables.enTimeEntries
                    Dim objRet As ITimeTrackingRet = pRet
                    ' Transactions are keyed by TxnID and pass Nothing for the active flag. A time
                    ' entry also has no name to compare.
                    Return New HostRec(pRet, objRet.TxnID, Nothing, Nothing, objRet.TimeModified, objRet.EditSequence)
                Case enTables.enInvoices
                    Dim objRet As IInvoiceRet = pRet
                    Return New HostRec(pRet, objRet.TxnID, objRet.RefNumber, Nothing, objRet.TimeModified, objRet.EditSequence)
                Case Else
                    Dim objRet As IReceivePaymentRet = pRet
                    Return New HostRec(pRet, objRet.TxnID, Nothing, Nothing, objRet.TimeModified, objRet.EditSequence)
            End Select
        End Function

        ''' <summary>
        ''' The expense lines of one bill or check, each linked by its TxnLineID.
        ''' </summary>
        Private Shared Sub subAddLines(ByVal lstHost As List(Of HostRec), ByVal pLines As IExpenseLineRetList, ByVal pKind As String, ByVal pTxnID As IQBIDType, _
                                       ByVal pPayee As IQBBaseRef, ByVal pTxnDate As IQBDateType, ByVal pModified As IQBDateTimeType)
            ' A bill or check without expense lines adds nothing.
            If pLines Is Nothing Then Exit Sub
            For i As Integer = 0 To pLines.Count - 1
                Dim objLine As IExpenseLineRet = pLines.GetAt(i)
                ' A line has no modified time or edit sequence of its own. It takes its parent's
                ' modified time, and a later change of the line fetches the bill's current edit
                ' sequence instead.
                Dim objRec As New HostRec(objLine, objLine.TxnLineID, Nothing, Nothing, pModified, Nothing)
                objRec.ParentKind = pKind
                ' The parent's kind, TxnID, payee and date are kept on each line record. The get
                ' side reads the payee and date from them, and the send side finds and changes the
                ' parent bill through them.
                objRec.ParentID = funText(pTxnID)
                objRec.PayeeID = funRefID(pPayee)
                objRec.TxnDate = pTxnDate.GetValue
                lstHost.Add(objRec)
            Next
        End Sub

#Region " Get: host record into an office row "

        ''' <summary>
        ''' Adds (drOffice Nothing) or updates the office row of a host record. False when the record
        ''' refers to a record that is not linked yet, which skips it.
        ''' </summary>
        Private Function funWriteOffice(ByVal pTable As enTables, ByVal objRec As HostRec, ByVal drOffice As DataRow) As Boolean
            ' The status text is used only by the employee and project rows. Item rows store the
            ' flag as 1 or 0 instead.
            Dim strStatus As String = If(objRec.Active, "Active", "Inactive")
            Select Case pTable
                Case enTables.enEmployees
                    Dim objRet As IEmployeeRet = objRec.Ret
                    Dim arrNames() As Object = {funText(objRet.FirstName), funText(objRet.MiddleName), funText(objRet.LastName)}
                    If drOffice Is Nothing Then
                        ' A new employee needs three rows: a contact, a mailing address for it,
                        ' and a user row. The contact is inserted first because the other two
                        ' refer to its id. The link to the host is stored on the user row.
                        Dim strContact As String = funNewID()
                        subExecute("INSERT INTO contact (contact_id, contact_name, first_name, middle_initial, last_name) VALUES (?, ?, ?, ?, ?)", strContact, objRec.Name, arrNames(0), arrNames(1), arrNames(2))
                        subExecute("INSERT INTO address (contact_id, first_name, middle_initial, last_name, mailing_flag) VALUES (?, ?, ?, ?, 1)", strContact, arrNames(0), arrNames(1), arrNames(2))
                        subExecute("INSERT INTO user_table (user_id, contact_id, user_logon, status, QBLinkID) VALUES (?, ?, 'FromQB', ?, ?)", funNewID(), strContact, strStatus, objRec.ID)
                    Else
                        ' Updates reach the contact through the row's contact_id, and the user
                        ' through id. The link and logon are left as they are.
                        subExecute("UPDATE contact SET first_name = ?, middle_initial = ?, last_name = ? WHERE contact_id = ?", arrNames(0), arrNames(1), arrNames(2), drOffice("contact_id"))
                        subExecute("UPDATE address SET first_name = ?, middle_initial = ?, last_name = ? WHERE contact_id = ? AND mailing_flag = 1", arrNames(0), arrNames(1), arrNames(2), drOffice("contact_id"))
                        subExecute("UPDATE user_table SET status = ? WHERE user_id = ?", strStatus, drOffice("id"))
                    End If

                Case enTables.enVendors, enTables.enClients
                    ' Vendors: contacts of the first vendor contact type, linked in QB_ID; clients:
                    ' contacts with a billing address.
                    Dim arrNames() As Object
                    Dim strCompany As String
                    If pTable = enTables.enVendors Then
                        Dim objRet As IVendorRet = objRec.Ret
                        arrNames = {funText(objRet.FirstName), funText(objRet.MiddleName), funText(objRet.LastName)}
                        strCompany = funText(objRet.CompanyName)
                    Else
                        Dim objRet As ICustomerRet = objRec.Ret
                        arrNames = {funText(objRet.FirstName), funText(objRet.MiddleName), funText(objRet.LastName)}
                        strCompany = funText(objRet.CompanyName)
                    End If
                    Dim strFlag As String = If(pTable = enTables.enVendors, "mailing_flag", "billing_flag")
                    If drOffice Is Nothing Then
                        Dim strType As String = ""
                        If pTable = enTables.enVendors Then
                            ' A new vendor takes the first vendor contact type found by the same
                            ' search the office query uses. With no vendor type set up it is
                            ' skipped (False), since it could not be listed back as a vendor.
                            strType = funScalar("SELECT description FROM value_lists_values WHERE ? LIKE '%' + vl_values_id + '.|%'", funGeneral("VENDORCONTYPE"))
                            If strType = "" Then Return False
                        End If
                        Dim strContact As String = funNewID()
                        ' The link column comes from funLinkTarget. It must name the same column
                        ' that funOfficeRows reads as link: QB_ID for vendors, QBLinkID for
                        ' clients.
                        subExecute("INSERT INTO contact (contact_id, contact_type, contact_name, company_name, first_name, middle_initial, last_name, " & funLinkTarget(pTable)(2) & ") VALUES (?, ?, ?, ?, ?, ?, ?, ?)", _
                            strContact, strType, objRec.Name, strCompany, arrNames(0), arrNames(1), arrNames(2), objRec.ID)
                        ' The address takes a mailing flag for a vendor and a billing flag for a
                        ' client, because these are the flags the office queries join on.
                        subExecute("INSERT INTO address (contact_id, first_name, middle_initial, last_name, " & strFlag & ") VALUES (?, ?, ?, ?, 1)", strContact, arrNames(0), arrNames(1), arrNames(2))
                    Else
                        subExecute("UPDATE contact SET contact_name = ?, company_name = ?, first_name = ?, middle_initial = ?, last_name = ? WHERE contact_id = ?", _
                            objRec.Name, strCompany, arrNames(0), arrNames(1), arrNames(2), drOffice("id"))
                        subExecute("UPDATE address SET first_name = ?, middle_initial = ?, last_name = ? WHERE contact_id = ? AND " & strFlag & " = 1", arrNames(0), arrNames(1), arrNames(2), drOffice("id"))
                    End If

                Case enTables.enProjects
                    Dim objRet As ICustomerRet = objRec.Ret
                    ' A job's parent customer must already be linked to a client. Otherwise the
                    ' job is skipped, because a project row needs its contact. JobDesc is stored
                    ' as the project number.
                    Dim strContact As String = funLinkedID(enTables.enClients, funRefID(objRet.ParentRef))
                    If strContact = "" Then Return False
                    If drOffice Is Nothing Then
                        subExecute("INSERT INTO project (project_id, project_name, project_number, contact_id, status, QBLinkID) VALUES (?, ?, ?, ?, ?, ?)", _
                            funNewID(), objRec.Name, funText(objRet.JobDesc), strContact, strStatus, objRec.ID)
                    Else
                        subExecute("UPDATE project SET project_name = ?, project_number = ?, contact_id = ?, status = ? WHERE project_id = ?", _
                            objRec.Name, funText(objRet.JobDesc), strContact, strStatus, drOffice("id"))
                    End If

                Case enTables.enActivities, enTables.enExpenseCodes
                    ' Job codes are service items, account codes other-charge items (code = Name,
                    ' name = the description); QBAccountID1/2 take the income and expense accounts.
                    Dim objAccounts As IORSalesPurchase
                    ' Only one of the two item interfaces applies, chosen by the table.
                    If pTable = enTables.enActivities Then objAccounts = CType(objRec.Ret, IItemServiceRet).ORSalesPurchase Else objAccounts = CType(objRec.Ret, IItemOtherChargeRet).ORSalesPurchase
                    Dim strIncome As String = "", strExpense As String = "", strDesc As String = ""
                    ' A sales-and-purchase item gives both accounts. A single-account item gives
                    ' one account, which is kept as the income account while the expense account
                    ' stays empty.
                    If objAccounts IsNot Nothing AndAlso objAccounts.SalesAndPurchase IsNot Nothing Then
                        strIncome = funRefID(objAccounts.SalesAndPurchase.IncomeAccountRef)
                        strExpense = funRefID(objAccounts.SalesAndPurchase.ExpenseAccountRef)
                        strDesc = funText(objAccounts.SalesAndPurchase.SalesDesc)
                    ElseIf objAccounts IsNot Nothing AndAlso objAccounts.SalesOrPurchase IsNot Nothing Then
                        strIncome = funRefID(objAccounts.SalesOrPurchase.AccountRef)
                        strDesc = funText(objAccounts.SalesOrPurchase.Desc)
                    End If
                    If pTable = enTables.enActivities Then
                        ' Accounts are stored only when a row is inserted. An update changes only
                        ' the name and the active flag, so a later change of the host item's
                        ' accounts is not copied.
                        If drOffice Is Nothing Then
                            subExecute("INSERT INTO pref_job_codes (pref_job_code_id, description, active_flag, QBAccountID1, QBAccountID2, QBLinkID) VALUES (?, ?, ?, ?, ?, ?)", _
                                funNewID(), objRec.Name, If(objRec.Active, 1, 0), strIncome, strExpense, objRec.ID)
                        Else
                            subExecute("UPDATE pref_job_codes SET description = ?, active_flag = ? WHERE pref_job_code_id = ?", objRec.Name, If(objRec.Active, 1, 0), drOffice("id"))
                        End If
                    ElseIf drOffice Is Nothing Then
                        subExecute("INSERT INTO account_code (account_code_id, code, name, QBAccountID1, QBAccountID2, QBLinkID) VALUES (?, ?, ?, ?, ?, ?)", _
                            funNewID(), objRec.Name, If(strDesc = "", objRec.Name, strDesc), strIncome, strExpense, objRec.ID)
                    Else
                        ' The name falls back to the item's Name when it has no description, both
                        ' on insert and on update.
                        subExecute("UPDATE account_code SET code = ?, name = ? WHERE account_code_id = ?", objRec.Name, If(strDesc = "", objRec.Name, strDesc), drOffice("id"))
                    End If

                Case enTables.enTimeEntries
                    Dim objRet As ITimeTrackingRet = objRec.Ret
                    ' The user must always resolve. A customer or service item that is referenced
                    ' but not yet linked to an office row skips the entry, so it can be read on a
                    ' later pass.
                    Dim strUser As String = funLinkedID(enTables.enEmployees, funRefID(objRet.EntityRef))
                    Dim strProject As String = funLinkedID(enTables.enProjects, funRefID(objRet.CustomerRef))
                    Dim strJobCode As String = funLinkedID(enTables.enActivities, funRefID(objRet.ItemServiceRef))
                    If strUser = "" OrElse (strProject = "" AndAlso objRet.CustomerRef IsNot Nothing) OrElse (strJobCode = "" AndAlso objRet.ItemServiceRef IsNot Nothing) Then Return False
                    Dim intH, intM, intS As Short, blnNegative As Boolean
                    objRet.Duration.GetValue(intH, intM, intS, blnNegative)
                    ' The duration arrives as parts and is turned into decimal hours, rounded to 4
                    ' places. For example, 1 h 30 min 36 s gives 1 + 0.5 + 0.01 = 1.51, and a
                    ' negative duration gives -1.51.
                    Dim dblHours As Double = Math.Round((intH + intM / 60 + intS / 3600) * If(blnNegative, -1, 1), 4)
                    ' Notes are copied only when the _MapTENotes setting is "1". The default is
                    ' "0".
                    Dim strNotes As String = If(funSetting("_MapTENotes", "0") = "1", funText(objRet.Notes), "")
                    If drOffice Is Nothing Then
                        ' Slip type 1 matches the office query for time entries. The display
                        ' columns take the FullName of each reference, or "" when the job or item
                        ' is absent.
                        subExecute("INSERT INTO time_expense (time_expense_id, slip_type_id, user_id, project_id, pref_job_code_id, slip_date, hours, notes, " & _
                            "clc_display_user_name, clc_display_jobcodename, clc_Project_Name, QBLinkID) VALUES (?, 1, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", _
                            funNewID(), strUser, strProject, strJobCode, objRet.TxnDate.GetValue, dblHours, strNotes, _
                            funText(objRet.EntityRef.FullName), If(objRet.ItemServiceRef Is Nothing, "", funText(objRet.ItemServiceRef.FullName)), _
                            If(objRet.CustomerRef Is Nothing, "", funText(objRet.CustomerRef.FullName)), objRec.ID)
                    Else
                        subExecute("UPDATE time_expense SET user_id = ?, project_id = ?, pref_job_code_id = ?, slip_date = ?, hours = ?, notes = ISNULL(?, notes) WHERE time_expense_id = ?", _
                            strUser, strProject, strJobCode, objRet.TxnDate.GetValue, dblHours, strNotes, drOffice("id"))
                    End If

                Case enTables.enExpenseLog
                    ' The payee is an employee, or a vendor whose contact gets a user row
                    ' (user_logon 'QBExpense') for its expenses.
                    Dim objLine As IExpenseLineRet = objRec.Ret
                    ' The payee is looked up first as an employee and then as a vendor. A payee
                    ' that is neither is skipped.
                    Dim strUser As String = funLinkedID(enTables.enEmployees, objRec.PayeeID)
                    If strUser = "" Then
                        Dim strContact As String = funLinkedID(enTables.enVendors, objRec.PayeeID)
                        If strContact = "" Then Return False
                        ' A vendor's contact reuses an existing user row, so repeated expenses of
                        ' one vendor share a single user. A new one is inserted only the first
                        ' time.
                        strUser = funScalar("SELECT user_id FROM user_table WHERE contact_id = ?", strContact)
                        If strUser = "" Then
                            strUser = funNewID()
                            subExecute("INSERT INTO user_table (user_id, contact_id, user_logon, status) VALUES (?, ?, 'QBExpense', 'Active')", strUser, strContact)
                        End If
                    End If
                    Dim strProject As String = funLinkedID(enTables.enProjects, funRefID(objLine.CustomerRef))
                    If strProject = "" AndAlso objLine.CustomerRef IsNot Nothing Then Return False
                    Dim strAccount As String = funRefID(objLine.AccountRef)
                    ' The account code is found by the line's account in either account column.
                    ' The line's Memo becomes the notes.
                    Dim strCode As String = funScalar("SELECT account_code_id FROM account_code WHERE QBAccountID2 = ? OR QBAccountID1 = ?", strAccount, strAccount)
                    Dim dblAmount As Double = If(objLine.Amount Is Nothing, 0, objLine.Amount.GetValue)
                    If drOffice Is Nothing Then
                        ' Slip type 2 keeps the row among the expenses, which the office query
                        ' selects as every type other than 1.
                        subExecute("INSERT INTO time_expense (time_expense_id, slip_type_id, user_id, project_id, account_code_id, slip_date, amount, notes, QBLinkID) VALUES (?, 2, ?, ?, ?, ?, ?, ?, ?)", _
                            funNewID(), strUser, strProject, strCode, objRec.TxnDate, dblAmount, funText(objLine.Memo), objRec.ID)
                    Else
                        subExecute("UPDATE time_expense SET user_id = ?, project_id = ?, account_code_id = ?, slip_date = ?, amount = ?, notes = ? WHERE time_expense_id = ?", _
                            strUser, strProject, strCode, objRec.TxnDate, dblAmount, funText(objLine.Memo), drOffice("id"))
                    End If

                Case enTables.enInvoices
                    Dim objRet As IInvoiceRet = objRec.Ret
                    ' Only invoices of a linked job are taken. An invoice on a top-level customer
                    ' does not resolve to a project and is skipped.
                    Dim strProject As String = funLinkedID(enTables.enProjects, funRefID(objRet.CustomerRef))
                    If strProject = "" Then Return False
                    ' The Subtotal becomes the invoice amount. The send side compares against this
                    ' same value before it changes any lines.
                    Dim dblAmount As Double = If(objRet.Subtotal Is Nothing, 0, objRet.Subtotal.GetValue)
                    If drOffice Is Nothing Then
                        subExecute("INSERT INTO invoice (invoice_id, invoice_number, invoice_date, invoice_amount, project_id, QBLinkID) VALUES (?, ?, ?, ?, ?, ?)", _
                            funNewID(), objRec.Name, objRet.TxnDate.GetValue, dblAmount, strProject, objRec.ID)
                    Else
                        subExecute("UPDATE invoice SET invoice_number = ?, invoice_date = ?, invoice_amount = ?, project_id = ? WHERE invoice_id = ?", _
                            objRec.Name, objRet.TxnDate.GetValue, dblAmount, strProject, drOffice("id"))
                    End If

                Case Else
                    ' A payment of a job belongs to its project and the project's client; of a
                    ' customer, to the client alone.
                    Dim objRet As IReceivePaymentRet = objRec.Ret
                    Dim strCustomer As String = funRefID(objRet.CustomerRef)
                    ' The payment's customer is tried as a project first. If it is one, the client
                    ' is that project's contact. Otherwise the customer is tried as a client and
                    ' the project stays empty.
                    Dim strProject As String = funLinkedID(enTables.enProjects, strCustomer)
                    Dim strContact As String = If(strProject = "", funLinkedID(enTables.enClients, strCustomer), funScalar("SELECT contact_id FROM project WHERE project_id = ?", strProject))
                    If strProject = "" AndAlso strContact = "" Then Return False
                    Dim dblAmount As Double = If(objRet.TotalAmount Is Nothing, 0, objRet.TotalAmount.GetValue)
                    If drOffice Is Nothing Then
                        subExecute("INSERT INTO transaction_table (trans_id, transaction_date, amount, contact_id, project_id, flag_payment, QBLinkID) VALUES (?, ?, ?, ?, ?, 1, ?)", _
                            funNewID(), objRet.TxnDate.GetValue, dblAmount, strContact, strProject, objRec.ID)
                    Else
                        subExecute("UPDATE transaction_table SET transaction_date = ?, amount = ?, contact_id = ?, project_id = ? WHERE trans_id = ?", _
                            objRet.TxnDate.GetValue, dblAmount, strContact, strProject, drOffice("id"))
                    End If
            End Select
            Return True
        End Function

#End Region

#Region " Send: office row into a host record "

        ''' <summary>
        ''' Adds (objRec Nothing) or changes the host record of an office row; returns its ListID or
        ''' TxnID (an expense's TxnLineID), or "" when the row refers to a record that is not linked
        ''' yet or the host refused it.
        ''' </summary>
        Private Function funWriteHost(ByVal pTable As enTables, ByVal drOffice As DataRow, ByVal objRec As HostRec) As String
            ' Each branch appends exactly one add or mod request to this set, and the set is sent
            ' once at the end.
            Dim rqSet As IMsgSetRequest = funNewRequest()
            Dim blnNew As Boolean = objRec Is Nothing
            Select Case pTable
                Case enTables.enEmployees
                    Dim rqAdd As IEmployeeAdd
                    If blnNew Then
                        rqAdd = rqSet.AppendEmployeeAddRq()
                    Else
                        ' The mod is given the host record's key and edit sequence. It is then
                        ' filled through the same variable as an add, so the field settings below
                        ' serve both cases.
                        Dim rqMod As IEmployeeMod = rqSet.AppendEmployeeModRq() : subModKey(rqMod.ListID, rqMod.EditSequence, objRec) : rqAdd = rqMod
                    End If
                    subSet(rqAdd.FirstName, drOffice("first_name")) : subSet(rqAdd.MiddleName, drOffice("middle_name")) : subSet(rqAdd.LastName, drOffice("last_name"))
                    ' The row's active value is the 0 or 1 that the office query derived.
                    rqAdd.IsActive.SetValue(funBool(drOffice("active")))

                Case enTables.enVendors
                    Dim rqAdd As IVendorAdd
                    If blnNew Then
                        rqAdd = rqSet.AppendVendorAddRq()
                    Else
                        Dim rqMod As IVendorMod = rqSet.AppendVendorModRq() : subModKey(rqMod.ListID, rqMod.EditSequence, objRec) : rqAdd = rqMod
                    End If
                    subSet(rqAdd.Name, drOffice("name")) : subSet(rqAdd.CompanyName, drOffice("company_name"))
                    subSet(rqAdd.FirstName, drOffice("first_name")) : subSet(rqAdd.MiddleName, drOffice("middle_name")) : subSet(rqAdd.LastName, drOffice("last_name"))

                Case enTables.enClients, enTables.enProjects
                    ' A project is a job under its client's customer.
                    If pTable = enTables.enProjects AndAlso funStr(drOffice("client_link")) = "" Then Return ""
                    Dim rqAdd As ICustomerAdd
                    If blnNew Then
                        rqAdd = rqSet.AppendCustomerAddRq()
                    Else
                        Dim rqMod As ICustomerMod = rqSet.AppendCustomerModRq() : subModKey(rqMod.ListID, rqMod.EditSequence, objRec) : rqAdd = rqMod
                    End If
                    subSet(rqAdd.Name, drOffice("name"))
                    If pTable = enTables.enClients Then
                        subSet(rqAdd.CompanyName, drOffice("company_name"))
                        subSet(rqAdd.FirstName, drOffice("first_name")) : subSet(rqAdd.MiddleName, drOffice("middle_name")) : subSet(rqAdd.LastName, drOffice("last_name"))
                    Else
                        ' The parent is the client's customer, and the project number is sent as
                        ' JobDesc, mirroring the get side.
                        subSetRef(rqAdd.ParentRef, drOffice("client_link"))
                        subSet(rqAdd.JobDesc, drOffice("project_number"))
                        rqAdd.IsActive.SetValue(funBool(drOffice("active")))
                    End If

                Case enTables.enActivities, enTables.enExpenseCodes
                    ' A new item takes the row's accounts, else the default ones of the settings.
                    Dim blnActivity As Boolean = (pTable = enTables.enActivities)
                    Dim objAccounts As IORSalesPurchase
                    If blnActivity Then
                        Dim rqAdd As IItemServiceAdd
                        If blnNew Then
                            rqAdd = rqSet.AppendItemServiceAddRq()
                        Else
                            Dim rqMod As IItemServiceMod = rqSet.AppendItemServiceModRq() : subModKey(rqMod.ListID, rqMod.EditSequence, objRec) : rqAdd = rqMod
                        End If
                        subSet(rqAdd.Name, drOffice("name")) : rqAdd.IsActive.SetValue(funBool(drOffice("active")))
                        objAccounts = rqAdd.ORSalesPurchase
                    Else
                        Dim rqAdd As IItemOtherChargeAdd
                        If blnNew Then
                            rqAdd = rqSet.AppendItemOtherChargeAddRq()
                        Else
                            Dim rqMod As IItemOtherChargeMod = rqSet.AppendItemOtherChargeModRq() : subModKey(rqMod.ListID, rqMod.EditSequence, objRec) : rqAdd = rqMod
                        End If
                        subSet(rqAdd.Name, drOffice("name"))
                        objAccounts = rqAdd.ORSalesPurchase
                    End If
                    If blnNew Then
                        ' The income and expense accounts are set only for a new item. A changed
                        ' item keeps its host accounts.
                        Dim strIncome As String = funFirst(drOffice("QBAccountID1"), funGeneral(If(blnActivity, "_cmbAcInc", "_cmbECInc")))
                        Dim strExpense As String = funFirst(drOffice("QBAccountID2"), funGeneral(If(blnActivity, "_cmbAcExp", "_cmbECExp")))
                        ' Only the expense-code rows have a description column, so activities send
                        ' an empty description.
                        Dim strDesc As String = If(blnActivity, "", funStr(drOffice("description")))
                        ' With both accounts the item is sales-and-purchase. With only one, the
                        ' concatenation is just that account. For example, "" & "X" gives "X",
                        ' used as a single-account item. With neither, no account is set.
                        If strIncome <> "" AndAlso strExpense <> "" Then
                            objAccounts.SalesAndPurchase.IncomeAccountRef.ListID.SetValue(strIncome)
                            objAccounts.SalesAndPurchase.ExpenseAccountRef.ListID.SetValue(strExpense)
                            subSet(objAccounts.SalesAndPurchase.SalesDesc, strDesc)
                        ElseIf strIncome & strExpense <> "" Then
                            objAccounts.SalesOrPurchase.AccountRef.ListID.SetValue(strIncome & strExpense)
                            subSet(objAccounts.SalesOrPurchase.Desc, strDesc)
                        End If
                    End If

                Case enTables.enTimeEntries
                    ' The employee must be set and linked. A project or job code may be empty, but
                    ' if it is set it must be linked, or the entry is not sent.
                    If Not funLinked(drOffice, "user_id", "emp_link", True) OrElse Not funLinked(drOffice, "project_id", "job_link") OrElse Not funLinked(drOffice, "pref_job_code_id", "item_link") Then Return ""
                    Dim rqAdd As ITimeTrackingAdd
                    If blnNew Then
                        rqAdd = rqSet.AppendTimeTrackingAddRq()
                    Else
                        Dim rqMod As ITimeTrackingMod = rqSet.AppendTimeTrackingModRq() : subModKey(rqMod.TxnID, rqMod.EditSequence, objRec) : rqAdd = rqMod
                    End If
                    subSetDate(rqAdd.TxnDate, drOffice("txndate"))
                    subSetRef(rqAdd.EntityRef, drOffice("emp_link")) : subSetRef(rqAdd.CustomerRef, drOffice("job_link")) : subSetRef(rqAdd.ItemServiceRef, drOffice("item_link"))
                    ' Hours are sent as whole seconds with the sign passed apart. TotalHours keeps
                    ' durations over a day whole. For example, 25.5 gives 91800 s, which becomes
                    ' 25 h 30 min 0 s.
                    Dim tsHours As TimeSpan = TimeSpan.FromSeconds(Math.Round(Math.Abs(funDouble(drOffice("hours"))) * 3600))
                    rqAdd.Duration.SetValue(CShort(Math.Floor(tsHours.TotalHours)), CShort(tsHours.Minutes), CShort(tsHours.Seconds), funDouble(drOffice("hours")) < 0)
                    If funSetting("_MapTENotes", "0") = "1" Then subSet(rqAdd.Notes, drOffice("notes"))

                Case enTables.enExpenseLog
                    ' One bill to the vendor per expense, its line on the expense's account code.
                    Dim strAccount As String = funFirst(drOffice("QBAccountID2"), drOffice("QBAccountID1"), funGeneral("_cmbECExp"))
                    ' The expense account is preferred, then the income account, then the default
                    ' expense setting. The user must resolve to a linked vendor, and a set project
                    ' must be linked.
                    If Not funLinked(drOffice, "user_id", "vendor_link", True) OrElse Not funLinked(drOffice, "project_id", "job_link") OrElse strAccount = "" Then Return ""
                    Dim rqLine As IExpenseLineAdd
                    If blnNew Then
                        Dim rqAdd As IBillAdd = rqSet.AppendBillAddRq()
                        subSetRef(rqAdd.VendorRef, drOffice("vendor_link")) : subSetDate(rqAdd.TxnDate, drOffice("txndate"))
                        ' A new expense becomes a bill with exactly this one line, which is why
                        ' the line ID is read from the answer's first line at the end.
                        rqLine = rqAdd.ExpenseLineAddList.Append()
                    Else
                        ' A bill's mod names every line it keeps; a check is not changed.
                        If objRec.ParentKind <> "Bill" Then Return ""
                        ' The bill is read fresh by its TxnID to get its current edit sequence and
                        ' lines. If it is not found, the change is skipped.
                        Dim objBills As IBillRetList = funQueryTxns("Bill", False, objRec.ParentID)
                        If objBills Is Nothing Then Return ""
                        Dim objBill As IBillRet = objBills.GetAt(0)
                        Dim rqMod As IBillMod = rqSet.AppendBillModRq()
                        rqMod.TxnID.SetValue(objRec.ParentID) : rqMod.EditSequence.SetValue(objBill.EditSequence.GetValue)
                        subSetDate(rqMod.TxnDate, drOffice("txndate"))
                        rqLine = Nothing
                        ' Every existing line is named by its TxnLineID so the bill keeps it. Only
                        ' the line matching this record's ID receives the new values below.
                        For i As Integer = 0 To objBill.ExpenseLineRetList.Count - 1
                            Dim rqLineMod As IExpenseLineMod = rqMod.ExpenseLineModList.Append()
                            rqLineMod.TxnLineID.SetValue(objBill.ExpenseLineRetList.GetAt(i).TxnLineID.GetValue)
                            If objBill.ExpenseLineRetList.GetAt(i).TxnLineID.GetValue = objRec.ID Then rqLine = rqLineMod
                        Next
                        ' A line that is no longer on the bill is not sent.
                        If rqLine Is Nothing Then Return ""
                    End If
                    rqLine.AccountRef.ListID.SetValue(strAccount)
                    rqLine.Amount.SetValue(funDouble(drOffice("amount")))
                    subSet(rqLine.Memo, drOffice("notes")) : subSetRef(rqLine.CustomerRef, drOffice("job_link"))

                Case enTables.enInvoices
                    ' One service line of the invoice amount, on the item whose income account is
                    ' the one set for services invoiced.
                    If funStr(drOffice("job_link")) = "" Then Return ""
                    ' The item is looked up once and cached. Nothing means not looked up yet. ""
                    ' means none was found, which skips every invoice without querying again and
                    ' records the problem only once.
                    If m_InvoiceItem Is Nothing Then m_InvoiceItem = funInvoiceItem()
                    If m_InvoiceItem = "" Then
                        If m_Problem = "" Then m_Problem = "No service item has the income account for services invoiced."
                        Return ""
                    End If
                    Dim dblAmount As Double = funDouble(drOffice("invoice_amount"))
                    Dim rqLine As IInvoiceLineAdd = Nothing
                    If blnNew Then
                        Dim rqAdd As IInvoiceAdd = rqSet.AppendInvoiceAddRq()
                        subSetRef(rqAdd.CustomerRef, drOffice("job_link")) : subSet(rqAdd.RefNumber, drOffice("name")) : subSetDate(rqAdd.TxnDate, drOffice("txndate"))
                        rqLine = rqAdd.ORInvoiceLineAddList.Append().InvoiceLineAdd
                    Else
                        Dim rqMod As IInvoiceMod = rqSet.AppendInvoiceModRq()
                        subModKey(rqMod.TxnID, rqMod.EditSequence, objRec)
                        subSetRef(rqMod.CustomerRef, drOffice("job_link")) : subSet(rqMod.RefNumber, drOffice("name")) : subSetDate(rqMod.TxnDate, drOffice("txndate"))
                        ' The lines are replaced only when the amount changed.
                        Dim objSubtotal As IQBAmountType = CType(objRec.Ret, IInvoiceRet).Subtotal
                        ' The line is replaced only when the amount differs by half a cent or
                        ' more. For example, a subtotal of 100.004 against 100 stays as it is. A
                        ' missing subtotal always replaces the line.
                        If objSubtotal Is Nothing OrElse Math.Abs(objSubtotal.GetValue - dblAmount) >= 0.005 Then
                            Dim rqLineMod As IInvoiceLineMod = rqMod.ORInvoiceLineModList.Append().InvoiceLineMod
                            ' A TxnLineID of "-1" adds a new line. Because no existing line is
                            ' named, the mod leaves the invoice with this line alone.
                            rqLineMod.TxnLineID.SetValue("-1")
                            rqLine = rqLineMod
                        End If
                    End If
                    ' With an unchanged amount, the mod changes only the customer, the number and
                    ' the date.
                    If rqLine IsNot Nothing Then
                        rqLine.ItemRef.ListID.SetValue(m_InvoiceItem)
                        rqLine.Amount.SetValue(dblAmount)
                    End If

                Case Else
                    ' A payment of a project goes to its job, and is applied to the project's first
                    ' linked invoice that still has a balance; any other to the client's customer.
                    Dim strCustomer As String = If(funStr(drOffice("project_id")) <> "", funStr(drOffice("job_link")), funStr(drOffice("client_link")))
                    If strCustomer = "" Then Return ""
                    Dim dblAmount As Double = funDouble(drOffice("amount"))
                    If blnNew Then
                        Dim rqAdd As IReceivePaymentAdd = rqSet.AppendReceivePaymentAddRq()
                        rqAdd.CustomerRef.ListID.SetValue(strCustomer) : subSetDate(rqAdd.TxnDate, drOffice("txndate"))
                        rqAdd.TotalAmount.SetValue(dblAmount)
                        ' The project's linked invoices are read oldest first. Each one is fetched
                        ' from the host for its current balance.
                        For Each drInvoice As DataRow In funTable("SELECT QBLinkID FROM invoice WHERE project_id = ? AND QBLinkID IS NOT NULL ORDER BY invoice_date", drOffice("project_id")).Rows
                            Dim objInvoices As IInvoiceRetList = funQueryTxns("Invoice", False, funStr(drInvoice(0)))
                            ' Invoices without a balance are passed over, and a zero or negative
                            ' payment is applied to nothing.
                            If objInvoices Is Nothing OrElse objInvoices.GetAt(0).BalanceRemaining.GetValue <= 0 OrElse dblAmount <= 0 Then Continue For
                            Dim rqApply As IAppliedToTxnAdd = rqAdd.ORApplyPayment.AppliedToTxnAddList.Append()
                            rqApply.TxnID.SetValue(funStr(drInvoice(0)))
                            ' The payment is applied to the first invoice that has a balance, for
                            ' at most that balance, and the loop stops. For example, 300 against a
                            ' balance of 200 applies 200 and leaves 100 unapplied.
                            rqApply.PaymentAmount.SetValue(Math.Min(dblAmount, objInvoices.GetAt(0).BalanceRemaining.GetValue))
                            Exit For
                        Next
                    Else
                        Dim rqMod As IReceivePaymentMod = rqSet.AppendReceivePaymentModRq()
                        subModKey(rqMod.TxnID, rqMod.EditSequence, objRec)
                        ' A changed payment sends only its date and total. Its applications are
                        ' left as the host has them.
                        subSetDate(rqMod.TxnDate, drOffice("txndate")) : rqMod.TotalAmount.SetValue(dblAmount)
                    End If
            End Select

            ' No answer means the host refused the request or it failed, which the caller receives
            ' as "".
            Dim objDetail As Object = funDoRequest(rqSet)
            If objDetail Is Nothing Then Return ""
            ' For lists and transactions, the new or kept key is read from the answer as a fresh
            ' record.
            If pTable <> enTables.enExpenseLog Then Return funRec(pTable, objDetail).ID
            If Not blnNew Then Return objRec.ID
            ' A new expense bill has a single line, so its first line's TxnLineID is the link.
            Return CType(objDetail, IBillRet).ExpenseLineRetList.GetAt(0).TxnLineID.GetValue
        End Function

        ''' <summary>
        ''' False when the row refers to an office record (pIDColumn) that is not linked yet; with
        ''' pNeeded the reference must be there.
        ''' </summary>
        Private Shared Function funLinked(ByVal drOffice As DataRow, ByVal pIDColumn As String, ByVal pLinkColumn As String, Optional ByVal pNeeded As Boolean = False) As Boolean
            ' A row with no referenced office record passes unless the reference is needed. For
            ' example, an entry without a project passes, while an entry without a user fails.
            If funStr(drOffice(pIDColumn)) = "" Then Return Not pNeeded
            ' When a reference is set, it passes only if its link column is filled.
            Return funStr(drOffice(pLinkColumn)) <> ""
        End Function

        ''' <summary>
        ''' The service item of invoice lines: the first one whose income account is
        ''' GENERAL_InvIncomeAcct_No5 (Service Amount, a ListID), else GENERAL_INVOICE_SERVICE_ACCOUNT
        ''' (a full name); "" when none.
        ''' </summary>
        Private Function funInvoiceItem() As String
            ' The InvIncomeAcct_No5 setting takes precedence. The other setting is read only when
            ' it is empty.
            Dim strAccount As String = funGeneral("InvIncomeAcct_No5")
            If strAccount = "" Then strAccount = funGeneral("INVOICE_SERVICE_ACCOUNT")
            If strAccount = "" Then Return ""
            ' Only active service items are searched, in the order the host lists them.
            For Each objRec As HostRec In funHostRecords(enTables.enActivities, True, False)
                Dim objAccounts As IORSalesPurchase = CType(objRec.Ret, IItemServiceRet).ORSalesPurchase
                If objAccounts Is Nothing Then Continue For
                ' The income account of a sales-and-purchase item is used, else the single
                ' account. An item with neither is skipped.
                Dim objRef As IQBBaseRef = If(objAccounts.SalesAndPurchase IsNot Nothing, objAccounts.SalesAndPurchase.IncomeAccountRef, objAccounts.SalesOrPurchase?.AccountRef)
                ' The setting matches either the account's ListID exactly or its full name in any
                ' letter case, so either form of setting works.
                If objRef IsNot Nothing AndAlso (funText(objRef.ListID) = strAccount OrElse String.Equals(funText(objRef.FullName), strAccount, StringComparison.OrdinalIgnoreCase)) Then Return objRec.ID
            Next
            Return ""
        End Function

#End Region

    End Class

End Namespace
