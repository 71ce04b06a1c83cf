' Switches the settings form between sync modules and reads an amount from QuickBooks invoice
' records. LstModulesClick takes a module key and first offers to save edits made under the
' previously selected module. It then hides the optional controls and rebuilds the filter frames,
' captions and combos for the new module before loading that module's stored values. It shares
' form fields with the rest of frmSettings: fs_CurrentItem and fs_LastTableName track the new and
' previous module, fs_SectionName holds the "QBSEND_" or "QBGET_" prefix, and fb_DataHasChanged
' decides whether the save prompt appears. fnGetInvoiceAmount uses none of that state and reduces
' one invoice to a Double.
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinEditors
Imports MSXML2
Imports PelriRa
Imports Infragistics.Win

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in a fixed order: map the alias, save the previous module's edits, reset optional
    ''' controls, lay out the new module, load its values, then clear the dirty flag. A key that
    ''' matches no Case leaves the labels, frames, fi_ListIndex and fs_SectionName as the previous
    ''' module set them, but gp_GetValues is still called with that key.
    ''' </summary>
    Private Sub LstModulesClick(ByVal pKey As String)
        Dim li_Result As Integer

        ' The aliases are mapped before fs_CurrentItem is stored. "Send" and "Employees" therefore
        ' count as one item, as do "Get" and "Employees(QB)", and are saved under one name.
        If pKey = "Send" Then pKey = "Employees"
        If pKey = "Get" Then pKey = "Employees(QB)"

        ' These three extras are hidden first, so they appear only when the Vendors or Expense Log
        ' (QB) branch turns them back on.
        txtConType.Visible = False
        lblConTypes.Visible = False
        cmbDefVendor.Visible = False
        ' fs_CurrentItem already holds the new key when the save prompt runs, so the save must go
        ' through fs_LastTableName, which still names the module that the edits belong to.
        fs_CurrentItem = pKey

        'Confirms values to be saved.
        If fb_DataHasChanged Then
            ' The prompt appears only when fb_DataHasChanged is set. Answering No drops the edits,
            ' because gp_GetValues below overwrites the controls with the new module's stored
            ' values.
            li_Result = MsgBox("Do you want to save changes?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Save Data")
            If li_Result = MsgBoxResult.Yes Then
                ' This must run before fs_LastTableName is reassigned below, or the edits would be
                ' saved under the new module's name.
                gf_SaveValues(fs_LastTableName)
            End If
        End If

        fs_LastTableName = fs_CurrentItem
        ' The Select below has not yet changed fs_SectionName, so this captures the previous
        ' module's prefix. For example, moving from Clients to Customers stores "QBSEND_" here
        ' even though the section becomes "QBGET_".
        fs_LastoptGetValue = fs_SectionName
        ' The wait cursor covers the combo filling and value loading until it is restored after
        ' gp_GetValues.
        Cursor.Current = Cursors.WaitCursor
        ' These optional checkboxes and default-rate fields are reset on every switch, and each
        ' branch re-enables only what it needs. Moving from Payments to Clients therefore hides
        ' the retainer checkbox again.
        chkAhrs.Visible = False
        chkCompTime.Visible = False
        chkMapTENotes.Visible = False
        chkMapReftoRef.Visible = False
        chkSkiponRealtime.Visible = False
        lblDefaultBR.Visible = False
        lblDefaultCR.Visible = False
        txtDefaultBR.Visible = False
        txtDefaultCR.Visible = False

        grpOtherSettings.Visible = False
        ' frameDate2 is shown again only by branches that set it, such as Time Entries, Invoices,
        ' Vendor Bill and the dated (QB) modules.
        frameDate2.Visible = False

        'Make the appropriate label visible.

        Select Case fs_CurrentItem
            ' In each branch, chkSkip gets a caption whose "&" marks the access key, and lblSync
            ' names that module's last sync. Send-side branches fill combos from "BQ" tables and
            ' use the "QBSEND_" prefix; get-side branches use "QB" tables and "QBGET_", with
            ' Expense Log (QB) as the exception.
            Case "Employees", "Send"
                lblFilter1.Text = "Employees"
                lblFilter2.Text = ""
                frameFilter1.Visible = True
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Send Employee Data"
                lblSync.Text = "Last Employee Sync on:"
                ' The second argument is the filter slot. Here only slot 1 is filled, matching
                ' frameFilter1, the only filter frame this branch shows.
                gf_FloodCombo("BQ", 1, BQTable.Employee)
                fi_ListIndex = 0
                fs_SectionName = "QBSEND_"
                chkActiveOnly.Visible = True
            Case "Clients"
                lblFilter1.Text = "Clients"
                lblFilter2.Text = ""
                frameFilter1.Visible = True
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Send Client Data"
                lblSync.Text = "Last Client Sync on:"
                gf_FloodCombo("BQ", 1, BQTable.Client)
                fi_ListIndex = 1
                fs_SectionName = "QBSEND_"
                chkActiveOnly.Visible = True
            Case "Projects"
                lblFilter1.Text = "Projects"
                lblFilter2.Text = ""
                lblFilter3.Text = ""
                frameFilter1.Visible = True
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Send Project Data"
                lblSync.Text = "Last Project Sync on:"
                gf_FloodCombo("BQ", 1, BQTable.Project)
                fi_ListIndex = 2
                fs_SectionName = "QBSEND_"
                chkActiveOnly.Visible = True
            Case "Activities"
                lblFilter1.Text = "Job Code"
                frameFilter1.Visible = True
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Send Job Codes"
                lblSync.Text = "Last Job Code Sync on:"
                gf_FloodCombo("BQ", 1, BQTable.Activity)
                fi_ListIndex = 3
                fs_SectionName = "QBSEND_"
                chkActiveOnly.Visible = True
                chkSkiponRealtime.Visible = False
            Case "Expense Codes"
                lblFilter1.Text = "Acc Codes"
                lblFilter2.Text = ""
                frameFilter1.Visible = True
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Send Account Codes"
                lblSync.Text = "Last Account Code Sync on:"
                gf_FloodCombo("BQ", 1, BQTable.Expense)
                fi_ListIndex = 4
                fs_SectionName = "QBSEND_"
                chkActiveOnly.Visible = True
                chkSkiponRealtime.Visible = False
            Case "Time Entries"
                ' Time Entries is the only module that shows three filter frames and the
                ' time-entry notes option.
                frameDate2.Visible = True
                chkMapTENotes.Visible = True
                lblFilter1.Text = "Employees"
                lblFilter2.Text = "Projects"
                lblFilter3.Text = "Job Codes"
                lblFilter4.Text = ""
                frameFilter1.Visible = True
                frameFilter2.Visible = True
                frameFilter3.Visible = True
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Send Time Data"
                lblSync.Text = "Last Time Entry Sync on:"
                ' Slots 1, 2 and 3 are filled with the Employee, Project and Activity tables,
                ' matching the captions Employees, Projects and Job Codes on the three visible
                ' frames.
                gf_FloodCombo("BQ", 1, BQTable.Employee)
                gf_FloodCombo("BQ", 2, BQTable.Project)
                gf_FloodCombo("BQ", 3, BQTable.Activity)
                fi_ListIndex = 5
                fs_SectionName = "QBSEND_"
                chkActiveOnly.Visible = False
                chkSkiponRealtime.Visible = False
            Case "Invoices"
                ' Invoices shows two frames, filled with projects in slot 1 and clients in slot 2.
                frameDate2.Visible = True
                lblFilter1.Text = "Projects"
                lblFilter2.Text = "Clients"
                lblFilter3.Text = ""
                frameFilter1.Visible = True
                frameFilter2.Visible = True
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Send Invoices"
                lblSync.Text = "Last Invoice Sync on:"
                gf_FloodCombo("BQ", 1, BQTable.Project)
                gf_FloodCombo("BQ", 2, BQTable.Client)
                fi_ListIndex = 6
                fs_SectionName = "QBSEND_"
                chkActiveOnly.Visible = False
            Case "Payments"
                frameDate2.Visible = True
                ' Payments reuses chkSkiponRealtime for a different option, giving it a new
                ' caption and a width of 290 so the longer text fits. The reset near the top hides
                ' it for every other module, but the caption stays changed.
                chkSkiponRealtime.Visible = True
                chkSkiponRealtime.Text = "Transfer 'From retainer' as invoice line item."
                chkSkiponRealtime.Enabled = True
                chkSkiponRealtime.Width = 290
                lblFilter1.Text = "Clients"
                lblFilter3.Text = "Projects"
                frameFilter1.Visible = True
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Send Payments"
                lblSync.Text = "Last Payment Sync on:"
                gf_FloodCombo("BQ", 1, BQTable.Client)
                fi_ListIndex = 7
                fs_SectionName = "QBSEND_"
                chkActiveOnly.Visible = False
            Case "Vendors"
                lblFilter1.Text = "Vendors"
                frameFilter1.Visible = True
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Send Vendors Data"
                lblSync.Text = "Last Vendor Sync on:"
                gf_FloodCombo("BQ", 1, BQTable.Vendor)
                fi_ListIndex = 8
                fs_SectionName = "QBSEND_"
                chkActiveOnly.Visible = True
                ' The label is placed relative to chkIgnoreLastSync. If that checkbox sits at Left
                ' 10, Top 100, the label goes to Left 8, Top 165, and its size is 207 by 17.
                lblConTypes.Size = New System.Drawing.Size(207, 17)
                lblConTypes.Text = "Treat these contact type(s) as vendors:"
                lblConTypes.Left = chkIgnoreLastSync.Left - 2
                lblConTypes.Top = chkIgnoreLastSync.Top + 65
                lblConTypes.Visible = True

                ' The textbox starts 210 pixels right of the label, just past the label's
                ' 207-pixel width, and 2 pixels higher at Top + 63. With the numbers above, it
                ' lands at Left 218, Top 163.
                txtConType.Left = lblConTypes.Left + 210
                txtConType.Top = chkIgnoreLastSync.Top + 63
                txtConType.Visible = True
                ' The textbox takes chkIgnoreLastSync's TabIndex value, so keyboard order treats
                ' it as sitting at that checkbox's place.
                txtConType.TabIndex = chkIgnoreLastSync.TabIndex
            Case "Vendor Bill"
                lblFilter1.Text = "Vendors"
                frameDate2.Visible = True
                frameFilter1.Visible = True
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Send Vendors Bills"
                lblSync.Text = "Last Vendor Bill Sync on:"
                gf_FloodCombo("BQ", 1, BQTable.Vendor)
                fs_SectionName = "QBSEND_"
                chkActiveOnly.Visible = True
                ' Only Vendor Bill shows chkMapReftoRef.
                chkMapReftoRef.Visible = True
            Case "Accounts"
                lblFilter1.Text = "Account"
                frameFilter1.Visible = True
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Send Chart of Accounts"
                lblSync.Text = "Last Chart of Account Sync on:"
                gf_FloodCombo("BQ", 1, BQTable.Accounts)
                fs_SectionName = "QBSEND_"
                chkActiveOnly.Visible = True
                chkSkiponRealtime.Visible = False
            Case "Employees(QB)", "Get"
                ' The default rate fields BR and CR appear only for the QuickBooks employee
                ' module.
                lblDefaultBR.Visible = True
                lblDefaultCR.Visible = True
                txtDefaultBR.Visible = True
                txtDefaultCR.Visible = True
                lblFilter1.Text = "Employees"
                frameFilter1.Visible = True
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Get Employee Data"
                lblSync.Text = "Last Employee Sync on:"
                ' From here on, combos are filled from the "QB" source with QBTable members
                ' instead of BQTable members.
                gf_FloodCombo("QB", 1, QBTable.Employee)
                fi_ListIndex = 0
                fs_SectionName = "QBGET_"
                chkActiveOnly.Visible = True
            Case "Vendors(QB)"
                lblFilter1.Text = "Vendors"
                frameFilter1.Visible = True
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Get Vendor Data"
                lblSync.Text = "Last Vendor Sync on:"
                gf_FloodCombo("QB", 1, QBTable.Vendor)
                fi_ListIndex = 1
                fs_SectionName = "QBGET_"
                chkActiveOnly.Visible = True
            Case "Customers"
                lblFilter1.Text = "Customers"
                chkSkip.Text = "&Do not Get Customer Data"
                lblSync.Text = "Last Customer Sync on:"
                frameFilter1.Visible = True
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                gf_FloodCombo("QB", 1, QBTable.Customer)
                fi_ListIndex = 2
                fs_SectionName = "QBGET_"
                chkActiveOnly.Visible = True
            Case "Jobs"
                lblFilter1.Text = "Jobs"
                lblFilter2.Text = "Customers"
                frameFilter1.Visible = True
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Get Job Data"
                lblSync.Text = "Last Jobs Sync on:"
                gf_FloodCombo("QB", 1, QBTable.Jobs)
                fi_ListIndex = 3
                fs_SectionName = "QBGET_"
                chkActiveOnly.Visible = True
            Case "Activities(QB)"
                lblFilter1.Text = "Job Code"
                lblFilter2.Text = "Jobs"
                frameFilter1.Visible = True
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Get Activity Data"
                lblSync.Text = "Last Activity Sync on:"
                gf_FloodCombo("QB", 1, QBTable.Service_Items)
                fi_ListIndex = 4
                fs_SectionName = "QBGET_"
                chkActiveOnly.Visible = True
            Case "Expense Codes (QB)"
                lblFilter1.Text = "Account Codes"
                lblFilter2.Text = "Jobs"
                frameFilter1.Visible = True
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Get Expense Codes"
                lblSync.Text = "Last Exp Code Sync on:"
                gf_FloodCombo("QB", 1, QBTable.Expense_Codes)
                fi_ListIndex = 5
                fs_SectionName = "QBGET_"
                chkActiveOnly.Visible = True
            Case "Expense Log (QB)"
                ' Expense Log (QB) shows no filter frames but still fills combo slot 1 from the BQ
                ' ExpenseLog table.
                frameDate2.Visible = True
                frameFilter1.Visible = False
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Get Bills/Checks"
                lblSync.Text = "Last Exp Log Sync on:"
                fi_ListIndex = 6
                fs_SectionName = "QBGET_"
                chkActiveOnly.Visible = False
                gf_FloodCombo("BQ", 1, BQTable.ExpenseLog)
                ' At 482 by 28, the label is wide and tall enough for its two-line explanation. It
                ' sits 3 pixels right of chkIgnoreLastSync and 42 pixels below it.
                lblConTypes.Size = New System.Drawing.Size(482, 28)
                lblConTypes.Text = "By default expense entries associated with a vendor will be recorded against the Project Leader or Principal or Orginator. If you want to override the behavior, Please select your choice."
                lblConTypes.Left = chkIgnoreLastSync.Left + 3
                lblConTypes.Top = chkIgnoreLastSync.Top + 42
                lblConTypes.Visible = True
                ' cmbDefVendor is placed 6 pixels left of and 8 pixels above the label's top-left
                ' corner, and it takes chkIgnoreLastSync's TabIndex, as txtConType does for
                ' Vendors.
                cmbDefVendor.Left = lblConTypes.Left - 6
                cmbDefVendor.Top = lblConTypes.Top - 8
                cmbDefVendor.Visible = True
                cmbDefVendor.TabIndex = chkIgnoreLastSync.TabIndex

            Case "Time Entries(QB)"
                frameDate2.Visible = True
                lblFilter1.Text = "Customers"
                lblFilter2.Text = "Jobs"
                ' The get-side transaction modules (time, invoices, payments, vendor bills,
                ' estimates) fill no combos and show no filter frames. Only the date frame is
                ' shown, even where lblFilter captions are set.
                frameFilter1.Visible = False
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Get Time Data"
                lblSync.Text = "Last Time Records Sync on:"
                fi_ListIndex = 7
                fs_SectionName = "QBGET_"
                chkActiveOnly.Visible = False
            Case "Invoices(QB)"
                frameDate2.Visible = True
                lblFilter1.Text = "Inv Number"
                lblFilter2.Text = "Jobs"
                frameFilter1.Visible = False
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Get Invoices"
                lblSync.Text = "Last Invoice Sync on:"
                fi_ListIndex = 8
                fs_SectionName = "QBGET_"
                chkActiveOnly.Visible = False
            Case "Payments(QB)"
                frameDate2.Visible = True
                lblFilter1.Text = "Customers"
                lblFilter2.Text = "Jobs"
                frameFilter1.Visible = False
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Get Payments"
                lblSync.Text = "Last Payment Sync on:"
                fs_SectionName = "QBGET_"
                chkActiveOnly.Visible = False
            Case "Vendor Bill(QB)"
                frameDate2.Visible = True
                frameFilter1.Visible = False
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Get Vendor Bills"
                lblSync.Text = "Last Vendor Bill Sync on:"
                fi_ListIndex = 9
                fs_SectionName = "QBGET_"
                chkActiveOnly.Visible = False
            Case "Accounts(QB)"
                lblFilter1.Text = "Account"
                frameFilter1.Visible = True
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Get Chart of Accounts"
                lblSync.Text = "Last Chart of Accounts Sync on:"
                gf_FloodCombo("QB", 1, QBTable.Accounts)
                fi_ListIndex = 9
                fs_SectionName = "QBGET_"
                chkActiveOnly.Visible = True
                chkSkiponRealtime.Visible = False
            Case "Estimates(QB)"
                frameDate2.Visible = True
                frameFilter1.Visible = False
                frameFilter2.Visible = False
                frameFilter3.Visible = False
                frameFilter4.Visible = False
                chkSkip.Text = "&Do not Get Estimates"
                lblSync.Text = "Last Estimate Sync on:"
                fs_SectionName = "QBGET_"
                chkActiveOnly.Visible = False
                chkSkiponRealtime.Visible = False
        End Select

        'Loads values from database.
        gp_GetValues(fs_CurrentItem)
        Cursor.Current = Cursors.Default
        ' The flag is cleared only after gp_GetValues has filled the controls, so the next switch
        ' prompts only if something sets the flag after this point.
        fb_DataHasChanged = False
        On Error Resume Next
    End Sub


    ''' <summary>
    ''' Builds the result from three optional QuickBooks fields, each read with GetValue. A field
    ''' that is Nothing contributes 0, because the Double locals start at zero.
    ''' </summary>
    Private Function fnGetInvoiceAmount(ByVal oInvRet As QBFC5Lib.IInvoiceRet) As Double
        Dim ldblSubtotal As Double 'This we subtract from total
        Dim ldblAmount As Double
        Dim ldblTotal As Double 'Total includes subtotal but BQ dooes dot need it

        'subtotal is the total before sales taxes

        If Not oInvRet.Subtotal Is Nothing Then
            'outstanding balance due before sales taxes
            ldblSubtotal = oInvRet.Subtotal.GetValue()
            'Quickbooks treats the subtotal as a credit
            ldblAmount = -1 * oInvRet.Subtotal.GetValue
        End If

        ' AppliedAmount is negated before it is added, so it reduces the running amount.
        If Not oInvRet.AppliedAmount Is Nothing Then
            ldblAmount = ldblAmount + (-1 * oInvRet.AppliedAmount.GetValue)
        End If

        'This includes sales taxes
        If Not oInvRet.BalanceRemaining Is Nothing Then
            ' BalanceRemaining is added with its sign unchanged.
            ldblAmount = ldblAmount + oInvRet.BalanceRemaining.GetValue
        End If

        ' The subtotal added back here cancels the negated subtotal inside ldblAmount, so the
        ' result is BalanceRemaining minus AppliedAmount. For example, Subtotal 100, AppliedAmount
        ' 20 and BalanceRemaining 85 give ldblAmount = -100 - 20 + 85 = -35, and the total is 100
        ' - 35 = 65.
        ldblTotal = ldblSubtotal + ldblAmount
        Return ldblTotal
    End Function

End Class
