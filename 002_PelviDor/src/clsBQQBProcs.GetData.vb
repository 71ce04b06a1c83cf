Imports Infragistics.Win.UltraWinGrid


Partial Public Class clsBQQBProcs
    ' BQQBLinks - QuickBooks Application program - clsBQQBProcs class - Procedures library
#Region "Member Procedures"

    ''' <summary>
    ''' For the module picked in dmSelected, this rebuilds three tables and binds them to the grids.
    ''' Linked pairs go to grdLinked, BQ rows with no QuickBooks partner go to grdBQUnLinked, and
    ''' QuickBooks records that no linked row points to go to grdQuickBooksUnLinked. Each BQ row is
    ''' tried first by its stored link ID, then, when AutoMatch is on, by comparing fields. A field
    ''' match writes the new link ID back to the database at once. Only one Case runs per call.
    ''' </summary>
    Friend Shared Function funGetData(ByVal dmSelected As mdlDecl.DataModule, ByRef grdLinked As UltraGrid, ByRef grdBQUnLinked As UltraGrid, ByRef grdQuickBooksUnLinked As UltraGrid) As Boolean
        ' This function gets data from both BQ and QuickBooks and matches data
        Dim bSuccess As Boolean = True
        ' Scratch row shared by every Case. NewRow only builds a detached row that has the target
        ' table's columns and defaults. The row reaches a table, and so a grid, only when Rows.Add
        ' puts it there. If an exception stops the code while the columns are being set, the
        ' half-built row is simply dropped and nothing is left behind in any table.
        Dim rowDWToAddToGrid As DataRow
        ' Filled by exactly one Case per call. Values are copied out of it field by field into the
        ' mdlDecl tables, which are what the grids bind to.
        Dim dtBQData As New DataTable
        Dim dtQBData As New DataTable

        ' Row index into dtBQData for the outer loop of whichever Case runs. It is typed Long like
        ' lngBQCount, so the For bounds and the progress arguments (lngBQControl + 1 and
        ' lngBQCount + 1) all use the same type.
        Dim lngBQControl As Long
        Dim lngBQCount As Long
        ' Holds the Case's SELECT until Fill has run. After that, each auto-match UPDATE
        ' overwrites it. Fill has already read every row by then, so reusing the variable does not
        ' disturb dtBQData.
        Dim strBQSQL As String

        ' Index into the QuickBooks list. Each Case uses it in up to three loops in turn: the
        ' stored-ID scan, the auto-match scan and the unlinked pass. Every For resets it to 0, so
        ' no value carries from one loop to the next.
        Dim lngQBControl As Long
        Dim blnReturnValue As Boolean
        ' Declared without New because each Case creates its adapter only after its QuickBooks
        ' list comes back non-Nothing.
        Dim dtaBQ As OleDb.OleDbDataAdapter

        Try
            ' Only the listed modules do any work. Any other DataModule value passes through the
            ' Select untouched: no table is cleared, no grid is rebound, and the function returns
            ' True.
            Select Case dmSelected
                ' Employee module. BQ users are paired with QuickBooks employees either by the
                ' stored user_table.QBLinkID or, when AutoMatch is on, by the three name parts.
                Case DataModule.Employee
                    'EMPLOYEES 
                    clsProgress.subShowProgressWindow("Matching Employees...")
                    ' Cleared in place rather than replaced, so the columns defined for these
                    ' tables are kept for the NewRow calls below. Rows from the previous run are
                    ' dropped before anything is fetched.
                    If mdlDecl.LinkedTables.Employee IsNot Nothing Then
                        mdlDecl.LinkedTables.Employee.Clear()
                    End If
                    ' The Nothing checks guard only the Clear calls. The NewRow calls later in
                    ' this Case use the same tables without any check. A table that was never
                    ' created therefore raises an exception there, which the Catch reports and
                    ' turns into a False result.
                    If mdlDecl.AOTables.Employee IsNot Nothing Then
                        mdlDecl.AOTables.Employee.Clear()
                    End If
                    If mdlDecl.QBTables.Employee IsNot Nothing Then
                        mdlDecl.QBTables.Employee.Clear()
                    End If
                    ' Lets the progress window paint before the QuickBooks request, which runs on
                    ' the UI thread.
                    Application.DoEvents()
                    Dim irlQBId As QBFC5Lib.IEmployeeRetList
                    Dim irQBId As QBFC5Lib.IEmployeeRet
                    ' The whole employee list is fetched once, here. The stored-ID scan, the name
                    ' scan and the unlinked pass all walk this one list with GetAt. A record added
                    ' in QuickBooks during the run is therefore not seen until the next call.
                    irlQBId = funGetEmployees()
                    ' When the QuickBooks list is Nothing, the whole module is skipped without a
                    ' message. The three tables stay empty, and the grids are bound to them as
                    ' they are.
                    If irlQBId IsNot Nothing Then
                        ' The text is pasted as is between NOT IN ( and ). So gf_GetConTypes must
                        ' hand back a ready SQL list with any quoting already applied, because
                        ' this code adds none. The Vendor case pastes the same text into IN ( ),
                        ' so the two modules split contacts by the same list.
                        Dim strConTypes As String = clsProcs.gf_GetConTypes
                        ' isActive is 1 only for status 'Active'; any other status, including
                        ' NULL, gives 0. The LEFT JOIN keeps users with no mailing address, with
                        ' NULL name parts.
                        strBQSQL = "SELECT [user_table].user_id As EmployeeID, address.first_name as EmpFName, address.middle_initial as EmpMI, address.last_name as EmpLName, [user_table].QBLinkID, " &
                                   "CASE WHEN status = 'Active' THEN 1 ELSE 0 END As IsActive From " &
                                   "([user_table] INNER JOIN Contact ON [user_table].contact_id = Contact.contact_id) LEFT JOIN address " &
                                   "ON contact.contact_id=address.contact_id AND mailing_flag = 1 " &
                                   "WHERE contact_type NOT IN (" & strConTypes & ") OR Contact_type IS NULL AND (user_table.user_logon<>'FromQB' AND user_table.user_logon<>'QBExpense')"
                        ' The adapter runs the SELECT on the shared mdlDecl.Global.Connection.
                        ' Fill opens a closed connection itself and closes it again when it is
                        ' done. A connection that was already open is left open.
                        dtaBQ = New OleDb.OleDbDataAdapter(strBQSQL, mdlDecl.[Global].Connection)
                        ' Fill creates one column per SELECT alias, and the Item names used below
                        ' must match those aliases. DataRow lookup by name falls back to a
                        ' case-insensitive match, which is how the name isActive finds the
                        ' IsActive alias.
                        dtaBQ.Fill(dtBQData)
                        ' Holds the last index, not the count. No rows gives -1 and the message
                        ' below; 3 rows gives 2, so the loop runs 0 to 2.
                        lngBQCount = dtBQData.Rows.Count - 1
                        ' When there are no BQ rows, the message is the only output, and the
                        ' function still returns True.
                        If lngBQCount < 0 Then
                            MessageBox.Show("There are no Employees" & vbCr &
                                            "in the " & gs_AppName & " data file.",
                                            gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            ' Outer pass over the BQ rows, in the order the SELECT returned them.
                            ' Each name scan stops at the first acceptable QuickBooks record. So
                            ' when names repeat, this order can decide which BQ row claims a
                            ' record.
                            For lngBQControl = 0 To lngBQCount
                                ' A cancel seen partway through a row leaves that row in the
                                ' BQ-unlinked table, because blnReturnValue is still False at that
                                ' point. The remaining rows go into no table, and the QuickBooks
                                ' pass below checks the same status before its first record, so
                                ' the grids show a partial result.
                                If clsProgress.funGetCancelStatus Then
                                    Exit For
                                End If
                                ' Progress is shown 1-based: index 0 of 250 rows reports 1 of 250.
                                clsProgress.subUpdateProgressWindow(lngBQControl + 1, lngBQCount + 1)
                                ' Per-row flag meaning the row has been placed in the linked
                                ' table. It is reset here so each BQ row lands in exactly one of
                                ' the linked or BQ-unlinked tables.
                                blnReturnValue = False
                                ' Concatenating with "" turns a DBNull link into an empty string,
                                ' so a NULL QBLinkID counts as unlinked instead of raising a cast
                                ' error.
                                If dtBQData.Rows(lngBQControl).Item("QBLinkID") & "" <> "" Then
                                    ' Read once per row, so the inner scan compares a single
                                    ' String with each record's ListID text. A DBNull link never
                                    ' gets this far, because the test above turns it into ""
                                    ' first.
                                    Dim strQBId As String = dtBQData.Rows(lngBQControl).Item("QBLinkID") & ""
                                    ' Linear scan of the full QuickBooks list for every BQ row:
                                    ' 500 employees against 400 QuickBooks employees is up to
                                    ' 200,000 GetAt calls. The first record with an equal ID wins.
                                    For lngQBControl = 0 To irlQBId.Count - 1
                                        If clsProgress.funGetCancelStatus Then
                                            Exit For
                                        End If
                                        ' GetAt takes a zero-based position, and the bound Count -
                                        ' 1 keeps the index in range. An empty list has Count 0,
                                        ' so the loop runs 0 to -1, which is zero times.
                                        irQBId = irlQBId.GetAt(lngQBControl)
                                        ' A stored link whose QuickBooks record is no longer in
                                        ' the list finds no partner here. The row then goes to
                                        ' name matching or to the unlinked table, and nothing here
                                        ' clears the stored ID unless the name match below
                                        ' overwrites it.
                                        If strQBId = irQBId.ListID.GetValue Then
                                            ' The names set on the new row must exist as columns
                                            ' in LinkedTables.Employee. An unknown name raises an
                                            ' exception that ends the whole call through the
                                            ' Catch.
                                            rowDWToAddToGrid = mdlDecl.LinkedTables.Employee.NewRow
                                            With rowDWToAddToGrid
                                                .Item("EmployeeID") = dtBQData.Rows(lngBQControl).Item("EmployeeID")
                                                .Item("FirstName") = dtBQData.Rows(lngBQControl).Item("EmpFName")
                                                .Item("MiddleName") = dtBQData.Rows(lngBQControl).Item("EmpMI")
                                                .Item("LastName") = dtBQData.Rows(lngBQControl).Item("EmpLName")
                                                ' The BQ flag, the 1 or 0 from the CASE in the
                                                ' SELECT, goes to isActive. The QuickBooks flag goes
                                                ' to isQBActive two lines below, so each linked row
                                                ' carries both flags.
                                                .Item("isActive") = dtBQData.Rows(lngBQControl).Item("isActive")
                                                ' QBFC returns Nothing for a field QuickBooks did
                                                ' not send. The check leaves the column DBNull
                                                ' instead of calling GetValue on Nothing.
                                                If irQBId.FirstName IsNot Nothing Then .Item("QBFirstName") = irQBId.FirstName.GetValue
                                                If irQBId.MiddleName IsNot Nothing Then .Item("QBMiddleName") = irQBId.MiddleName.GetValue
                                                If irQBId.LastName IsNot Nothing Then .Item("QBLastName") = irQBId.LastName.GetValue
                                                ' Stores the partner's ListID, which equals strQBId
                                                ' at this point. The unlinked pass at the end of the
                                                ' Case finds this row again through this column.
                                                .Item("QBLinkID") = irQBId.ListID.GetValue
                                                .Item("isQBActive") = irQBId.IsActive.GetValue
                                            End With
                                            ' The row is added only after every column has been
                                            ' set. A failure while setting a column therefore
                                            ' leaves no partial row in the linked table.
                                            mdlDecl.LinkedTables.Employee.Rows.Add(rowDWToAddToGrid)
                                            ' Marks the row as placed. This skips both the name
                                            ' scan and the BQ-unlinked step for it.
                                            blnReturnValue = True
                                            ' The first QuickBooks record that carries the stored
                                            ' ID ends the scan.
                                            Exit For
                                        End If
                                    Next
                                End If
                                ' AutoMatch is read from the main form for every row. Only rows
                                ' not already placed by their stored ID are compared by name.
                                If frmMainQBLink.DefInstance.AutoMatch Then
                                    ' Runs only for rows that are still unplaced. A row whose
                                    ' stored ID found its partner is never paired again by name.
                                    If Not blnReturnValue Then
                                        ' These are declared inside the row loop, but a Visual
                                        ' Basic local keeps its value from one loop pass to the
                                        ' next. All three are assigned for every QuickBooks record
                                        ' before the comparison, so no value carries over from an
                                        ' earlier record.
                                        Dim Fname, Lname, Mname As String
                                        ' A second full walk of the QuickBooks list. Every row
                                        ' that the stored-ID scan did not place takes part,
                                        ' including rows whose stored ID found no partner.
                                        For lngQBControl = 0 To irlQBId.Count - 1
                                            If clsProgress.funGetCancelStatus Then
                                                Exit For
                                            End If
                                            irQBId = irlQBId.GetAt(lngQBControl)
                                            ' A missing QuickBooks name part becomes "" so it
                                            ' compares equal to a NULL part on the BQ side, which
                                            ' the & "" below also turns into "".
                                            If irQBId.FirstName Is Nothing Then Fname = "" Else Fname = irQBId.FirstName.GetValue
                                            If irQBId.MiddleName Is Nothing Then Mname = "" Else Mname = irQBId.MiddleName.GetValue
                                            If irQBId.LastName Is Nothing Then Lname = "" Else Lname = irQBId.LastName.GetValue
                                            ' All three parts must be equal, with no trimming. BQ
                                            ' "Ann", NULL, "Lee" matches a QuickBooks employee
                                            ' with FirstName Ann, no MiddleName and LastName Lee,
                                            ' but "Ann " does not match "Ann".
                                            If (dtBQData.Rows(lngBQControl).Item("EmpFName") & "" = Fname AndAlso
                                            dtBQData.Rows(lngBQControl).Item("EmpLName") & "" = Lname AndAlso
                                            dtBQData.Rows(lngBQControl).Item("EmpMI") & "" = Mname) Then

                                                ' Keeps one QuickBooks record from being attached to
                                                ' a second BQ row. If it is already linked, the
                                                ' search moves on to the next QuickBooks record
                                                ' rather than stopping.
                                                If Not funIsAlredyLinked("Employee", irQBId.ListID.GetValue, eType.None) Then
                                                    'match found! add it to the DB table
                                                    strBQSQL = "UPDATE user_table SET QBLinkID = '" & irQBId.ListID.GetValue.ToString.Replace("'", "''") &
                                                               "' WHERE user_id = '" & dtBQData.Rows(lngBQControl).Item("EmployeeID").ToString.Replace("'", "''") & "'"
                                                    ' The link is written to the database now, during
                                                    ' matching, not by a later save. Nothing in this
                                                    ' function undoes the write if a later step fails.
                                                    ' On the next run the SELECT reads this QBLinkID
                                                    ' back, so the pair is found by the stored-ID scan
                                                    ' instead of by name.
                                                    clsProcs.funExecuteQuery(strBQSQL)
                                                    ' Same columns as the row built in the stored-ID
                                                    ' scan, filled from the record that matched by name.
                                                    rowDWToAddToGrid = mdlDecl.LinkedTables.Employee.NewRow
                                                    With rowDWToAddToGrid
                                                        .Item("EmployeeID") = dtBQData.Rows(lngBQControl).Item("EmployeeID")
                                                        .Item("FirstName") = dtBQData.Rows(lngBQControl).Item("EmpFName")
                                                        .Item("MiddleName") = dtBQData.Rows(lngBQControl).Item("EmpMI")
                                                        .Item("LastName") = dtBQData.Rows(lngBQControl).Item("EmpLName")
                                                        If irQBId.FirstName IsNot Nothing Then .Item("QBFirstName") = irQBId.FirstName.GetValue
                                                        If irQBId.MiddleName IsNot Nothing Then .Item("QBMiddleName") = irQBId.MiddleName.GetValue
                                                        If irQBId.LastName IsNot Nothing Then .Item("QBLastName") = irQBId.LastName.GetValue
                                                        .Item("QBLinkID") = irQBId.ListID.GetValue
                                                        .Item("isActive") = dtBQData.Rows(lngBQControl).Item("isActive")
                                                        .Item("isQBActive") = irQBId.IsActive.GetValue
                                                    End With
                                                    mdlDecl.LinkedTables.Employee.Rows.Add(rowDWToAddToGrid)
                                                    blnReturnValue = True
                                                    ' Stops at the first acceptable record. A second
                                                    ' QuickBooks employee with the same three name parts
                                                    ' stays free, unless another BQ row claims it, and
                                                    ' then shows in the QuickBooks-unlinked grid.
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                                ' Reached with False when the stored ID found no partner and the
                                ' name match was off, found nothing, or found only records already
                                ' linked.
                                If Not blnReturnValue Then
                                    ' Unlinked BQ rows carry only the BQ columns; every QuickBooks
                                    ' column stays DBNull.
                                    rowDWToAddToGrid = mdlDecl.AOTables.Employee.NewRow
                                    With rowDWToAddToGrid
                                        .Item("EmployeeID") = dtBQData.Rows(lngBQControl).Item("EmployeeID")
                                        .Item("FirstName") = dtBQData.Rows(lngBQControl).Item("EmpFName")
                                        .Item("MiddleName") = dtBQData.Rows(lngBQControl).Item("EmpMI")
                                        .Item("LastName") = dtBQData.Rows(lngBQControl).Item("EmpLName")
                                        .Item("isActive") = dtBQData.Rows(lngBQControl).Item("isActive")
                                    End With
                                    mdlDecl.AOTables.Employee.Rows.Add(rowDWToAddToGrid)
                                End If
                            Next

                            ' Runs after every BQ row has been placed, so it sees the auto-links
                            ' made above. A QuickBooks record counts as unlinked only when no
                            ' linked row carries its ListID. This pass sits inside the Else, so
                            ' with no BQ rows the QuickBooks grid stays empty too.
                            For lngQBControl = 0 To irlQBId.Count - 1
                                ' A cancel here stops the listing partway. The QuickBooks-unlinked
                                ' grid then shows only the records that came before the cancel.
                                If clsProgress.funGetCancelStatus Then
                                    Exit For
                                End If
                                irQBId = irlQBId.GetAt(lngQBControl)
                                ' Select scans the whole linked table once for each QuickBooks
                                ' record. The cost of this pass is therefore the QuickBooks count
                                ' times the linked row count. For example, 400 records against 300
                                ' linked rows means 120,000 row tests.
                                Dim existingRows() As DataRow = mdlDecl.LinkedTables.Employee.Select("QBLinkID='" & irQBId.ListID.GetValue & "'")
                                ' Select returns an empty array, never Nothing, when no row
                                ' matches, so a Length of 0 means not yet linked.
                                If existingRows.Length <= 0 Then
                                    rowDWToAddToGrid = mdlDecl.QBTables.Employee.NewRow
                                    With rowDWToAddToGrid
                                        If irQBId.FirstName IsNot Nothing Then .Item("QBFirstName") = irQBId.FirstName.GetValue
                                        If irQBId.MiddleName IsNot Nothing Then .Item("QBMiddleName") = irQBId.MiddleName.GetValue
                                        If irQBId.LastName IsNot Nothing Then .Item("QBLastName") = irQBId.LastName.GetValue
                                        .Item("QBLinkID") = irQBId.ListID.GetValue
                                        ' In this table the QuickBooks active flag goes to
                                        ' isActive. Linked rows keep that flag in isQBActive and
                                        ' use isActive for the BQ flag.
                                        .Item("isActive") = irQBId.IsActive.GetValue
                                    End With
                                    mdlDecl.QBTables.Employee.Rows.Add(rowDWToAddToGrid)
                                End If
                            Next
                        End If
                    End If
                    ' Reached after both passes, or at once when the QuickBooks list was Nothing.
                    ' In both cases the window closes before the grids are rebound.
                    clsProgress.subCloseProgressWindow()

                    'Set the grid data DataSource
                    grdLinked.DataSource = Nothing
                    grdBQUnLinked.DataSource = Nothing
                    grdQuickBooksUnLinked.DataSource = Nothing

                    ' Each Case reassigns the same table objects it cleared above, so the grids
                    ' are detached first and then bound again.
                    grdLinked.DataSource = mdlDecl.LinkedTables.Employee
                    grdBQUnLinked.DataSource = mdlDecl.AOTables.Employee
                    grdQuickBooksUnLinked.DataSource = mdlDecl.QBTables.Employee
                ' Client module. BQ contacts that have a billing address are paired with top-level
                ' QuickBooks customers, either by contact.QBLinkID or, when AutoMatch is on, by
                ' company and name parts.
                Case DataModule.Client
                    'CLIENTS
                    clsProgress.subShowProgressWindow("Matching Clients/Customers...")
                    If mdlDecl.LinkedTables.Client IsNot Nothing Then
                        mdlDecl.LinkedTables.Client.Clear()
                    End If
                    If mdlDecl.AOTables.Client IsNot Nothing Then
                        mdlDecl.AOTables.Client.Clear()
                    End If
                    If mdlDecl.QBTables.Client IsNot Nothing Then
                        mdlDecl.QBTables.Client.Clear()
                    End If
                    Application.DoEvents()
                    Dim crlQBId As QBFC5Lib.ICustomerRetList
                    Dim crQBId As QBFC5Lib.ICustomerRet
                    ' Clients and projects both read the full QuickBooks customer list, and
                    ' Sublevel decides which Case a customer belongs to.
                    crlQBId = funGetCustomers()
                    ' The customer list holds customers and jobs together. Each pass below keeps
                    ' only Sublevel 0, so no job reaches this Case's three tables. For example,
                    ' Client A is Sublevel 0, Job B under it is 1, and Phase C under Job B is 2;
                    ' only Client A is considered here.
                    If crlQBId IsNot Nothing Then
                        ' The INNER JOIN on billing_flag = 1 drops contacts with no billing
                        ' address and lists a contact once per billing address. Contacts with a
                        ' NULL or empty contact_name are skipped.
                        strBQSQL = "SELECT contact.contact_id As ClientID, contact_name As ClientName, address.first_name As ClientFName, " &
                               "address.middle_initial As ClientMI, address.last_name As ClientLName, contact.company_name As ClientCompany, " &
                               "contact.QBLinkID From Contact INNER JOIN address ON contact.contact_id=address.contact_id " &
                               "WHERE contact_name IS NOT NULL AND contact_name <> '' AND address.billing_flag = 1 "
                        dtaBQ = New OleDb.OleDbDataAdapter(strBQSQL, mdlDecl.[Global].Connection)
                        dtaBQ.Fill(dtBQData)
                        lngBQCount = dtBQData.Rows.Count - 1
                        ' With no client rows, the message is shown and neither pass runs, so all
                        ' three client grids stay empty.
                        If lngBQCount < 0 Then
                            MessageBox.Show("There are no Clients" & vbCr &
                                            "in the " & gs_AppName & " data file.",
                                            gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            For lngBQControl = 0 To lngBQCount
                                If clsProgress.funGetCancelStatus Then
                                    Exit For
                                End If
                                clsProgress.subUpdateProgressWindow(lngBQControl + 1, lngBQCount + 1)
                                blnReturnValue = False
                                ' A client's customer link is in contact.QBLinkID. The same
                                ' contact's vendor link is in QB_ID and is not read in this Case.
                                If dtBQData.Rows(lngBQControl).Item("QBLinkID") & "" <> "" Then
                                    Dim strQBId As String = dtBQData.Rows(lngBQControl).Item("QBLinkID") & ""
                                    For lngQBControl = 0 To crlQBId.Count - 1
                                        If clsProgress.funGetCancelStatus Then
                                            Exit For
                                        End If
                                        ' Top-level customers (Sublevel 0) pair with clients here.
                                        ' Customers nested under another are paired with projects
                                        ' in the Project case.
                                        crQBId = crlQBId.GetAt(lngQBControl)
                                        'only sublevel = 0 need to be added.. otherwise duplicated
                                        'projects numbers might occured.
                                        If crQBId.Sublevel.GetValue = 0 Then
                                            ' The ListIDs are compared only after the Sublevel
                                            ' test. A stored ID that names a job is never accepted
                                            ' here, even though the IDs are equal.
                                            If strQBId = crQBId.ListID.GetValue Then
                                                ' The linked client row holds BQ columns (ClientID,
                                                ' the name parts and Company) next to QuickBooks
                                                ' columns whose names start with QB.
                                                rowDWToAddToGrid = mdlDecl.LinkedTables.Client.NewRow
                                                With rowDWToAddToGrid
                                                    .Item("ClientID") = dtBQData.Rows(lngBQControl).Item("ClientID")
                                                    .Item("FirstName") = dtBQData.Rows(lngBQControl).Item("ClientFName")
                                                    .Item("MiddleName") = dtBQData.Rows(lngBQControl).Item("ClientMI")
                                                    .Item("LastName") = dtBQData.Rows(lngBQControl).Item("ClientLName")
                                                    .Item("Company") = dtBQData.Rows(lngBQControl).Item("ClientCompany")
                                                    ' QBName is the customer's own list name. QuickBooks
                                                    ' keeps it apart from the company and person fields,
                                                    ' so all of them are copied.
                                                    If crQBId.Name IsNot Nothing Then .Item("QBName") = crQBId.Name.GetValue
                                                    If crQBId.FirstName IsNot Nothing Then .Item("QBFirstName") = crQBId.FirstName.GetValue
                                                    If crQBId.MiddleName IsNot Nothing Then .Item("QBMiddleName") = crQBId.MiddleName.GetValue
                                                    If crQBId.LastName IsNot Nothing Then .Item("QBLastName") = crQBId.LastName.GetValue
                                                    If crQBId.CompanyName IsNot Nothing Then .Item("QBCompany") = crQBId.CompanyName.GetValue
                                                    .Item("QBLinkID") = crQBId.ListID.GetValue
                                                End With
                                                mdlDecl.LinkedTables.Client.Rows.Add(rowDWToAddToGrid)
                                                blnReturnValue = True
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If
                                If frmMainQBLink.DefInstance.AutoMatch Then
                                    If Not blnReturnValue Then
                                        ' Here Cname holds the QuickBooks company. In the Project
                                        ' case a variable of the same name holds the job's Name
                                        ' instead.
                                        Dim Cname, Fname, Lname, Mname As String
                                        ' Walks the whole customer list again. Jobs are passed
                                        ' over by the Sublevel test inside the loop.
                                        For lngQBControl = 0 To crlQBId.Count - 1
                                            If clsProgress.funGetCancelStatus Then
                                                Exit For
                                            End If
                                            crQBId = crlQBId.GetAt(lngQBControl)
                                            'only sublevel = 0 need to be added.. otherwise duplicate
                                            'projects numbers might occured.
                                            If crQBId.Sublevel.GetValue = 0 Then
                                                If crQBId.CompanyName Is Nothing Then Cname = "" Else Cname = crQBId.CompanyName.GetValue
                                                If crQBId.FirstName Is Nothing Then Fname = "" Else Fname = crQBId.FirstName.GetValue
                                                If crQBId.MiddleName Is Nothing Then Mname = "" Else Mname = crQBId.MiddleName.GetValue
                                                If crQBId.LastName Is Nothing Then Lname = "" Else Lname = crQBId.LastName.GetValue
                                                ' Company and all three name parts must match. A
                                                ' QuickBooks customer with no CompanyName matches a
                                                ' BQ client whose company is NULL or empty, since
                                                ' both read as "".
                                                If (dtBQData.Rows(lngBQControl).Item("ClientCompany") & "" = Cname AndAlso
                                                dtBQData.Rows(lngBQControl).Item("ClientFName") & "" = Fname AndAlso
                                                dtBQData.Rows(lngBQControl).Item("ClientLName") & "" = Lname AndAlso
                                                dtBQData.Rows(lngBQControl).Item("ClientMI") & "" = Mname) Then

                                                    ' Same one-to-one guard on the customer ListID,
                                                    ' checked under the "Client" key.
                                                    If Not funIsAlredyLinked("Client", crQBId.ListID.GetValue, eType.None) Then
                                                        'match found! add it to the DB table
                                                        strBQSQL = "UPDATE contact SET QBLinkID = '" & crQBId.ListID.GetValue.ToString.Replace("'", "''") &
                                                            "' WHERE contact_id = '" & dtBQData.Rows(lngBQControl).Item("ClientID").ToString.Replace("'", "''") & "'"
                                                        ' The customer ListID goes to contact.QBLinkID, the
                                                        ' column the SELECT reads back. The next run
                                                        ' therefore pairs this client in the stored-ID scan.
                                                        clsProcs.funExecuteQuery(strBQSQL)
                                                        rowDWToAddToGrid = mdlDecl.LinkedTables.Client.NewRow
                                                        With rowDWToAddToGrid
                                                            .Item("ClientID") = dtBQData.Rows(lngBQControl).Item("ClientID")
                                                            .Item("FirstName") = dtBQData.Rows(lngBQControl).Item("ClientFName")
                                                            .Item("MiddleName") = dtBQData.Rows(lngBQControl).Item("ClientMI")
                                                            .Item("LastName") = dtBQData.Rows(lngBQControl).Item("ClientLName")
                                                            .Item("Company") = dtBQData.Rows(lngBQControl).Item("ClientCompany")
                                                            If crQBId.Name IsNot Nothing Then .Item("QBName") = crQBId.Name.GetValue
                                                            If crQBId.FirstName IsNot Nothing Then .Item("QBFirstName") = crQBId.FirstName.GetValue
                                                            If crQBId.MiddleName IsNot Nothing Then .Item("QBMiddleName") = crQBId.MiddleName.GetValue
                                                            If crQBId.LastName IsNot Nothing Then .Item("QBLastName") = crQBId.LastName.GetValue
                                                            If crQBId.CompanyName IsNot Nothing Then .Item("QBCompany") = crQBId.CompanyName.GetValue
                                                            .Item("QBLinkID") = crQBId.ListID.GetValue
                                                        End With
                                                        mdlDecl.LinkedTables.Client.Rows.Add(rowDWToAddToGrid)
                                                        blnReturnValue = True
                                                        ' Only the first free top-level customer whose
                                                        ' company and three name parts are all equal is
                                                        ' taken.
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                                ' A client whose stored ID points at a job (Sublevel above 0)
                                ' never links in this Case and ends up here.
                                If Not blnReturnValue Then
                                    ' Unlinked client rows carry only the BQ columns; the columns
                                    ' starting with QB stay DBNull.
                                    rowDWToAddToGrid = mdlDecl.AOTables.Client.NewRow
                                    With rowDWToAddToGrid
                                        .Item("ClientID") = dtBQData.Rows(lngBQControl).Item("ClientID")
                                        .Item("FirstName") = dtBQData.Rows(lngBQControl).Item("ClientFName")
                                        .Item("MiddleName") = dtBQData.Rows(lngBQControl).Item("ClientMI")
                                        .Item("LastName") = dtBQData.Rows(lngBQControl).Item("ClientLName")
                                        .Item("Company") = dtBQData.Rows(lngBQControl).Item("ClientCompany")
                                    End With
                                    mdlDecl.AOTables.Client.Rows.Add(rowDWToAddToGrid)
                                End If
                            Next

                            ' Lists the top-level customers that no linked client row points to,
                            ' after all the auto-links of this run have been made.
                            For lngQBControl = 0 To crlQBId.Count - 1
                                If clsProgress.funGetCancelStatus Then
                                    Exit For
                                End If
                                crQBId = crlQBId.GetAt(lngQBControl)
                                'only sublevel = 0 need to be added.. otherwise duplicate
                                'projects numbers might occured.
                                If crQBId.Sublevel.GetValue = 0 Then
                                    Dim existingRows() As DataRow = mdlDecl.LinkedTables.Client.Select("QBLinkID='" & crQBId.ListID.GetValue & "'")
                                    If existingRows.Length <= 0 Then
                                        rowDWToAddToGrid = mdlDecl.QBTables.Client.NewRow
                                        With rowDWToAddToGrid
                                            If crQBId.Name IsNot Nothing Then .Item("QBName") = crQBId.Name.GetValue
                                            If crQBId.FirstName IsNot Nothing Then .Item("QBFirstName") = crQBId.FirstName.GetValue
                                            If crQBId.MiddleName IsNot Nothing Then .Item("QBMiddleName") = crQBId.MiddleName.GetValue
                                            If crQBId.LastName IsNot Nothing Then .Item("QBLastName") = crQBId.LastName.GetValue
                                            If crQBId.CompanyName IsNot Nothing Then .Item("QBCompany") = crQBId.CompanyName.GetValue
                                            .Item("QBLinkID") = crQBId.ListID.GetValue
                                        End With
                                        mdlDecl.QBTables.Client.Rows.Add(rowDWToAddToGrid)
                                    End If
                                End If
                            Next
                        End If
                    End If
                    clsProgress.subCloseProgressWindow()

                    'Set the grid data DataSource
                    grdLinked.DataSource = Nothing
                    grdBQUnLinked.DataSource = Nothing
                    grdQuickBooksUnLinked.DataSource = Nothing

                    grdLinked.DataSource = mdlDecl.LinkedTables.Client
                    grdBQUnLinked.DataSource = mdlDecl.AOTables.Client
                    grdQuickBooksUnLinked.DataSource = mdlDecl.QBTables.Client
                ' Project module. BQ projects and phases are paired with QuickBooks jobs, meaning
                ' customers with Sublevel above 0. Pairing is by their own link or, when AutoMatch
                ' is on, by the job's name and the client's name parts.
                Case DataModule.Project
                    'PROJECTS
                    clsProgress.subShowProgressWindow("Matching Projects/Jobs...")
                    If mdlDecl.LinkedTables.Project IsNot Nothing Then
                        mdlDecl.LinkedTables.Project.Clear()
                    End If
                    If mdlDecl.AOTables.Project IsNot Nothing Then
                        mdlDecl.AOTables.Project.Clear()
                    End If
                    If mdlDecl.QBTables.Project IsNot Nothing Then
                        mdlDecl.QBTables.Project.Clear()
                    End If
                    Application.DoEvents()
                    Dim crlQBId As QBFC5Lib.ICustomerRetList
                    Dim crQBId As QBFC5Lib.ICustomerRet
                    ' The same full customer list as in the Client case is fetched again, since
                    ' only one Case runs per call.
                    crlQBId = funGetCustomers()
                    If crlQBId IsNot Nothing Then
                        ' Projects and their phases are read as one list. isPhase tells them
                        ' apart, and ProjectID holds project_id or project_phase_id. ParentProject
                        ' is the parent phase name or, for a top-level phase, the project name.
                        ' Template projects are excluded.
                        strBQSQL = "SELECT project_id As ProjectID, Project_name As ProjectName, project_number, company_name As ClientCompany, first_name As ClientFName, middle_initial As ClientMI, last_name As ClientLName, Project.QBLinkID AS ProjQBLinkID, Project.contact_id As ClientID, contact_name As AOClient, 0 As isPhase, CASE WHEN status = 'Active' THEN 1 ELSE 0 END As isActive, NULL AS ParentProject FROM Project, Contact WHERE Project.Contact_ID = Contact.contact_id AND status<>'Template'"
                        ' UNION rather than UNION ALL removes rows that are identical in every
                        ' selected column.
                        strBQSQL = strBQSQL & " UNION "
                        ' A phase counts as active only when its project is Active, and then takes
                        ' its own flag_active. A phase under any other project status shows 0.
                        strBQSQL = strBQSQL & "SELECT Project_Phase.project_phase_id As ProjectID, Project_Phase.Phase_name As ProjectName, project_number, company_name As ClientCompany, first_name As ClientFName, middle_initial As ClientMI, last_name As ClientLName, Project_Phase.QBLinkID AS ProjQBLinkID, Project.contact_id As ClientID, contact_name As AOClient, 1 As isPhase, CASE WHEN Project.status = 'Active' THEN Project_Phase.flag_active ELSE 0 END As isActive, CASE WHEN PP.phase_name IS NULL THEN project_name ELSE PP.phase_name END AS ParentProject FROM Project INNER JOIN Project_Phase ON Project.Project_id=Project_Phase.Project_id  LEFT JOIN project_phase PP ON project_phase.parent_id = PP.project_phase_id AND project_phase.parent_id IS NOT NULL, Contact WHERE Project.Contact_ID = Contact.contact_id AND Project.status<>'Template'"

                        ' A UNION needs both SELECTs to return the same number of columns, with
                        ' compatible types. The literal NULL AS ParentProject in the project
                        ' SELECT keeps its column count equal to that of the phase SELECT, which
                        ' ends with its CASE column.
                        dtaBQ = New OleDb.OleDbDataAdapter(strBQSQL, mdlDecl.[Global].Connection)
                        ' Example of the ParentProject rule: a top-level phase of project Library
                        ' gets ParentProject Library, and a phase nested under phase Stage 1 gets
                        ' Stage 1. Project rows themselves get NULL.
                        dtaBQ.Fill(dtBQData)
                        ' Example of the phase active rule: a phase with flag_active 1 reads 1
                        ' when its project's status is Active, and reads 0 under any other project
                        ' status, whatever its own flag holds.
                        lngBQCount = dtBQData.Rows.Count - 1
                        If lngBQCount < 0 Then
                            MessageBox.Show("There are no Projects" & vbCr &
                                            "in the " & gs_AppName & " data file.",
                                            gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            For lngBQControl = 0 To lngBQCount
                                If clsProgress.funGetCancelStatus Then
                                    Exit For
                                End If
                                clsProgress.subUpdateProgressWindow(lngBQControl + 1, lngBQCount + 1)
                                blnReturnValue = False
                                ' Projects read their link from the ProjQBLinkID alias, not from
                                ' QBLinkID as in the other Cases.
                                If dtBQData.Rows(lngBQControl).Item("ProjQBLinkID") & "" <> "" Then
                                    ' A project and each of its phases carry their own link. A
                                    ' phase can therefore pair with a different job than its
                                    ' project does.
                                    Dim strQBId As String = dtBQData.Rows(lngBQControl).Item("ProjQBLinkID") & ""
                                    For lngQBControl = 0 To crlQBId.Count - 1
                                        If clsProgress.funGetCancelStatus Then
                                            Exit For
                                        End If
                                        ' Only jobs (Sublevel 1 or deeper) can pair with projects
                                        ' or phases; top-level customers belong to the Client
                                        ' case.
                                        crQBId = crlQBId.GetAt(lngQBControl)
                                        'only sublevel >0 are added
                                        If crQBId.Sublevel.GetValue > 0 Then
                                            If strQBId = crQBId.ListID.GetValue Then
                                                ' A linked project row holds the BQ project, client
                                                ' and parent columns on one side, and the job's
                                                ' names, path and active flag on the other.
                                                rowDWToAddToGrid = mdlDecl.LinkedTables.Project.NewRow
                                                With rowDWToAddToGrid
                                                    .Item("ProjectID") = dtBQData.Rows(lngBQControl).Item("ProjectID")
                                                    .Item("Name") = dtBQData.Rows(lngBQControl).Item("ProjectName")
                                                    .Item("Company") = dtBQData.Rows(lngBQControl).Item("ClientCompany")
                                                    .Item("FirstName") = dtBQData.Rows(lngBQControl).Item("ClientFName")
                                                    .Item("MiddleName") = dtBQData.Rows(lngBQControl).Item("ClientMI")
                                                    .Item("LastName") = dtBQData.Rows(lngBQControl).Item("ClientLName")
                                                    .Item("ClientID") = dtBQData.Rows(lngBQControl).Item("ClientID")
                                                    ' AOClient is the contact_name of the project's
                                                    ' client, read for project and phase rows alike.
                                                    .Item("AOClient") = dtBQData.Rows(lngBQControl).Item("AOClient")
                                                    .Item("isActive") = dtBQData.Rows(lngBQControl).Item("isActive")
                                                    ' Phases take project_number from their project, so
                                                    ' a phase row shows the same number as the project
                                                    ' it belongs to.
                                                    .Item("ProjectNumber") = dtBQData.Rows(lngBQControl).Item("project_number")
                                                    ' NULL for a project row. For a phase it holds the
                                                    ' name of the parent phase or, at the top level, the
                                                    ' project name.
                                                    .Item("BQParentProject") = dtBQData.Rows(lngBQControl).Item("ParentProject")
                                                    If crQBId.Name IsNot Nothing Then .Item("QBName") = crQBId.Name.GetValue
                                                    If crQBId.CompanyName IsNot Nothing Then .Item("QBCompany") = crQBId.CompanyName.GetValue
                                                    If crQBId.FirstName IsNot Nothing Then .Item("QBFirstName") = crQBId.FirstName.GetValue
                                                    If crQBId.MiddleName IsNot Nothing Then .Item("QBMiddleName") = crQBId.MiddleName.GetValue
                                                    If crQBId.LastName IsNot Nothing Then .Item("QBLastName") = crQBId.LastName.GetValue
                                                    ' FullName is the colon-joined path from the top
                                                    ' customer, for example "Client A:Job B". QBName
                                                    ' above holds only the last part, "Job B".
                                                    If crQBId.FullName IsNot Nothing Then .Item("QBCustomerName") = crQBId.FullName.GetValue
                                                    .Item("QBLinkID") = crQBId.ListID.GetValue
                                                    .Item("IsQBActive") = crQBId.IsActive.GetValue
                                                    If crQBId.Sublevel.GetValue > 1 Then
                                                        ' FullName lists every level separated by colons, so
                                                        ' the element at index Sublevel - 1 is the direct
                                                        ' parent. For example, "Client A:Job B:Phase C" at
                                                        ' Sublevel 2 splits into three parts and index 1
                                                        ' gives "Job B". At Sublevel 1 the parent would be
                                                        ' the customer itself, so the column is left empty.
                                                        .Item("QBParentProject") = (crQBId.FullName.GetValue.ToString.Split(":"c))(crQBId.Sublevel.GetValue - 1)
                                                    End If
                                                End With
                                                mdlDecl.LinkedTables.Project.Rows.Add(rowDWToAddToGrid)
                                                blnReturnValue = True
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If
                                If frmMainQBLink.DefInstance.AutoMatch Then
                                    If Not blnReturnValue Then
                                        Dim Cname, Fname, Lname, Mname As String
                                        ' The name scan, like the stored-ID scan, considers only
                                        ' jobs.
                                        For lngQBControl = 0 To crlQBId.Count - 1
                                            If clsProgress.funGetCancelStatus Then
                                                Exit For
                                            End If
                                            crQBId = crlQBId.GetAt(lngQBControl)
                                            If crQBId.Sublevel.GetValue > 0 Then
                                                If crQBId.Name Is Nothing Then Cname = "" Else Cname = crQBId.Name.GetValue
                                                If crQBId.FirstName Is Nothing Then Fname = "" Else Fname = crQBId.FirstName.GetValue
                                                If crQBId.MiddleName Is Nothing Then Mname = "" Else Mname = crQBId.MiddleName.GetValue
                                                If crQBId.LastName Is Nothing Then Lname = "" Else Lname = crQBId.LastName.GetValue
                                                ' The BQ project or phase name is compared with the
                                                ' job's own Name, not its FullName, together with
                                                ' the client's three name parts.
                                                If (dtBQData.Rows(lngBQControl).Item("ProjectName") & "" = Cname AndAlso
                                                 dtBQData.Rows(lngBQControl).Item("ClientFName") & "" = Fname AndAlso
                                                 dtBQData.Rows(lngBQControl).Item("ClientLName") & "" = Lname AndAlso
                                                 dtBQData.Rows(lngBQControl).Item("ClientMI") & "" = Mname) Then
                                                    If Not funIsAlredyLinked("Client", crQBId.ListID.GetValue, eType.None) Then
                                                        'match found! add it to the DB table
                                                        strBQSQL = "UPDATE Project SET QBLinkID = '" & crQBId.ListID.GetValue.ToString.Replace("'", "''") &
                                                            "' WHERE Project_ID = '" & dtBQData.Rows(lngBQControl).Item("ProjectID").ToString.Replace("'", "''") & "'"
                                                        clsProcs.funExecuteQuery(strBQSQL)
                                                        rowDWToAddToGrid = mdlDecl.LinkedTables.Project.NewRow
                                                        With rowDWToAddToGrid
                                                            .Item("ProjectID") = dtBQData.Rows(lngBQControl).Item("ProjectID")
                                                            .Item("Name") = dtBQData.Rows(lngBQControl).Item("ProjectName")
                                                            .Item("Company") = dtBQData.Rows(lngBQControl).Item("ClientCompany")
                                                            .Item("FirstName") = dtBQData.Rows(lngBQControl).Item("ClientFName")
                                                            .Item("MiddleName") = dtBQData.Rows(lngBQControl).Item("ClientMI")
                                                            .Item("LastName") = dtBQData.Rows(lngBQControl).Item("ClientLName")
                                                            .Item("ClientID") = dtBQData.Rows(lngBQControl).Item("ClientID")
                                                            If crQBId.Name IsNot Nothing Then .Item("QBName") = crQBId.Name.GetValue
                                                            If crQBId.CompanyName IsNot Nothing Then .Item("QBCompany") = crQBId.CompanyName.GetValue
                                                            If crQBId.FirstName IsNot Nothing Then .Item("QBFirstName") = crQBId.FirstName.GetValue
                                                            If crQBId.MiddleName IsNot Nothing Then .Item("QBMiddleName") = crQBId.MiddleName.GetValue
                                                            If crQBId.LastName IsNot Nothing Then .Item("QBLastName") = crQBId.LastName.GetValue
                                                            If crQBId.FullName IsNot Nothing Then .Item("QBCustomerName") = crQBId.FullName.GetValue
                                                            .Item("QBLinkID") = crQBId.ListID.GetValue
                                                            .Item("isActive") = dtBQData.Rows(lngBQControl).Item("isActive")
                                                            .Item("IsQBActive") = crQBId.IsActive.GetValue
                                                            If crQBId.Sublevel.GetValue > 1 Then
                                                                .Item("QBParentProject") = crQBId.FullName.GetValue
                                                            End If
                                                        End With
                                                        mdlDecl.LinkedTables.Project.Rows.Add(rowDWToAddToGrid)
                                                        blnReturnValue = True
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                                ' Also receives phases, which carry their parent name in
                                ' ParentProject.
                                If Not blnReturnValue Then
                                    ' BQ-unlinked project rows mix projects and phases.
                                    ' ParentProject is the only copied column that tells them
                                    ' apart: it is NULL for a project and holds a parent name for
                                    ' a phase.
                                    rowDWToAddToGrid = mdlDecl.AOTables.Project.NewRow
                                    With rowDWToAddToGrid
                                        .Item("ProjectID") = dtBQData.Rows(lngBQControl).Item("ProjectID")
                                        .Item("Name") = dtBQData.Rows(lngBQControl).Item("ProjectName")
                                        .Item("ProjectNumber") = dtBQData.Rows(lngBQControl).Item("project_number")
                                        .Item("Company") = dtBQData.Rows(lngBQControl).Item("ClientCompany")
                                        .Item("FirstName") = dtBQData.Rows(lngBQControl).Item("ClientFName")
                                        .Item("MiddleName") = dtBQData.Rows(lngBQControl).Item("ClientMI")
                                        .Item("LastName") = dtBQData.Rows(lngBQControl).Item("ClientLName")
                                        .Item("ClientID") = dtBQData.Rows(lngBQControl).Item("ClientID")
                                        .Item("isActive") = dtBQData.Rows(lngBQControl).Item("isActive")
                                        ' This table calls the column ParentProject. The linked
                                        ' table stores the same BQ value as BQParentProject and
                                        ' keeps QBParentProject for the QuickBooks side.
                                        .Item("ParentProject") = dtBQData.Rows(lngBQControl).Item("ParentProject")
                                    End With
                                    mdlDecl.AOTables.Project.Rows.Add(rowDWToAddToGrid)
                                End If
                            Next

                            ' Lists the jobs that no linked project row points to; top-level
                            ' customers are left for the Client case.
                            For lngQBControl = 0 To crlQBId.Count - 1
                                If clsProgress.funGetCancelStatus Then
                                    Exit For
                                End If
                                crQBId = crlQBId.GetAt(lngQBControl)
                                If crQBId.Sublevel.GetValue > 0 Then
                                    Dim existingRows() As DataRow = mdlDecl.LinkedTables.Project.Select("QBLinkID='" & crQBId.ListID.GetValue & "'")
                                    If existingRows.Length <= 0 Then
                                        rowDWToAddToGrid = mdlDecl.QBTables.Project.NewRow
                                        With rowDWToAddToGrid
                                            If crQBId.Name IsNot Nothing Then .Item("QBName") = crQBId.Name.GetValue
                                            If crQBId.CompanyName IsNot Nothing Then .Item("QBCompany") = crQBId.CompanyName.GetValue
                                            If crQBId.FirstName IsNot Nothing Then .Item("QBFirstName") = crQBId.FirstName.GetValue
                                            If crQBId.MiddleName IsNot Nothing Then .Item("QBMiddleName") = crQBId.MiddleName.GetValue
                                            If crQBId.LastName IsNot Nothing Then .Item("QBLastName") = crQBId.LastName.GetValue
                                            If crQBId.FullName IsNot Nothing Then .Item("QBCustomerName") = crQBId.FullName.GetValue
                                            .Item("QBLinkID") = crQBId.ListID.GetValue
                                            ' The job's QuickBooks active flag goes to isActive
                                            ' here, as in the QuickBooks-unlinked tables of the
                                            ' other Cases.
                                            .Item("isActive") = crQBId.IsActive.GetValue
                                            If crQBId.Sublevel.GetValue > 1 Then
                                                ' Same parent rule as the linked rows: "Client A:Job
                                                ' B:Phase C" at Sublevel 2 gives "Job B" here, and
                                                ' jobs at Sublevel 1 leave ParentProject empty.
                                                .Item("ParentProject") = (crQBId.FullName.GetValue.ToString.Split(":"c))(crQBId.Sublevel.GetValue - 1)
                                            End If
                                        End With
                                        mdlDecl.QBTables.Project.Rows.Add(rowDWToAddToGrid)
                                    End If
                                End If
                            Next
                        End If
                    End If
                    clsProgress.subCloseProgressWindow()

                    'Set the grid data DataSource
                    grdLinked.DataSource = Nothing
                    grdBQUnLinked.DataSource = Nothing
                    grdQuickBooksUnLinked.DataSource = Nothing

                    grdLinked.DataSource = mdlDecl.LinkedTables.Project
                    grdBQUnLinked.DataSource = mdlDecl.AOTables.Project
                    grdQuickBooksUnLinked.DataSource = mdlDecl.QBTables.Project
                ' Vendor module. BQ contacts whose type is in the gf_GetConTypes list are paired
                ' with QuickBooks vendors, either by contact.QB_ID or, when AutoMatch is on, by
                ' the three name parts.
                Case DataModule.Vendor
                    'VENDORS
                    clsProgress.subShowProgressWindow("Matching Vendors...")
                    If mdlDecl.LinkedTables.Vendor IsNot Nothing Then
                        mdlDecl.LinkedTables.Vendor.Clear()
                    End If
                    If mdlDecl.AOTables.Vendor IsNot Nothing Then
                        mdlDecl.AOTables.Vendor.Clear()
                    End If
                    If mdlDecl.QBTables.Vendor IsNot Nothing Then
                        mdlDecl.QBTables.Vendor.Clear()
                    End If
                    Application.DoEvents()
                    Dim vrlQBId As QBFC5Lib.IVendorRetList
                    Dim vrQBId As QBFC5Lib.IVendorRet
                    vrlQBId = funGetVendors()
                    If vrlQBId IsNot Nothing Then
                        Dim strConTypes As String = clsProcs.gf_GetConTypes
                        ' Vendors are the contacts whose contact_type is in the list from
                        ' gf_GetConTypes, the same function the Employee query uses with NOT IN.
                        ' Their link lives in contact.QB_ID, read here under the QBLinkID alias,
                        ' while clients use contact.QBLinkID, so one contact can carry both links.
                        ' The LEFT JOIN keeps vendors that have no mailing address, with NULL name
                        ' parts.
                        strBQSQL = "SELECT [Contact].contact_id As EmployeeID,[Contact].company_name as Company, address.first_name as EmpFName, address.middle_initial as EmpMI, address.last_name as EmpLName, QB_ID As QBLinkID  From " &
                                   "Contact LEFT JOIN address ON contact.contact_id=address.contact_id AND mailing_flag = 1 " &
                                   "WHERE contact_type IN (" & strConTypes & ")"
                        dtaBQ = New OleDb.OleDbDataAdapter(strBQSQL, mdlDecl.[Global].Connection)
                        dtaBQ.Fill(dtBQData)
                        lngBQCount = dtBQData.Rows.Count - 1
                        If lngBQCount < 0 Then
                            MessageBox.Show("There are no Vendors" & vbCr &
                                            "in the " & gs_AppName & " data file.",
                                            gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            For lngBQControl = 0 To lngBQCount
                                If clsProgress.funGetCancelStatus Then
                                    Exit For
                                End If
                                clsProgress.subUpdateProgressWindow(lngBQControl + 1, lngBQCount + 1)
                                blnReturnValue = False
                                ' QBLinkID here is the QB_ID column under its alias. The stored-ID
                                ' test therefore reads the contact's vendor link, not its customer
                                ' link.
                                If dtBQData.Rows(lngBQControl).Item("QBLinkID") & "" <> "" Then
                                    Dim strQBId As String = dtBQData.Rows(lngBQControl).Item("QBLinkID") & ""
                                    For lngQBControl = 0 To vrlQBId.Count - 1
                                        If clsProgress.funGetCancelStatus Then
                                            Exit For
                                        End If
                                        vrQBId = vrlQBId.GetAt(lngQBControl)
                                        If strQBId = vrQBId.ListID.GetValue Then
                                            rowDWToAddToGrid = mdlDecl.LinkedTables.Vendor.NewRow
                                            With rowDWToAddToGrid
                                                ' The contact ID arrives under the EmployeeID alias
                                                ' and is stored as VendorID.
                                                .Item("VendorID") = dtBQData.Rows(lngBQControl).Item("EmployeeID")
                                                .Item("Company") = dtBQData.Rows(lngBQControl).Item("Company")
                                                .Item("FirstName") = dtBQData.Rows(lngBQControl).Item("EmpFName")
                                                .Item("MiddleName") = dtBQData.Rows(lngBQControl).Item("EmpMI")
                                                .Item("LastName") = dtBQData.Rows(lngBQControl).Item("EmpLName")
                                                ' This fallback applies only on the stored-ID path;
                                                ' auto-linked and unlinked vendor rows keep the BQ
                                                ' name parts as read. ToString turns a DBNull name
                                                ' into "", so NULL counts as blank in this test.
                                                If ((dtBQData.Rows(lngBQControl).Item("EmpFName").ToString.Trim = "") And (dtBQData.Rows(lngBQControl).Item("EmpLName").ToString.Trim = "")) Then
                                                    ' Only FirstName is overwritten, and it receives the
                                                    ' whole QuickBooks Name. MiddleName and LastName
                                                    ' keep their blank BQ values.
                                                    If vrQBId.Name IsNot Nothing Then .Item("FirstName") = vrQBId.Name.GetValue
                                                End If
                                                ' QBName is the vendor's list name. It is set
                                                ' whether or not the person name parts exist.
                                                If vrQBId.Name IsNot Nothing Then .Item("QBName") = vrQBId.Name.GetValue
                                                If vrQBId.FirstName IsNot Nothing Then .Item("QBFirstName") = vrQBId.FirstName.GetValue
                                                If vrQBId.MiddleName IsNot Nothing Then .Item("QBMiddleName") = vrQBId.MiddleName.GetValue
                                                If vrQBId.LastName IsNot Nothing Then .Item("QBLastName") = vrQBId.LastName.GetValue
                                                .Item("QBLinkID") = vrQBId.ListID.GetValue
                                            End With
                                            mdlDecl.LinkedTables.Vendor.Rows.Add(rowDWToAddToGrid)
                                            blnReturnValue = True
                                            Exit For
                                        End If
                                    Next
                                End If
                                If frmMainQBLink.DefInstance.AutoMatch Then
                                    If Not blnReturnValue Then
                                        Dim Fname, Lname, Mname As String
                                        For lngQBControl = 0 To vrlQBId.Count - 1
                                            If clsProgress.funGetCancelStatus Then
                                                Exit For
                                            End If
                                            vrQBId = vrlQBId.GetAt(lngQBControl)
                                            If vrQBId.FirstName Is Nothing Then Fname = "" Else Fname = vrQBId.FirstName.GetValue
                                            If vrQBId.MiddleName Is Nothing Then Mname = "" Else Mname = vrQBId.MiddleName.GetValue
                                            If vrQBId.LastName Is Nothing Then Lname = "" Else Lname = vrQBId.LastName.GetValue
                                            ' Vendors are matched on the three person name parts
                                            ' only; Company is not compared. A company-only vendor
                                            ' on both sides reads as "", "", "" and pairs with the
                                            ' first QuickBooks vendor that has no person name and
                                            ' is not already linked.
                                            If (dtBQData.Rows(lngBQControl).Item("EmpFName") & "" = Fname AndAlso
                                            dtBQData.Rows(lngBQControl).Item("EmpLName") & "" = Lname AndAlso
                                            dtBQData.Rows(lngBQControl).Item("EmpMI") & "" = Mname) Then

                                                If Not funIsAlredyLinked("Vendor", vrQBId.ListID.GetValue, eType.None) Then
                                                    'match found! add it to the DB table
                                                    strBQSQL = "UPDATE contact SET QB_ID = '" & vrQBId.ListID.GetValue.ToString.Replace("'", "''") &
                                                               "' WHERE contact_id = '" & dtBQData.Rows(lngBQControl).Item("EmployeeID").ToString.Replace("'", "''") & "'"
                                                    ' The vendor link goes to contact.QB_ID, the column
                                                    ' the SELECT reads back as QBLinkID. The next run
                                                    ' then finds this pair in the stored-ID scan.
                                                    clsProcs.funExecuteQuery(strBQSQL)
                                                    rowDWToAddToGrid = mdlDecl.LinkedTables.Vendor.NewRow
                                                    With rowDWToAddToGrid
                                                        .Item("VendorID") = dtBQData.Rows(lngBQControl).Item("EmployeeID")
                                                        .Item("Company") = dtBQData.Rows(lngBQControl).Item("Company")
                                                        .Item("FirstName") = dtBQData.Rows(lngBQControl).Item("EmpFName")
                                                        .Item("MiddleName") = dtBQData.Rows(lngBQControl).Item("EmpMI")
                                                        .Item("LastName") = dtBQData.Rows(lngBQControl).Item("EmpLName")
                                                        If vrQBId.Name IsNot Nothing Then .Item("QBName") = vrQBId.Name.GetValue
                                                        If vrQBId.FirstName IsNot Nothing Then .Item("QBFirstName") = vrQBId.FirstName.GetValue
                                                        If vrQBId.MiddleName IsNot Nothing Then .Item("QBMiddleName") = vrQBId.MiddleName.GetValue
                                                        If vrQBId.LastName IsNot Nothing Then .Item("QBLastName") = vrQBId.LastName.GetValue
                                                        .Item("QBLinkID") = vrQBId.ListID.GetValue
                                                    End With
                                                    mdlDecl.LinkedTables.Vendor.Rows.Add(rowDWToAddToGrid)
                                                    blnReturnValue = True
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                                If Not blnReturnValue Then
                                    rowDWToAddToGrid = mdlDecl.AOTables.Vendor.NewRow
                                    With rowDWToAddToGrid
                                        .Item("VendorID") = dtBQData.Rows(lngBQControl).Item("EmployeeID")
                                        .Item("Company") = dtBQData.Rows(lngBQControl).Item("Company")
                                        .Item("FirstName") = dtBQData.Rows(lngBQControl).Item("EmpFName")
                                        .Item("MiddleName") = dtBQData.Rows(lngBQControl).Item("EmpMI")
                                        .Item("LastName") = dtBQData.Rows(lngBQControl).Item("EmpLName")
                                    End With
                                    mdlDecl.AOTables.Vendor.Rows.Add(rowDWToAddToGrid)
                                End If
                            Next

                            ' Lists the QuickBooks vendors that no linked vendor row points to. No
                            ' Sublevel test applies here, so every vendor in the list is
                            ' considered.
                            For lngQBControl = 0 To vrlQBId.Count - 1
                                If clsProgress.funGetCancelStatus Then
                                    Exit For
                                End If
                                vrQBId = vrlQBId.GetAt(lngQBControl)
                                Dim existingRows() As DataRow = mdlDecl.LinkedTables.Vendor.Select("QBLinkID='" & vrQBId.ListID.GetValue & "'")
                                If existingRows.Length <= 0 Then
                                    rowDWToAddToGrid = mdlDecl.QBTables.Vendor.NewRow
                                    With rowDWToAddToGrid
                                        If vrQBId.Name IsNot Nothing Then .Item("QBName") = vrQBId.Name.GetValue
                                        If vrQBId.FirstName IsNot Nothing Then .Item("QBFirstName") = vrQBId.FirstName.GetValue
                                        If vrQBId.MiddleName IsNot Nothing Then .Item("QBMiddleName") = vrQBId.MiddleName.GetValue
                                        If vrQBId.LastName IsNot Nothing Then .Item("QBLastName") = vrQBId.LastName.GetValue
                                        .Item("QBLinkID") = vrQBId.ListID.GetValue
                                    End With
                                    mdlDecl.QBTables.Vendor.Rows.Add(rowDWToAddToGrid)
                                End If
                            Next
                        End If
                    End If
                    clsProgress.subCloseProgressWindow()

                    'Set the grid data DataSource
                    grdLinked.DataSource = Nothing
                    grdBQUnLinked.DataSource = Nothing
                    grdQuickBooksUnLinked.DataSource = Nothing

                    grdLinked.DataSource = mdlDecl.LinkedTables.Vendor
                    grdBQUnLinked.DataSource = mdlDecl.AOTables.Vendor
                    grdQuickBooksUnLinked.DataSource = mdlDecl.QBTables.Vendor
                ' Activity module. BQ job codes from two tables are paired with QuickBooks service
                ' items, either by QBLinkID or, when AutoMatch is on, by description against item
                ' Name.
                Case DataModule.Activity
                    'ACTIVITIES
                    clsProgress.subShowProgressWindow("Matching Job Codes/Service Items...")
                    If mdlDecl.LinkedTables.Activity IsNot Nothing Then
                        mdlDecl.LinkedTables.Activity.Clear()
                    End If
                    If mdlDecl.AOTables.Activity IsNot Nothing Then
                        mdlDecl.AOTables.Activity.Clear()
                    End If
                    If mdlDecl.QBTables.Activity IsNot Nothing Then
                        mdlDecl.QBTables.Activity.Clear()
                    End If
                    Application.DoEvents()
                    Dim ilrQBId As QBFC5Lib.IItemServiceRetList
                    Dim ireQBId As QBFC5Lib.IItemServiceRet
                    ilrQBId = funGetActivities()
                    If ilrQBId IsNot Nothing Then
                        ' Firm-wide job codes (pfjc 1) and project job codes not tied to one of
                        ' them (pfjc 0) are read together, and a NULL active flag counts as
                        ' active. UNION ALL keeps every row even when an ID or description
                        ' repeats.
                        strBQSQL = "SELECT pref_job_code_id As ActivityID, description As ActivityDescription, QBLinkID, ISNULL(active_flag, 1) As isActive, 1 As pfjc FROM pref_job_codes  "
                        strBQSQL = strBQSQL & " UNION ALL "
                        ' UNION ALL pairs columns by position, not by alias. Both SELECTs must
                        ' therefore keep the same five columns in the same order. Because of
                        ' ISNULL, a code whose active flag is NULL reads as 1, just like a flag
                        ' that holds 1.
                        strBQSQL = strBQSQL & "SELECT project_job_code_id as ActivityID, job_code_name as ActivityDescription, QBLinkID, ISNULL(flag_active, 1) As isActive, 0 As pfjc FROM project_job_code  WHERE pref_job_code_id is null  "

                        dtaBQ = New OleDb.OleDbDataAdapter(strBQSQL, mdlDecl.[Global].Connection)
                        dtaBQ.Fill(dtBQData)
                        lngBQCount = dtBQData.Rows.Count - 1
                        If lngBQCount < 0 Then
                            MessageBox.Show("There are no Activities" & vbCr &
                                            "in the " & gs_AppName & " data file.",
                                            gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            For lngBQControl = 0 To lngBQCount
                                If clsProgress.funGetCancelStatus Then
                                    Exit For
                                End If
                                clsProgress.subUpdateProgressWindow(lngBQControl + 1, lngBQCount + 1)
                                blnReturnValue = False
                                ' Both job-code tables feed the same QBLinkID column, so the
                                ' stored-ID test works the same for either kind of code.
                                If dtBQData.Rows(lngBQControl).Item("QBLinkID") & "" <> "" Then
                                    Dim strQBId As String = dtBQData.Rows(lngBQControl).Item("QBLinkID") & ""
                                    For lngQBControl = 0 To ilrQBId.Count - 1
                                        If clsProgress.funGetCancelStatus Then
                                            Exit For
                                        End If
                                        ireQBId = ilrQBId.GetAt(lngQBControl)
                                        If strQBId = ireQBId.ListID.GetValue Then
                                            rowDWToAddToGrid = mdlDecl.LinkedTables.Activity.NewRow
                                            With rowDWToAddToGrid
                                                ' ActivityID may come from either table. The linked
                                                ' row does not record which one, because pfjc is not
                                                ' copied into it.
                                                .Item("ActivityID") = dtBQData.Rows(lngBQControl).Item("ActivityID")
                                                .Item("Description") = dtBQData.Rows(lngBQControl).Item("ActivityDescription")
                                                .Item("isActive") = dtBQData.Rows(lngBQControl).Item("isActive")
                                                If ireQBId.Name IsNot Nothing Then .Item("QBName") = ireQBId.Name.GetValue
                                                .Item("QBLinkID") = ireQBId.ListID.GetValue
                                                .Item("isQBActive") = ireQBId.IsActive.GetValue
                                            End With
                                            mdlDecl.LinkedTables.Activity.Rows.Add(rowDWToAddToGrid)
                                            blnReturnValue = True
                                            Exit For
                                        End If
                                    Next
                                End If
                                If frmMainQBLink.DefInstance.AutoMatch Then
                                    If Not blnReturnValue Then
                                        Dim itemName As String
                                        ' Holds an eType, not a Boolean, despite its prefix. It is
                                        ' passed to the already-linked check and then picks the
                                        ' table that the link is written to.
                                        Dim blnProjectJobCode As eType
                                        For lngQBControl = 0 To ilrQBId.Count - 1
                                            If clsProgress.funGetCancelStatus Then
                                                Exit For
                                            End If
                                            ireQBId = ilrQBId.GetAt(lngQBControl)
                                            'will only matched on name
                                            If ireQBId.Name Is Nothing Then itemName = "" Else itemName = ireQBId.Name.GetValue
                                            ' Matched on name only: the BQ description must equal
                                            ' the QuickBooks item Name, with a NULL description
                                            ' read as "".
                                            If dtBQData.Rows(lngBQControl).Item("ActivityDescription").ToString = (itemName) Then

                                                ' IIf evaluates both branches, which does no harm
                                                ' here because both are constants.
                                                blnProjectJobCode = IIf(dtBQData.Rows(lngBQControl).Item("pfjc") = 1, eType.PrefJobCode, eType.ProjectJobCode)
                                                ' Unlike the other Cases, this guard passes the
                                                ' job-code kind instead of eType.None.
                                                If Not funIsAlredyLinked("Activity", ireQBId.ListID.GetValue, blnProjectJobCode) Then
                                                    'match found! add it to the DB table
                                                    If blnProjectJobCode = eType.PrefJobCode Then
                                                        ' ActivityID values come from two tables, so pfjc,
                                                        ' not the ID, decides which table the link is
                                                        ' written to: pref_job_codes for 1, project_job_code
                                                        ' for 0.
                                                        strBQSQL = "UPDATE pref_job_codes SET QBLinkID = '" & ireQBId.ListID.GetValue.ToString.Replace("'", "''") &
                                                           "' WHERE pref_job_code_id = '" & dtBQData.Rows(lngBQControl).Item("ActivityID").ToString.Replace("'", "''") & "'"
                                                    Else
                                                        strBQSQL = "UPDATE project_job_code SET QBLinkID = '" & ireQBId.ListID.GetValue.ToString.Replace("'", "''") &
                                                           "' WHERE project_job_code_id = '" & dtBQData.Rows(lngBQControl).Item("ActivityID").ToString.Replace("'", "''") & "'"
                                                    End If
                                                    ' Whichever UPDATE was built runs here. It writes
                                                    ' the ListID to the job-code table the row came
                                                    ' from, so the next run finds the pair in the
                                                    ' stored-ID scan.
                                                    clsProcs.funExecuteQuery(strBQSQL)
                                                    rowDWToAddToGrid = mdlDecl.LinkedTables.Activity.NewRow
                                                    With rowDWToAddToGrid
                                                        .Item("ActivityID") = dtBQData.Rows(lngBQControl).Item("ActivityID")
                                                        .Item("Description") = dtBQData.Rows(lngBQControl).Item("ActivityDescription")
                                                        If ireQBId.Name IsNot Nothing Then .Item("QBName") = ireQBId.Name.GetValue
                                                        .Item("QBLinkID") = ireQBId.ListID.GetValue
                                                        .Item("isActive") = dtBQData.Rows(lngBQControl).Item("isActive")
                                                        .Item("isQBActive") = ireQBId.IsActive.GetValue
                                                    End With
                                                    mdlDecl.LinkedTables.Activity.Rows.Add(rowDWToAddToGrid)
                                                    blnReturnValue = True
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                                If Not blnReturnValue Then
                                    rowDWToAddToGrid = mdlDecl.AOTables.Activity.NewRow
                                    With rowDWToAddToGrid
                                        .Item("ActivityID") = dtBQData.Rows(lngBQControl).Item("ActivityID")
                                        .Item("Description") = dtBQData.Rows(lngBQControl).Item("ActivityDescription")
                                        .Item("isActive") = dtBQData.Rows(lngBQControl).Item("isActive")
                                    End With
                                    mdlDecl.AOTables.Activity.Rows.Add(rowDWToAddToGrid)
                                End If
                            Next

                            ' Lists the service items that no linked job-code row points to,
                            ' whichever table that row came from.
                            For lngQBControl = 0 To ilrQBId.Count - 1
                                If clsProgress.funGetCancelStatus Then
                                    Exit For
                                End If
                                ireQBId = ilrQBId.GetAt(lngQBControl)
                                Dim existingRows() As DataRow = mdlDecl.LinkedTables.Activity.Select("QBLinkID='" & ireQBId.ListID.GetValue & "'")
                                If existingRows.Length <= 0 Then
                                    rowDWToAddToGrid = mdlDecl.QBTables.Activity.NewRow
                                    With rowDWToAddToGrid
                                        If ireQBId.Name IsNot Nothing Then .Item("QBName") = ireQBId.Name.GetValue
                                        .Item("QBLinkID") = ireQBId.ListID.GetValue
                                        .Item("isActive") = ireQBId.IsActive.GetValue
                                    End With
                                    mdlDecl.QBTables.Activity.Rows.Add(rowDWToAddToGrid)
                                End If
                            Next
                        End If
                    End If
                    clsProgress.subCloseProgressWindow()

                    'Set the grid data DataSource
                    grdLinked.DataSource = Nothing
                    grdBQUnLinked.DataSource = Nothing
                    grdQuickBooksUnLinked.DataSource = Nothing

                    grdLinked.DataSource = mdlDecl.LinkedTables.Activity
                    grdBQUnLinked.DataSource = mdlDecl.AOTables.Activity
                    grdQuickBooksUnLinked.DataSource = mdlDecl.QBTables.Activity
                ' Expense module. BQ account codes are paired with QuickBooks other-charge items,
                ' either by QBLinkID or, when AutoMatch is on, by code against item Name.
                Case DataModule.Expense
                    'EXPENSES
                    clsProgress.subShowProgressWindow("Matching Expense Codes/Other Charge Items...")
                    If mdlDecl.LinkedTables.Expense IsNot Nothing Then
                        mdlDecl.LinkedTables.Expense.Clear()
                    End If
                    If mdlDecl.AOTables.Expense IsNot Nothing Then
                        mdlDecl.AOTables.Expense.Clear()
                    End If
                    If mdlDecl.QBTables.Expense IsNot Nothing Then
                        mdlDecl.QBTables.Expense.Clear()
                    End If
                    Application.DoEvents()
                    Dim iolrQBId As QBFC5Lib.IItemOtherChargeRetList
                    Dim ioreQBId As QBFC5Lib.IItemOtherChargeRet
                    iolrQBId = funGetExpenseCodes()
                    If iolrQBId IsNot Nothing Then
                        ' The code column is aliased ExpID and the name column ExpDescription;
                        ' auto-matching below uses the code, not the name.
                        strBQSQL = "SELECT account_code_id, code As ExpID, name As ExpDescription, QBLinkID FROM account_code"
                        dtaBQ = New OleDb.OleDbDataAdapter(strBQSQL, mdlDecl.[Global].Connection)
                        dtaBQ.Fill(dtBQData)
                        lngBQCount = dtBQData.Rows.Count - 1
                        If lngBQCount < 0 Then
                            MessageBox.Show("There are no Expense Codes" & vbCr &
                                            "in the " & gs_AppName & " data file.",
                                            gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            For lngBQControl = 0 To lngBQCount
                                If clsProgress.funGetCancelStatus Then
                                    Exit For
                                End If
                                clsProgress.subUpdateProgressWindow(lngBQControl + 1, lngBQCount + 1)
                                blnReturnValue = False
                                If dtBQData.Rows(lngBQControl).Item("QBLinkID") & "" <> "" Then
                                    Dim strQBId As String = dtBQData.Rows(lngBQControl).Item("QBLinkID") & ""
                                    For lngQBControl = 0 To iolrQBId.Count - 1
                                        If clsProgress.funGetCancelStatus Then
                                            Exit For
                                        End If
                                        ioreQBId = iolrQBId.GetAt(lngQBControl)
                                        If strQBId = ioreQBId.ListID.GetValue Then
                                            rowDWToAddToGrid = mdlDecl.LinkedTables.Expense.NewRow
                                            With rowDWToAddToGrid
                                                ' Read as Account_Code_ID, although the SELECT
                                                ' returns account_code_id. DataRow lookup by name
                                                ' falls back to a case-insensitive match, so both
                                                ' spellings reach the same column, as
                                                ' Account_Code_Id does further down.
                                                .Item("Account_Code_ID") = dtBQData.Rows(lngBQControl).Item("Account_Code_ID")
                                                ' ExpenseID holds the code, read through the ExpID
                                                ' alias. The account_code_id key goes to
                                                ' Account_Code_ID.
                                                .Item("ExpenseID") = dtBQData.Rows(lngBQControl).Item("ExpID")
                                                .Item("Description") = dtBQData.Rows(lngBQControl).Item("ExpDescription")
                                                ' Other-charge items are shown by Name only; this
                                                ' Case reads no QuickBooks active flag.
                                                If ioreQBId.Name IsNot Nothing Then .Item("QBName") = ioreQBId.Name.GetValue
                                                .Item("QBLinkID") = ioreQBId.ListID.GetValue
                                            End With
                                            mdlDecl.LinkedTables.Expense.Rows.Add(rowDWToAddToGrid)
                                            blnReturnValue = True
                                            Exit For
                                        End If
                                    Next
                                End If
                                If frmMainQBLink.DefInstance.AutoMatch Then
                                    If Not blnReturnValue Then
                                        Dim itemName As String
                                        For lngQBControl = 0 To iolrQBId.Count - 1
                                            If clsProgress.funGetCancelStatus Then
                                                Exit For
                                            End If
                                            ioreQBId = iolrQBId.GetAt(lngQBControl)
                                            'will only match name
                                            If ioreQBId.Name Is Nothing Then itemName = "" Else itemName = ioreQBId.Name.GetValue
                                            ' The expense code, not its name, must equal the
                                            ' QuickBooks item Name. For example, code "TRAVEL"
                                            ' links to an Other Charge item named TRAVEL.
                                            If (dtBQData.Rows(lngBQControl).Item("ExpID") & "" = itemName) Then
                                                If Not funIsAlredyLinked("Expense", ioreQBId.ListID.GetValue, eType.None) Then
                                                    'match found! add it to the DB table
                                                    strBQSQL = "UPDATE account_code SET QBLinkID = '" & ioreQBId.ListID.GetValue.ToString.Replace("'", "''") &
                                                               "' WHERE account_code_id = '" & dtBQData.Rows(lngBQControl).Item("Account_Code_ID").ToString.Replace("'", "''") & "'"
                                                    ' The link is written by account_code_id, the key
                                                    ' column, even though the match itself compared the
                                                    ' code text.
                                                    clsProcs.funExecuteQuery(strBQSQL)
                                                    rowDWToAddToGrid = mdlDecl.LinkedTables.Expense.NewRow
                                                    With rowDWToAddToGrid
                                                        .Item("Account_Code_ID") = dtBQData.Rows(lngBQControl).Item("Account_Code_ID")
                                                        .Item("ExpenseID") = dtBQData.Rows(lngBQControl).Item("ExpID")
                                                        .Item("Description") = dtBQData.Rows(lngBQControl).Item("ExpDescription")
                                                        If ioreQBId.Name IsNot Nothing Then .Item("QBName") = ioreQBId.Name.GetValue
                                                        .Item("QBLinkID") = ioreQBId.ListID.GetValue
                                                    End With
                                                    mdlDecl.LinkedTables.Expense.Rows.Add(rowDWToAddToGrid)
                                                    blnReturnValue = True
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                                If Not blnReturnValue Then
                                    rowDWToAddToGrid = mdlDecl.AOTables.Expense.NewRow
                                    With rowDWToAddToGrid
                                        .Item("Account_Code_Id") = dtBQData.Rows(lngBQControl).Item("Account_Code_Id")
                                        .Item("ExpenseID") = dtBQData.Rows(lngBQControl).Item("ExpID")
                                        .Item("Description") = dtBQData.Rows(lngBQControl).Item("ExpDescription")
                                    End With
                                    mdlDecl.AOTables.Expense.Rows.Add(rowDWToAddToGrid)
                                End If
                            Next

                            ' Lists the other-charge items that no linked expense row points to.
                            For lngQBControl = 0 To iolrQBId.Count - 1
                                If clsProgress.funGetCancelStatus Then
                                    Exit For
                                End If
                                ioreQBId = iolrQBId.GetAt(lngQBControl)
                                Dim existingRows() As DataRow = mdlDecl.LinkedTables.Expense.Select("QBLinkID='" & ioreQBId.ListID.GetValue & "'")
                                If existingRows.Length <= 0 Then
                                    rowDWToAddToGrid = mdlDecl.QBTables.Expense.NewRow
                                    With rowDWToAddToGrid
                                        If ioreQBId.Name IsNot Nothing Then .Item("QBName") = ioreQBId.Name.GetValue
                                        .Item("QBLinkID") = ioreQBId.ListID.GetValue
                                    End With
                                    mdlDecl.QBTables.Expense.Rows.Add(rowDWToAddToGrid)
                                End If
                            Next
                        End If
                    End If
                    clsProgress.subCloseProgressWindow()

                    'Set the grid data DataSource
                    grdLinked.DataSource = Nothing
                    grdBQUnLinked.DataSource = Nothing
                    grdQuickBooksUnLinked.DataSource = Nothing

                    grdLinked.DataSource = mdlDecl.LinkedTables.Expense
                    grdBQUnLinked.DataSource = mdlDecl.AOTables.Expense
                    grdQuickBooksUnLinked.DataSource = mdlDecl.QBTables.Expense
                ' TimeEntry module. BQ time slips are paired with QuickBooks time-tracking
                ' transactions by a stored TxnID only.
                Case DataModule.TimeEntry
                    'TIME
                    clsProgress.subShowProgressWindow("Matching Time records...")
                    If mdlDecl.LinkedTables.TimeEntry IsNot Nothing Then
                        mdlDecl.LinkedTables.TimeEntry.Clear()
                    End If
                    If mdlDecl.AOTables.TimeEntry IsNot Nothing Then
                        mdlDecl.AOTables.TimeEntry.Clear()
                    End If
                    If mdlDecl.QBTables.TimeEntry IsNot Nothing Then
                        mdlDecl.QBTables.TimeEntry.Clear()
                    End If
                    Application.DoEvents()
                    Dim tlrQBId As QBFC5Lib.ITimeTrackingRetList
                    Dim treQBId As QBFC5Lib.ITimeTrackingRet
                    tlrQBId = funGetTimeEntries()
                    ' These are reused for every QuickBooks time record, and each
                    ' Duration.GetValue call overwrites them.
                    Dim blnHours, blnMins, blnSecs As Short
                    Dim blnIsBillable As Boolean

                    If tlrQBId IsNot Nothing Then
                        ' Names come from the clc_ display columns of the same table, so no join
                        ' is needed.
                        strBQSQL = "SELECT Time_expense_id As TEID, " &
                                   "clc_display_user_name AS EmployeeName, clc_display_jobcodename As ActivityDescription, " &
                                   "clc_Project_Name As ProjectName, slip_date As TEDate, hours As TEHours, TimeEntry.QBLinkID " &
                                   "FROM Time_Expense As TimeEntry " &
                                   "WHERE slip_type_id = 1"

                        dtaBQ = New OleDb.OleDbDataAdapter(strBQSQL, mdlDecl.[Global].Connection)
                        dtaBQ.Fill(dtBQData)
                        lngBQCount = dtBQData.Rows.Count - 1
                        If lngBQCount < 0 Then
                            MessageBox.Show("There are no Time records" & vbCr &
                                            "in the " & gs_AppName & " data file.",
                                            gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            ' Declared once for the whole Case, unlike in the other Cases, and
                            ' assigned again for every QuickBooks record in the unlinked pass.
                            Dim existingRows() As DataRow
                            ' Time records have no AutoMatch pass. They link only through a stored
                            ' ID, and every other row goes to the BQ-unlinked table.
                            For lngBQControl = 0 To lngBQCount
                                If clsProgress.funGetCancelStatus Then
                                    Exit For
                                End If
                                clsProgress.subUpdateProgressWindow(lngBQControl + 1, lngBQCount + 1)
                                blnReturnValue = False
                                If dtBQData.Rows(lngBQControl).Item("QBLinkID") & "" <> "" Then
                                    Dim strQBId As String = dtBQData.Rows(lngBQControl).Item("QBLinkID") & ""
                                    For lngQBControl = 0 To tlrQBId.Count - 1
                                        If clsProgress.funGetCancelStatus Then
                                            Exit For
                                        End If
                                        treQBId = tlrQBId.GetAt(lngQBControl)
                                        ' Transactions are matched on TxnID; list records such as
                                        ' employees use ListID.
                                        If strQBId = treQBId.TxnID.GetValue Then
                                            rowDWToAddToGrid = mdlDecl.LinkedTables.TimeEntry.NewRow
                                            With rowDWToAddToGrid
                                                ' Convert.ToString stores the ID as text. A DBNull
                                                ' ID becomes an empty string instead of raising an
                                                ' error.
                                                .Item("TEID") = Convert.ToString(dtBQData.Rows(lngBQControl).Item("TEID"))
                                                .Item("EmpName") = dtBQData.Rows(lngBQControl).Item("EmployeeName")
                                                .Item("ActivityDesc") = dtBQData.Rows(lngBQControl).Item("ActivityDescription")
                                                .Item("ProjectName") = dtBQData.Rows(lngBQControl).Item("ProjectName")
                                                .Item("TEDate") = dtBQData.Rows(lngBQControl).Item("TEDate")
                                                ' TEHours is the BQ hours column as read. The
                                                ' QuickBooks duration goes to QBHrs in decimal
                                                ' hours, so the two sit in parallel columns. For
                                                ' example, BQ 2.5 beside a QuickBooks 2 h 30 min
                                                ' shows 2.5 in both.
                                                .Item("TEHours") = dtBQData.Rows(lngBQControl).Item("TEHours")
                                                ' Both the reference and its FullName are tested.
                                                ' QBFC returns Nothing for a reference QuickBooks
                                                ' did not send, and a reference may also come
                                                ' without a FullName.
                                                If treQBId.EntityRef IsNot Nothing AndAlso treQBId.EntityRef.FullName IsNot Nothing Then .Item("QBEmpName") = treQBId.EntityRef.FullName.GetValue
                                                If treQBId.ItemServiceRef IsNot Nothing AndAlso treQBId.ItemServiceRef.FullName IsNot Nothing Then .Item("QBActivityDesc") = treQBId.ItemServiceRef.FullName.GetValue
                                                If treQBId.CustomerRef IsNot Nothing AndAlso treQBId.CustomerRef.FullName IsNot Nothing Then .Item("QBProjectName") = treQBId.CustomerRef.FullName.GetValue
                                                If treQBId.TxnDate IsNot Nothing Then .Item("QBDate") = treQBId.TxnDate.GetValue
                                                If treQBId.Duration IsNot Nothing Then
                                                    ' GetValue writes the hours, minutes, seconds and
                                                    ' billable flag into the four variables passed
                                                    ' ByRef.
                                                    treQBId.Duration.GetValue(blnHours, blnMins, blnSecs, blnIsBillable)
                                                    ' Hours and minutes become decimal hours and the
                                                    ' seconds are dropped. For example, 2 h 30 min gives
                                                    ' 2 + 30/60 = 2.5, and 1 h 20 min 45 s gives 1.333….
                                                    ' The / operator divides as Double, so 30/60 is 0.5,
                                                    ' not 0.
                                                    .Item("QBHrs") = blnHours + (blnMins / 60)
                                                End If
                                                .Item("QBLinkID") = treQBId.TxnID.GetValue
                                            End With
                                            mdlDecl.LinkedTables.TimeEntry.Rows.Add(rowDWToAddToGrid)
                                            blnReturnValue = True
                                            Exit For
                                        End If
                                    Next
                                End If
                                If Not blnReturnValue Then
                                    rowDWToAddToGrid = mdlDecl.AOTables.TimeEntry.NewRow
                                    With rowDWToAddToGrid
                                        .Item("TEID") = Convert.ToString(dtBQData.Rows(lngBQControl).Item("TEID"))
                                        .Item("EmpName") = dtBQData.Rows(lngBQControl).Item("EmployeeName")
                                        .Item("ActivityDesc") = dtBQData.Rows(lngBQControl).Item("ActivityDescription")
                                        .Item("ProjectName") = dtBQData.Rows(lngBQControl).Item("ProjectName")
                                        .Item("TEDate") = dtBQData.Rows(lngBQControl).Item("TEDate")
                                        .Item("TEHours") = dtBQData.Rows(lngBQControl).Item("TEHours")
                                    End With
                                    mdlDecl.AOTables.TimeEntry.Rows.Add(rowDWToAddToGrid)
                                End If
                            Next
                            ' A QuickBooks time record is unlinked when no linked row carries its
                            ' TxnID.
                            For lngQBControl = 0 To tlrQBId.Count - 1
                                If clsProgress.funGetCancelStatus Then
                                    Exit For
                                End If
                                treQBId = tlrQBId.GetAt(lngQBControl)
                                ' Looked up by TxnID, the same value that the linked rows store in
                                ' QBLinkID.
                                existingRows = mdlDecl.LinkedTables.TimeEntry.Select("QBLinkID='" & treQBId.TxnID.GetValue & "'")
                                If existingRows.Length <= 0 Then
                                    rowDWToAddToGrid = mdlDecl.QBTables.TimeEntry.NewRow
                                    With rowDWToAddToGrid
                                        If treQBId.EntityRef IsNot Nothing AndAlso treQBId.EntityRef.FullName IsNot Nothing Then .Item("QBEmpName") = treQBId.EntityRef.FullName.GetValue
                                        If treQBId.ItemServiceRef IsNot Nothing AndAlso treQBId.ItemServiceRef.FullName IsNot Nothing Then .Item("QBActivityDesc") = treQBId.ItemServiceRef.FullName.GetValue
                                        If treQBId.CustomerRef IsNot Nothing AndAlso treQBId.CustomerRef.FullName IsNot Nothing Then .Item("QBProjectName") = treQBId.CustomerRef.FullName.GetValue
                                        If treQBId.TxnDate IsNot Nothing Then .Item("QBDate") = treQBId.TxnDate.GetValue
                                        If treQBId.Duration IsNot Nothing Then
                                            treQBId.Duration.GetValue(blnHours, blnMins, blnSecs, blnIsBillable)
                                            ' Same conversion as for linked rows: hours plus
                                            ' minutes over 60, with seconds dropped. For example,
                                            ' 0 h 45 min gives 0.75.
                                            .Item("QBHrs") = blnHours + (blnMins / 60)
                                        End If
                                        .Item("QBLinkID") = treQBId.TxnID.GetValue
                                    End With
                                    mdlDecl.QBTables.TimeEntry.Rows.Add(rowDWToAddToGrid)
                                End If
                            Next
                        End If
                    End If
                    clsProgress.subCloseProgressWindow()

                    'Set the grid data DataSource
                    grdLinked.DataSource = Nothing
                    grdBQUnLinked.DataSource = Nothing
                    grdQuickBooksUnLinked.DataSource = Nothing

                    grdLinked.DataSource = mdlDecl.LinkedTables.TimeEntry
                    grdBQUnLinked.DataSource = mdlDecl.AOTables.TimeEntry
                    grdQuickBooksUnLinked.DataSource = mdlDecl.QBTables.TimeEntry
                ' Invoice module. BQ invoices are paired with QuickBooks invoices, either by a
                ' stored TxnID or, when AutoMatch is on, by the two amounts, the date and the
                ' customer link.
                Case DataModule.Invoice
                    'INVOICES
                    clsProgress.subShowProgressWindow("Matching Invoices...")
                    If mdlDecl.LinkedTables.Invoice IsNot Nothing Then
                        mdlDecl.LinkedTables.Invoice.Clear()
                    End If
                    If mdlDecl.AOTables.Invoice IsNot Nothing Then
                        mdlDecl.AOTables.Invoice.Clear()
                    End If
                    If mdlDecl.QBTables.Invoice IsNot Nothing Then
                        mdlDecl.QBTables.Invoice.Clear()
                    End If
                    Application.DoEvents()
                    Dim irlQBId As QBFC5Lib.IInvoiceRetList
                    Dim ireQBId As QBFC5Lib.IInvoiceRet
                    ' Called with an empty second argument. The Payment case passes a TxnID in
                    ' that place to fetch the invoices a payment was applied to.
                    irlQBId = funGetInvoices(False, "")
                    If irlQBId IsNot Nothing Then
                        ' The comma joins act as inner joins, so an invoice whose project or
                        ' client row is missing is not read at all.
                        strBQSQL = "SELECT invoice_id As TransactionID, invoice_number As TransactionInvNum, cap_Amount As ServiceAmt, invoice_amount As TransactionInvBillAmt, " &
                               "TransactionTable.create_date As TransactionDate, TransactionTable.invoice_date As InvoiceDate, " &
                               "TransactionTable.project_id As ProjectID, TransactionTable.QBLinkID,Project.QBLinkID As ProjectQBLinkID,Client.QBLinkID As ClientQBLinkID FROM " &
                               "invoice As TransactionTable, Project, contact As Client " &
                               "WHERE TransactionTable.Project_ID=Project.Project_ID And Project.contact_ID=Client.contact_ID;"
                        dtaBQ = New OleDb.OleDbDataAdapter(strBQSQL, mdlDecl.[Global].Connection)
                        dtaBQ.Fill(dtBQData)
                        lngBQCount = dtBQData.Rows.Count - 1
                        If lngBQCount < 0 Then
                            MessageBox.Show("There are no Invoices" & vbCr &
                                            "in the " & gs_AppName & " data file.",
                                            gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            For lngBQControl = 0 To lngBQCount
                                If clsProgress.funGetCancelStatus Then
                                    Exit For
                                End If
                                clsProgress.subUpdateProgressWindow(lngBQControl + 1, lngBQCount + 1)
                                blnReturnValue = False
                                If dtBQData.Rows(lngBQControl).Item("QBLinkID") & "" <> "" Then
                                    Dim strQBId As String = dtBQData.Rows(lngBQControl).Item("QBLinkID") & ""
                                    For lngQBControl = 0 To irlQBId.Count - 1
                                        If clsProgress.funGetCancelStatus Then
                                            Exit For
                                        End If
                                        ireQBId = irlQBId.GetAt(lngQBControl)
                                        ' Invoices pair on TxnID, the transaction ID, not on a
                                        ' ListID.
                                        If strQBId = ireQBId.TxnID.GetValue Then
                                            rowDWToAddToGrid = mdlDecl.LinkedTables.Invoice.NewRow
                                            With rowDWToAddToGrid
                                                ' Stored as text through Convert.ToString, the same
                                                ' form that the unlinked rows and the auto-linked
                                                ' rows use.
                                                .Item("TransactionID") = Convert.ToString(dtBQData.Rows(lngBQControl).Item("TransactionID"))
                                                .Item("InvoiceNum") = dtBQData.Rows(lngBQControl).Item("TransactionInvNum")
                                                ' ServiceAmt is cap_Amount, the value that
                                                ' auto-match compares with the QuickBooks Subtotal.
                                                .Item("ServiceAmt") = dtBQData.Rows(lngBQControl).Item("ServiceAmt")
                                                ' InvoiceAmt is invoice_amount, the value that
                                                ' auto-match compares with funGetInvoiceAmount.
                                                .Item("InvoiceAmt") = dtBQData.Rows(lngBQControl).Item("TransactionInvBillAmt")
                                                ' Date comes from invoice_date, the field that
                                                ' auto-match compares with the QuickBooks TxnDate.
                                                .Item("Date") = dtBQData.Rows(lngBQControl).Item("InvoiceDate")
                                                .Item("ProjectID") = dtBQData.Rows(lngBQControl).Item("ProjectID")
                                                If ireQBId.Subtotal IsNot Nothing Then .Item("QBSubTotal") = ireQBId.Subtotal.GetValue
                                                ' RefNumber is the QuickBooks invoice number. It is
                                                ' shown beside the BQ invoice_number, but the two
                                                ' are never compared.
                                                If ireQBId.RefNumber IsNot Nothing Then .Item("QBInvoiceNum") = ireQBId.RefNumber.GetValue
                                                ' The QuickBooks invoice amount comes from
                                                ' funGetInvoiceAmount, which is given the whole
                                                ' invoice record rather than a single field.
                                                .Item("QBInvoiceAmt") = funGetInvoiceAmount(ireQBId)
                                                If ireQBId.TxnDate IsNot Nothing Then .Item("QBDate") = ireQBId.TxnDate.GetValue
                                                ' CustomerRef.FullName may be a job path such as
                                                ' "Client A:Job B". Here it is shown whole, not cut
                                                ' at the colon as in the Payment case.
                                                If ireQBId.CustomerRef IsNot Nothing AndAlso ireQBId.CustomerRef.FullName IsNot Nothing Then .Item("QBProjectName") = ireQBId.CustomerRef.FullName.GetValue
                                                .Item("QBLinkID") = ireQBId.TxnID.GetValue
                                            End With
                                            mdlDecl.LinkedTables.Invoice.Rows.Add(rowDWToAddToGrid)
                                            blnReturnValue = True
                                            Exit For
                                        End If
                                    Next
                                End If
                                If frmMainQBLink.DefInstance.AutoMatch Then
                                    If Not blnReturnValue Then
                                        ' Holds the QuickBooks Subtotal, an amount, despite its
                                        ' name.
                                        Dim itemName As Double
                                        ' Compared with the BQ invoice_date by full DateTime
                                        ' equality, so the time of day counts. A BQ date stored
                                        ' with 14:30 never equals a QuickBooks TxnDate at
                                        ' midnight.
                                        Dim itemDate As Date
                                        For lngQBControl = 0 To irlQBId.Count - 1
                                            If clsProgress.funGetCancelStatus Then
                                                Exit For
                                            End If
                                            ireQBId = irlQBId.GetAt(lngQBControl)
                                            If ireQBId.Subtotal Is Nothing Then itemName = 0 Else itemName = ireQBId.Subtotal.GetValue
                                            ' A missing QuickBooks date becomes Now, and so does a
                                            ' NULL BQ invoice date below. Now carries the time of
                                            ' day, not just a date.
                                            If ireQBId.TxnDate Is Nothing Then itemDate = Now Else itemDate = ireQBId.TxnDate.GetValue
                                            ' An auto-match needs exact equality on four things:
                                            ' BQ cap_Amount against the QuickBooks Subtotal, BQ
                                            ' invoice_amount against funGetInvoiceAmount, and the
                                            ' two dates. It also needs a customer on the
                                            ' QuickBooks invoice. There is no rounding or
                                            ' tolerance, so 1200.00 against 1200.01 does not
                                            ' match. NULL amounts count as 0. AndAlso stops at the
                                            ' first failed test, so funGetInvoiceAmount runs only
                                            ' for candidates whose Subtotal already equals the
                                            ' service amount.
                                            If Convert.ToDouble(IIf(IsDBNull(dtBQData.Rows(lngBQControl).Item("ServiceAmt")), 0, dtBQData.Rows(lngBQControl).Item("ServiceAmt"))) = itemName AndAlso
                                                Convert.ToDouble(IIf(IsDBNull(dtBQData.Rows(lngBQControl).Item("TransactionInvBillAmt")), 0, dtBQData.Rows(lngBQControl).Item("TransactionInvBillAmt"))) = funGetInvoiceAmount(ireQBId) AndAlso
                                                Convert.ToDateTime(IIf(IsDBNull(dtBQData.Rows(lngBQControl).Item("InvoiceDate")), Now, dtBQData.Rows(lngBQControl).Item("InvoiceDate"))) = itemDate AndAlso
                                                Not ireQBId.CustomerRef Is Nothing Then
                                                ' The QuickBooks invoice's customer may be either
                                                ' the job linked to the BQ project or the top-level
                                                ' customer linked to the client, and either ID is
                                                ' accepted. An empty link on the BQ side cannot
                                                ' equal a non-empty ListID.
                                                If ireQBId.CustomerRef.ListID.GetValue = (dtBQData.Rows(lngBQControl).Item("ProjectQBLinkID") & "") Or ireQBId.CustomerRef.ListID.GetValue = (dtBQData.Rows(lngBQControl).Item("ClientQBLinkID") & "") Then

                                                    ' Invoices are guarded by TxnID, since they are
                                                    ' transactions rather than list records.
                                                    If Not funIsAlredyLinked("Invoice", ireQBId.TxnID.GetValue, eType.None) Then
                                                        'match found! add it to the DB table
                                                        strBQSQL = "UPDATE invoice SET QBLinkID = '" & ireQBId.TxnID.GetValue.ToString.Replace("'", "''") &
                                                                   "' WHERE invoice_id = '{" & Convert.ToString(dtBQData.Rows(lngBQControl).Item("TransactionID")).Replace("'", "''") & "}'"
                                                        clsProcs.funExecuteQuery(strBQSQL)
                                                        rowDWToAddToGrid = mdlDecl.LinkedTables.Invoice.NewRow
                                                        With rowDWToAddToGrid
                                                            .Item("TransactionID") = Convert.ToString(dtBQData.Rows(lngBQControl).Item("TransactionID"))
                                                            .Item("InvoiceNum") = dtBQData.Rows(lngBQControl).Item("TransactionInvNum")
                                                            .Item("ServiceAmt") = dtBQData.Rows(lngBQControl).Item("ServiceAmt")
                                                            .Item("InvoiceAmt") = dtBQData.Rows(lngBQControl).Item("TransactionInvBillAmt")
                                                            .Item("Date") = dtBQData.Rows(lngBQControl).Item("InvoiceDate")
                                                            .Item("ProjectID") = dtBQData.Rows(lngBQControl).Item("ProjectID")
                                                            If ireQBId.Subtotal IsNot Nothing Then .Item("QBSubTotal") = ireQBId.Subtotal.GetValue
                                                            If ireQBId.RefNumber IsNot Nothing Then .Item("QBInvoiceNum") = ireQBId.RefNumber.GetValue
                                                            .Item("QBInvoiceAmt") = funGetInvoiceAmount(ireQBId)
                                                            If ireQBId.TxnDate IsNot Nothing Then .Item("QBDate") = ireQBId.TxnDate.GetValue
                                                            If ireQBId.CustomerRef IsNot Nothing AndAlso ireQBId.CustomerRef.FullName IsNot Nothing Then .Item("QBProjectName") = ireQBId.CustomerRef.FullName.GetValue
                                                            .Item("QBLinkID") = ireQBId.TxnID.GetValue
                                                        End With
                                                        mdlDecl.LinkedTables.Invoice.Rows.Add(rowDWToAddToGrid)
                                                        blnReturnValue = True
                                                        ' The first free QuickBooks invoice that passes
                                                        ' every test wins.
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                                ' Unlinked invoice rows carry only BQ values; the QuickBooks
                                ' columns stay DBNull.
                                If Not blnReturnValue Then
                                    rowDWToAddToGrid = mdlDecl.AOTables.Invoice.NewRow
                                    With rowDWToAddToGrid
                                        .Item("TransactionID") = Convert.ToString(dtBQData.Rows(lngBQControl).Item("TransactionID"))
                                        .Item("InvoiceNum") = dtBQData.Rows(lngBQControl).Item("TransactionInvNum")
                                        .Item("ServiceAmt") = dtBQData.Rows(lngBQControl).Item("ServiceAmt")
                                        .Item("InvoiceAmt") = dtBQData.Rows(lngBQControl).Item("TransactionInvBillAmt")

                                        .Item("Date") = dtBQData.Rows(lngBQControl).Item("InvoiceDate")
                                        .Item("ProjectID") = dtBQData.Rows(lngBQControl).Item("ProjectID")
                                    End With
                                    mdlDecl.AOTables.Invoice.Rows.Add(rowDWToAddToGrid)
                                End If
                            Next

                            ' Lists the QuickBooks invoices whose TxnID no linked row carries.
                            For lngQBControl = 0 To irlQBId.Count - 1
                                If clsProgress.funGetCancelStatus Then
                                    Exit For
                                End If
                                ireQBId = irlQBId.GetAt(lngQBControl)
                                Dim existingRows() As DataRow = mdlDecl.LinkedTables.Invoice.Select("QBLinkID='" & ireQBId.TxnID.GetValue & "'")
                                If existingRows.Length <= 0 Then
                                    rowDWToAddToGrid = mdlDecl.QBTables.Invoice.NewRow
                                    With rowDWToAddToGrid
                                        If ireQBId.Subtotal IsNot Nothing Then .Item("QBSubTotal") = ireQBId.Subtotal.GetValue
                                        If ireQBId.RefNumber IsNot Nothing Then .Item("QBInvoiceNum") = ireQBId.RefNumber.GetValue
                                        ' funGetInvoiceAmount is called once for each invoice
                                        ' listed here, on top of any calls made during matching.
                                        .Item("QBInvoiceAmt") = funGetInvoiceAmount(ireQBId)
                                        If ireQBId.TxnDate IsNot Nothing Then .Item("QBDate") = ireQBId.TxnDate.GetValue
                                        If ireQBId.CustomerRef IsNot Nothing AndAlso ireQBId.CustomerRef.FullName IsNot Nothing Then .Item("QBProjectName") = ireQBId.CustomerRef.FullName.GetValue
                                        .Item("QBLinkID") = ireQBId.TxnID.GetValue
                                    End With
                                    mdlDecl.QBTables.Invoice.Rows.Add(rowDWToAddToGrid)
                                End If
                            Next
                        End If
                    End If
                    clsProgress.subCloseProgressWindow()

                    'Set the grid data DataSource
                    grdLinked.DataSource = Nothing
                    grdBQUnLinked.DataSource = Nothing
                    grdQuickBooksUnLinked.DataSource = Nothing

                    grdLinked.DataSource = mdlDecl.LinkedTables.Invoice
                    grdBQUnLinked.DataSource = mdlDecl.AOTables.Invoice
                    grdQuickBooksUnLinked.DataSource = mdlDecl.QBTables.Invoice
                ' Payment module. BQ payments are paired with two QuickBooks sources: the payment
                ' list from funGetPayments and the retainer table from
                ' funGetFromAndTransferRetainerPayments. Both sources feed the stored-ID pairing,
                ' the auto-match and the unlinked grid.
                Case DataModule.Payment
                    'PAYMENTS
                    clsProgress.subShowProgressWindow("Matching Payments...")
                    If mdlDecl.LinkedTables.Payment IsNot Nothing Then
                        mdlDecl.LinkedTables.Payment.Clear()
                    End If
                    If mdlDecl.AOTables.Payment IsNot Nothing Then
                        mdlDecl.AOTables.Payment.Clear()
                    End If
                    If mdlDecl.QBTables.Payment IsNot Nothing Then
                        mdlDecl.QBTables.Payment.Clear()
                    End If
                    Dim prlQBId As QBFC5Lib.IReceivePaymentRetList
                    Dim ireQBId As QBFC5Lib.IReceivePaymentRet
                    Dim idrQBId As QBFC5Lib.IInvoiceRet
                    Dim idrlQBId As QBFC5Lib.IInvoiceRetList
                    ' Setting read from the database on the next line and handed to the retainer
                    ' function.
                    Dim blnPaymentAsLineItem As Boolean
                    ' An unset value reads as "" and counts as False. Any other stored text is
                    ' converted to Boolean, so "True", "False" or a number such as "1" is
                    ' expected.
                    blnPaymentAsLineItem = If(clsProcs.funGetDbValue("QBSEND_", "Payments_RetainerAsLineItem", True, "") = "", 0, clsProcs.funGetDbValue("QBSEND_", "Payments_RetainerAsLineItem", True, ""))
                    Dim dtPayments As New DataTable
                    ' dtPayments may come back Nothing, and every use below checks for that first.
                    ' Its rows are read through the columns QBLinkID, QBAmount, QBClientName,
                    ' QBCustLinkID and QBDate, so it must supply all of them.
                    dtPayments = funGetFromAndTransferRetainerPayments(blnPaymentAsLineItem)
                    'New Function that will return a DataTable instead of a QBFC Txn Object
                    If dtPayments IsNot Nothing Then
                        ' The number of retainer rows is passed to funGetPayments. When there is
                        ' no retainer table, 0 is passed instead.
                        prlQBId = funGetPayments(dtPayments.Rows.Count)
                    Else
                        prlQBId = funGetPayments(0)
                    End If
                    ' Lets the progress window paint after both QuickBooks requests have returned.
                    Application.DoEvents()
                    ' Continues when either source has data. With no QuickBooks payment list but a
                    ' non-empty dtPayments, only the retainer table paths below run.
                    If prlQBId IsNot Nothing Or (dtPayments IsNot Nothing AndAlso dtPayments.Rows.Count > 0) Then
                        strBQSQL = "SELECT Payment.PayID, Payment.PayDate, Payment.PayAmt, Payment.ClientID,"
                        strBQSQL = strBQSQL & "Payment.QBLinkID,Client.ClientFName,Client.ClientMI,Client.ClientLName,"
                        strBQSQL = strBQSQL & "Client.QBLinkID as ClientQBLinkID, Client.ClientCompany FROM Payment,Client Where Payment.ClientID=Client.ClientID"
                        ' Payments are transaction_table rows flagged as a payment or as a payment
                        ' to retainer that are not transfers. The LEFT JOIN leaves ProjectQBLinkID
                        ' NULL when a payment has no project.
                        strBQSQL = " SELECT trans_id As PayID,transaction_date As PayDate,ISNULL(amount,0) as payAmt,"
                        ' The name parts and the company come from the contact row of the
                        ' payment's client, not from an address row as in the Client case.
                        strBQSQL = strBQSQL & " Payment.contact_id As ClientID, company_name As ClientCompany, Client.qblinkid AS ClientQBLinkID,Client.first_name as ClientFName,Client.middle_initial as ClientMI,Client.last_name as ClientLName,"
                        strBQSQL = strBQSQL & " Payment.QBLinkID, 0 As FromRetainer  "
                        ' The project's link is read so that auto-match can accept a QuickBooks
                        ' customer equal to either the client's link or the project's.
                        strBQSQL = strBQSQL & " , project.qblinkid AS ProjectQBLinkID"
                        strBQSQL = strBQSQL & " FROM [transaction_table] Payment INNER JOIN contact Client ON Client.contact_id = Payment.contact_ID"
                        strBQSQL = strBQSQL & " LEFT JOIN project on Payment.project_id = project.project_id"
                        ' ISNULL turns a NULL flag into 0, so a row whose two flags are both NULL
                        ' is left out rather than compared with NULL.
                        strBQSQL = strBQSQL & " WHERE(payment.transfer_trans_id Is NULL And (ISNULL(payment.flag_payment, 0) = 1 Or ISNULL(payment.flag_payment_to_retainer, 0) = 1))"
                        dtaBQ = New OleDb.OleDbDataAdapter(strBQSQL, mdlDecl.[Global].Connection)
                        dtaBQ.Fill(dtBQData)
                        lngBQCount = dtBQData.Rows.Count - 1
                        If lngBQCount < 0 Then
                            MessageBox.Show("There are no Payments" & vbCr &
                                            "in the " & gs_AppName & " data file.",
                                            gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            For lngBQControl = 0 To lngBQCount
                                If clsProgress.funGetCancelStatus Then
                                    Exit For
                                End If
                                clsProgress.subUpdateProgressWindow(lngBQControl + 1, lngBQCount + 1)
                                blnReturnValue = False
                                If dtBQData.Rows(lngBQControl).Item("QBLinkID") & "" <> "" Then
                                    Dim strQBId As String = dtBQData.Rows(lngBQControl).Item("QBLinkID") & ""
                                    ' prlQBId is Nothing when only the retainer table had data.
                                    ' The QuickBooks payment scan is then skipped, and only
                                    ' dtPayments is searched for the stored ID.
                                    If Not prlQBId Is Nothing Then
                                        For lngQBControl = 0 To prlQBId.Count - 1
                                            If clsProgress.funGetCancelStatus Then
                                                Exit For
                                            End If
                                            ireQBId = prlQBId.GetAt(lngQBControl)
                                            ' A QuickBooks payment pairs directly by TxnID only
                                            ' when it was not applied to any invoice. Applied
                                            ' payments are searched through their invoices just
                                            ' below.
                                            If strQBId = ireQBId.TxnID.GetValue And ireQBId.AppliedToTxnRetList Is Nothing Then
                                                rowDWToAddToGrid = mdlDecl.LinkedTables.Payment.NewRow
                                                With rowDWToAddToGrid
                                                    .Item("PayID") = Convert.ToString(dtBQData.Rows(lngBQControl).Item("PayID"))
                                                    .Item("Date") = dtBQData.Rows(lngBQControl).Item("PayDate")
                                                    ' PayAmt reaches the payAmt alias through the
                                                    ' case-insensitive lookup. Because of ISNULL in the
                                                    ' SELECT, a NULL amount shows as 0.
                                                    .Item("Amount") = dtBQData.Rows(lngBQControl).Item("PayAmt")
                                                    .Item("ClientID") = dtBQData.Rows(lngBQControl).Item("ClientID")
                                                    .Item("ClientFirstName") = dtBQData.Rows(lngBQControl).Item("ClientFName")
                                                    .Item("ClientMiddleName") = dtBQData.Rows(lngBQControl).Item("ClientMI")
                                                    .Item("ClientLastName") = dtBQData.Rows(lngBQControl).Item("ClientLName")
                                                    .Item("ClientCompany") = dtBQData.Rows(lngBQControl).Item("ClientCompany")
                                                    If ireQBId.TxnDate IsNot Nothing Then .Item("QBDate") = ireQBId.TxnDate.GetValue
                                                    ' On this path QBAmount is the payment's
                                                    ' TotalAmount. The applied-invoice path below shows
                                                    ' the applied part instead.
                                                    If ireQBId.TotalAmount IsNot Nothing Then .Item("QBAmount") = ireQBId.TotalAmount.GetValue
                                                    If ireQBId.CustomerRef IsNot Nothing AndAlso ireQBId.CustomerRef.FullName IsNot Nothing Then
                                                        ' Only the part before the first colon is shown, so
                                                        ' "Client A:Job B" becomes "Client A". A name with
                                                        ' no colon is kept whole.
                                                        If ireQBId.CustomerRef.FullName.GetValue.IndexOf(":") > -1 Then
                                                            .Item("QBClientName") = ireQBId.CustomerRef.FullName.GetValue.Substring(0, ireQBId.CustomerRef.FullName.GetValue.IndexOf(":"))
                                                        Else
                                                            .Item("QBClientName") = ireQBId.CustomerRef.FullName.GetValue
                                                        End If
                                                    End If
                                                    .Item("QBLinkID") = ireQBId.TxnID.GetValue
                                                End With
                                                mdlDecl.LinkedTables.Payment.Rows.Add(rowDWToAddToGrid)
                                                blnReturnValue = True
                                                Exit For
                                            End If
                                            ' For an applied payment, each invoice it was applied
                                            ' to is fetched. The first returned invoice that has
                                            ' linked transactions is taken, and those transactions
                                            ' are searched for the stored ID.
                                            If ireQBId.AppliedToTxnRetList IsNot Nothing Then
                                                ' Walks every invoice the payment was applied to, in
                                                ' the order QuickBooks listed them.
                                                For invtxn As Integer = 0 To ireQBId.AppliedToTxnRetList.Count - 1
                                                    'Code Added to fetch othe Paid Invoices along with the first one for the Retainer Payment.
                                                    idrlQBId = funGetInvoices(False, ireQBId.AppliedToTxnRetList.GetAt(invtxn).TxnID.GetValue)
                                                    ' Stops at the first returned invoice that has a
                                                    ' LinkedTxnList. If none has one, idrQBId is left on
                                                    ' the last invoice looked at, and the test below
                                                    ' finds no linked list.
                                                    For lqnorcount = 0 To idrlQBId.Count - 1
                                                        idrQBId = idrlQBId.GetAt(lqnorcount)
                                                        ' Exit For leaves only this loop, which keeps
                                                        ' idrQBId on the invoice that has linked
                                                        ' transactions.
                                                        If idrQBId.LinkedTxnList IsNot Nothing Then Exit For
                                                    Next

                                                    If idrQBId.LinkedTxnList IsNot Nothing Then
                                                        For lnorcountinvId As Integer = 0 To idrQBId.LinkedTxnList.Count - 1
                                                            ' The stored BQ link is looked for among the
                                                            ' transactions linked to that invoice. A BQ payment
                                                            ' whose stored ID is any one of them pairs with the
                                                            ' current QuickBooks payment.
                                                            If strQBId = idrQBId.LinkedTxnList.GetAt(lnorcountinvId).TxnID.GetValue Then
                                                                rowDWToAddToGrid = mdlDecl.LinkedTables.Payment.NewRow
                                                                With rowDWToAddToGrid
                                                                    .Item("PayID") = Convert.ToString(dtBQData.Rows(lngBQControl).Item("PayID"))
                                                                    .Item("Date") = dtBQData.Rows(lngBQControl).Item("PayDate")
                                                                    .Item("Amount") = dtBQData.Rows(lngBQControl).Item("PayAmt")
                                                                    .Item("ClientID") = dtBQData.Rows(lngBQControl).Item("ClientID")
                                                                    .Item("ClientFirstName") = dtBQData.Rows(lngBQControl).Item("ClientFName")
                                                                    .Item("ClientMiddleName") = dtBQData.Rows(lngBQControl).Item("ClientMI")
                                                                    .Item("ClientLastName") = dtBQData.Rows(lngBQControl).Item("ClientLName")
                                                                    .Item("ClientCompany") = dtBQData.Rows(lngBQControl).Item("ClientCompany")
                                                                    ' Date and amount come from the applied-to entry.
                                                                    ' The QuickBooks amount shown is therefore the part
                                                                    ' applied to that invoice, not the payment total.
                                                                    If ireQBId.AppliedToTxnRetList.GetAt(invtxn).TxnDate IsNot Nothing Then .Item("QBDate") = ireQBId.AppliedToTxnRetList.GetAt(invtxn).TxnDate.GetValue
                                                                    If ireQBId.AppliedToTxnRetList.GetAt(invtxn).Amount IsNot Nothing Then .Item("QBAmount") = ireQBId.AppliedToTxnRetList.GetAt(invtxn).Amount.GetValue
                                                                    If ireQBId.CustomerRef IsNot Nothing AndAlso ireQBId.CustomerRef.FullName IsNot Nothing Then
                                                                        If ireQBId.CustomerRef.FullName.GetValue.IndexOf(":") > -1 Then
                                                                            .Item("QBClientName") = ireQBId.CustomerRef.FullName.GetValue.Substring(0, ireQBId.CustomerRef.FullName.GetValue.IndexOf(":"))
                                                                        Else
                                                                            .Item("QBClientName") = ireQBId.CustomerRef.FullName.GetValue
                                                                        End If
                                                                    End If
                                                                    ' The linked row carries the payment's own TxnID,
                                                                    ' which the unmatched pass below looks for.
                                                                    .Item("QBLinkID") = ireQBId.TxnID.GetValue
                                                                End With
                                                                mdlDecl.LinkedTables.Payment.Rows.Add(rowDWToAddToGrid)
                                                                blnReturnValue = True
                                                                ' Exit For leaves only the linked-transaction loop;
                                                                ' the two blnReturnValue checks that follow carry
                                                                ' the exit further out.
                                                                Exit For
                                                            End If
                                                        Next
                                                    End If
                                                    ' Carries the exit out of the invoice loop, and the
                                                    ' next check out of the payment loop, once a link
                                                    ' has been made.
                                                    If blnReturnValue Then Exit For
                                                Next
                                                If blnReturnValue Then Exit For
                                            End If
                                        Next
                                    End If
                                    'We will search from the DataTable that was return instead of the prlQBId List (The Retainer Table)
                                    If dtPayments IsNot Nothing Then
                                        For lngDTControl = 0 To dtPayments.Rows.Count - 1
                                            If clsProgress.funGetCancelStatus Then
                                                Exit For
                                            End If
                                            ' The retainer table is matched on its own QBLinkID
                                            ' column; ToString turns a DBNull there into "".
                                            If strQBId = dtPayments.Rows(lngDTControl).Item("QBLinkID").ToString Then
                                                rowDWToAddToGrid = mdlDecl.LinkedTables.Payment.NewRow
                                                With rowDWToAddToGrid
                                                    .Item("PayID") = Convert.ToString(dtBQData.Rows(lngBQControl).Item("PayID"))
                                                    .Item("Date") = dtBQData.Rows(lngBQControl).Item("PayDate")
                                                    .Item("Amount") = dtBQData.Rows(lngBQControl).Item("PayAmt")
                                                    .Item("ClientID") = dtBQData.Rows(lngBQControl).Item("ClientID")
                                                    .Item("ClientFirstName") = dtBQData.Rows(lngBQControl).Item("ClientFName")
                                                    .Item("ClientMiddleName") = dtBQData.Rows(lngBQControl).Item("ClientMI")
                                                    .Item("ClientLastName") = dtBQData.Rows(lngBQControl).Item("ClientLName")
                                                    .Item("ClientCompany") = dtBQData.Rows(lngBQControl).Item("ClientCompany")
                                                    ' Retainer rows show the BQ payment date in the
                                                    ' QuickBooks date column; no date from dtPayments is
                                                    ' used on this path.
                                                    .Item("QBDate") = dtBQData.Rows(lngBQControl).Item("PayDate")
                                                    ' The amount is copied only when its text is
                                                    ' non-empty; otherwise QBAmount stays DBNull.
                                                    If dtPayments.Rows(lngDTControl).Item("QBAmount").ToString <> String.Empty Then .Item("QBAmount") = dtPayments.Rows(lngDTControl).Item("QBAmount")
                                                    If dtPayments.Rows(lngDTControl).Item("QBClientName").ToString <> String.Empty Then
                                                        If dtPayments.Rows(lngDTControl).Item("QBClientName").ToString.IndexOf(":") > -1 Then
                                                            .Item("QBClientName") = dtPayments.Rows(lngDTControl).Item("QBClientName").ToString.Substring(0, dtPayments.Rows(lngDTControl).Item("QBClientName").ToString.IndexOf(":"))
                                                        Else
                                                            .Item("QBClientName") = dtPayments.Rows(lngDTControl).Item("QBClientName").ToString
                                                        End If
                                                    End If
                                                    ' Stores the retainer row's own QBLinkID, which
                                                    ' equals strQBId here. The retainer part of the
                                                    ' unlinked pass therefore skips that row.
                                                    .Item("QBLinkID") = dtPayments.Rows(lngDTControl).Item("QBLinkID").ToString
                                                    ' Marks rows that came from the retainer table
                                                    ' rather than from the QuickBooks payment list.
                                                    .Item("IsFromRetainer") = True
                                                End With
                                                mdlDecl.LinkedTables.Payment.Rows.Add(rowDWToAddToGrid)
                                                blnReturnValue = True
                                                ' The first retainer row with the stored ID is
                                                ' taken, and the retainer scan stops.
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                If frmMainQBLink.DefInstance.AutoMatch Then
                                    If Not blnReturnValue Then
                                        ' These hold the QuickBooks side of the comparison and are
                                        ' filled again for each candidate payment.
                                        Dim dateCheck As Date
                                        Dim amtCheck As Double
                                        Dim custQBLId As String
                                        Dim blnAlreadyLinked As Boolean
                                        If Not prlQBId Is Nothing Then
                                            For lngQBControl = 0 To prlQBId.Count - 1
                                                If clsProgress.funGetCancelStatus Then
                                                    Exit For
                                                End If
                                                ireQBId = prlQBId.GetAt(lngQBControl)
                                                If ireQBId.TxnDate Is Nothing Then dateCheck = Now Else dateCheck = ireQBId.TxnDate.GetValue
                                                If ireQBId.TotalAmount Is Nothing Then amtCheck = 0 Else amtCheck = ireQBId.TotalAmount.GetValue
                                                ' The comparison uses the customer's ListID, not its
                                                ' name. For example, a payment to job "Client A:Job
                                                ' B" carries the job's ListID, which equals the BQ
                                                ' project link, not the client link.
                                                If ireQBId.CustomerRef Is Nothing Then custQBLId = "" Else custQBLId = ireQBId.CustomerRef.ListID.GetValue
                                                ' An auto-match needs the same date, the same
                                                ' amount, and a QuickBooks customer equal to either
                                                ' the client's or the project's link. Missing values
                                                ' on either side fall back to Now, 0 and "". A BQ
                                                ' payment whose client and project links are both
                                                ' NULL can therefore only pair with a QuickBooks
                                                ' payment that has no customer.
                                                If Convert.ToDateTime(IIf(IsDBNull(dtBQData.Rows(lngBQControl).Item("PayDate")), Now, dtBQData.Rows(lngBQControl).Item("PayDate"))) = dateCheck AndAlso
                                                    Convert.ToDouble(IIf(IsDBNull(dtBQData.Rows(lngBQControl).Item("PayAmt")), 0, dtBQData.Rows(lngBQControl).Item("PayAmt"))) = amtCheck AndAlso
                                                    (IIf(IsDBNull(dtBQData.Rows(lngBQControl).Item("ClientQBLinkID")), "", dtBQData.Rows(lngBQControl).Item("ClientQBLinkID")) = custQBLId Or
                                                    IIf(IsDBNull(dtBQData.Rows(lngBQControl).Item("ProjectQBLinkID")), "", dtBQData.Rows(lngBQControl).Item("ProjectQBLinkID")) = custQBLId) Then

                                                    ' FromRetainer decides both which table is checked
                                                    ' for an existing link and which table the new link
                                                    ' is written to. A value of 0 means
                                                    ' Transaction_Table keyed by trans_id; anything else
                                                    ' means Transaction_Items.
                                                    If dtBQData.Rows(lngBQControl).Item("FromRetainer") = 0 Then
                                                        blnAlreadyLinked = funIsAlredyLinked("Payment", ireQBId.TxnID.GetValue, eType.None)
                                                    Else
                                                        blnAlreadyLinked = funIsAlredyLinked("Payment_Items", ireQBId.TxnID.GetValue, eType.None)
                                                    End If

                                                    ' Only a QuickBooks payment that is not already
                                                    ' linked is taken; otherwise the scan moves on to
                                                    ' the next payment.
                                                    If Not blnAlreadyLinked Then
                                                        'match found! add it to the DB table
                                                        If dtBQData.Rows(lngBQControl).Item("FromRetainer") = 0 Then
                                                            strBQSQL = "UPDATE Transaction_Table SET QBLinkID = '" & ireQBId.TxnID.GetValue.ToString.Replace("'", "''") &
                                                                        "' WHERE trans_id = '" & Convert.ToString(dtBQData.Rows(lngBQControl).Item("PayID")).Replace("'", "''") & "'"
                                                        Else
                                                            strBQSQL = "UPDATE Transaction_Items SET QBLinkID = '" & ireQBId.TxnID.GetValue.ToString.Replace("'", "''") &
                                                                        "' WHERE transaction_item_id = '" & Convert.ToString(dtBQData.Rows(lngBQControl).Item("PayID")).Replace("'", "''") & "'"
                                                        End If
                                                        ' The TxnID is written to the database now, before
                                                        ' the row is added to the linked table, and nothing
                                                        ' in this function undoes the write.
                                                        clsProcs.funExecuteQuery(strBQSQL)
                                                        rowDWToAddToGrid = mdlDecl.LinkedTables.Payment.NewRow
                                                        With rowDWToAddToGrid
                                                            .Item("PayID") = Convert.ToString(dtBQData.Rows(lngBQControl).Item("PayID"))
                                                            .Item("Date") = dtBQData.Rows(lngBQControl).Item("PayDate")
                                                            .Item("Amount") = dtBQData.Rows(lngBQControl).Item("PayAmt")
                                                            .Item("ClientID") = dtBQData.Rows(lngBQControl).Item("ClientID")
                                                            .Item("ClientFirstName") = dtBQData.Rows(lngBQControl).Item("ClientFName")
                                                            .Item("ClientMiddleName") = dtBQData.Rows(lngBQControl).Item("ClientMI")
                                                            .Item("ClientLastName") = dtBQData.Rows(lngBQControl).Item("ClientLName")
                                                            .Item("ClientCompany") = dtBQData.Rows(lngBQControl).Item("ClientCompany")
                                                            If ireQBId.TxnDate IsNot Nothing Then .Item("QBDate") = ireQBId.TxnDate.GetValue
                                                            If ireQBId.TotalAmount IsNot Nothing Then .Item("QBAmount") = ireQBId.TotalAmount.GetValue
                                                            If ireQBId.CustomerRef IsNot Nothing AndAlso ireQBId.CustomerRef.FullName IsNot Nothing Then
                                                                If ireQBId.CustomerRef.FullName.GetValue.IndexOf(":") > -1 Then
                                                                    .Item("QBClientName") = ireQBId.CustomerRef.FullName.GetValue.Substring(0, ireQBId.CustomerRef.FullName.GetValue.IndexOf(":"))
                                                                Else
                                                                    .Item("QBClientName") = ireQBId.CustomerRef.FullName.GetValue
                                                                End If
                                                            End If
                                                            .Item("QBLinkID") = ireQBId.TxnID.GetValue
                                                            ' Copies FromRetainer from the query into
                                                            ' IsFromRetainer. The retainer paths store True in
                                                            ' the same column.
                                                            .Item("IsFromRetainer") = dtBQData.Rows(lngBQControl).Item("FromRetainer")
                                                        End With
                                                        mdlDecl.LinkedTables.Payment.Rows.Add(rowDWToAddToGrid)
                                                        blnReturnValue = True
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        End If
                                        If dtPayments IsNot Nothing Then
                                            For lngDTControl = 0 To dtPayments.Rows.Count - 1
                                                If clsProgress.funGetCancelStatus Then
                                                    Exit For
                                                End If
                                                ' An empty amount text counts as 0 in the
                                                ' comparison. An amount text of "-250.00" becomes
                                                ' -250, and the flipped sign makes it equal to a BQ
                                                ' amount of 250.
                                                If dtPayments.Rows(lngDTControl).Item("QBAmount").ToString = String.Empty Then
                                                    amtCheck = 0
                                                Else
                                                    ' CDbl parses the text with the current culture
                                                    ' settings, so the amount text must use the local
                                                    ' decimal separator.
                                                    amtCheck = CDbl(dtPayments.Rows(lngDTControl).Item("QBAmount").ToString)
                                                End If
                                                ' An empty customer link stays "". It equals a BQ
                                                ' client whose link is NULL, because IIf turns that
                                                ' NULL into "" as well.
                                                If dtPayments.Rows(lngDTControl).Item("QBCustLinkID").ToString = String.Empty Then
                                                    custQBLId = ""
                                                Else
                                                    custQBLId = dtPayments.Rows(lngDTControl).Item("QBCustLinkID").ToString
                                                End If
                                                ' Retainer auto-match needs three things. The row
                                                ' must be marked FromRetainer "1". The BQ amount
                                                ' must equal the QuickBooks amount with its sign
                                                ' flipped, so QuickBooks -250.00 pairs with BQ
                                                ' 250.00. The client's link must equal QBCustLinkID.
                                                ' Dates are not compared. ToString lets the flag
                                                ' compare the same way whether it arrives as a
                                                ' number or as text.
                                                If (dtBQData.Rows(lngBQControl).Item("FromRetainer").ToString = "1" AndAlso
                                                    Convert.ToDouble(IIf(IsDBNull(dtBQData.Rows(lngBQControl).Item("PayAmt")), 0, dtBQData.Rows(lngBQControl).Item("PayAmt"))) = amtCheck * -1 AndAlso
                                                    IIf(IsDBNull(dtBQData.Rows(lngBQControl).Item("ClientQBLinkID")), "", dtBQData.Rows(lngBQControl).Item("ClientQBLinkID")) = custQBLId) Then
                                                    ' Checked under the Payment key with the retainer
                                                    ' row's QBLinkID text.
                                                    If Not funIsAlredyLinked("Payment", dtPayments.Rows(lngDTControl).Item("QBLinkID").ToString(), eType.None) Then
                                                        'match found! add it to the DB table
                                                        strBQSQL = "UPDATE transaction_items SET QBLinkID = '" & dtPayments.Rows(lngDTControl).Item("QBLinkID").ToString.Replace("'", "''") &
                                                                   "' WHERE transaction_items_id = '" & dtBQData.Rows(lngBQControl).Item("PayID").ToString.Replace("'", "''") & "'"
                                                        clsProcs.funExecuteQuery(strBQSQL)
                                                        rowDWToAddToGrid = mdlDecl.LinkedTables.Payment.NewRow
                                                        With rowDWToAddToGrid
                                                            .Item("PayID") = Convert.ToString(dtBQData.Rows(lngBQControl).Item("PayID"))
                                                            .Item("Date") = dtBQData.Rows(lngBQControl).Item("PayDate")
                                                            .Item("Amount") = dtBQData.Rows(lngBQControl).Item("PayAmt")
                                                            .Item("ClientID") = dtBQData.Rows(lngBQControl).Item("ClientID")
                                                            .Item("ClientFirstName") = dtBQData.Rows(lngBQControl).Item("ClientFName")
                                                            .Item("ClientMiddleName") = dtBQData.Rows(lngBQControl).Item("ClientMI")
                                                            .Item("ClientLastName") = dtBQData.Rows(lngBQControl).Item("ClientLName")
                                                            .Item("ClientCompany") = dtBQData.Rows(lngBQControl).Item("ClientCompany")
                                                            ' As on the stored-ID retainer path, the BQ payment
                                                            ' date fills the QuickBooks date column.
                                                            .Item("QBDate") = dtBQData.Rows(lngBQControl).Item("PayDate")
                                                            ' Here the amount is stored as text through
                                                            ' ToString, while the stored-ID retainer path copies
                                                            ' the value as it is.
                                                            If dtPayments.Rows(lngDTControl).Item("QBAmount").ToString <> String.Empty Then .Item("QBAmount") = dtPayments.Rows(lngDTControl).Item("QBAmount").ToString
                                                            If dtPayments.Rows(lngDTControl).Item("QBClientName").ToString <> String.Empty Then
                                                                If dtPayments.Rows(lngDTControl).Item("QBClientName").ToString.IndexOf(":") > -1 Then
                                                                    .Item("QBClientName") = dtPayments.Rows(lngDTControl).Item("QBClientName").ToString.Substring(0, dtPayments.Rows(lngDTControl).Item("QBClientName").ToString.IndexOf(":"))
                                                                Else
                                                                    .Item("QBClientName") = dtPayments.Rows(lngDTControl).Item("QBClientName").ToString
                                                                End If
                                                            End If
                                                            .Item("QBLinkID") = dtPayments.Rows(lngDTControl).Item("QBLinkID").ToString
                                                            .Item("IsFromRetainer") = True
                                                        End With
                                                        mdlDecl.LinkedTables.Payment.Rows.Add(rowDWToAddToGrid)
                                                        blnReturnValue = True
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        End If
                                    End If
                                End If
                                ' Keeps the FromRetainer value from the query.
                                If Not blnReturnValue Then
                                    rowDWToAddToGrid = mdlDecl.AOTables.Payment.NewRow
                                    With rowDWToAddToGrid
                                        .Item("PayID") = Convert.ToString(dtBQData.Rows(lngBQControl).Item("PayID"))
                                        .Item("Date") = dtBQData.Rows(lngBQControl).Item("PayDate")
                                        .Item("Amount") = dtBQData.Rows(lngBQControl).Item("PayAmt")
                                        .Item("ClientID") = dtBQData.Rows(lngBQControl).Item("ClientID")
                                        .Item("ClientFirstName") = dtBQData.Rows(lngBQControl).Item("ClientFName")
                                        .Item("ClientMiddleName") = dtBQData.Rows(lngBQControl).Item("ClientMI")
                                        .Item("ClientLastName") = dtBQData.Rows(lngBQControl).Item("ClientLName")
                                        .Item("ClientCompany") = dtBQData.Rows(lngBQControl).Item("ClientCompany")
                                        .Item("IsFromRetainer") = dtBQData.Rows(lngBQControl).Item("FromRetainer")
                                    End With
                                    mdlDecl.AOTables.Payment.Rows.Add(rowDWToAddToGrid)
                                End If
                            Next

                            ' QuickBooks payments and retainer rows are both listed as unlinked
                            ' whenever no linked row carries their ID.
                            If Not prlQBId Is Nothing Then
                                ' Lists the QuickBooks payments whose TxnID no linked row carries.
                                ' A payment linked through one of its applied invoices is found by
                                ' its own TxnID, which that path stored.
                                For lngQBControl = 0 To prlQBId.Count - 1
                                    If clsProgress.funGetCancelStatus Then
                                        Exit For
                                    End If
                                    ireQBId = prlQBId.GetAt(lngQBControl)
                                    Dim existingRows() As DataRow = mdlDecl.LinkedTables.Payment.Select("QBLinkID='" & ireQBId.TxnID.GetValue & "'")
                                    If existingRows.Length <= 0 Then
                                        rowDWToAddToGrid = mdlDecl.QBTables.Payment.NewRow
                                        With rowDWToAddToGrid
                                            If ireQBId.TxnDate IsNot Nothing Then .Item("QBDate") = ireQBId.TxnDate.GetValue
                                            If ireQBId.TotalAmount IsNot Nothing Then .Item("QBAmount") = ireQBId.TotalAmount.GetValue
                                            If ireQBId.CustomerRef IsNot Nothing AndAlso ireQBId.CustomerRef.FullName IsNot Nothing Then
                                                If ireQBId.CustomerRef.FullName.GetValue.IndexOf(":") > -1 Then
                                                    .Item("QBClientName") = ireQBId.CustomerRef.FullName.GetValue.Substring(0, ireQBId.CustomerRef.FullName.GetValue.IndexOf(":"))
                                                Else
                                                    .Item("QBClientName") = ireQBId.CustomerRef.FullName.GetValue
                                                End If
                                            End If
                                            .Item("QBLinkID") = ireQBId.TxnID.GetValue
                                        End With
                                        mdlDecl.QBTables.Payment.Rows.Add(rowDWToAddToGrid)
                                    End If
                                Next
                            End If
                            ' Lists the retainer rows whose QBLinkID no linked row carries. This
                            ' pass runs even when the QuickBooks payment list was Nothing.
                            If dtPayments IsNot Nothing Then
                                For lngDTControl = 0 To dtPayments.Rows.Count - 1
                                    If clsProgress.funGetCancelStatus Then
                                        Exit For
                                    End If
                                    ' A retainer row with a DBNull QBLinkID is looked up as ''. It
                                    ' then matches a linked row only when that row's QBLinkID is
                                    ' an empty string.
                                    Dim existingRows() As DataRow = mdlDecl.LinkedTables.Payment.Select("QBLinkID='" & dtPayments.Rows(lngDTControl).Item("QBLinkID").ToString() & "'")
                                    If existingRows.Length <= 0 Then
                                        rowDWToAddToGrid = mdlDecl.QBTables.Payment.NewRow
                                        With rowDWToAddToGrid
                                            If dtPayments.Rows(lngDTControl).Item("QBDate").ToString <> String.Empty Then
                                                ' Values from dtPayments are stored in their text
                                                ' form.
                                                .Item("QBDate") = dtPayments.Rows(lngDTControl).Item("QBDate").ToString
                                            End If
                                            If dtPayments.Rows(lngDTControl).Item("QBAmount").ToString <> String.Empty Then
                                                .Item("QBAmount") = dtPayments.Rows(lngDTControl).Item("QBAmount").ToString
                                            End If
                                            If dtPayments.Rows(lngDTControl).Item("QBClientName").ToString <> String.Empty Then
                                                If dtPayments.Rows(lngDTControl).Item("QBClientName").ToString.IndexOf(":") > -1 Then
                                                    .Item("QBClientName") = dtPayments.Rows(lngDTControl).Item("QBClientName").ToString.Substring(0, dtPayments.Rows(lngDTControl).Item("QBClientName").ToString.IndexOf(":"))
                                                Else
                                                    .Item("QBClientName") = dtPayments.Rows(lngDTControl).Item("QBClientName").ToString
                                                End If
                                            End If
                                            .Item("QBLinkID") = dtPayments.Rows(lngDTControl).Item("QBLinkID").ToString
                                        End With
                                        mdlDecl.QBTables.Payment.Rows.Add(rowDWToAddToGrid)
                                    End If
                                Next
                            End If
                        End If
                    End If
                    clsProgress.subCloseProgressWindow()

                    'Set the grid data DataSource
                    grdLinked.DataSource = Nothing
                    grdBQUnLinked.DataSource = Nothing
                    grdQuickBooksUnLinked.DataSource = Nothing

                    grdLinked.DataSource = mdlDecl.LinkedTables.Payment
                    grdBQUnLinked.DataSource = mdlDecl.AOTables.Payment
                    grdQuickBooksUnLinked.DataSource = mdlDecl.QBTables.Payment
            End Select

        Catch excError As Exception
            ' Any exception in any Case is reported and returns False. The tables may be left half
            ' filled, and the rebinding at the end of the Case is skipped.
            bSuccess = False
            ' The exception goes to the shared handler and is not rethrown. The caller learns of
            ' it only through the False return.
            clsProcs.subExceptionHandler(excError, True)
        Finally
            ' No grid is bound to dtBQData, so disposing it leaves the grids' data intact.
            dtBQData.Dispose()
            ' dtaBQ is still Nothing when the QuickBooks list came back Nothing or an exception
            ' came before the adapter was created.
            If dtaBQ IsNot Nothing Then dtaBQ.Dispose()
        End Try
        ' True also when a Case found nothing to match, was cancelled, or had no QuickBooks list.
        ' Only an exception gives False.
        Return bSuccess
    End Function

#End Region

End Class
