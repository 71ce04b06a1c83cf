' Drives the settings form's tab navigation and fills its lookup grids and combos. Selecting a
' node in the tvMain tree switches tabSettings to the matching tab and updates gs_HelpURL. For
' Send and Get entity nodes, the tree key is also passed to LstModulesClick. fp_FloodOtherCombos
' loads the invoice item list and several grids from cnGlobal queries, marks the saved vendor
' contact types, and fills the class combos last. gs_Country set to "AU" switches both the account
' list and the class list from the QBFC calls to the qbXML parsing path. Small CheckedChanged
' handlers keep paired combos and the multiplier box enabled only while their checkbox or option
' is checked.
#Region " Imports "
Imports QBFC5Lib
Imports MSXML2
Imports System.Xml
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Imports System.Runtime.InteropServices
Imports AOQBClient2015
Imports System.Security.Cryptography
Imports Infragistics.Shared
Imports OutlookAddinFor2015
#End Region 'Imports

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    'Application QB version 

#End Region

#Region "Tab Methods"
    ''' <summary>
    ''' Only the first new selection's key is used, and a key matching no case leaves the tab and
    ''' help URL unchanged. Each branch assigns SelectedTab only when it differs from the current
    ''' tab, so reselecting a node on the open tab makes no assignment.
    ''' </summary>
    Private Sub tvMain_AfterSelect(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTree.SelectEventArgs) Handles tvMain.AfterSelect
        If (e.NewSelections.Count > 0) Then
            Select Case e.NewSelections(0).Key
                ' Send-side entity keys all share the Filters tab. The key reaches LstModulesClick
                ' unchanged, so these strings must match what that method expects.
                Case "Send", "Employees", "Clients", "Projects", "Activities", "Expense Codes", "Time Entries", "Invoices", "Payments", "Vendors", "Vendor Bill", "Accounts"
                    If tabSettings.SelectedTab IsNot tabSettings.Tabs("tabFilters") Then tabSettings.SelectedTab = tabSettings.Tabs("tabFilters")
                    'set Ignore Last Sync visible to set the last sync date to nothing for the selected entities before sync    
                    chkIgnoreLastSync.Visible = True

                    LstModulesClick(e.NewSelections(0).Key)

                    gs_HelpURL = gs_InitHelp & "QB_Sync_-_Send_Settings.htm"

                ' Get-side keys, mostly suffixed "(QB)", use the same Filters tab, but the
                ' last-sync checkbox is hidden for them.
                Case "Get", "Employees(QB)", "Customers", "Jobs", "Activities(QB)", "Expense Codes (QB)", "Expense Log (QB)", "Time Entries(QB)", "Invoices(QB)", "Payments(QB)", "Vendors(QB)", "Vendor Bill(QB)", "Accounts(QB)", "Estimates(QB)"
                    If tabSettings.SelectedTab IsNot tabSettings.Tabs("tabFilters") Then tabSettings.SelectedTab = tabSettings.Tabs("tabFilters")
                    'set Ignore Last Sync invisible bcos this is for Get options, there is no cleared last sync.
                    chkIgnoreLastSync.Visible = False

                    LstModulesClick(e.NewSelections(0).Key)

                    gs_HelpURL = gs_InitHelp & "QB_Sync_-_Get_Settings.htm"
                Case "AccountSettings", "DefaultAccounts"
                    If tabSettings.SelectedTab IsNot tabSettings.Tabs("tabDefAccounts") Then tabSettings.SelectedTab = tabSettings.Tabs("tabDefAccounts")
                    gs_HelpURL = gs_InitHelp & "QB_Sync_-_Account_Assignment.htm"
                Case "ActivityAccounts"
                    If tabSettings.SelectedTab IsNot tabSettings.Tabs("tabACAccounts") Then tabSettings.SelectedTab = tabSettings.Tabs("tabACAccounts")
                    gs_HelpURL = gs_InitHelp & "QB_Sync_-_Account_Assignment.htm"
                Case "ExpenseAccounts"
                    If tabSettings.SelectedTab IsNot tabSettings.Tabs("tabExpAccounts") Then tabSettings.SelectedTab = tabSettings.Tabs("tabExpAccounts")
                    gs_HelpURL = gs_InitHelp & "QB_Sync_-_Account_Assignment.htm"
                ' ProjectAccounts, InvoiceSettings and AssignClass do not set gs_HelpURL, so it
                ' keeps the page from the previous selection.
                Case "ProjectAccounts"
                    If tabSettings.SelectedTab IsNot tabSettings.Tabs("tabProjectAccounts") Then tabSettings.SelectedTab = tabSettings.Tabs("tabProjectAccounts")
                Case "InvoiceSettings"
                    If tabSettings.SelectedTab IsNot tabSettings.Tabs("tabInvoice") Then
                        ' The vendor combo is filled lazily: gf_FloodCombo runs only while
                        ' cmbInvVendorID has no data source, and only when the tab is actually
                        ' being switched.
                        If cmbInvVendorID.DataSource Is Nothing Then gf_FloodCombo("QB", 1, 11)
                        tabSettings.SelectedTab = tabSettings.Tabs("tabInvoice")
                    End If
                Case "PayrollSettings"
                    If tabSettings.SelectedTab IsNot tabSettings.Tabs("tabPayroll") Then
                        tabSettings.SelectedTab = tabSettings.Tabs("tabPayroll")
                    End If
                    gs_HelpURL = gs_InitHelp & "QuickBooks_Sync_-_Payroll_Settings.htm"
                Case "AssignClass"
                    If tabSettings.SelectedTab IsNot tabSettings.Tabs("tabClass") Then
                        tabSettings.SelectedTab = tabSettings.Tabs("tabClass")
                    End If

            End Select
        End If
    End Sub

    ''' <summary>
    ''' One InitializeLayout handler styles six filter combos. Any styling error is swallowed so
    ''' layout continues.
    ''' </summary>
    Private Sub cmbFilter1a_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbFilter1a.InitializeLayout, cmbFilter3b.InitializeLayout, cmbFilter3a.InitializeLayout, cmbFilter2b.InitializeLayout, cmbFilter2a.InitializeLayout, cmbFilter1b.InitializeLayout
        Try
            'set the color scheme
            gp_SetColorScheme(sender, False, False, False, False, 10, 0)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The multiplier is editable only while the bill rate box is checked; clearing the box
    ''' disables it without clearing its value.
    ''' </summary>
    Private Sub chkBillRate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBillRate.CheckedChanged
        If chkBillRate.Checked = True Then
            txtCRMultiplier.Enabled = True
        Else
            txtCRMultiplier.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' One handler serves six option buttons. sender is an Object, so .name and .checked are
    ''' resolved late-bound. Each option enables its own "a"/"b" combo pair while checked and
    ''' disables it when cleared; e.g. checking optFilter2b enables cmbFilter2a and cmbFilter2b.
    ''' </summary>
    Private Sub optFilter1b_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDate1b.CheckedChanged, optDate2b.CheckedChanged, optFilter1b.CheckedChanged, optFilter3b.CheckedChanged, optFilter2b.CheckedChanged, optFilter4b.CheckedChanged
        Select Case sender.name
            Case "optDate1b"
                If sender.checked Then
                    cmbDate1a.Enabled = True
                    cmbdate1b.Enabled = True
                Else
                    cmbDate1a.Enabled = False
                    cmbdate1b.Enabled = False
                End If
            Case "optDate2b"
                If sender.checked Then
                    cmbDate2a.Enabled = True
                    cmbDate2b.Enabled = True
                Else
                    cmbDate2a.Enabled = False
                    cmbDate2b.Enabled = False
                End If
            Case "optFilter1b"
                If sender.checked Then
                    cmbFilter1a.Enabled = True
                    cmbFilter1b.Enabled = True
                Else
                    cmbFilter1a.Enabled = False
                    cmbFilter1b.Enabled = False
                End If
            Case "optFilter2b"
                If sender.checked Then
                    cmbFilter2a.Enabled = True
                    cmbFilter2b.Enabled = True
                Else
                    cmbFilter2a.Enabled = False
                    cmbFilter2b.Enabled = False
                End If
            Case "optFilter3b"
                If sender.checked Then
                    cmbFilter3a.Enabled = True
                    cmbFilter3b.Enabled = True
                Else
                    cmbFilter3a.Enabled = False
                    cmbFilter3b.Enabled = False
                End If
            Case "optFilter4b"
                If sender.checked Then
                    cmbFilter4a.Enabled = True
                    cmbFilter4b.Enabled = True
                Else
                    cmbFilter4a.Enabled = False
                    cmbFilter4b.Enabled = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Every loader block has its own Try with an empty Catch, so a failed query leaves only its
    ''' own grid empty and the remaining blocks still run. The account list is built first and the
    ''' class combos last.
    ''' </summary>
    Private Sub fp_FloodOtherCombos()
        If gs_Country = "AU" Then
            fp_GetAccountListQBXML()
        Else
            'Generate Account List based on AccountType in grdDefAccounts combos in tabDefAccounts
            fp_GetAccountList()
        End If
        'populate Invoice tab
        Dim dt As DataTable
        Dim sql As String
        Try
            ' Declaring (12) gives 13 slots, indexes 0 to 12, one per invoice item label, bound
            ' directly to grdInvItems with headers hidden.
            Dim InvItemArray(12) As String
            InvItemArray(0) = "Invoice Discount Amount"
            InvItemArray(1) = "Retainer Amount Applied"
            InvItemArray(2) = "Misc Amount"
            InvItemArray(3) = "Amount Paid"
            InvItemArray(4) = "Service Amount"
            InvItemArray(5) = "Service Tax Amount"
            InvItemArray(6) = "Expense Amount"
            InvItemArray(7) = "Expense Tax Amount"
            InvItemArray(8) = "Main Service Tax"
            InvItemArray(9) = "Main Expense Tax"
            InvItemArray(10) = "Retainer Paid/Applied"
            InvItemArray(11) = "Late Fee"
            InvItemArray(12) = "Fixed Fee for Cost Plus"
            grdInvItems.DataSource = InvItemArray
            grdInvItems.DisplayLayout.Bands(0).ColHeadersVisible = False
            grdInvItems.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
        Catch ex As Exception

        End Try

        Try
            ' The UNION merges preference activities (FromActivity 1) with project-level codes
            ' (FromActivity 0), but a project code is included only when it has no
            ' pref_job_code_id. UNION also drops duplicate rows.
            sql = "SELECT pref_job_code_id as ActivityID, description as ActivityDescription,1 as FromActivity FROM pref_job_codes UNION " & _
                  "SELECT project_job_code_id as ActivityID, clc_display_jobcodename as ActivityDescription,0 as FromActivity FROM project_job_code WHERE pref_job_code_id IS NULL"
            dt = gf_GetDataTable(sql, cnGlobal)
            If dt IsNot Nothing Then
                grdActivity.DataSource = dt
            End If
        Catch ex As Exception
        End Try

        Try
            ' The description joins code and name with an underscore; e.g. code "100" and name
            ' "Travel" give "100_Travel".
            sql = "SELECT account_code_id as ExpID, (code + '_' +  name) as ExpDescription FROM account_code ORDER BY account_code_id;"
            dt = gf_GetDataTable(sql, cnGlobal)
            If dt IsNot Nothing Then
                grdExpCode.DataSource = dt
            End If
        Catch ex As Exception

        End Try

        ' The INNER JOIN keeps only users that have a matching contact row, so users without one
        ' are left out of the payroll combo.
        Try
            'employee list for payroll
            sql = "SELECT user_table.user_id as EmployeeID, " _
                   & "first_name as EmpFName, last_name as EmpLName, status as Status " _
                   & "from user_table INNER JOIN contact ON user_table.contact_id = contact.contact_id " _
                   & "ORDER BY user_table.user_id"
            dt = gf_GetDataTable(sql, cnGlobal)
            If dt IsNot Nothing Then
                cmbEmpPayroll.DataSource = dt
            End If
            dt = Nothing
        Catch ex As Exception

        End Try

        Try
            ' One table feeds both grdProjects and cmbPAProject. Columns(1) is ProjectName by the
            ' SELECT order, widened to 150. The combo shows the name but stores ProjectID as its
            ' value.
            sql = "SELECT project_id as ProjectID, project_name as ProjectName, status as Status FROM project ORDER BY project_number;"
            dt = gf_GetDataTable(sql, cnGlobal)
            If dt IsNot Nothing Then
                grdProjects.DataSource = dt
                grdProjects.DisplayLayout.Bands(0).Columns(1).Width = 150
                cmbPAProject.DisplayMember = "ProjectName"
                cmbPAProject.ValueMember = "ProjectID"
                cmbPAProject.DataSource = dt
            End If
            dt = Nothing
        Catch ex As Exception
        End Try

        'display the grd Contact types and select standards ones
        Try
            ' Sel is returned as 0 for every row so it starts unticked. The saved selections are
            ' applied to it below.
            sql = "SELECT vl_values_id, 0 As Sel, description As Type FROM value_lists_values WHERE vl_id = 2;"
            dt = gf_GetDataTable(sql, cnGlobal)
            If dt IsNot Nothing Then
                grdConType.DataSource = dt
            End If
            dt = Nothing

            'Select the contact types which are selected in Database
            Dim ContList As String = gf_GetSettings("GENERAL", "VENDORCONTYPE", "")
            ' VENDORCONTYPE stores ids separated by ".|". For example, "5.|9" splits into "5" and
            ' "9", and each row whose vl_values_id text matches gets Sel set to 1. CullCount
            ' counts every match, giving "2 types selected". With an empty setting or no matches,
            ' txtConType is left as it was.
            If ContList <> "" Then
                Dim ConTypeArray() As String = Split(ContList, ".|")
                Dim CullCount As Integer
                For Each pdID As String In ConTypeArray
                    For Each row As UltraGridRow In grdConType.Rows
                        If row.Cells("vl_values_id").Value.ToString = pdID Then
                            CullCount += 1
                            row.Cells("Sel").Value = 1
                        End If
                    Next
                Next
                If CullCount = 1 Then
                    Me.txtConType.Text = "1 type selected"
                ElseIf CullCount > 1 Then
                    Me.txtConType.Text = CullCount & " types selected"
                End If
            End If

        Catch ex As Exception
        End Try

        ' Same country switch as for the account list: "AU" takes the qbXML route, everything else
        ' the QBFC object route.
        If gs_Country = "AU" Then
            fp_FillClassComboBQXML()
        Else
            fp_FillClassCombo()
        End If
    End Sub

    ''' <summary>
    ''' Builds a two-column Class/QBClassID table from objQB.GetClassItems. A Nothing list exits
    ''' early and leaves the combos untouched. Unlike the loaders above, errors here are shown to
    ''' the user.
    ''' </summary>
    Private Sub fp_FillClassCombo()

        Try
            Dim dr As DataRow
            Dim dt As DataTable = New DataTable
            dt.Columns.Add("Class")
            dt.Columns.Add("QBClassID")

            Dim ClassRet As QBFC5Lib.IClassRet
            Dim ClassRetList As QBFC5Lib.IClassRetList

            ClassRetList = objQB.GetClassItems
            If ClassRetList Is Nothing Then Exit Sub

            Dim iLoop As Short
            ' Each class contributes its FullName for display and its ListID as the stored value.
            For iLoop = 0 To (ClassRetList.Count - 1)
                ClassRet = ClassRetList.GetAt(iLoop)
                dr = dt.NewRow()
                dr("Class") = ClassRet.FullName.GetValue
                dr("QBClassID") = ClassRet.ListID.GetValue
                dt.Rows.Add(dr)
            Next

            'Adding data source to Projects Class Combo
            cmbClassProjects.DisplayMember = "Class"
            cmbClassProjects.ValueMember = "QBClassID"
            'Adding Data source to Items Class combo
            cmbClassItems.DisplayMember = "Class"
            cmbClassItems.ValueMember = "QBClassID"

            ' Both combos are bound to the same DataTable instance, with display and value members
            ' set before binding.
            cmbClassProjects.DataSource = dt
            cmbClassItems.DataSource = dt

            ' The ID column can be hidden only after binding, once the band has its columns.
            cmbClassProjects.DisplayLayout.Bands(0).Columns("QBClassID").Hidden = True
            cmbClassItems.DisplayLayout.Bands(0).Columns("QBClassID").Hidden = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the same two combos as fp_FillClassCombo from a qbXML response string instead of QBFC
    ''' objects. An unparsable response exits silently without touching the combos.
    ''' </summary>
    Private Sub fp_FillClassComboBQXML()
        Try
            Dim objAttributes As MSXML2.IXMLDOMNamedNodeMap
            Dim dr As DataRow
            Dim dt As DataTable = New DataTable
            dt.Columns.Add("Class")
            dt.Columns.Add("QBClassID")
            Dim iLoop As Integer
            Dim objNode As MSXML2.IXMLDOMNode
            Dim objChildNode As MSXML2.IXMLDOMNode
            Dim obNodeList As MSXML2.IXMLDOMNodeList
            Dim xmlOut As String
            Dim bIsValid As Boolean
            Dim strStatusCode As String
            Dim XMLDoc As MSXML2.DOMDocument40

            xmlOut = objQB.GetClassItemsUsingXML()
            XMLDoc = New MSXML2.DOMDocument40
            ' Loading synchronously makes loadXML finish parsing before its result is checked.
            XMLDoc.async = False
            bIsValid = XMLDoc.loadXML(xmlOut)

            If bIsValid = False Then
                Exit Sub
            End If

            'parsing the XML
            obNodeList = XMLDoc.getElementsByTagName("ClassQueryRs")

            'Checking whether it was successfull or not.
            objAttributes = obNodeList.item(iLoop).attributes
            ' iLoop still holds its default 0 here, so this reads the first ClassQueryRs, the same
            ' element walked below. Any statusCode other than "0" exits without filling the
            ' combos.
            strStatusCode = objAttributes.getNamedItem("statusCode").nodeValue
            If strStatusCode <> "0" Then
                Exit Sub
            End If
            ' Only ClassRet children become rows. Within each, FullName and ListID fill the two
            ' columns, and a missing child leaves that cell empty.
            For Each objNode In obNodeList.item(0).childNodes
                If objNode.nodeName = "ClassRet" Then
                    dr = dt.NewRow()
                    For Each objChildNode In objNode.childNodes
                        If objChildNode.nodeName = "FullName" Then dr("Class") = objChildNode.text
                        If objChildNode.nodeName = "ListID" Then dr("QBClassID") = objChildNode.text
                    Next
                    dt.Rows.Add(dr)
                End If
            Next


            'Adding data source to Projects Class Combo
            cmbClassProjects.DisplayMember = "Class"
            cmbClassProjects.ValueMember = "QBClassID"
            'Adding Data source to Items Class combo
            cmbClassItems.DisplayMember = "Class"
            cmbClassItems.ValueMember = "QBClassID"

            ' As in the QBFC path, both combos share one table, and the ID column is hidden after
            ' binding.
            cmbClassProjects.DataSource = dt
            cmbClassItems.DataSource = dt

            cmbClassProjects.DisplayLayout.Bands(0).Columns("QBClassID").Hidden = True
            cmbClassItems.DisplayLayout.Bands(0).Columns("QBClassID").Hidden = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
