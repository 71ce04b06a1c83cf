' Links one record from the application's unlinked grid to one QuickBooks record from the
' QuickBooks unlinked grid. It does this by writing the QuickBooks link id into one or more
' database tables, then moves the pair into the linked grid and deletes both source rows. funLink
' uses the data module value to choose the tables, the key column and the set of grid columns to
' copy. funIsAlredyLinked counts the rows that already carry a given link id in a table chosen by
' a name string, and eType picks between the two activity tables. Both functions build SQL by
' concatenation, with single quotes doubled, and hand it to clsProcs to run.
Imports QBFC5Lib
Imports Infragistics.Win.UltraWinGrid


Partial Public Class clsBQQBProcs

#Region "Common procs"

    ''' <summary>
    ''' Insert or update a Link Table
    ''' </summary>
    ''' <param name="dmSelected">Type of data being linked</param>
    ''' <param name="grdLinked">Grid holding linked items</param>
    ''' <param name="grdBQUnLinked">BQ grid holding unlinked item</param>
    ''' <param name="grdQuickBooksUnLinked">QuickBooks grid holding unlinked item</param>
    ''' <returns>True if sucessful</returns>
    ''' <remarks></remarks>
    Friend Shared Function funLink(ByVal dmSelected As mdlDecl.DataModule, ByRef grdLinked As UltraGrid, ByRef grdBQUnLinked As UltraGrid, ByRef grdQuickBooksUnLinked As UltraGrid) As Boolean
        ' Holds the row appended to the linked grid's first band; each case fills its cells from
        ' the two selected rows, using column keys that must exist in the linked grid's layout.
        Dim objNew As UltraGridRow
        Dim blnSuccessful As Boolean
        Dim strMSGQuery As String

        ' Every later step reads Selected.Rows(0) from both unlinked grids, so exactly one row
        ' must be selected in each. With zero or several selected, the user is told which grid
        ' needs a single selection and the function exits returning False, the Boolean default,
        ' without touching the database or the grids.
        If grdBQUnLinked.Selected.Rows.Count <> 1 Then
            MessageBox.Show("Please select the " & gs_AppName & " record that you would like to link.", gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        ElseIf grdQuickBooksUnLinked.Selected.Rows.Count <> 1 Then
            MessageBox.Show("Please select the QuickBooks record that you would like to link.", gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        End If

        ' Set to True only once both selection checks have passed; any exception inside the Try
        ' below turns it back to False.
        blnSuccessful = True

        ' For each case the UPDATE statements run before the linked-grid row is added and before
        ' the selected rows are deleted. Each statement goes through its own funExecuteQuery call
        ' and no transaction is opened here, so an exception on a later statement leaves the
        ' earlier ones as they ran while the grids stay unchanged.
        Try
            ' dmSelected decides the target tables, the key column read from the application grid
            ' and the columns copied into the linked grid. A value that matches no Case runs no
            ' query and adds no row, but the two deletes after End Select still run.
            Select Case dmSelected
                ' The same ActivityID is used as pref_job_code_id and as project_job_code_id, so
                ' the link id lands in whichever job code table holds that id. Doubling quotes
                ' turns an id such as O'Neil into O''Neil inside the SQL literal.
                Case mdlDecl.DataModule.Activity
                    ' Update DB by adding link id to activity and project_job_code
                    strMSGQuery = "UPDATE pref_job_codes " & _
                                  "SET QBLinkID = '" & grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim.Replace("'", "''") & _
                                  "' WHERE pref_job_code_id = '" & grdBQUnLinked.Selected.Rows(0).Cells("ActivityID").Text.Trim.Replace("'", "''") & "'"
                    clsProcs.funExecuteQuery(strMSGQuery)
                    ' Runs after the pref_job_codes update with the same link id; the two
                    ' statements do not depend on each other's result.
                    strMSGQuery = "UPDATE project_job_code " & _
                                  "SET QBLinkID = '" & grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim.Replace("'", "''") & _
                                  "' WHERE project_job_code_id = '" & grdBQUnLinked.Selected.Rows(0).Cells("ActivityID").Text.Trim.Replace("'", "''") & "'"
                    clsProcs.funExecuteQuery(strMSGQuery)

                    ' Update Grid, adding a row to the Linked grid and removing a row from the Unlinked grids
                    objNew = grdLinked.DisplayLayout.Bands(0).AddNew()
                    With objNew
                        .Cells("ActivityID").Value = grdBQUnLinked.Selected.Rows(0).Cells("ActivityID").Text.Trim
                        .Cells("Description").Value = grdBQUnLinked.Selected.Rows(0).Cells("Description").Text.Trim
                        .Cells("QBName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBName").Text.Trim
                        .Cells("QBLinkID").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim
                    End With

                ' For a client the link id goes to the contact row, to that contact's billing
                ' addresses (billing_flag '1') and to the communications rows of those billing
                ' addresses.
                Case mdlDecl.DataModule.Client
                    ' Update DB by adding link id to client, address and communications table
                    strMSGQuery = "UPDATE contact " & _
                                  "SET QBLinkID = '" & grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim.Replace("'", "''") & _
                                  "' WHERE contact_id = '" & grdBQUnLinked.Selected.Rows(0).Cells("ClientID").Text.Trim.Replace("'", "''") & "'"
                    clsProcs.funExecuteQuery(strMSGQuery)
                    ' Only addresses flagged as billing are linked; other addresses of the same
                    ' contact keep their existing QBLinkID.
                    strMSGQuery = "UPDATE address " & _
                                  "SET QBLinkID = '" & grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim.Replace("'", "''") & "' " & _
                                  "WHERE contact_id = '" & grdBQUnLinked.Selected.Rows(0).Cells("ClientID").Text.Trim.Replace("'", "''") & "' and billing_flag = '1'"
                    clsProcs.funExecuteQuery(strMSGQuery)
                    ' The subquery selects billing addresses by contact_id and billing_flag rather
                    ' than by QBLinkID, so it finds the same addresses whether or not the address
                    ' update above succeeded.
                    strMSGQuery = "update communications " & _
                                "SET QBLinkID = '" & grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim.Replace("'", "''") & "' " & _
                                "WHERE address_id IN (SELECT address_id FROM address WHERE contact_id = '" & grdBQUnLinked.Selected.Rows(0).Cells("ClientID").Text.Trim.Replace("'", "''") & "' and billing_flag = '1')"
                    clsProcs.funExecuteQuery(strMSGQuery)

                    objNew = grdLinked.DisplayLayout.Bands(0).AddNew()
                    With objNew
                        .Cells("ClientID").Value = grdBQUnLinked.Selected.Rows(0).Cells("ClientID").Text.Trim
                        .Cells("FirstName").Value = grdBQUnLinked.Selected.Rows(0).Cells("FirstName").Text.Trim
                        .Cells("MiddleName").Value = grdBQUnLinked.Selected.Rows(0).Cells("MiddleName").Text.Trim
                        .Cells("LastName").Value = grdBQUnLinked.Selected.Rows(0).Cells("LastName").Text.Trim
                        .Cells("Company").Value = grdBQUnLinked.Selected.Rows(0).Cells("Company").Text.Trim
                        .Cells("QBName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBName").Text.Trim
                        .Cells("QBFirstName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBFirstName").Text.Trim
                        .Cells("QBMiddleName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBMiddleName").Text.Trim
                        .Cells("QBLastName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLastName").Text.Trim
                        .Cells("QBCompany").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBCompany").Text.Trim
                        .Cells("QBLinkID").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim
                    End With

                ' An employee is linked in three user tables, all keyed by the same user_id taken
                ' from the EmployeeID column.
                Case mdlDecl.DataModule.Employee
                    ' Update DB by adding link id to Employee
                    strMSGQuery = "UPDATE [USER_Table] SET QBLinkID = '" & grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim.Replace("'", "''") & _
                                   "' WHERE user_id = '" & grdBQUnLinked.Selected.Rows(0).Cells("EmployeeID").Text.Trim.Replace("'", "''") & "'"
                    clsProcs.funExecuteQuery(strMSGQuery)

                    strMSGQuery = "UPDATE [USER_HR] SET QBLinkID = '" & grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim.Replace("'", "''") & _
                                  "' WHERE user_id = '" & grdBQUnLinked.Selected.Rows(0).Cells("EmployeeID").Text.Trim.Replace("'", "''") & "'"
                    clsProcs.funExecuteQuery(strMSGQuery)

                    strMSGQuery = "UPDATE [user_contact] SET QBLinkID = '" & grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim.Replace("'", "''") & _
                                  "' WHERE user_id = '" & grdBQUnLinked.Selected.Rows(0).Cells("EmployeeID").Text.Trim.Replace("'", "''") & "'"
                    clsProcs.funExecuteQuery(strMSGQuery)

                    ' Update Grid, adding a row to the Linked grid and removing a row from the Unlinked grids
                    objNew = grdLinked.DisplayLayout.Bands(0).AddNew()
                    With objNew
                        .Cells("EmployeeID").Value = grdBQUnLinked.Selected.Rows(0).Cells("EmployeeID").Text.Trim
                        .Cells("FirstName").Value = grdBQUnLinked.Selected.Rows(0).Cells("FirstName").Text.Trim
                        .Cells("MiddleName").Value = grdBQUnLinked.Selected.Rows(0).Cells("MiddleName").Text.Trim
                        .Cells("LastName").Value = grdBQUnLinked.Selected.Rows(0).Cells("LastName").Text.Trim
                        .Cells("QBFirstName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBFirstName").Text.Trim
                        .Cells("QBMiddleName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBMiddleName").Text.Trim
                        .Cells("QBLastName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLastName").Text.Trim
                        .Cells("QBLinkID").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim
                    End With

                ' Expenses are keyed by Account_Code_ID; ExpenseID is copied to the linked grid
                ' for display but plays no part in the query.
                Case mdlDecl.DataModule.Expense
                    ' Update DB by adding link id to Expense
                    strMSGQuery = "UPDATE account_code " & _
                                  "SET QBLinkID = '" & grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim.Replace("'", "''") & _
                                  "' WHERE account_code_id = '" & grdBQUnLinked.Selected.Rows(0).Cells("Account_Code_ID").Text.Trim.Replace("'", "''") & "'"
                    clsProcs.funExecuteQuery(strMSGQuery)

                    ' Update Grid, adding a row to the Linked grid and removing a row from the Unlinked grids
                    objNew = grdLinked.DisplayLayout.Bands(0).AddNew()
                    With objNew
                        .Cells("Account_Code_ID").Value = grdBQUnLinked.Selected.Rows(0).Cells("Account_Code_ID").Text.Trim
                        .Cells("ExpenseID").Value = grdBQUnLinked.Selected.Rows(0).Cells("ExpenseID").Text.Trim
                        .Cells("Description").Value = grdBQUnLinked.Selected.Rows(0).Cells("Description").Text.Trim
                        .Cells("QBName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBName").Text.Trim
                        .Cells("QBLinkID").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim
                    End With

                ' The application grid's TransactionID column supplies the invoice_id for the
                ' update.
                Case mdlDecl.DataModule.Invoice
                    ' Update DB by adding link id to Invoice
                    strMSGQuery = "UPDATE invoice " & _
                                  "SET QBLinkID = '" & grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim.Replace("'", "''") & _
                                  "' WHERE invoice_id = '" & grdBQUnLinked.Selected.Rows(0).Cells("TransactionID").Text.Trim.Replace("'", "''") & "'"
                    clsProcs.funExecuteQuery(strMSGQuery)
                    ' Update Grid, adding a row to the Linked grid and removing a row from the Unlinked grids
                    objNew = grdLinked.DisplayLayout.Bands(0).AddNew()
                    With objNew
                        .Cells("TransactionID").Value = grdBQUnLinked.Selected.Rows(0).Cells("TransactionID").Text.Trim
                        .Cells("Date").Value = grdBQUnLinked.Selected.Rows(0).Cells("Date").Text.Trim
                        .Cells("InvoiceNum").Value = grdBQUnLinked.Selected.Rows(0).Cells("InvoiceNum").Text.Trim
                        ' Amounts are parsed with NumberStyles.Currency under the current culture,
                        ' so text such as $1,250.00 becomes 1250.00. A blank cell is skipped and
                        ' its linked cell stays empty; text that will not parse throws and ends in
                        ' the catch below.
                        If grdBQUnLinked.Selected.Rows(0).Cells("ServiceAmt").Text.Trim <> "" Then .Cells("ServiceAmt").Value = Decimal.Parse(grdBQUnLinked.Selected.Rows(0).Cells("ServiceAmt").Text.Trim, Globalization.NumberStyles.Currency)
                        If grdBQUnLinked.Selected.Rows(0).Cells("InvoiceAmt").Text.Trim <> "" Then .Cells("InvoiceAmt").Value = Decimal.Parse(grdBQUnLinked.Selected.Rows(0).Cells("InvoiceAmt").Text.Trim, Globalization.NumberStyles.Currency)
                        .Cells("ProjectID").Value = grdBQUnLinked.Selected.Rows(0).Cells("ProjectID").Text.Trim
                        .Cells("QBDate").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBDate").Text.Trim
                        .Cells("QBInvoiceNum").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBInvoiceNum").Text.Trim
                        ' QuickBooks amounts are parsed as Double, while application amounts above
                        ' are parsed as Decimal.
                        If grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBSubTotal").Text.Trim <> "" Then .Cells("QBSubTotal").Value = Double.Parse(grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBSubTotal").Text.Trim, Globalization.NumberStyles.Currency)
                        If grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBInvoiceAmt").Text.Trim <> "" Then .Cells("QBInvoiceAmt").Value = Double.Parse(grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBInvoiceAmt").Text.Trim, Globalization.NumberStyles.Currency)
                        .Cells("QBLinkID").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim
                    End With

                ' A payment is linked in transaction_items (keyed by transaction_item_id) only
                ' when IsFromRetainer reads exactly "True". Any other text, including an empty
                ' cell or a different letter case, links it in transaction_table by trans_id.
                ' Appending "" turns a Nothing text into an empty string.
                Case mdlDecl.DataModule.Payment
                    ' Update Grid, adding a row to the Linked grid and removing a row from the Unlinked grids
                    If (grdBQUnLinked.Selected.Rows(0).Cells("IsFromRetainer").Text & "") <> "True" Then
                        ' Update DB by adding link id to Transaction Table
                        strMSGQuery = "UPDATE transaction_table " & _
                                      "SET QBLinkID = '" & grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim.Replace("'", "''") & _
                                      "' WHERE trans_id = '" & grdBQUnLinked.Selected.Rows(0).Cells("PayID").Text.Trim.Replace("'", "''") & "'"
                    Else
                        ' Update DB by adding link id to TransactionItems - Source From Transaction Items
                        strMSGQuery = "UPDATE transaction_items " & _
                                      "SET QBLinkID = '" & grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim.Replace("'", "''") & _
                                      "' WHERE transaction_item_id = '" & grdBQUnLinked.Selected.Rows(0).Cells("PayID").Text.Trim.Replace("'", "''") & "'"
                    End If
                    ' A single execute after the branch above has built one of the two statements.
                    clsProcs.funExecuteQuery(strMSGQuery)


                    objNew = grdLinked.DisplayLayout.Bands(0).AddNew()
                    With objNew
                        .Cells("PayID").Value = grdBQUnLinked.Selected.Rows(0).Cells("PayID").Text.Trim
                        .Cells("Date").Value = grdBQUnLinked.Selected.Rows(0).Cells("Date").Text.Trim
                        ' Blank amounts leave the cell empty; for example "1,000.00" parses to
                        ' 1000.00.
                        If grdBQUnLinked.Selected.Rows(0).Cells("Amount").Text.Trim <> "" Then .Cells("Amount").Value = Decimal.Parse(grdBQUnLinked.Selected.Rows(0).Cells("Amount").Text.Trim, Globalization.NumberStyles.Currency)
                        .Cells("ClientID").Value = grdBQUnLinked.Selected.Rows(0).Cells("ClientID").Text.Trim
                        .Cells("ClientFirstName").Value = grdBQUnLinked.Selected.Rows(0).Cells("ClientFirstName").Text.Trim
                        .Cells("ClientMiddleName").Value = grdBQUnLinked.Selected.Rows(0).Cells("ClientMiddleName").Text.Trim
                        .Cells("ClientLastName").Value = grdBQUnLinked.Selected.Rows(0).Cells("ClientLastName").Text.Trim
                        .Cells("ClientCompany").Value = grdBQUnLinked.Selected.Rows(0).Cells("ClientCompany").Text.Trim
                        .Cells("QBDate").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBDate").Text.Trim
                        If grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBAmount").Text.Trim <> "" Then .Cells("QBAmount").Value = Double.Parse(grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBAmount").Text.Trim, Globalization.NumberStyles.Currency)
                        .Cells("QBClientName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBClientName").Text.Trim
                        .Cells("QBLinkID").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim
                        ' Copied without Trim, so the linked row keeps exactly the text that chose
                        ' the table above.
                        .Cells("isFromRetainer").Value = grdBQUnLinked.Selected.Rows(0).Cells("IsFromRetainer").Text
                    End With

                ' The same ProjectID is written into both Project and project_phase, as Project_id
                ' and project_phase_id respectively.
                Case mdlDecl.DataModule.Project
                    ' Update DB by adding link id to project and project_phase
                    strMSGQuery = "UPDATE Project " & _
                                  "SET QBLinkID = '" & grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim.Replace("'", "''") & _
                                  "' WHERE Project_id = '" & grdBQUnLinked.Selected.Rows(0).Cells("ProjectID").Text.Trim.Replace("'", "''") & "'"
                    clsProcs.funExecuteQuery(strMSGQuery)
                    strMSGQuery = "UPDATE project_phase " & _
                                  "SET QBLinkID = '" & grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim.Replace("'", "''") & _
                                  "' WHERE project_phase_id = '" & grdBQUnLinked.Selected.Rows(0).Cells("ProjectID").Text.Trim.Replace("'", "''") & "'"
                    clsProcs.funExecuteQuery(strMSGQuery)

                    objNew = grdLinked.DisplayLayout.Bands(0).AddNew()
                    With objNew
                        .Cells("ProjectID").Value = grdBQUnLinked.Selected.Rows(0).Cells("ProjectID").Text.Trim
                        .Cells("Name").Value = grdBQUnLinked.Selected.Rows(0).Cells("Name").Text.Trim
                        .Cells("Company").Value = grdBQUnLinked.Selected.Rows(0).Cells("Company").Text.Trim
                        .Cells("FirstName").Value = grdBQUnLinked.Selected.Rows(0).Cells("FirstName").Text.Trim
                        .Cells("MiddleName").Value = grdBQUnLinked.Selected.Rows(0).Cells("MiddleName").Text.Trim
                        .Cells("LastName").Value = grdBQUnLinked.Selected.Rows(0).Cells("LastName").Text.Trim
                        .Cells("ClientID").Value = grdBQUnLinked.Selected.Rows(0).Cells("ClientID").Text.Trim
                        .Cells("QBName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBName").Text.Trim
                        .Cells("QBCompany").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBCompany").Text.Trim
                        .Cells("QBFirstName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBFirstName").Text.Trim
                        .Cells("QBMiddleName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBMiddleName").Text.Trim
                        .Cells("QBLastName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLastName").Text.Trim
                        .Cells("QBLinkID").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim
                        .Cells("QBCustomerName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBCustomerName").Text.Trim
                    End With

                ' Time entries are keyed by TEID as time_expense_id.
                Case mdlDecl.DataModule.TimeEntry
                    ' Update DB by adding link id to Time Entry row
                    strMSGQuery = "UPDATE time_expense " & _
                                  "SET QBLinkID = '" & grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim.Replace("'", "''") & _
                                  "' WHERE time_expense_id = '" & grdBQUnLinked.Selected.Rows(0).Cells("TEID").Text.Trim.Replace("'", "''") & "'"
                    clsProcs.funExecuteQuery(strMSGQuery)

                    ' Update Grid, adding a row to the Linked grid and removing a row from the Unlinked grids
                    objNew = grdLinked.DisplayLayout.Bands(0).AddNew()
                    With objNew
                        .Cells("TEID").Value = grdBQUnLinked.Selected.Rows(0).Cells("TEID").Text.Trim
                        .Cells("EmpName").Value = grdBQUnLinked.Selected.Rows(0).Cells("EmpName").Text.Trim
                        .Cells("ActivityDesc").Value = grdBQUnLinked.Selected.Rows(0).Cells("ActivityDesc").Text.Trim
                        .Cells("ProjectName").Value = grdBQUnLinked.Selected.Rows(0).Cells("ProjectName").Text.Trim
                        .Cells("TEDate").Value = grdBQUnLinked.Selected.Rows(0).Cells("TEDate").Text.Trim
                        ' Hours are parsed with the Currency style, which also accepts thousands
                        ' separators, so "7.50" gives 7.5 and "1,200" gives 1200.
                        If grdBQUnLinked.Selected.Rows(0).Cells("TEHours").Text.Trim <> "" Then .Cells("TEHours").Value = Double.Parse(grdBQUnLinked.Selected.Rows(0).Cells("TEHours").Text.Trim, Globalization.NumberStyles.Currency)
                        .Cells("QBEmpName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBEmpName").Text.Trim
                        .Cells("QBActivityDesc").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBActivityDesc").Text.Trim
                        .Cells("QBProjectName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBProjectName").Text.Trim
                        .Cells("QBDate").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBDate").Text.Trim
                        If grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBHrs").Text.Trim <> "" Then .Cells("QBHrs").Value = Double.Parse(grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBHrs").Text.Trim, Globalization.NumberStyles.Currency)
                        .Cells("QBLinkID").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim
                    End With

                ' Vendors use the contact table like clients but store the link in qb_id instead
                ' of QBLinkID. funIsAlredyLinked's VENDOR branch checks that same column.
                Case mdlDecl.DataModule.Vendor
                    ' Update DB by adding link id to Vendor
                    strMSGQuery = "UPDATE contact " & _
                                  "SET qb_id = '" & grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim.Replace("'", "''") & _
                                  "' WHERE contact_id = '" & grdBQUnLinked.Selected.Rows(0).Cells("VendorID").Text.Trim.Replace("'", "''") & "'"
                    clsProcs.funExecuteQuery(strMSGQuery)

                    ' Update Grid, adding a row to the Linked grid and removing a row from the Unlinked grids
                    objNew = grdLinked.DisplayLayout.Bands(0).AddNew()
                    With objNew
                        .Cells("VendorID").Value = grdBQUnLinked.Selected.Rows(0).Cells("VendorID").Text.Trim
                        .Cells("FirstName").Value = grdBQUnLinked.Selected.Rows(0).Cells("FirstName").Text.Trim
                        .Cells("MiddleName").Value = grdBQUnLinked.Selected.Rows(0).Cells("MiddleName").Text.Trim
                        .Cells("LastName").Value = grdBQUnLinked.Selected.Rows(0).Cells("LastName").Text.Trim
                        .Cells("QBName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBName").Text.Trim
                        .Cells("QBFirstName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBFirstName").Text.Trim
                        .Cells("QBMiddleName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBMiddleName").Text.Trim
                        .Cells("QBLastName").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLastName").Text.Trim
                        .Cells("QBLinkID").Value = grdQuickBooksUnLinked.Selected.Rows(0).Cells("QBLinkID").Text.Trim
                    End With
            End Select
            ' Runs for every module once its case has finished without error, removing both rows
            ' that were just paired from their unlinked grids. The False argument suppresses the
            ' grid's delete confirmation prompt.
            grdBQUnLinked.Selected.Rows(0).Delete(False)
            grdQuickBooksUnLinked.Selected.Rows(0).Delete(False)
        Catch ex As Exception
            ' Reached from any failed query, missing cell key or bad number parse. Nothing is
            ' shown to the user, so the caller learns of the failure only from the False result.
            blnSuccessful = False
        End Try

        Return blnSuccessful
    End Function

    ' DE187
    Friend Shared Function funIsAlredyLinked(ByVal pTablename As String, ByVal pQBLInkID As String, Optional ByVal pType As eType = eType.None) As Boolean
        ' Starts as True and is set back to True in the catch, so any failure to run or read the
        ' count is treated as already linked.
        Dim blnIsLinked As Boolean = True
        Dim strExecuteScalarQuery As String = ""
        Dim strScalar As String = ""
        ' Quotes in the link id are doubled once here, and every branch below embeds this escaped
        ' value.
        Dim strQBLinkID As String = Replace(pQBLInkID, "'", "''")

        strScalar = ""

        ' The table name is compared upper-cased, so "Client" and "CLIENT" both match. A name
        ' outside the listed cases leaves the query as an empty string, and the result then
        ' depends on what funExecuteScalar returns or throws for it.
        Select Case pTablename.ToUpper
            Case "CLIENT"
                strExecuteScalarQuery = "SELECT Count(*) FROM contact WHERE QBLinkID = '" & strQBLinkID & "';"
            Case "PROJECT"
                strExecuteScalarQuery = "SELECT Count(*) FROM Project WHERE QBLinkID = '" & strQBLinkID & "';"
            Case "EMPLOYEE"
                strExecuteScalarQuery = "SELECT Count(*) FROM user_table WHERE QBLinkID = '" & strQBLinkID & "';"
            Case "VENDOR"
                ' Vendor links live in contact.QB_ID, matching the column funLink writes for
                ' vendors.
                strExecuteScalarQuery = "SELECT Count(*) FROM contact WHERE QB_ID = '" & strQBLinkID & "';"
            Case "ACTIVITY"
                ' Only PrefJobCode selects pref_job_codes; ProjectJobCode and the default None
                ' both check project_job_code.
                If pType = eType.PrefJobCode Then
                    strExecuteScalarQuery = "SELECT Count(*) FROM pref_job_codes WHERE QBLinkID = '" & strQBLinkID & "';"
                Else
                    strExecuteScalarQuery = "SELECT Count(*) FROM project_job_code WHERE QBLinkID = '" & strQBLinkID & "';"
                End If
            Case "EXPENSE"
                strExecuteScalarQuery = "SELECT Count(*) FROM account_code WHERE QBLinkID = '" & strQBLinkID & "';"
            Case "INVOICE"
                strExecuteScalarQuery = "SELECT Count(*) FROM invoice WHERE QBLinkID = '" & strQBLinkID & "';"
            ' PAYMENT and PAYMENT_ITEMS mirror the two tables that funLink chooses between with
            ' the IsFromRetainer flag.
            Case "PAYMENT"
                strExecuteScalarQuery = "SELECT Count(*) FROM Transaction_Table WHERE QBLinkID = '" & strQBLinkID & "';"
            Case "PAYMENT_ITEMS"
                strExecuteScalarQuery = "SELECT Count(*) FROM Transaction_Items WHERE QBLinkID = '" & strQBLinkID & "';"
            Case "TIMEENTRY"
                strExecuteScalarQuery = "SELECT Count(*) FROM time_expense WHERE QBLinkID = '" & strQBLinkID & "';"
        End Select

        Try
            ' The query returns a single Count(*) value as text.
            strScalar = clsProcs.funExecuteScalar(strExecuteScalarQuery)

            ' An empty result is read as a count of zero, which gives not linked.
            If strScalar = "" Then strScalar = "0"

            ' Any positive count means the link id is already in use, so "3" returns True and "0"
            ' returns False. Text that CInt cannot convert throws and ends in the catch, which
            ' returns True.
            If CInt(strScalar) > 0 Then
                blnIsLinked = True
            Else
                blnIsLinked = False
            End If
        Catch ex As Exception
            blnIsLinked = True
        End Try

        Return blnIsLinked
    End Function

#End Region ' Common Procs

#Region "Enums"
    ''' <summary>
    ''' Read only by the ACTIVITY branch of funIsAlredyLinked to choose between the two job code
    ''' tables; None is the optional parameter's default.
    ''' </summary>
    Public Enum eType
        ProjectJobCode
        PrefJobCode
        None
    End Enum
#End Region ' Enums


End Class
