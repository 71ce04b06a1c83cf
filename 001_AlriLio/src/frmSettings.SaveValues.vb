' Saves the settings form's values for whichever tab is currently selected, mostly as key/value
' pairs through gf_WriteSettings and, on the account-mapping tabs, as SQL updates through
' gf_ExecuteQuery. The Filters tab writes under the form's current section name with keys prefixed
' by the table name, while the other tabs write under "GENERAL". Before saving, paired from/to
' controls are reordered so the lower value is stored first. Any runtime error jumps to one
' handler that returns False, and values written before the error stay written.
#Region "IMPORTS"
Imports PelriRa
Imports Infragistics.Win.UltraWinGrid
#End Region

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form


    
    ''' <summary>
    ''' Returns True once every write for the selected tab has finished. It returns False when a
    ''' checked invoice or payroll write reports failure, or when any runtime error occurs.
    ''' TableName only affects Filters-tab keys, for example "Payments" gives "Payments_chkSkip".
    ''' </summary>
    Public Function gf_SaveValues(ByVal TableName As String) As Boolean

        ' Holds the result of the most recent write. Only the invoice and payroll writes check it;
        ' every other result is overwritten unread.
        Dim lc_Ret As Long
        Dim li_Cnt As Integer
        ' ls_Dummy is an Object so it can temporarily hold either a combo Value or a Text string
        ' during a swap.
        Dim ls_Dummy As Object, ls_SectionName As String
        Dim ls_StrSQL As String, ls_JonID As String


        ' Read once so every Filters-tab key goes to the same section; later branches compare it
        ' against "QBSEND_" and "QBGET_".
        ls_SectionName = Me.fs_SectionName

        ' From here on, any runtime error goes to ERROR_gf_SaveValues.
        On Error GoTo ERROR_gf_SaveValues

        ' Written on every save, whichever tab is selected.
        lc_Ret = gf_WriteSettings("GENERAL", "QBDBPath", txtQBDB.Text)

        If tabSettings.SelectedTab.Key = "tabFilters" Then

            ' Each option button is stored as its Boolean text ("True"/"False"), unlike the check
            ' boxes below, which are stored as 1/0.
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_OptDate1a", optDate1a.Checked.ToString)
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_OptDate1b", optDate1b.Checked.ToString)
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_OptFilter1a", optFilter1a.Checked.ToString)
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_OptFilter1b", optFilter1b.Checked.ToString)
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_OptFilter2a", optFilter2a.Checked.ToString)
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_OptFilter2b", optFilter2b.Checked.ToString)
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_OptFilter3a", optFilter3a.Checked.ToString)
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_OptFilter3b", optFilter3b.Checked.ToString)
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_OptFilter4a", optFilter4a.Checked.ToString)
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_OptFilter4b", optFilter4b.Checked.ToString)

            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_OptNever", optNever.Checked.ToString)
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_OptAlways", optAlways.Checked.ToString)
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_OptMostRecent", optMostRecent.Checked.ToString)

            ' CLng(True) is -1 in VB, so multiplying by -1 stores 1 for checked and 0 for
            ' unchecked.
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_chkSkip", CLng(chkSkip.Checked) * -1)

            ' Only visible controls are saved, so a setting whose control is hidden for this table
            ' keeps its previously stored value.
            If chkAhrs.Visible = True Then
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_chkAhrs", CLng(chkAhrs.Checked) * -1)
            End If

            If txtDefaultBR.Visible = True Then
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_DefaultBR", txtDefaultBR.Text)
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_DefaultCR", txtDefaultCR.Text)
            End If

            If chkBillRate.Visible = True Then
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_chkBillRate", CLng(chkBillRate.Checked) * -1)
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_DefaultCRM", txtCRMultiplier.Text)
            End If

            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_optAllDate", optDate2a.Checked.ToString)
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_optFromDate", optDate2b.Checked.ToString)
            ' Puts the date range in ascending order on screen before saving. For example, From
            ' 2/10 and To 2/1 are swapped so that 2/1 is saved as _ssdtFrom.
            If DateValue(cmbDate2a.Value) > DateValue(cmbDate2b.Value) Then
                ls_Dummy = cmbDate2a.Value
                cmbDate2a.Value = cmbDate2b.Value
                cmbDate2b.Value = ls_Dummy
            End If
            ' CDate followed by FormatDateTime(vbShortDate) stores just the date in the system
            ' short-date format.
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_ssdtFrom", FormatDateTime(CDate(cmbDate2a.Value), vbShortDate))
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_ssdtTo", FormatDateTime(CDate(cmbDate2b.Value), vbShortDate))

            If chkCompTime.Visible = True Then
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_chkCompTime", CLng(chkCompTime.Checked) * -1)
            End If

            ' This is a case-insensitive match on the section name, unlike the exact "QBGET_"
            ' match used for the filter combos further down.
            If UCase(ls_SectionName) = UCase("QBSEND_") Then
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_chkIgnoreLastSync", CLng(chkIgnoreLastSync.Checked) * -1)
            End If
            If chkActiveOnly.Visible = True Then
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_chkActiveOnly", CLng(chkActiveOnly.Checked) * -1)
            End If
            If chkSkiponRealtime.Visible = True Then
                ' For the Payments table, the same check box is stored under a different key,
                ' "_RetainerAsLineItem".
                If TableName = "Payments" Then
                    lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_RetainerAsLineItem", CLng(chkSkiponRealtime.Checked) * -1)
                Else
                    lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_chkSkiponRealtime", CLng(chkSkiponRealtime.Checked) * -1)
                End If
            End If
            If chkMapReftoRef.Visible = True Then
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_chkMapReftoRef", CLng(chkMapReftoRef.Checked) * -1)
            End If


            ' Same reordering as above. Here the raw combo Values are stored rather than formatted
            ' dates.
            If DateValue(cmbDate1a.Value) > DateValue(cmbdate1b.Value) Then
                ls_Dummy = cmbDate1a.Value
                cmbDate1a.Value = cmbdate1b.Value
                cmbdate1b.Value = ls_Dummy
            End If
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_cmbDate1a", cmbDate1a.Value)
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_cmbDate1b", cmbdate1b.Value)

            ' Compares numerically when both texts are numbers, otherwise as strings. With "10"
            ' and "9" the numeric path keeps 9 before 10, whereas a string comparison would place
            ' "10" first.
            If IsNumeric(cmbFilter1a.Text) And IsNumeric(cmbFilter1b.Text) Then
                If Val(cmbFilter1a.Text) > Val(cmbFilter1b.Text) Then
                    ls_Dummy = cmbFilter1a.Text
                    cmbFilter1a.Text = cmbFilter1b.Text
                    cmbFilter1b.Text = ls_Dummy
                End If
            Else
                If cmbFilter1a.Text > cmbFilter1b.Text Then
                    ls_Dummy = cmbFilter1a.Text
                    cmbFilter1a.Text = cmbFilter1b.Text
                    cmbFilter1b.Text = ls_Dummy
                End If
            End If
            ' In the "QBGET_" section the typed Text is saved; in other sections the combo's Value
            ' is saved. Appending "" turns a Nothing Value into an empty string.
            If ls_SectionName = "QBGET_" Then
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_cmbFilter1a", cmbFilter1a.Text & "")
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_cmbFilter1b", cmbFilter1b.Text & "")
            Else
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_cmbFilter1a", cmbFilter1a.Value & "")
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_cmbFilter1b", cmbFilter1b.Value & "")
            End If





            ' Same numeric-or-string reordering for the second filter pair.
            If IsNumeric(cmbFilter2a.Text) And IsNumeric(cmbFilter2b.Text) Then
                If Val(cmbFilter2a.Text) > Val(cmbFilter2b.Text) Then
                    ls_Dummy = cmbFilter2a.Text
                    cmbFilter2a.Text = cmbFilter2b.Text
                    cmbFilter2b.Text = ls_Dummy
                End If
            Else
                If cmbFilter2a.Text > cmbFilter2b.Text Then
                    ls_Dummy = cmbFilter2a.Text
                    cmbFilter2a.Text = cmbFilter2b.Text
                    cmbFilter2b.Text = ls_Dummy
                End If
            End If
            If ls_SectionName = "QBGET_" Then
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_cmbFilter2a", cmbFilter2a.Text)
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_cmbFilter2b", cmbFilter2b.Text)
            Else
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_cmbFilter2a", cmbFilter2a.Value & "")
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_cmbFilter2b", cmbFilter2b.Value & "")
            End If


            ' Same reordering for the third filter pair.
            If IsNumeric(cmbFilter3a.Text) And IsNumeric(cmbFilter3b.Text) Then
                If Val(cmbFilter3a.Text) > Val(cmbFilter3b.Text) Then
                    ls_Dummy = cmbFilter3a.Text
                    cmbFilter3a.Text = cmbFilter3b.Text
                    cmbFilter3b.Text = ls_Dummy
                End If
            Else
                If cmbFilter3a.Text > cmbFilter3b.Text Then
                    ls_Dummy = cmbFilter3a.Text
                    cmbFilter3a.Text = cmbFilter3b.Text
                    cmbFilter3b.Text = ls_Dummy
                End If
            End If
            If ls_SectionName = "QBGET_" Then
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_cmbFilter3a", cmbFilter3a.Text)
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_cmbFilter3b", cmbFilter3b.Text)
            Else
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_cmbFilter3a", cmbFilter3a.Value & "")
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_cmbFilter3b", cmbFilter3b.Value & "")
            End If


            ' Same reordering for the fourth filter pair.
            If IsNumeric(cmbFilter4a.Text) And IsNumeric(cmbFilter4b.Text) Then
                If Val(cmbFilter4a.Text) > Val(cmbFilter4b.Text) Then
                    ls_Dummy = cmbFilter4a.Text
                    cmbFilter4a.Text = cmbFilter4b.Text
                    cmbFilter4b.Text = ls_Dummy
                End If
            Else
                If cmbFilter4a.Text > cmbFilter4b.Text Then
                    ls_Dummy = cmbFilter4a.Text
                    cmbFilter4a.Text = cmbFilter4b.Text
                    cmbFilter4b.Text = ls_Dummy
                End If
            End If
            If ls_SectionName = "QBGET_" Then
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_cmbFilter4a", cmbFilter4a.Text)
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_cmbFilter4b", cmbFilter4b.Text)
            Else
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_cmbFilter4a", cmbFilter4a.Value)
                lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_cmbFilter4b", cmbFilter4b.Value)
            End If


            ' The time-entry notes mapping flag is stored as 1/0 like the other check boxes.
            lc_Ret = gf_WriteSettings(ls_SectionName, TableName & "_MapTENotes", CLng(chkMapTENotes.Checked) * -1)

        End If

        ' The four default accounts go to the global "GENERAL" section, not to the per-table
        ' section.
        If tabSettings.SelectedTab.Key = "tabDefAccounts" Then
            lc_Ret = gf_WriteSettings("GENERAL", "AC_INCOME_ACCOUNT", cmbGP1.Value)
            lc_Ret = gf_WriteSettings("GENERAL", "AC_EXPENSE_ACCOUNT", cmbGP2.Value)
            lc_Ret = gf_WriteSettings("GENERAL", "INVOICE_SERVICE_ACCOUNT", cmbGP3.Value)
            lc_Ret = gf_WriteSettings("GENERAL", "INVOICE_EXP_ACCOUNT", cmbGP4.Value)
        End If

        ' Saves the chosen income and expense accounts as defaults and also applies them to every
        ' selected activity row in the database.
        If tabSettings.SelectedTab.Key = "tabACAccounts" Then
            'Activity
            lc_Ret = gf_WriteSettings("GENERAL", "_cmbAcInc", cmbACInc.Value)
            lc_Ret = gf_WriteSettings("GENERAL", "_cmbAcExp", cmbACExp.Value)
            If (grdActivity.Selected.Rows.Count > 0) Then
                For li_Cnt = 0 To (grdActivity.Selected.Rows.Count - 1)
                    ' Cell 0 holds the row's ID. It is quote-escaped and wrapped in braces to
                    ' match the ID format in the WHERE clause.
                    ls_JonID = grdActivity.Selected.Rows(li_Cnt).Cells(0).Value.ToString
                    ' Rows flagged FromActivity = "1" update pref_job_codes; all other rows update
                    ' project_job_code.
                    If grdActivity.Selected.Rows(li_Cnt).Cells("FromActivity").Value = "1" Then
                        ' Single quotes in the account values are doubled so they stay inside the
                        ' SQL string literals.
                        ls_StrSQL = "UPDATE pref_job_codes SET QBAccountID1 = '" & Replace(cmbACInc.Value & "", "'", "''") & "', QBAccountID2 = '" & Replace(cmbACExp.Value & "", "'", "''") & "' WHERE pref_job_code_id = '{" & Replace(ls_JonID, "'", "''") & "}';"
                    Else
                        ls_StrSQL = "UPDATE project_job_code SET QBAccountID1 = '" & Replace(cmbACInc.Value & "", "'", "''") & "', QBAccountID2 = '" & Replace(cmbACExp.Value & "", "'", "''") & "' WHERE project_job_code_id = '{" & Replace(ls_JonID, "'", "''") & "}';"
                    End If
                    gf_ExecuteQuery(ls_StrSQL)

                Next
            End If
        End If

        If tabSettings.SelectedTab.Key = "tabExpAccounts" Then
            'Exp Code
            lc_Ret = gf_WriteSettings("GENERAL", "_cmbECInc", cmbECInc.Value)
            lc_Ret = gf_WriteSettings("GENERAL", "_cmbECExp", cmbECExp.Value)
            ' Each selected expense-code row gets the same pair of accounts, with one UPDATE per
            ' row.
            If (grdExpCode.Selected.Rows.Count > 0) Then

                For li_Cnt = 0 To (grdExpCode.Selected.Rows.Count - 1)
                    ls_JonID = grdExpCode.Selected.Rows(li_Cnt).Cells(0).Value.ToString
                    ls_StrSQL = "UPDATE account_code SET QBAccountID1 = '" & Replace(cmbECInc.Value & "", "'", "''") & "', QBAccountID2 = '" & Replace(cmbECExp.Value & "", "'", "''") & "' WHERE account_code_id = '{" & Replace(ls_JonID, "'", "''") & "}';"
                    gf_ExecuteQuery(ls_StrSQL)
                Next
            End If
        End If

        ' Invoice-type check boxes are stored globally as 1/0.
        If tabSettings.SelectedTab.Key = "tabInvoice" Then
            lc_Ret = gf_WriteSettings("GENERAL", "_chkFixed", CLng(chkFixed.Checked) * -1)
            lc_Ret = gf_WriteSettings("GENERAL", "_chkHourly", CLng(chkHourly.Checked) * -1)
            lc_Ret = gf_WriteSettings("GENERAL", "_chkHNTE", CLng(chkHNTE.Checked) * -1)
            lc_Ret = gf_WriteSettings("GENERAL", "_chkRecur", CLng(chkRecur.Checked) * -1)
            lc_Ret = gf_WriteSettings("GENERAL", "_chkRecurCap", CLng(chkRecurCap.Checked) * -1)
            lc_Ret = gf_WriteSettings("GENERAL", "_chkRecurExp", CLng(chkRecurExp.Checked) * -1)
            lc_Ret = gf_WriteSettings("GENERAL", "_chkPerc", CLng(chkPerc.Checked) * -1)
            lc_Ret = gf_WriteSettings("GENERAL", "_chkMI", CLng(chkMI.Checked) * -1)
            lc_Ret = gf_WriteSettings("GENERAL", "_chkCostPlusFF", CLng(chkCostPlusFF.Checked) * -1)
            lc_Ret = gf_WriteSettings("GENERAL", "_chkCostPlusPerc", CLng(chkCostPlusPerc.Checked) * -1)
            lc_Ret = gf_WriteSettings("GENERAL", "_chkDoNotSendLateFees", CLng(chkDoNotSendLateFees.Checked) * -1)


            ' Every selected invoice-item row receives the same account or vendor. No rows
            ' selected means only the check boxes above are saved.
            If (grdInvItems.Selected.Rows.Count > 0) Then

                'set each account number to the setting

                For li_Cnt = 0 To (grdInvItems.Selected.Rows.Count - 1)

                    ' The key number is the row's grid Index plus 1, so the first grid row writes
                    ' "InvIncomeAcct_No1".
                    lc_Ret = gf_WriteSettings("GENERAL", "InvIncomeAcct_No" & (grdInvItems.Selected.Rows(li_Cnt).Index + 1), cmbInvInc.Value)
                    ' Comparing the Long to False tests for 0. A failed write stops the save with
                    ' False, and writes already made for earlier rows stay stored.
                    If lc_Ret = False Then
                        gf_SaveValues = False
                        Exit Function
                    End If

                    ' When the vendor combo is visible, the row's vendor ID is saved instead of an
                    ' expense account.
                    If cmbInvVendorID.Visible = False Then
                        lc_Ret = gf_WriteSettings("GENERAL", "InvExpenseAcct_No" & (grdInvItems.Selected.Rows(li_Cnt).Index + 1), cmbInvExp.Value)
                        If lc_Ret = False Then
                            gf_SaveValues = False
                            ' On this failure, and the vendor one below, gp_cnGlobal(False) is
                            ' called before exiting; the income-account failure above does not
                            ' make this call.
                            gp_cnGlobal(False)
                            Exit Function
                        End If
                    Else
                        lc_Ret = gf_WriteSettings("GENERAL", "InvVendorID_No" & (grdInvItems.Selected.Rows(li_Cnt).Index + 1), cmbInvVendorID.Value)
                        If lc_Ret = False Then
                            gf_SaveValues = False
                            gp_cnGlobal(False)
                            Exit Function
                        End If
                    End If

                Next li_Cnt

            End If

        End If

        ' Runs for every tab, resetting the invoice grid to select and activate only its first
        ' row. If the grid has no rows, Rows(0) raises an error and the handler returns False.
        grdInvItems.Selected.Rows.Clear()
        grdInvItems.ActiveRow = Nothing
        grdInvItems.Rows(0).Activate()
        grdInvItems.Rows(0).Selected = True


        If tabSettings.SelectedTab.Key = "tabPayroll" Then

            ' Each payroll write is checked, and the first failure returns False without saving
            ' the remaining value.
            lc_Ret = gf_WriteSettings("GENERAL", "DefaultPayrollItem", cmbPayroll.Value)
            If lc_Ret = False Then
                gf_SaveValues = False
                Exit Function
            End If

            lc_Ret = gf_WriteSettings("GENERAL", "PayrollExpAcct", cmbPayrollAcct.Value)
            If lc_Ret = False Then
                gf_SaveValues = False
                Exit Function
            End If

        End If


        ' The default vendor is saved from any tab, but only when something is selected in its
        ' combo.
        If cmbDefVendor.SelectedValue IsNot Nothing Then

            lc_Ret = gf_WriteSettings("GENERAL", "DEFAULTVENDOR", cmbDefVendor.SelectedValue.ToString)
        End If

        ' Success path: plays the sound file from the application's startup folder and clears the
        ' dirty flag so the form counts as saved.
        gf_SaveValues = True
        gp_playSound(Application.StartupPath + "\TmrReminder.wav")
        fb_DataHasChanged = False
        ' Exits before the label so the error handler runs only after a jump.
        Exit Function
' Reached from any runtime error after On Error was set. It returns False and passes the error
' number and description to gp_ErrHandler.
ERROR_gf_SaveValues:
        gf_SaveValues = False
        gp_ErrHandler(Err.Number, Err.Description, "gf_SaveValues", False)

    End Function 'gf_SaveValues

End Class
