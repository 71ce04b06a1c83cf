' The form builds a navigation tree of settings pages and fills its controls from stored settings.
' FilltvMain adds four keyed top-level nodes and, under three of them, child nodes whose keys
' differ from their display text. gp_GetValues reads each value through gf_GetSettings with a
' fallback default. Shared values come from the GENERAL section, and per-table values come from
' the section in fs_SectionName, under keys prefixed with TableName. Some node keys, such as
' Payments, Time Entries and Time Entries(QB), are the same strings that gp_GetValues tests
' TableName against.
Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each top-level node gets its Key before any children are added, because the children are
    ''' reached by looking the parent up with tvMain.Nodes(key).
    ''' </summary>
    Private Sub FilltvMain()
        Dim tnSend As Infragistics.Win.UltraWinTree.UltraTreeNode
        tnSend = tvMain.Nodes.Add
        tnSend.Key = "Send"
        tnSend.Text = "Send Settings"
        ' Add(key, text) stores a lookup key apart from the caption, so a caption can differ from
        ' its key, as with key Activities shown as Job Codes.
        Dim tnSendEmp = tvMain.Nodes("Send").Nodes.Add("Employees", "Employees")
        Dim tnSendCust = tvMain.Nodes("Send").Nodes.Add("Clients", "Clients")
        Dim tnSendProj = tvMain.Nodes("Send").Nodes.Add("Projects", "Projects")
        Dim tnSendAct = tvMain.Nodes("Send").Nodes.Add("Activities", "Job Codes")
        Dim tnSendExpItem = tvMain.Nodes("Send").Nodes.Add("Expense Codes", "Account Codes")
        Dim tnSendTE = tvMain.Nodes("Send").Nodes.Add("Time Entries", "Time Entries")
        Dim tnSendInv = tvMain.Nodes("Send").Nodes.Add("Invoices", "Invoices")
        Dim tnSendPay = tvMain.Nodes("Send").Nodes.Add("Payments", "Payments")
        Dim tnSendInvFinance = tvMain.Nodes("Send").Nodes.Add("Vendors", "Vendors")

        Dim tnGet As Infragistics.Win.UltraWinTree.UltraTreeNode
        tnGet = tvMain.Nodes.Add
        tnGet.Key = "Get"
        tnGet.Text = "Get Settings"
        ' Get keys carry a (QB) suffix or another name, so Employees here is keyed Employees(QB)
        ' and stays distinct from the Send node keyed Employees.
        Dim tnGetEmp = tvMain.Nodes("Get").Nodes.Add("Employees(QB)", "Employees")
        Dim tnGetCust = tvMain.Nodes("Get").Nodes.Add("Customers", "Clients")
        Dim tnGetJob = tvMain.Nodes("Get").Nodes.Add("Jobs", "Jobs")
        Dim tnGetItemService = tvMain.Nodes("Get").Nodes.Add("Activities(QB)", "Service Items")
        Dim tnGetItemExpense = tvMain.Nodes("Get").Nodes.Add("Expense Codes (QB)", "Expense Items")
        Dim tnGetExpLog = tvMain.Nodes("Get").Nodes.Add("Expense Log (QB)", "Expenses")
        Dim tnGetTE = tvMain.Nodes("Get").Nodes.Add("Time Entries(QB)", "Time Records")
        Dim tnGetInv = tvMain.Nodes("Get").Nodes.Add("Invoices(QB)", "Invoices")
        Dim tnGetPay = tvMain.Nodes("Get").Nodes.Add("Payments(QB)", "Payments")
        Dim tnGetVends = tvMain.Nodes("Get").Nodes.Add("Vendors(QB)", "Vendors")

        Dim tnDefAccounts As Infragistics.Win.UltraWinTree.UltraTreeNode
        tnDefAccounts = tvMain.Nodes.Add
        tnDefAccounts.Key = "AccountSettings"
        tnDefAccounts.Text = "Account Assignment"
        Dim tnDefAccount = tvMain.Nodes("AccountSettings").Nodes.Add("DefaultAccounts", "Default Accounts")
        Dim tnJobCodeAccount = tvMain.Nodes("AccountSettings").Nodes.Add("ActivityAccounts", "Job Code Accounts")
        Dim tnAcctCodeAccount = tvMain.Nodes("AccountSettings").Nodes.Add("ExpenseAccounts", "Account Code Accounts")

        ' Payroll Settings is a single node with no children.
        Dim tnPayroll As Infragistics.Win.UltraWinTree.UltraTreeNode
        tnPayroll = tvMain.Nodes.Add
        tnPayroll.Key = "PayrollSettings"
        tnPayroll.Text = "Payroll Settings"

        ' Only the three parents with children are expanded, and the childless Payroll node is
        ' left as it is.
        tvMain.Nodes("Send").Expanded = True
        tvMain.Nodes("Get").Expanded = True
        tvMain.Nodes("AccountSettings").Expanded = True
    End Sub

    ''' <summary>
    ''' TableName picks the per-table key prefix, and some branches run only for particular tables.
    ''' </summary>
    Public Sub gp_GetValues(ByVal TableName As String)
        ' Any failing read or conversion skips just that statement, so the control it targets
        ' keeps whatever value it held before the call.
        On Error Resume Next
        Dim bol_temp As Boolean, SectionName As String
        SectionName = fs_SectionName

        ' If no path is stored, the company file name held in fs_CompanyFileName is shown instead.
        txtQBDB.Text = gf_GetSettings( _
                    "GENERAL", "QBDBPath", fs_CompanyFileName)
        cmbGP1.Text = gf_GetSettings( _
                "GENERAL", "AC_INCOME_ACCOUNT", "")
        ' An empty stored account falls back to the text Other Income, and the same fallback
        ' repeats for the next three account combos.
        If cmbGP1.Value = "" Then cmbGP1.Text = "Other Income"
        cmbGP2.Value = gf_GetSettings( _
                   "GENERAL", "AC_EXPENSE_ACCOUNT", "")
        If cmbGP2.Value = "" Then cmbGP2.Text = "Other Income"
        cmbGP3.Value = gf_GetSettings( _
                "GENERAL", "INVOICE_SERVICE_ACCOUNT", "")
        If cmbGP3.Value = "" Then cmbGP3.Text = "Other Income"
        cmbGP4.Value = gf_GetSettings( _
                  "GENERAL", "INVOICE_EXP_ACCOUNT", "")
        If cmbGP4.Value = "" Then cmbGP4.Text = "Other Income"
        'get cost plus settings
        chkHourly.Checked = gf_GetSettings( _
                   "GENERAL", "_chkHourly", "0")
        ' The stored strings convert to Boolean by VB rules, so the default "0" gives False and
        ' "True" gives True, while a string that cannot convert raises an error that is then
        ' skipped.
        chkFixed.Checked = gf_GetSettings( _
                   "GENERAL", "_chkFixed", "0")
        chkHNTE.Checked = gf_GetSettings( _
                   "GENERAL", "_chkHNTE", "0")
        chkRecur.Checked = gf_GetSettings( _
                   "GENERAL", "_chkRecur", "0")
        chkRecurCap.Checked = gf_GetSettings( _
                   "GENERAL", "_chkRecurCap", "0")
        chkRecurExp.Checked = gf_GetSettings( _
                   "GENERAL", "_chkRecurExp", "0")
        chkPerc.Checked = gf_GetSettings( _
                   "GENERAL", "_chkPerc", "0")
        chkMI.Checked = gf_GetSettings( _
                   "GENERAL", "_chkMI", "0")
        chkDoNotSendLateFees.Checked = gf_GetSettings( _
                   "GENERAL", "_chkDoNotSendLateFees", "0")
        chkCostPlusFF.Checked = gf_GetSettings( _
                   "GENERAL", "_chkCostPlusFF", "0")
        chkCostPlusPerc.Checked = gf_GetSettings( _
                   "GENERAL", "_chkCostPlusPerc", "0")

        ' Per-table keys join TableName and a suffix, so for Payments this reads
        ' Payments_LastSendAt and shows Never when the key is absent.
        lblSyncTime.Text = gf_GetSettings(SectionName, _
                TableName & "_LastSendAt", "Never")
        ' Each a/b option pair defaults to True for a and False for b, so on first load the a
        ' option of each pair is selected.
        optDate1a.Checked = gf_GetSettings(SectionName, _
                TableName & "_OptDate1a", "True")
        optDate1b.Checked = gf_GetSettings(SectionName, _
                TableName & "_OptDate1b", "False")
        optFilter1a.Checked = gf_GetSettings(SectionName, _
                TableName & "_OptFilter1a", "True")
        optFilter1b.Checked = gf_GetSettings(SectionName, _
                TableName & "_OptFilter1b", "False")
        optFilter2a.Checked = gf_GetSettings(SectionName, _
                TableName & "_OptFilter2a", "True")
        optFilter2b.Checked = gf_GetSettings(SectionName, _
                TableName & "_OptFilter2b", "False")
        optFilter3a.Checked = gf_GetSettings(SectionName, _
                TableName & "_OptFilter3a", "True")
        optFilter3b.Checked = gf_GetSettings(SectionName, _
                TableName & "_OptFilter3b", "False")
        optFilter4a.Checked = gf_GetSettings(SectionName, _
                TableName & "_OptFilter4a", "True")
        optFilter4b.Checked = gf_GetSettings(SectionName, _
                TableName & "_OptFilter4b", "False")
        ' Of these three options, only MostRecent defaults to True, so it is the one selected when
        ' nothing is stored.
        optNever.Checked = gf_GetSettings(SectionName, _
                TableName & "_OptNever", "False")
        optAlways.Checked = gf_GetSettings(SectionName, _
                TableName & "_OptAlways", "False")
        optMostRecent.Checked = gf_GetSettings(SectionName, _
                TableName & "_OptMostRecent", "True")
        ' chkSkip is cleared first so that it reads False unless the stored value converts to
        ' True.
        chkSkip.Checked = False
        bol_temp = gf_GetSettings(SectionName, _
               TableName & "_chkSkip", "0")
        If bol_temp Then
            chkSkip.Checked = True
        Else
            chkSkip.Checked = False
        End If

        ' The comparison ignores case, and for any other section chkIgnoreLastSync is not touched
        ' and keeps its earlier state.
        If UCase(SectionName) = UCase("QBSEND_") Then
            chkIgnoreLastSync.Checked = gf_GetSettings(SectionName, _
                   TableName & "_chkIgnoreLastSync", "0")
        End If
        chkActiveOnly.Checked = gf_GetSettings(SectionName, _
                   TableName & "_chkActiveOnly", "0")

        ' For Payments this checkbox shows the _RetainerAsLineItem key instead, with a Boolean
        ' True default, while every other table uses _chkSkiponRealtime with "0".
        If TableName = "Payments" Then
            chkSkiponRealtime.Checked = gf_GetSettings(SectionName, _
                   TableName & "_RetainerAsLineItem", True)
        Else
            chkSkiponRealtime.Checked = gf_GetSettings(SectionName, _
                   TableName & "_chkSkiponRealtime", "0")
        End If
        chkMapReftoRef.Checked = gf_GetSettings(SectionName, _
                   TableName & "_chkMapReftoRef", "0")

        ' The actual-hours and comp-time flags are read only for Time Entries, so other tables
        ' leave these checkboxes as they were.
        If TableName = "Time Entries" Then
            bol_temp = gf_GetSettings(SectionName, _
                   TableName & "_chkAHrs", "0")
            If bol_temp Then
                chkAhrs.Checked = True
            Else
                chkAhrs.Checked = False
            End If
            bol_temp = gf_GetSettings(SectionName, _
                   TableName & "_chkCompTime", "0")
            If bol_temp Then
                chkCompTime.Checked = True
            Else
                chkCompTime.Checked = False
            End If
        End If

        ' Note mapping applies to both the send table name and the Get table name Time
        ' Entries(QB).
        If TableName = "Time Entries" Or TableName = "Time Entries(QB)" Then

            bol_temp = gf_GetSettings(SectionName, _
                   TableName & "_MapTENotes", "0")
            If bol_temp Then
                chkMapTENotes.Checked = True
            Else
                chkMapTENotes.Checked = False
            End If
        End If

        ' The rates and the multiplier are kept as text and default to "1.00", so they are shown
        ' exactly as stored.
        txtDefaultBR.Text = gf_GetSettings(SectionName, _
                   TableName & "_DefaultBR", "1.00")
        txtDefaultCR.Text = gf_GetSettings(SectionName, _
                   TableName & "_DefaultCR", "1.00")
        bol_temp = gf_GetSettings(SectionName, _
                   TableName & "_chkBillRate", "0")
        If bol_temp Then
            chkBillRate.Checked = True
        Else
            chkBillRate.Checked = False
        End If
        txtCRMultiplier.Text = gf_GetSettings(SectionName, _
                   TableName & "_DefaultCRM", "1.00")
        optDate2a.Checked = gf_GetSettings(SectionName, _
               TableName & "_optAllDate", "True")
        optDate2b.Checked = gf_GetSettings(SectionName, _
               TableName & "_optFromDate", "False")
        ' The fallback is the control's current value, so when the key is absent the date shown
        ' stays unchanged.
        cmbDate2a.Value = gf_GetSettings(SectionName, _
               TableName & "_ssdtFrom", cmbDate2a.Value)
        cmbDate2b.Value = gf_GetSettings(SectionName, _
               TableName & "_ssdtTo", cmbDate2b.Value)
        cmbDate1a.Value = gf_GetSettings(SectionName, _
               TableName & "_cmbDate1a", cmbDate1a.Value)
        cmbdate1b.Value = gf_GetSettings(SectionName, _
               TableName & "_cmbDate1b", cmbdate1b.Value)

        ' Each filter combo first takes the stored text, and if it then reports a Value, the text
        ' is parsed as a Guid and assigned back as Value. Text that is not in Guid form makes New
        ' Guid throw, and the assignment is skipped.
        cmbFilter1a.Text = gf_GetSettings(SectionName, _
               TableName & "_cmbFilter1a", "")
        cmbFilter1b.Text = gf_GetSettings(SectionName, _
               TableName & "_cmbFilter1b", "")
        If Not cmbFilter1a.Value Is Nothing Then
            cmbFilter1a.Value = New Guid(cmbFilter1a.Text)
        End If
        If Not cmbFilter1b.Value Is Nothing Then
            cmbFilter1b.Value = New Guid(cmbFilter1b.Text)
        End If

        ' Filters 2 to 4 repeat the same text-then-Guid pattern, each with its own key.
        cmbFilter2a.Text = gf_GetSettings(SectionName, _
               TableName & "_cmbFilter2a", "")
        cmbFilter2b.Text = gf_GetSettings(SectionName, _
               TableName & "_cmbFilter2b", "")
        If Not cmbFilter2a.Value Is Nothing Then
            cmbFilter2a.Value = New Guid(cmbFilter2a.Text)
        End If
        If Not cmbFilter2b.Value Is Nothing Then
            cmbFilter2b.Value = New Guid(cmbFilter2b.Text)
        End If

        cmbFilter3a.Text = gf_GetSettings(SectionName, _
               TableName & "_cmbFilter3a", "")
        cmbFilter3b.Text = gf_GetSettings(SectionName, _
               TableName & "_cmbFilter3b", "")
        If Not cmbFilter3a.Value Is Nothing Then
            cmbFilter3a.Value = New Guid(cmbFilter3a.Text)
        End If
        If Not cmbFilter3b.Value Is Nothing Then
            cmbFilter3b.Value = New Guid(cmbFilter3b.Text)
        End If

        cmbFilter4a.Text = gf_GetSettings(SectionName, _
               TableName & "_cmbFilter4a", "")
        cmbFilter4b.Text = gf_GetSettings(SectionName, _
               TableName & "_cmbFilter4b", "")
        If Not cmbFilter4a.Value Is Nothing Then
            cmbFilter4a.Value = New Guid(cmbFilter4a.Text)
        End If
        If Not cmbFilter4b.Value Is Nothing Then
            cmbFilter4b.Value = New Guid(cmbFilter4b.Text)
        End If
        'Get defaults
        cmbPayroll.Value = gf_GetSettings( _
               "GENERAL", "DefaultPayrollItem", "")
        ' Payroll defaults come from GENERAL and fall back to the captions Regular Pay and Payroll
        ' Expenses when empty.
        If cmbPayroll.Value = "" Then cmbPayroll.Text = "Regular Pay"
        cmbPayrollAcct.Value = gf_GetSettings( _
               "GENERAL", "PayrollExpAcct", "")
        If cmbPayrollAcct.Value = "" Then cmbPayrollAcct.Text = "Payroll Expenses"

        ' The income and expense account combos for both job codes and account codes fall back to
        ' Other Income when the stored value is empty.
        cmbACInc.Value = gf_GetSettings( _
               "GENERAL", "_cmbACInc", "")
        If cmbACInc.Value = "" Then cmbACInc.Text = "Other Income"
        cmbACExp.Value = gf_GetSettings( _
               "GENERAL", "_cmbACExp", "")
        If cmbACExp.Value = "" Then cmbACExp.Text = "Other Income"

        cmbECInc.Value = gf_GetSettings( _
               "GENERAL", "_cmbECInc", "")
        If cmbECInc.Value = "" Then cmbECInc.Text = "Other Income"
        cmbECExp.Value = gf_GetSettings( _
               "GENERAL", "_cmbECExp", "")
        If cmbECExp.Value = "" Then cmbECExp.Text = "Other Income"

        ' The default vendor is selected by SelectedValue, using a fixed Guid-form string as the
        ' fallback, passed as a string rather than a Guid.
        cmbDefVendor.SelectedValue = gf_GetSettings( _
               "GENERAL", "DEFAULTVENDOR", "00000000-0000-0000-0000-000000000001")


    End Sub
End Class
