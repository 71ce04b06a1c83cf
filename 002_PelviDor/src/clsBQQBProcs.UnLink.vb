' Undoes the pairing between local records and QuickBooks records for the rows selected in a
' linked grid. For each selected row it blanks the link column (QBLinkID, or qb_id for vendors) in
' the database tables for the chosen data module, using clsProcs.funExecuteQuery. It then copies
' the row's local-side cells into a new row of grdBQUnLinked and its QuickBooks-side cells into a
' new row of grdQuickBooksUnLinked, so both halves become available to link again. The selected
' rows are removed from the linked grid only after every one has been processed. Any exception
' ends the work and the function returns False; updates and grid rows already made stay in place.
Imports System.Globalization
Imports Infragistics.Win.UltraWinGrid
Imports QBFC5Lib

Partial Public Class clsBQQBProcs

#Region "Unlink Procedures"

    ''' <summary>
    ''' Returns False after a message when nothing is selected, and False when any exception occurs;
    ''' otherwise True. The grids are passed ByRef, but only their contents change and the
    ''' references are never reassigned. Each Case reads cells by key, so grdLinked and both
    ''' unlinked grids must have band 0 columns with exactly the keys that Case uses, or the lookup
    ''' throws and the call returns False.
    ''' </summary>
    Friend Shared Function funUnLink(dmSelected As mdlDecl.DataModule, _
                                     ByRef grdLinked As UltraGrid, _
                                     ByRef grdBQUnLinked As UltraGrid, _
                                     ByRef grdQuickBooksUnLinked As UltraGrid) As Boolean

        ' Nothing is selected, so nothing is touched; the caller gets False without any database
        ' call.
        If grdLinked.Selected.Rows.Count < 1 Then
            MessageBox.Show("Please select the record that you would like to unlink.", gs_AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        ' Starts True and is set False only in the Catch, so reaching the Return without an
        ' exception means success.
        Dim boolSuccess As Boolean = True
        Dim strQuery As String = ""

        Try

            ' The selection is not changed inside this loop, so Selected.Rows(intRowCounter)
            ' addresses the same row for every update and copy made for it.
            For intRowCounter As Integer = 0 To grdLinked.Selected.Rows.Count - 1

                ' A dmSelected value with no matching Case runs no update and adds no rows, yet
                ' the selected rows are still deleted by the loop below.
                Select Case dmSelected
                    ' The same ActivityID is used as the key for both pref_job_codes and
                    ' project_job_code, so whichever table holds that ID is cleared; an update
                    ' that matches no row changes nothing.
                    Case mdlDecl.DataModule.Activity
                        'Clear qblinkids
                        strQuery = "UPDATE pref_job_codes SET QBLinkID = '' WHERE pref_job_code_id = '" & grdLinked.Selected.Rows(intRowCounter).Cells("ActivityID").Text.Trim.Replace("'", "''") & "'"
                        ' Replace doubles embedded single quotes so the ID stays inside the SQL
                        ' literal, e.g. the text O'B becomes 'O''B' in the WHERE clause.
                        clsProcs.funExecuteQuery(strQuery)

                        'Clear qblinkids
                        strQuery = "UPDATE project_job_code SET QBLinkID = '' WHERE project_job_code_id = '" & grdLinked.Selected.Rows(intRowCounter).Cells("ActivityID").Text.Trim.Replace("'", "''") & "'"
                        clsProcs.funExecuteQuery(strQuery)

                        'Build new row to add into BQUnlinked grid
                        With grdBQUnLinked.DisplayLayout.Bands(0).AddNew
                            ' Values are taken from each cell's displayed Text and trimmed, not
                            ' from its Value, so the new rows hold strings unless a cell is parsed
                            ' explicitly as below.
                            .Cells("ActivityID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("ActivityID").Text.Trim
                            .Cells("Description").Value = grdLinked.Selected.Rows(intRowCounter).Cells("Description").Text.Trim
                        End With

                        'Build new row to add into QuickBooksUnlinked grid
                        With grdQuickBooksUnLinked.DisplayLayout.Bands(0).AddNew
                            .Cells("QBName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBName").Text.Trim
                            .Cells("QBLinkID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBLinkID").Text.Trim
                        End With
                    ' Three tables are cleared for a client: the contact row, only its billing
                    ' addresses (billing_flag = '1'), and the communications rows that belong to
                    ' those billing addresses.
                    Case mdlDecl.DataModule.Client

                        strQuery = "UPDATE contact SET QBLinkID = '' WHERE contact_id = '" & grdLinked.Selected.Rows(intRowCounter).Cells("ClientID").Text.Trim.Replace("'", "''") & "';"
                        clsProcs.funExecuteQuery(strQuery)

                        strQuery = "UPDATE address SET QBLinkID = '' WHERE contact_id = '" & grdLinked.Selected.Rows(intRowCounter).Cells("ClientID").Text.Trim.Replace("'", "''") & "' and billing_flag = '1';"
                        clsProcs.funExecuteQuery(strQuery)

                        ' The subquery selects addresses by contact_id and billing_flag, not by
                        ' QBLinkID, so it finds the same addresses even though the update above
                        ' has already blanked their link.
                        strQuery = "UPDATE communications SET QBLinkID = '' WHERE address_id IN (SELECT address_id FROM address WHERE contact_id = '" & grdLinked.Selected.Rows(intRowCounter).Cells("ClientID").Text.Trim.Replace("'", "''") & "' and billing_flag = '1');"
                        clsProcs.funExecuteQuery(strQuery)

                        'Add item in BQ But not in QB
                        With grdBQUnLinked.DisplayLayout.Bands(0).AddNew
                            .Cells("ClientID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("ClientID").Text.Trim
                            .Cells("FirstName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("FirstName").Text.Trim
                            .Cells("MiddleName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("MiddleName").Text.Trim
                            .Cells("LastName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("LastName").Text.Trim
                            .Cells("Company").Value = grdLinked.Selected.Rows(intRowCounter).Cells("Company").Text.Trim
                        End With

                        ' The QuickBooks-side row receives the full name, the name parts, the
                        ' company and the link ID, so that record can be matched again later.
                        With grdQuickBooksUnLinked.DisplayLayout.Bands(0).AddNew
                            .Cells("QBName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBName").Text.Trim
                            .Cells("QBFirstName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBFirstName").Text.Trim
                            .Cells("QBMiddleName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBMiddleName").Text.Trim
                            .Cells("QBLastName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBLastName").Text.Trim
                            .Cells("QBCompany").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBCompany").Text.Trim
                            .Cells("QBLinkID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBLinkID").Text.Trim
                        End With
                    ' An employee's link is held in three tables, all keyed by user_ID, and each
                    ' is cleared separately.
                    Case mdlDecl.DataModule.Employee
                        strQuery = "UPDATE [USER_TABLE] SET QBLinkID = '' WHERE user_ID = '" & grdLinked.Selected.Rows(intRowCounter).Cells("EmployeeID").Text.Trim.Replace("'", "''") & "';"
                        clsProcs.funExecuteQuery(strQuery)

                        strQuery = "UPDATE USER_HR SET QBLinkID = '' WHERE user_ID = '" & grdLinked.Selected.Rows(intRowCounter).Cells("EmployeeID").Text.Trim.Replace("'", "''") & "';"
                        clsProcs.funExecuteQuery(strQuery)

                        strQuery = "UPDATE user_contact SET QBLinkID = '' WHERE user_ID = '" & grdLinked.Selected.Rows(intRowCounter).Cells("EmployeeID").Text.Trim.Replace("'", "''") & "';"
                        clsProcs.funExecuteQuery(strQuery)

                        'Add item in BQ But not in QB
                        With grdBQUnLinked.DisplayLayout.Bands(0).AddNew
                            .Cells("EmployeeID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("EmployeeID").Text.Trim
                            .Cells("FirstName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("FirstName").Text.Trim
                            .Cells("MiddleName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("MiddleName").Text.Trim
                            .Cells("LastName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("LastName").Text.Trim
                        End With

                        With grdQuickBooksUnLinked.DisplayLayout.Bands(0).AddNew
                            .Cells("QBFirstName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBFirstName").Text.Trim
                            .Cells("QBMiddleName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBMiddleName").Text.Trim
                            .Cells("QBLastName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBLastName").Text.Trim
                            .Cells("QBLinkID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBLinkID").Text.Trim
                        End With

                    ' An expense is linked through account_code alone, so a single update clears
                    ' it.
                    Case mdlDecl.DataModule.Expense
                        strQuery = "UPDATE account_code SET QBLinkID = '' WHERE account_code_ID = '" & grdLinked.Selected.Rows(intRowCounter).Cells("account_code_ID").Text.Trim.Replace("'", "''") & "'"
                        clsProcs.funExecuteQuery(strQuery)

                        'Build new row to add into BQUnlinked grid
                        With grdBQUnLinked.DisplayLayout.Bands(0).AddNew
                            .Cells("Account_Code_ID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("Account_Code_ID").Text.Trim
                            .Cells("ExpenseID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("ExpenseID").Text.Trim
                            .Cells("Description").Value = grdLinked.Selected.Rows(intRowCounter).Cells("Description").Text.Trim
                        End With

                        'Build new row to add into QuickBooksUnlinked grid
                        With grdQuickBooksUnLinked.DisplayLayout.Bands(0).AddNew
                            .Cells("QBName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBName").Text.Trim
                            .Cells("QBLinkID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBLinkID").Text.Trim
                        End With

                    ' The TransactionID cell carries the invoice key, which the update matches
                    ' against invoice_id.
                    Case mdlDecl.DataModule.Invoice

                        strQuery = "UPDATE invoice SET QBLinkID = '' WHERE invoice_id = '" & grdLinked.Selected.Rows(intRowCounter).Cells("TransactionID").Text.Trim.Replace("'", "''") & "'"
                        clsProcs.funExecuteQuery(strQuery)

                        With grdBQUnLinked.DisplayLayout.Bands(0).AddNew
                            .Cells("TransactionID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("TransactionID").Text.Trim '--> invoice_id "
                            .Cells("Date").Value = grdLinked.Selected.Rows(intRowCounter).Cells("Date").Text.Trim
                            .Cells("InvoiceNum").Value = grdLinked.Selected.Rows(intRowCounter).Cells("InvoiceNum").Text.Trim
                            ' A blank amount leaves the new cell unset instead of parsing.
                            ' NumberStyles.Currency with the current culture accepts a currency
                            ' symbol, group separators and parentheses for negatives, e.g.
                            ' "$1,234.50" gives 1234.50 under a US culture; text that does not
                            ' parse throws and ends the whole call with False.
                            If Not grdLinked.Selected.Rows(intRowCounter).Cells("ServiceAmt").Text.Trim = "" Then .Cells("ServiceAmt").Value = Decimal.Parse(grdLinked.Selected.Rows(intRowCounter).Cells("ServiceAmt").Text.Trim, NumberStyles.Currency)
                            If Not grdLinked.Selected.Rows(intRowCounter).Cells("InvoiceAmt").Text.Trim = "" Then .Cells("InvoiceAmt").Value = Decimal.Parse(grdLinked.Selected.Rows(intRowCounter).Cells("InvoiceAmt").Text.Trim, NumberStyles.Currency)
                            .Cells("ProjectID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("ProjectID").Text.Trim '--> project_id "
                        End With

                        With grdQuickBooksUnLinked.DisplayLayout.Bands(0).AddNew
                            .Cells("QBDate").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBDate").Text.Trim
                            .Cells("QBInvoiceNum").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBInvoiceNum").Text.Trim
                            ' QuickBooks-side amounts are parsed as Double, while the local-side
                            ' amounts above are parsed as Decimal.
                            If Not grdLinked.Selected.Rows(intRowCounter).Cells("QBSubTotal").Text.Trim = "" Then .Cells("QBSubTotal").Value = Double.Parse(grdLinked.Selected.Rows(intRowCounter).Cells("QBSubTotal").Text.Trim, NumberStyles.Currency)
                            If Not grdLinked.Selected.Rows(intRowCounter).Cells("QBInvoiceAmt").Text.Trim = "" Then .Cells("QBInvoiceAmt").Value = Double.Parse(grdLinked.Selected.Rows(intRowCounter).Cells("QBInvoiceAmt").Text.Trim, NumberStyles.Currency)
                            .Cells("QBLinkID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBLinkID").Text.Trim
                        End With

                    ' For vendors the link is stored in the qb_id column of contact, not in a
                    ' QBLinkID column.
                    Case mdlDecl.DataModule.Vendor

                        strQuery = "UPDATE contact SET qb_id = '' WHERE contact_id = '" & grdLinked.Selected.Rows(intRowCounter).Cells("VendorID").Text.Trim.Replace("'", "''") & "'"
                        clsProcs.funExecuteQuery(strQuery)

                        With grdBQUnLinked.DisplayLayout.Bands(0).AddNew
                            .Cells("VendorID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("VendorID").Text.Trim
                            .Cells("FirstName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("FirstName").Text.Trim
                            .Cells("MiddleName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("MiddleName").Text.Trim
                            .Cells("LastName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("LastName").Text.Trim
                        End With

                        With grdQuickBooksUnLinked.DisplayLayout.Bands(0).AddNew
                            .Cells("QBFirstName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBFirstName").Text.Trim
                            .Cells("QBMiddleName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBMiddleName").Text.Trim
                            .Cells("QBLastName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBLastName").Text.Trim
                            .Cells("QBLinkID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBLinkID").Text.Trim
                        End With

                    ' The isFromRetainer cell decides which table holds the payment's link: when
                    ' its text is exactly "True", the PayID is a transaction_item_id; in every
                    ' other case, including an empty cell, it is a trans_id.
                    Case mdlDecl.DataModule.Payment

                        ' Concatenating with "" turns the cell value into text, so a Nothing value
                        ' compares as empty, and a Boolean True becomes "True" for the comparison.
                        If Not grdLinked.Selected.Rows(intRowCounter).Cells("isFromRetainer").Value & "" = String.Empty _
                            AndAlso grdLinked.Selected.Rows(intRowCounter).Cells("isFromRetainer").Value & "" = "True" Then
                            strQuery = "UPDATE transaction_items SET QBLinkID = '' WHERE transaction_item_id = '" & grdLinked.Selected.Rows(intRowCounter).Cells("PayID").Text.Trim.Replace("'", "''") & "'"
                        Else
                            strQuery = "UPDATE transaction_table SET QBLinkID = '' WHERE trans_id = '" & grdLinked.Selected.Rows(intRowCounter).Cells("PayID").Text.Trim.Replace("'", "''") & "'"
                        End If
                        ' Only one of the two updates runs for each payment row, depending on the
                        ' branch taken above.
                        clsProcs.funExecuteQuery(strQuery)

                        With grdBQUnLinked.DisplayLayout.Bands(0).AddNew
                            .Cells("PayID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("PayID").Text.Trim
                            .Cells("Date").Value = grdLinked.Selected.Rows(intRowCounter).Cells("Date").Text.Trim
                            If Not grdLinked.Selected.Rows(intRowCounter).Cells("Amount").Text.Trim = "" Then .Cells("Amount").Value = Decimal.Parse(grdLinked.Selected.Rows(intRowCounter).Cells("Amount").Text.Trim, NumberStyles.Currency)
                            .Cells("ClientID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("ClientID").Text.Trim
                            .Cells("ClientFirstName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("ClientFirstName").Text.Trim
                            .Cells("ClientMiddleName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("ClientMiddleName").Text.Trim
                            .Cells("ClientLastName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("ClientLastName").Text.Trim
                            .Cells("ClientCompany").Value = grdLinked.Selected.Rows(intRowCounter).Cells("ClientCompany").Text.Trim
                            ' Here the text is used as a Boolean condition rather than compared
                            ' with "True", so the copied row receives the original text when it
                            ' converts to True and False otherwise.
                            If Not grdLinked.Selected.Rows(intRowCounter).Cells("isFromRetainer").Value & "" = String.Empty _
                                AndAlso (grdLinked.Selected.Rows(intRowCounter).Cells("isFromRetainer").Value & "") _
                            Then
                                .Cells("isFromRetainer").Value = grdLinked.Selected.Rows(intRowCounter).Cells("isFromRetainer").Value & ""
                            Else
                                .Cells("isFromRetainer").Value = False
                            End If
                        End With

                        ' The QuickBooks side keeps only the date, amount, client name and link
                        ' ID.
                        With grdQuickBooksUnLinked.DisplayLayout.Bands(0).AddNew
                            .Cells("QBDate").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBDate").Text.Trim
                            If Not grdLinked.Selected.Rows(intRowCounter).Cells("QBAmount").Text.Trim = "" Then .Cells("QBAmount").Value = Double.Parse(grdLinked.Selected.Rows(intRowCounter).Cells("QBAmount").Text.Trim, NumberStyles.Currency)
                            .Cells("QBClientName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBClientName").Text.Trim
                            .Cells("QBLinkID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBLinkID").Text.Trim
                        End With

                    ' The ProjectID is used as the key for both Project and project_phase, so it
                    ' clears a project or a phase, whichever carries that ID.
                    Case mdlDecl.DataModule.Project

                        strQuery = "UPDATE Project SET QBLinkID = '' WHERE Project_id = '" & grdLinked.Selected.Rows(intRowCounter).Cells("ProjectID").Text.Trim.Replace("'", "''") & "'"
                        clsProcs.funExecuteQuery(strQuery)

                        strQuery = "UPDATE project_phase SET QBLinkID = '' WHERE project_phase_id = '" & grdLinked.Selected.Rows(intRowCounter).Cells("ProjectID").Text.Trim.Replace("'", "''") & "'"
                        clsProcs.funExecuteQuery(strQuery)

                        ' Client name parts and ClientID are copied with the project so the
                        ' unlinked row still shows whose project it is.
                        With grdBQUnLinked.DisplayLayout.Bands(0).AddNew
                            .Cells("ProjectID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("ProjectID").Text.Trim
                            .Cells("Name").Value = grdLinked.Selected.Rows(intRowCounter).Cells("Name").Text.Trim
                            .Cells("Company").Value = grdLinked.Selected.Rows(intRowCounter).Cells("Company").Text.Trim
                            .Cells("FirstName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("FirstName").Text.Trim
                            .Cells("MiddleName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("MiddleName").Text.Trim
                            .Cells("LastName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("LastName").Text.Trim
                            .Cells("ClientID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("ClientID").Text.Trim
                        End With

                        With grdQuickBooksUnLinked.DisplayLayout.Bands(0).AddNew
                            .Cells("QBName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBName").Text.Trim
                            .Cells("QBCompany").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBCompany").Text.Trim
                            .Cells("QBFirstName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBFirstName").Text.Trim
                            .Cells("QBMiddleName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBMiddleName").Text.Trim
                            .Cells("QBLastName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBLastName").Text.Trim
                            .Cells("QBLinkID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBLinkID").Text.Trim
                            .Cells("QBCustomerName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBCustomerName").Text.Trim
                        End With

                    ' A time entry is linked through Time_Expense alone and is keyed by the TEID
                    ' cell.
                    Case mdlDecl.DataModule.TimeEntry

                        strQuery = "UPDATE Time_Expense SET QBLinkID = '' WHERE time_expense_id = '" & grdLinked.Selected.Rows(intRowCounter).Cells("TEID").Text.Trim.Replace("'", "''") & "'"
                        clsProcs.funExecuteQuery(strQuery)

                        'Add item in BQ But not in QB
                        With grdBQUnLinked.DisplayLayout.Bands(0).AddNew
                            .Cells("TEID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("TEID").Text.Trim
                            .Cells("EmpName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("EmpName").Text.Trim
                            .Cells("ActivityDesc").Value = grdLinked.Selected.Rows(intRowCounter).Cells("ActivityDesc").Text.Trim
                            .Cells("ProjectName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("ProjectName").Text.Trim
                            .Cells("TEDate").Value = grdLinked.Selected.Rows(intRowCounter).Cells("TEDate").Text.Trim
                            ' Hours are parsed with NumberStyles.Currency as a Double, e.g. "7.50"
                            ' gives 7.5; blank hours leave the cell unset.
                            If Not grdLinked.Selected.Rows(intRowCounter).Cells("TEHours").Text.Trim = "" Then .Cells("TEHours").Value = Double.Parse(grdLinked.Selected.Rows(intRowCounter).Cells("TEHours").Text.Trim, NumberStyles.Currency)
                        End With

                        With grdQuickBooksUnLinked.DisplayLayout.Bands(0).AddNew
                            .Cells("QBEmpName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBEmpName").Text.Trim
                            .Cells("QBActivityDesc").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBActivityDesc").Text.Trim
                            .Cells("QBProjectName").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBProjectName").Text.Trim
                            .Cells("QBDate").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBDate").Text.Trim
                            ' The QuickBooks hours follow the same rule: they are parsed only when
                            ' not blank, and a parse failure ends the call with False.
                            If Not grdLinked.Selected.Rows(intRowCounter).Cells("QBHrs").Text.Trim = "" Then .Cells("QBHrs").Value = Double.Parse(grdLinked.Selected.Rows(intRowCounter).Cells("QBHrs").Text.Trim, NumberStyles.Currency)
                            .Cells("QBLinkID").Value = grdLinked.Selected.Rows(intRowCounter).Cells("QBLinkID").Text.Trim
                        End With
                End Select

            Next

            ' The upper bound is evaluated once, at the start of the loop. Each Delete removes a
            ' row from the selection, so index 0 always points at the next selected row. For
            ' example, with three rows selected, the row at index 0 is deleted three times,
            ' clearing the whole selection.
            For intRowCounter As Integer = 0 To grdLinked.Selected.Rows.Count - 1
                grdLinked.Selected.Rows(0).Delete()
            Next

        Catch ex As Exception
            ' Reached from a failed query, a missing cell key or an unparsable number. Earlier
            ' database updates and added grid rows are not rolled back, and if the failure happens
            ' before the delete loop, the rows stay in the linked grid. No message is shown, so
            ' the caller must report the failure.
            boolSuccess = False
        End Try

        ' True only if every selected row was processed and deleted without an exception.
        Return boolSuccess

    End Function

#End Region

End Class
