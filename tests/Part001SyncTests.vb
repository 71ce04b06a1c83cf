Imports System.IO
Imports System.Xml.Linq
Imports AOQBClient2015
Imports Xunit

' 001's get and send commands: the bridge (002's CAOQBBridge) moving records between the office database and
' the accounting host's company file. Sends go through 001's module function SendDataToQB as the send commands
' call it; gets through the bridge with the settings 001's GetDataFromQB gives it, silent. The collection keeps
' these apart from the other tests that use 002's shared connections (clsLink, QBVars.QB).
<Collection("PelviDor")>
Public Class Part001SyncTests

    ''' <summary>
    ''' xUnit creates a new instance of this class for each test case, so both field initializers
    ''' run again per case; connect and companyFile differ between tests, and no test sees another's
    ''' writes.
    ''' </summary>
    Private ReadOnly connect As String = NewDatabase()
    Private ReadOnly companyFile As String = NewCompanyFile()

    ' Office rows that the host does not have yet: an employee, a vendor (whose user row carries its expenses), a
    ' client with its project, a job code, an account code, and a time entry, an expense, an invoice and a payment.
    Private Const OfficeRows As String =
        "INSERT INTO contact (contact_id, first_name, last_name) VALUES ('c1', 'Nora', 'Quist');" &
        "INSERT INTO address (contact_id, first_name, middle_initial, last_name, mailing_flag) VALUES ('c1', 'Nora', 'T', 'Quist', 1);" &
        "INSERT INTO user_table (user_id, contact_id, status, modification_date) VALUES ('u1', 'c1', 'Active', '2024-05-01 10:00:00');" &
        "INSERT INTO contact (contact_id, contact_type, contact_name, company_name) VALUES ('c3', 'Vendor', 'Blue Prints', 'Blue Prints Ltd');" &
        "INSERT INTO user_table (user_id, contact_id, user_logon, status) VALUES ('u3', 'c3', 'QBExpense', 'Active');" &
        "INSERT INTO contact (contact_id, contact_name, company_name) VALUES ('c4', 'Mill Street Trust', 'Mill Street Trust Co');" &
        "INSERT INTO address (contact_id, first_name, last_name, billing_flag) VALUES ('c4', 'Per', 'Lund', 1);" &
        "INSERT INTO project (project_id, project_number, project_name, contact_id, status) VALUES ('p1', 'P-100', 'Mill Lofts', 'c4', 'Active');" &
        "INSERT INTO pref_job_codes (pref_job_code_id, description, active_flag) VALUES ('j1', 'Drafting', 1);" &
        "INSERT INTO account_code (account_code_id, code, name) VALUES ('a1', 'Printing', 'Printing costs');" &
        "INSERT INTO time_expense (time_expense_id, slip_type_id, user_id, project_id, pref_job_code_id, slip_date, hours) VALUES ('t1', 1, 'u1', 'p1', 'j1', '2024-05-02 00:00:00', 3.75);" &
        "INSERT INTO time_expense (time_expense_id, slip_type_id, user_id, project_id, account_code_id, slip_date, amount, notes) VALUES ('t2', 2, 'u3', 'p1', 'a1', '2024-05-03 00:00:00', 85.5, 'Plots');" &
        "INSERT INTO invoice (invoice_id, invoice_number, invoice_date, invoice_amount, project_id) VALUES ('i1', '2001', '2024-05-31 00:00:00', 900, 'p1');" &
        "INSERT INTO transaction_table (trans_id, transaction_date, amount, contact_id, project_id, flag_payment) VALUES ('r1', '2024-06-10 00:00:00', 400, 'c4', 'p1', 1);"

    ''' <summary>
    ''' Runs once per test case, before the test body, so every test starts with these settings rows
    ''' and nothing else in AOSTable unless it calls Setting.
    ''' </summary>
    Public Sub New()
        ' The company file, the vendor contact type and the default accounts, as the settings screen stores them.
        Execute("INSERT INTO AOSTable VALUES ('GENERAL_QBDBPath', '" & companyFile & "');" &
                "INSERT INTO value_lists_values (vl_values_id, vl_id, description) VALUES ('v1', 2, 'Vendor');" &
                "INSERT INTO AOSTable VALUES ('GENERAL_VENDORCONTYPE', 'v1.|');" &
                "INSERT INTO AOSTable VALUES ('GENERAL__cmbAcInc', '80000005-1104537600');" &
                "INSERT INTO AOSTable VALUES ('GENERAL__cmbAcExp', '80000007-1104537600');" &
                "INSERT INTO AOSTable VALUES ('GENERAL__cmbECInc', '80000006-1104537600');" &
                "INSERT INTO AOSTable VALUES ('GENERAL__cmbECExp', '80000007-1104537600');" &
                "INSERT INTO AOSTable VALUES ('GENERAL_INVOICE_SERVICE_ACCOUNT', 'Fee Income:Services');")
    End Sub

#Region " Helpers "

    ''' <summary>
    ''' Reads the DBF entry of the same connection string the bridge and the module are given, so
    ''' the helpers below open the file the code under test writes to.
    ''' </summary>
    Private Function DatabaseFile() As String
        Dim builder As New Data.Common.DbConnectionStringBuilder With {.ConnectionString = connect}
        Return CStr(builder("DBF"))
    End Function

    ''' <summary>
    ''' A new connection per call, and the whole text goes to one ExecuteNonQuery; the
    ''' multi-statement strings such as OfficeRows are passed whole, not split.
    ''' </summary>
    Private Sub Execute(ByVal sql As String)
        Using connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & DatabaseFile())
            connection.Open()
            Using command As New Mono.Data.Sqlite.SqliteCommand(sql, connection)
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Collects the first column of every row as text, with NULL read as ""; a NULL link and a
    ''' missing row therefore look alike to the callers.
    ''' </summary>
    Private Function Column(ByVal sql As String) As List(Of String)
        Dim values As New List(Of String)
        Using connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & DatabaseFile())
            connection.Open()
            Using command As New Mono.Data.Sqlite.SqliteCommand(sql, connection), reader As Data.IDataReader = command.ExecuteReader()
                While reader.Read()
                    values.Add(If(reader.IsDBNull(0), "", Convert.ToString(reader(0))))
                End While
            End Using
        End Using
        Return values
    End Function

    Private Function Scalar(ByVal sql As String) As String
        ' "" when the query returns no rows, so a setting that was never written reads as "",
        ' which is what the LastSendAt assertions test for; COUNT(*) comes back as text, e.g. "3".
        Return Column(sql).DefaultIfEmpty("").First()
    End Function

    Private Sub Setting(ByVal name As String, ByVal value As String)
        ' Delete then insert, so calling it twice for one name leaves only the last value rather
        ' than two rows.
        Execute("DELETE FROM AOSTable WHERE ParamName = '" & name & "'; INSERT INTO AOSTable VALUES ('" & name & "', '" & value & "');")
    End Sub

    ' The bridge as 001's GetDataFromQB sets it up, without message boxes and progress window.
    Private Function NewBridge() As CAOQBBridge
        Dim bridge As New CAOQBBridge
        bridge.UseBQSTable = True
        bridge.ConnectString = connect
        bridge.SetAppName = "Tests"
        bridge.UsePreferencesBQ = True
        ' Silent, without a progress window; the cancel test turns NoProgressBar off again on its
        ' own bridge.
        bridge.IsSilentMode = True
        bridge.NoProgressBar = True
        Return bridge
    End Function

    Private Function GetTables(ByVal ParamArray tables() As enTables) As Boolean
        Dim bridge As CAOQBBridge = NewBridge()
        Try
            Dim ok As Boolean = True
            For Each table As enTables In tables
                ' The call is placed before And, and And does not short-circuit, so every listed
                ' table is fetched even after one fails; the result is True only if all succeeded,
                ' and True for an empty list.
                ok = bridge.GetDataFromQB(table) And ok
            Next
            Return ok
        Finally
            ' Disconnects even when a get throws, so the next test does not start with a
            ' connection left open.
            bridge.ConnectToQB(False)
        End Try
    End Function

    ' 001's SendDataToQB(index, "", NoMessages, NoProgressBar); 0 is success. The index is the table's enTables value.
    Private Function SendTables(ByVal ParamArray tables() As enTables) As Short
        ' SendDataToQB reads the module's connection string rather than a parameter, so it is set
        ' before every batch.
        AlriLio.mdlGProc.gs_ConnectString = connect
        Dim result As Short = 0
        For Each table As enTables In tables
            ' Keeps the highest code returned, so one failing table shows through later successes:
            ' results 0, 2, 0 give 2; an empty list gives 0.
            result = Math.Max(result, AlriLio.mdlGProc.SendDataToQB(CShort(table), "", True, True))
        Next
        Return result
    End Function

    Private Function Tables(ByVal list As String) As enTables()
        ' Parses a comma list of enTables values; "" yields an empty array, so a case whose
        ' prerequisite list is "" runs no prerequisite step.
        Return list.Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(t) CType(CInt(t), enTables)).ToArray()
    End Function

    ' The company file's record (any kind) that has this ListID or TxnID, or an expense line of this TxnLineID.
    Private Function HostRecord(ByVal id As String) As XElement
        ' Reloads the file on every call, so it sees what the last send wrote; it searches only
        ' the root's direct children, and a matching expense line returns the record that holds
        ' it, which is why the expense log case accepts Bill or Check; no match returns Nothing,
        ' and reading .Name then throws.
        Return XDocument.Load(companyFile).Root.Elements.FirstOrDefault(
            Function(r) r.Elements.Any(Function(e) (e.Name.LocalName = "ListID" OrElse e.Name.LocalName = "TxnID") AndAlso e.Value = id) OrElse
                        r.Elements("ExpenseLineRet").Any(Function(l) l.Element("TxnLineID").Value = id))
    End Function

    Private Function HostCount(ByVal kind As String) As Integer
        ' Counts the root's direct children with this element name, as the file stands on disk at
        ' the moment of the call.
        Return XDocument.Load(companyFile).Root.Elements(kind).Count()
    End Function

#End Region

    ''' <summary>
    ''' For each table, the prerequisite gets named in first run before the table under test;
    ''' expected is both the number of linked office rows and the growth in the row count, so each
    ''' linked row must be a new insert.
    ''' </summary>
    <Theory>
    <InlineData(enTables.enEmployees, "", "user_table", "QBLinkID", "", "Employee", 3, "Employees(QB)")>
    <InlineData(enTables.enVendors, "", "contact", "QB_ID", "", "Vendor", 2, "Vendors(QB)")>
    <InlineData(enTables.enClients, "", "contact", "QBLinkID", "", "Customer", 3, "Customers")>
    <InlineData(enTables.enProjects, "2", "project", "QBLinkID", "", "Customer", 2, "Jobs")>
    <InlineData(enTables.enActivities, "", "pref_job_codes", "QBLinkID", "", "ItemService", 3, "Activities(QB)")>
    <InlineData(enTables.enExpenseCodes, "", "account_code", "QBLinkID", "", "ItemOtherCharge", 2, "Expense Codes (QB)")>
    <InlineData(enTables.enTimeEntries, "0,2,3,4", "time_expense", "QBLinkID", "slip_type_id = 1", "TimeTracking", 2, "Time Entries(QB)")>
    <InlineData(enTables.enExpenseLog, "1,2,3,5", "time_expense", "QBLinkID", "slip_type_id <> 1", "Bill Check", 3, "Expense Log (QB)")>
    <InlineData(enTables.enInvoices, "2,3", "invoice", "QBLinkID", "", "Invoice", 2, "Invoices(QB)")>
    <InlineData(enTables.enPayments, "2,3", "transaction_table", "QBLinkID", "flag_payment = 1", "ReceivePayment", 2, "Payments(QB)")>
    Public Sub GetBringsTheHostRecordsLinkedAndOnlyOnce(ByVal table As enTables, ByVal first As String, ByVal officeTable As String, ByVal linkColumn As String,
                                                        ByVal where As String, ByVal hostKinds As String, ByVal expected As Integer, ByVal key As String)
        Assert.True(GetTables(Tables(first)))
        Dim rowsBefore As String = Scalar("SELECT COUNT(*) FROM " & officeTable)
        Assert.True(GetTables(table))

        ' where keeps apart the kinds that share one office table: time_expense holds time entries
        ' (slip_type_id 1) and expenses, and transaction_table holds payments under flag_payment =
        ' 1.
        Dim links As List(Of String) = Column("SELECT " & linkColumn & " FROM " & officeTable & " WHERE " & linkColumn & " IS NOT NULL" & If(where = "", "", " AND " & where))
        Assert.Equal(expected, links.Count)
        For Each link As String In links
            ' hostKinds is a space-separated list; an expense line may sit in a Bill or a Check.
            Assert.Contains(HostRecord(link).Name.LocalName, hostKinds.Split(" "c))
        Next
        Assert.Equal(expected, CInt(Scalar("SELECT COUNT(*) FROM " & officeTable)) - CInt(rowsBefore))
        ' The get records its run under 'QBGET__' & key & '_LastSendAt', e.g.
        ' QBGET__Jobs_LastSendAt for projects.
        Assert.NotEqual("", Scalar("SELECT ParamValue FROM AOSTable WHERE ParamName = 'QBGET__" & key & "_LastSendAt'"))

        ' A second run adds no duplicates.
        Dim rowsAfter As String = Scalar("SELECT COUNT(*) FROM " & officeTable)
        ' The same get on already-linked rows must leave the row count unchanged.
        Assert.True(GetTables(table))
        Assert.Equal(rowsAfter, Scalar("SELECT COUNT(*) FROM " & officeTable))
    End Sub

    ''' <summary>
    ''' Each case inserts OfficeRows, sends the prerequisites first, and then checks that the one
    ''' office row id was given a link to exactly one new host record of hostKind; vendors keep
    ''' their link in QB_ID, the others in QBLinkID.
    ''' </summary>
    <Theory>
    <InlineData(enTables.enEmployees, "", "user_table", "user_id", "u1", "QBLinkID", "Employee", "Employees")>
    <InlineData(enTables.enVendors, "", "contact", "contact_id", "c3", "QB_ID", "Vendor", "Vendors")>
    <InlineData(enTables.enClients, "", "contact", "contact_id", "c4", "QBLinkID", "Customer", "Clients")>
    <InlineData(enTables.enProjects, "2", "project", "project_id", "p1", "QBLinkID", "Customer", "Projects")>
    <InlineData(enTables.enActivities, "", "pref_job_codes", "pref_job_code_id", "j1", "QBLinkID", "ItemService", "Activities")>
    <InlineData(enTables.enExpenseCodes, "", "account_code", "account_code_id", "a1", "QBLinkID", "ItemOtherCharge", "Expense Codes")>
    <InlineData(enTables.enTimeEntries, "0,2,3,4", "time_expense", "time_expense_id", "t1", "QBLinkID", "TimeTracking", "Time Entries")>
    <InlineData(enTables.enExpenseLog, "1,2,3,5", "time_expense", "time_expense_id", "t2", "QBLinkID", "Bill", "Expense Log")>
    <InlineData(enTables.enInvoices, "2,3", "invoice", "invoice_id", "i1", "QBLinkID", "Invoice", "Invoices")>
    <InlineData(enTables.enPayments, "2,3,9", "transaction_table", "trans_id", "r1", "QBLinkID", "ReceivePayment", "Payments")>
    Public Sub SendAddsTheOfficeRowsLinkedAndOnlyOnce(ByVal table As enTables, ByVal first As String, ByVal officeTable As String, ByVal idColumn As String,
                                                      ByVal id As String, ByVal linkColumn As String, ByVal hostKind As String, ByVal key As String)
        Execute(OfficeRows)
        Assert.Equal(0S, SendTables(Tables(first)))
        Dim before As Integer = HostCount(hostKind)
        Assert.Equal(0S, SendTables(table))

        Dim link As String = Scalar("SELECT " & linkColumn & " FROM " & officeTable & " WHERE " & idColumn & " = '" & id & "'")
        Assert.NotEqual("", link)
        Assert.Equal(hostKind, HostRecord(link).Name.LocalName)
        Assert.Equal(before + 1, HostCount(hostKind))
        ' A send records its run under 'QBSEND__' & key & '_LastSendAt', a different section name
        ' from the get's.
        Assert.NotEqual("", Scalar("SELECT ParamValue FROM AOSTable WHERE ParamName = 'QBSEND__" & key & "_LastSendAt'"))

        ' A second run sends nothing.
        Dim file As Byte() = IO.File.ReadAllBytes(companyFile)
        Assert.Equal(0S, SendTables(table))
        ' Compares every byte of the company file, so the second send may not rewrite the file at
        ' all, not merely avoid adding a record.
        Assert.Equal(file, IO.File.ReadAllBytes(companyFile))
    End Sub

    ' 001's GetDataFromQB as the get commands call it: 0 when the get ran, 2 when it did not (14, which the
    ' invoice command also passes, names no table).
    <Fact>
    Public Sub GetThroughTheModuleTellsSuccessFromFailure()
        AlriLio.mdlGProc.gs_ConnectString = connect
        Assert.Equal(0S, AlriLio.mdlGProc.GetDataFromQB(CShort(enTables.enEmployees), "", True, True))
        ' 14 is passed the same way as the real table indexes, but it stands for no table, so the
        ' module reports 2 instead of 0.
        Assert.Equal(2S, AlriLio.mdlGProc.GetDataFromQB(14, "", True, True))
    End Sub

    <Fact>
    Public Sub PaymentSentIsAppliedToTheLinkedInvoiceOfItsProject()
        Execute(OfficeRows)
        ' One batch in dependency order: the client and project must be linked before the invoice
        ' and payment that refer to them.
        Assert.Equal(0S, SendTables(enTables.enClients, enTables.enProjects, enTables.enInvoices, enTables.enPayments))
        Dim invoice As XElement = HostRecord(Scalar("SELECT QBLinkID FROM invoice WHERE invoice_id = 'i1'"))
        Dim payment As XElement = HostRecord(Scalar("SELECT QBLinkID FROM transaction_table WHERE trans_id = 'r1'"))
        ' The payment's customer is the job, written as the client's contact_name and the
        ' project_name joined by a colon.
        Assert.Equal("Mill Street Trust:Mill Lofts", payment.Element("CustomerRef").Element("FullName").Value)
        Assert.Equal(invoice.Element("TxnID").Value, payment.Element("AppliedToTxnRet").Element("TxnID").Value)
        ' The payment of 400 is applied to the 900 invoice, which leaves 900 - 400 = 500.00.
        Assert.Equal("500.00", invoice.Element("BalanceRemaining").Value)
    End Sub

    <Fact>
    Public Sub PassedIdsSendOnlyTheirRows()
        Execute(OfficeRows &
                "INSERT INTO invoice (invoice_id, invoice_number, invoice_date, invoice_amount, project_id) VALUES ('i2', '2002', '2024-06-30 00:00:00', 100, 'p1');" &
                "INSERT INTO invoice (invoice_id, invoice_number, invoice_date, invoice_amount, project_id) VALUES ('i3', '2003', '2024-07-31 00:00:00', 200, 'p1');")
        Assert.Equal(0S, SendTables(enTables.enClients, enTables.enProjects))
        ' The id list names i1 and i3 but not i2, so only those two rows may be sent.
        Assert.Equal(0S, AlriLio.mdlGProc.SendDataToQB(CShort(enTables.enInvoices), "i1||{i3}", True, True))
        Assert.Equal({"i1", "i3"}, Column("SELECT invoice_id FROM invoice WHERE QBLinkID IS NOT NULL ORDER BY invoice_id").ToArray())
        ' The sample file holds 2 invoices before any send (see the skipped-references test), so
        ' adding i1 and i3 makes 4.
        Assert.Equal(4, HostCount("Invoice"))
        ' A send limited to chosen ids does not record a last-send time for the table.
        Assert.Equal("", Scalar("SELECT ParamValue FROM AOSTable WHERE ParamName = 'QBSEND__Invoices_LastSendAt'"))
    End Sub

    <Fact>
    Public Sub DuplicatesByNameAreLinkedNotAddedAgain()
        ' An office employee and a client that the host has too, neither linked.
        Execute("INSERT INTO contact (contact_id, first_name, middle_initial, last_name) VALUES ('c9', 'Anna', 'M', 'Berg');" &
                "INSERT INTO user_table (user_id, contact_id, status) VALUES ('u9', 'c9', 'Active');" &
                "INSERT INTO contact (contact_id, contact_name) VALUES ('c8', 'harbor trust');" &
                "INSERT INTO address (contact_id, billing_flag) VALUES ('c8', 1);")

        Assert.Equal(0S, SendTables(enTables.enEmployees))
        ' u9's name matches an employee already in the host, so the row takes that record's ListID
        ' instead of a new record being added.
        Assert.Equal("80000020-1104537600", Scalar("SELECT QBLinkID FROM user_table WHERE user_id = 'u9'"))
        ' Still the 3 employees the get test finds in the sample.
        Assert.Equal(3, HostCount("Employee"))

        Assert.True(GetTables(enTables.enEmployees, enTables.enClients))
        ' u9 plus the host's two other employees; the one that matched u9 does not get a second
        ' office row.
        Assert.Equal("3", Scalar("SELECT COUNT(*) FROM user_table"))
        ' The office name is lower case, yet it is matched and linked to the host customer rather
        ' than added again.
        Assert.Equal("80000040-1104537600", Scalar("SELECT QBLinkID FROM contact WHERE contact_id = 'c8'"))
        ' Only c8 holds this link, so the get did not also insert a new contact for that customer.
        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM contact WHERE QBLinkID = '80000040-1104537600'"))
    End Sub

    ' The sample's Anna M Berg was last changed in 2005; the office copy is linked and has another last name.
    <Theory>
    <InlineData("_OptNever", "", False)>
    <InlineData("_OptAlways", "2024-01-01 00:00:00", True)>
    <InlineData("_OptMostRecent", "2006-01-01 00:00:00", False)>
    <InlineData("_OptMostRecent", "2004-01-01 00:00:00", True)>
    <InlineData("_OptMostRecent", "", True)>
    Public Sub OverwriteRuleDecidesWhetherALinkedRecordIsUpdated(ByVal rule As String, ByVal lastSync As String, ByVal overwritten As Boolean)
        ' The office row is already linked to the host's Anna M Berg and was changed on
        ' 2005-06-01; the rule and the last-sync time are written to both the get and the send
        ' sections.
        Execute("INSERT INTO contact (contact_id, first_name, middle_initial, last_name) VALUES ('c9', 'Anna', 'M', 'Old');" &
                "INSERT INTO user_table (user_id, contact_id, status, QBLinkID, modification_date) VALUES ('u9', 'c9', 'Active', '80000020-1104537600', '2005-06-01 00:00:00');")
        For Each section As String In {"QBGET__Employees(QB)", "QBSEND__Employees"}
            Setting(section & rule, "True")
            If lastSync <> "" Then Setting(section & "_LastSendAt", lastSync)
        Next

        ' Send: the office row (changed 2005-06-01) over the host's.
        Assert.Equal(0S, SendTables(enTables.enEmployees))
        Dim hostName As String = HostRecord("80000020-1104537600").Element("Name").Value
        ' The host writes the name as first, middle initial, last: an overwrite gives "Anna M
        ' Old". With _OptMostRecent, a last sync of 2006-01-01 is later than the 2005-06-01
        ' change, so the host keeps Berg; with 2004-01-01 or no sync at all, the host takes Old.
        Assert.Equal(If(overwritten, "Anna M Old", "Anna M Berg"), hostName)

        ' Get: the host's record over the office row; after an overwriting send both say Old.
        Execute("UPDATE contact SET last_name = 'Office' WHERE contact_id = 'c9'")
        ' Writes the case's time into the get section again before the get, so the get compares
        ' against that value and not against whatever the send left there.
        If lastSync <> "" Then Setting("QBGET__Employees(QB)_LastSendAt", lastSync)
        Assert.True(GetTables(enTables.enEmployees))
        ' Overwritten: the last word of the host name, e.g. "Old" from "Anna M Old"; otherwise the
        ' office value stays "Office".
        Dim expected As String = If(overwritten, hostName.Split(" "c).Last(), "Office")
        Assert.Equal(expected, Scalar("SELECT last_name FROM contact WHERE contact_id = 'c9'"))
    End Sub

    <Fact>
    Public Sub SkipActiveOnlyAndFilterChooseTheRecords()
        ' Skip: nothing moves, and the command succeeds.
        Setting("QBGET__Vendors(QB)_chkSkip", "1")
        Setting("QBSEND__Clients_chkSkip", "1")
        Execute(OfficeRows)
        Assert.True(GetTables(enTables.enVendors))
        Assert.Equal(0S, SendTables(enTables.enClients))
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM contact WHERE QB_ID IS NOT NULL"))
        ' 5 is the sample's 3 clients plus 2 jobs, which share the Customer kind, so the skipped
        ' client send added nothing.
        Assert.Equal(5, HostCount("Customer"))
        ' A skipped get succeeds but records no last-get time.
        Assert.Equal("", Scalar("SELECT ParamValue FROM AOSTable WHERE ParamName = 'QBGET__Vendors(QB)_LastSendAt'"))

        ' Active only and a name range: of Anna M Berg, Carl Dunn and the inactive Eva Falk only Carl.
        Setting("QBGET__Employees(QB)_chkActiveOnly", "1")
        Setting("QBGET__Employees(QB)_OptFilter1b", "True")
        Setting("QBGET__Employees(QB)_cmbFilter1a", "B")
        Setting("QBGET__Employees(QB)_cmbFilter1b", "Z")
        Assert.True(GetTables(enTables.enEmployees))
        ' Active-only and the B-to-Z range together leave one employee, and only Carl Dunn's
        ' ListID ends up linked.
        Assert.Equal({"80000021-1104537600"}, Column("SELECT QBLinkID FROM user_table WHERE QBLinkID IS NOT NULL").ToArray())

        ' A date range: the time entry of 2024-05-02 is sent once the range holds it.
        Setting("QBSEND__Clients_chkSkip", "0")
        Setting("QBSEND__Time Entries_optFromDate", "True")
        Setting("QBSEND__Time Entries_ssdtFrom", New Date(2024, 6, 1).ToShortDateString())
        Setting("QBSEND__Time Entries_ssdtTo", New Date(2024, 6, 30).ToShortDateString())
        Assert.Equal(0S, SendTables(enTables.enEmployees, enTables.enClients, enTables.enProjects, enTables.enActivities, enTables.enTimeEntries))
        ' A June range leaves out the 2024-05-02 entry, so the sample's 2 time entries remain the
        ' only ones.
        Assert.Equal(2, HostCount("TimeTracking"))
        Setting("QBSEND__Time Entries_ssdtFrom", New Date(2024, 5, 2).ToShortDateString())
        Assert.Equal(0S, SendTables(enTables.enTimeEntries))
        ' From 2024-05-02 takes in t1, and only t1 is added: 2 + 1 = 3.
        Assert.Equal(3, HostCount("TimeTracking"))
        Assert.Equal("TimeTracking", HostRecord(Scalar("SELECT QBLinkID FROM time_expense WHERE time_expense_id = 't1'")).Name.LocalName)
    End Sub

    <Fact>
    Public Sub TransactionsWhoseReferencesAreNotLinkedAreSkipped()
        ' Send: the time entry's employee, project and job code were never sent.
        Execute(OfficeRows)
        ' Each send still returns 0 while it skips rows whose employee, project or code have no
        ' link.
        Assert.Equal(0S, SendTables(enTables.enTimeEntries, enTables.enExpenseLog, enTables.enInvoices, enTables.enPayments))
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM time_expense WHERE QBLinkID IS NOT NULL"))
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM invoice WHERE QBLinkID IS NOT NULL"))
        ' These counts are the sample file as it starts, so none of the four sends added anything.
        Assert.Equal(2, HostCount("TimeTracking"))
        Assert.Equal(1, HostCount("Bill"))
        Assert.Equal(2, HostCount("Invoice"))

        ' Get: the host's time entries refer to employees and jobs the office does not have yet.
        Assert.True(GetTables(enTables.enTimeEntries, enTables.enInvoices, enTables.enPayments))
        ' Only t1 and t2 from OfficeRows, and only i1: no host transaction came in without its
        ' references.
        Assert.Equal("2", Scalar("SELECT COUNT(*) FROM time_expense"))
        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM invoice"))

        ' Once they are linked, the same get brings them.
        Assert.True(GetTables(enTables.enEmployees, enTables.enClients, enTables.enProjects, enTables.enActivities, enTables.enTimeEntries))
        ' The host's two time entries are now brought in and linked; t1 from OfficeRows was never
        ' sent, so it has no link.
        Assert.Equal("2", Scalar("SELECT COUNT(*) FROM time_expense WHERE slip_type_id = 1 AND QBLinkID IS NOT NULL"))
    End Sub

    <Fact>
    Public Sub CancelInTheProgressWindowStopsAllTables()
        Dim bridge As CAOQBBridge = NewBridge()
        bridge.NoProgressBar = False
        bridge.LeaveMsgBoxOpen = True
        ' The window is open and Cancel is set before the get begins, so the bridge sees the
        ' cancel at its first check.
        PelviDor.clsProgress.subShowProgressWindow("Tests")
        PelviDor.ProgressBox.Form.Cancel = True
        Try
            bridge.GetDataFromQB(enTables.enAll)
        Finally
            ' Closes the window the test opened even when the get throws.
            bridge.CloseProgressScreen()
            bridge.ConnectToQB(False)
        End Try
        ' The cancel is recorded in AOSTable as AOQB_CANCELPRESSED = 1.
        Assert.Equal("1", Scalar("SELECT ParamValue FROM AOSTable WHERE ParamName = 'AOQB_CANCELPRESSED'"))
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM AOSTable WHERE ParamName LIKE '%LastSendAt'"))
        ' The three tables together still hold no rows, so none of the lists read from the host
        ' was fetched after the cancel.
        Assert.Equal("0", Scalar("SELECT (SELECT COUNT(*) FROM pref_job_codes) + (SELECT COUNT(*) FROM account_code) + (SELECT COUNT(*) FROM user_table)"))
    End Sub

End Class
