Option Strict Off
Option Explicit On

Imports System.Security.Cryptography
Imports System.ComponentModel
Imports Infragistics.Win

Partial Public Class frmSettings
	Inherits System.Windows.Forms.Form
#Region "Form Methods"
    ''' <summary>
    ''' Connects to QuickBooks, reads the payroll item and account lists as qbXML responses, and
    ''' binds them to the mapping combos. If the connection fails, nothing runs and every combo
    ''' keeps its current binding. The payroll part and the account part each sit in their own Try.
    ''' An exception in the payroll part is dropped, and the account part still runs.
    ''' </summary>
    Private Sub fp_GetAccountListQBXML()
        ' get the QuickBooks Payroll Item and Account Lists and store them in Temp tables
        Dim bRet As Boolean
        Dim lrsXML As String
        Dim atAttributes As MSXML2.IXMLDOMNamedNodeMap
        Dim sStatusCode As String
        Dim intC As Integer
        Dim iList As MSXML2.IXMLDOMNodeList
        Dim iNode As MSXML2.IXMLDOMNode
        Dim iNode2 As MSXML2.IXMLDOMNode
        Dim dvAccts As System.Data.DataTable
        Dim drAcct As DataRow
        Dim strIDX As String
        Dim dvAccts2 As System.Data.DataTable
        Dim drAcct2 As DataRow
        Dim strListID As String = String.Empty
        Dim strFullName As String = String.Empty
        Dim strName As String = String.Empty
        Dim strAcctType As String = String.Empty

        lrsXML = String.Empty

        ' The host version is stored once the connection succeeds, before either list is read, so
        ' it is set even when both parts fail.
        If objQB.ConnectToQB(True) = True Then
            m_intQBHostVer = objQB.QBHostVer

            Try

                dvAccts = New DataTable
                dvAccts.Columns.Add("Name")
                dvAccts.Columns.Add("Type")

                ' A payroll response that does not parse leaves the Try through Exit Try. The
                ' payroll combos keep their old binding, and the account part below still runs.
                lrsXML = objQB.GetPayrollItemsUsingXML

                Dim doc As MSXML2.DOMDocument40
                doc = New MSXML2.DOMDocument40
                Dim successful As Boolean
                ' Load synchronously
                doc.async = False

                successful = doc.loadXML(lrsXML)

                ' Check if we could parse the line above
                If Not successful Then

                    Exit Try

                End If

                ' intC is never assigned, so it stays 0. Both item(intC) and item(0) below refer
                ' to the first PayrollItemWageQueryRs element. If the response has no such
                ' element, the attribute read fails and the empty Catch swallows it.
                Dim listOfNodes As MSXML2.IXMLDOMNodeList = doc.getElementsByTagName("PayrollItemWageQueryRs")

                ' Access the attributes of element "PayrollItemWageQueryRs"
                atAttributes = listOfNodes.item(intC).attributes

                ' Get the statusCode of the element "PayrollItemWageQueryRs"
                sStatusCode = atAttributes.getNamedItem("statusCode").nodeValue

                ' Only a statusCode of "0" is accepted. Any other status leaves the payroll combos
                ' unbound, just as a parse failure does.
                If sStatusCode <> "0" Then

                    Exit Try

                End If

                ' Only the direct children named PayrollItemWageRet become rows. Other children of
                ' the response element are skipped.
                For Each iNode In listOfNodes.item(0).childNodes

                    If iNode.nodeName = "PayrollItemWageRet" Then
                        ' Each item gets a new row. Name and Type are filled only from children
                        ' with those exact names, so an item without a WageType child keeps Type
                        ' empty.
                        drAcct = dvAccts.NewRow

                        For Each iNode2 In iNode.childNodes

                            If iNode2.nodeName = "Name" Then
                                ' Add to dataview here
                                drAcct("Name") = iNode2.text
                            End If

                            If iNode2.nodeName = "WageType" Then
                                ' Add to dataview here
                                drAcct("Type") = iNode2.text
                            End If

                        Next

                        dvAccts.Rows.Add(drAcct)
                    End If

                Next

                ' Both members are "Name", so these combos show and store the payroll item's name.
                ' There is no ID for them to store.
                cmbPayroll.DisplayMember = "Name"
                cmbPayroll.ValueMember = "Name"
                cmbPayrollItems1.DisplayMember = "Name"
                cmbPayrollItems1.ValueMember = "Name"
                cmbPayrollItems2.DisplayMember = "Name"
                cmbPayrollItems2.ValueMember = "Name"
                cmbPayrollItems3.DisplayMember = "Name"
                cmbPayrollItems3.ValueMember = "Name"
                cmbPayrollItems4.DisplayMember = "Name"
                cmbPayrollItems4.ValueMember = "Name"
                cmbPayrollItems5.DisplayMember = "Name"
                cmbPayrollItems5.ValueMember = "Name"
                cmbPayrollItems6.DisplayMember = "Name"
                cmbPayrollItems6.ValueMember = "Name"
                cmbPayrollItems7.DisplayMember = "Name"
                cmbPayrollItems7.ValueMember = "Name"
                cmbPayrollItems9.DisplayMember = "Name"
                cmbPayrollItems9.ValueMember = "Name"
                cmbPayrollItems10.DisplayMember = "Name"
                cmbPayrollItems10.ValueMember = "Name"
                cmbPayrollItems11.DisplayMember = "Name"
                cmbPayrollItems11.ValueMember = "Name"

                ' Every payroll combo is bound to the same DataTable instance.
                cmbPayroll.DataSource = dvAccts
                cmbPayrollItems1.DataSource = dvAccts
                cmbPayrollItems2.DataSource = dvAccts
                cmbPayrollItems3.DataSource = dvAccts
                cmbPayrollItems4.DataSource = dvAccts
                cmbPayrollItems5.DataSource = dvAccts
                cmbPayrollItems6.DataSource = dvAccts
                cmbPayrollItems7.DataSource = dvAccts
                cmbPayrollItems9.DataSource = dvAccts
                cmbPayrollItems10.DataSource = dvAccts
                cmbPayrollItems11.DataSource = dvAccts

            Catch ex As Exception

            End Try

            ' Get Accounts
            Try
                ' GET ACCOUNT LIST - create dropdown of Accounts
                lrsXML = objQB.GetAccountsUsingXML

                ' dvAccts is replaced by a new table here. The payroll combos stay bound to the
                ' earlier table object, because each DataSource holds the table itself rather than
                ' the variable.
                dvAccts = New DataTable
                dvAccts2 = New DataTable
                dvAccts.Columns.Add("ListID")
                dvAccts.Columns.Add("FullName")
                dvAccts.Columns.Add("Name")
                dvAccts.Columns.Add("Type")
                dvAccts2.Columns.Add("FullName")
                dvAccts2.Columns.Add("Name")
                dvAccts2.Columns.Add("Type")

                Dim doc As MSXML2.DOMDocument40
                doc = New MSXML2.DOMDocument40

                ' Load synchronously
                doc.async = False

                ' In the account part, a parse failure or a nonzero status leaves the whole Sub.
                ' Nothing follows this Try, so the effect matches the payroll part's Exit Try.
                bRet = doc.loadXML(lrsXML)

                ' Check if we could parse the line above
                If Not bRet Then

                    Exit Sub

                End If

                ' Access the element(s) of the xml doc (doc)
                Dim listOfNodes As MSXML2.IXMLDOMNodeList = doc.getElementsByTagName("AccountQueryRs")

                ' Access the attributes of element "AccountQueryRs"
                atAttributes = listOfNodes.item(intC).attributes

                ' Get the statusCode of the element "AccountQueryRs"
                sStatusCode = atAttributes.getNamedItem("statusCode").nodeValue

                If sStatusCode <> "0" Then

                    Exit Sub

                End If

                ' Save it in the Temp Table
                For Each iNode In listOfNodes.item(0).childNodes

                    ' Each AccountRet child adds one row to each table, in the same order. The two
                    ' tables therefore always hold the same accounts; dvAccts simply has an extra
                    ' ListID column.
                    If iNode.nodeName = "AccountRet" Then

                        For Each iNode2 In iNode.childNodes

                            If iNode2.nodeName = "ListID" Then
                                strListID = iNode2.text
                            End If

                            If iNode2.nodeName = "FullName" Then
                                strFullName = iNode2.text
                            End If

                            If iNode2.nodeName = "Name" Then
                                strName = iNode2.text
                            End If

                            If iNode2.nodeName = "AccountType" Then
                                strAcctType = iNode2.text
                            End If
                        Next

                        ' dvAccts carries ListID for the combos that store an account's ListID.
                        ' dvAccts2 omits it for the combos that store FullName.
                        drAcct = dvAccts.NewRow()
                        drAcct("ListID") = strListID
                        drAcct("FullName") = strFullName
                        drAcct("Name") = strName
                        drAcct("Type") = strAcctType

                        dvAccts.Rows.Add(drAcct)

                        drAcct2 = dvAccts2.NewRow()
                        drAcct2("FullName") = strFullName
                        drAcct2("Name") = strName
                        drAcct2("Type") = strAcctType

                        dvAccts2.Rows.Add(drAcct2)
                    End If

                Next
                ' These combos both show and store FullName, so a saved value is the account's
                ' full name as QuickBooks returns it.
                cmbGP1.DisplayMember = "FullName"
                cmbGP1.ValueMember = "FullName"
                cmbGP2.DisplayMember = "FullName"
                cmbGP2.ValueMember = "FullName"
                cmbGP3.DisplayMember = "FullName"
                cmbGP3.ValueMember = "FullName"
                cmbGP4.DisplayMember = "FullName"
                cmbGP4.ValueMember = "FullName"
                cmbPayrollAcct.DisplayMember = "FullName"
                cmbPayrollAcct.ValueMember = "FullName"

                cmbGP1.DataSource = dvAccts2
                cmbGP2.DataSource = dvAccts2
                cmbGP3.DataSource = dvAccts2
                cmbGP4.DataSource = dvAccts2
                cmbPayrollAcct.DataSource = dvAccts2

                ' These combos show FullName but store ListID, taken from the table that has the
                ' ListID column.
                cmbACInc.DisplayMember = "FullName"
                cmbACInc.ValueMember = "ListID"
                cmbACExp.DisplayMember = "FullName"
                cmbACExp.ValueMember = "ListID"
                cmbECInc.DisplayMember = "FullName"
                cmbECInc.ValueMember = "ListID"
                cmbECExp.DisplayMember = "FullName"
                cmbECExp.ValueMember = "ListID"
                cmbInvInc.DisplayMember = "FullName"
                cmbInvInc.ValueMember = "ListID"
                cmbInvExp.DisplayMember = "FullName"
                cmbInvExp.ValueMember = "ListID"
                cmbACInc.DataSource = dvAccts
                cmbACExp.DataSource = dvAccts
                cmbECInc.DataSource = dvAccts
                cmbECExp.DataSource = dvAccts
                cmbInvInc.DataSource = dvAccts
                cmbInvExp.DataSource = dvAccts
                ' The band's columns exist only after DataSource is set, so ListID is hidden after
                ' binding. Its value is still available through ValueMember.
                Me.cmbACInc.DisplayLayout.Bands(0).Columns("ListID").Hidden = True
                Me.cmbACExp.DisplayLayout.Bands(0).Columns("ListID").Hidden = True
                Me.cmbECInc.DisplayLayout.Bands(0).Columns("ListID").Hidden = True
                Me.cmbECExp.DisplayLayout.Bands(0).Columns("ListID").Hidden = True
                Me.cmbInvInc.DisplayLayout.Bands(0).Columns("ListID").Hidden = True
                Me.cmbInvExp.DisplayLayout.Bands(0).Columns("ListID").Hidden = True
                ' All twelve project item combos share dvAccts with the income and expense combos
                ' above, and each stores ListID.
                cmbPAItem1.DisplayMember = "FullName"
                cmbPAItem1.ValueMember = "ListID"
                cmbPAItem2.DisplayMember = "FullName"
                cmbPAItem2.ValueMember = "ListID"
                cmbPAItem3.DisplayMember = "FullName"
                cmbPAItem3.ValueMember = "ListID"
                cmbPAItem4.DisplayMember = "FullName"
                cmbPAItem4.ValueMember = "ListID"
                cmbPAItem5.DisplayMember = "FullName"
                cmbPAItem5.ValueMember = "ListID"
                cmbPAItem6.DisplayMember = "FullName"
                cmbPAItem6.ValueMember = "ListID"
                cmbPAItem7.DisplayMember = "FullName"
                cmbPAItem7.ValueMember = "ListID"
                cmbPAItem8.DisplayMember = "FullName"
                cmbPAItem8.ValueMember = "ListID"
                cmbPAItem9.DisplayMember = "FullName"
                cmbPAItem9.ValueMember = "ListID"
                cmbPAItem10.DisplayMember = "FullName"
                cmbPAItem10.ValueMember = "ListID"
                cmbPAItem11.DisplayMember = "FullName"
                cmbPAItem11.ValueMember = "ListID"
                cmbPAItem12.DisplayMember = "FullName"
                cmbPAItem12.ValueMember = "ListID"
                cmbPAItem1.DataSource = dvAccts
                cmbPAItem2.DataSource = dvAccts
                cmbPAItem3.DataSource = dvAccts
                cmbPAItem4.DataSource = dvAccts
                cmbPAItem5.DataSource = dvAccts
                cmbPAItem6.DataSource = dvAccts
                cmbPAItem7.DataSource = dvAccts
                cmbPAItem8.DataSource = dvAccts
                cmbPAItem9.DataSource = dvAccts
                cmbPAItem10.DataSource = dvAccts
                cmbPAItem11.DataSource = dvAccts
                cmbPAItem12.DataSource = dvAccts

            Catch ex As Exception

            End Try

        End If

    End Sub
#End Region
#Region "Control Events"

    ''' <summary>
    ''' Marks the settings as unsaved and passes the grid and its active row index to
    ''' ChangeAccounts. The grid must have an active row, because ActiveRow is read late-bound.
    ''' </summary>
    Private Sub grdActivity_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles grdActivity.AfterSelectChange
        fb_DataHasChanged = True
        ChangeAccounts(sender, sender.activerow.index)
    End Sub

    Private Sub grdExpCode_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles grdExpCode.AfterSelectChange
        fb_DataHasChanged = True
        ChangeAccounts(sender, sender.activerow.index)
    End Sub

    ''' <summary>
    ''' Unlike the other two grids, this one passes the index plus one, so active row 0 arrives as
    ''' 1. It also clears the unsaved flag after ChangeAccounts returns, which overrides anything
    ''' that call set.
    ''' </summary>
    Private Sub grdInvItems_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles grdInvItems.AfterSelectChange
        ChangeAccounts(sender, sender.activerow.index + 1)
        fb_DataHasChanged = False
    End Sub

    ''' <summary>
    ''' This handler is shared by three grids. Each one gets extended row selection, so several rows
    ''' can be selected together. Only grdActivity and grdExpCode hide their key columns;
    ''' grdInvItems shows all of its columns.
    ''' </summary>
    Private Sub grdActivity_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdActivity.InitializeLayout, _
            grdExpCode.InitializeLayout, _
            grdInvItems.InitializeLayout

        gp_SetColorScheme(sender, True, False, False, False, 10, 0)
        sender.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended

        If sender.name = "grdActivity" Then
            e.Layout.Bands(0).Columns("FromActivity").Hidden = True
            e.Layout.Bands(0).Columns("ActivityID").Hidden = True
        End If

        If sender.name = "grdExpCode" Then
            e.Layout.Bands(0).Columns("ExpID").Hidden = True
        End If

    End Sub

    ''' <summary>
    ''' Shared by the account and vendor combos. It applies only the color scheme, leaving column
    ''' visibility to the code that binds the data.
    ''' </summary>
    Private Sub cmbACInc_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbACInc.InitializeLayout, _
            cmbACExp.InitializeLayout, _
            cmbECInc.InitializeLayout, _
            cmbECExp.InitializeLayout, _
            cmbInvInc.InitializeLayout, _
            cmbInvExp.InitializeLayout, _
            cmbInvVendorID.InitializeLayout

        gp_SetColorScheme(sender, False, False, False, False, 10, 0)

    End Sub

    ''' <summary>
    ''' The GP combos bind to the FullName table, so there is no ListID column here to hide.
    ''' </summary>
    Private Sub cmbGP1_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbGP1.InitializeLayout, _
            cmbGP2.InitializeLayout, _
            cmbGP3.InitializeLayout, _
            cmbGP4.InitializeLayout

        gp_SetColorScheme(sender, False, False, False, False, 10, 0)

    End Sub

    ''' <summary>
    ''' Loads the payroll items saved for an employee or an employee group into the first two
    ''' payroll item combos. pSender must be "cmbEmpPayroll" for employee mode; any other value
    ''' means group mode.
    ''' </summary>
    Private Sub fp_RefreshEmployeePayrollCombos(ByVal pSender As String)

        Dim rs_emp As DataTable
        Dim incount As Integer
        Dim strSQL As String
        Dim strID As String

        Dim bIsDetail As Boolean

        ' With no employee row active, it exits before the label or the combos change.
        If pSender = "cmbEmpPayroll" AndAlso cmbEmpPayroll.ActiveRow Is Nothing Then
            Exit Sub
        End If

        If pSender = "cmbEmpPayroll" Then
            ' Employee mode takes its key from the active row's first cell. Group mode uses the
            ' combo's displayed text as the key.
            strID = cmbEmpPayroll.ActiveRow.Cells(0).Value.ToString()
            lblPRCurrentAssignment.Text = "Payroll Items assigned to this Employee:"
        Else
            strID = cmbEmpGroups.Text
            lblPRCurrentAssignment.Text = "Payroll Items assigned to this Employee Group:"
        End If

        ' Both combos are cleared before the empty-key exit, so an empty selection leaves them
        ' blank under the new label.
        cmbPayrollItems1.Text = ""
        cmbPayrollItems2.Text = ""

        If strID = "" Then
            Exit Sub
        End If
        strID = gf_CleanString2(strID)

        If pSender = "cmbEmpPayroll" Then
            ' The key is wrapped in braces inside the quotes. For example, a cleaned key ABC gives
            ' WHERE user_id = '{ABC}'.
            strSQL = "SELECT * FROM QBPayroll WHERE user_id = '{" & strID & "}';"
        Else
            strSQL = "SELECT * FROM QBPayroll WHERE EGID = '{" & strID & "}';"
        End If

        ' From here on, errors go to the handler at the end of the Sub. Errors raised before this
        ' line reach the caller.
        On Error GoTo cmbEmpPayroll_Closeup_Event

        rs_emp = gf_GetDataTable(strSQL, cnGlobal)

        Dim strPayroll As String = ""

        If Not (rs_emp Is Nothing) Then
            If rs_emp.Rows.Count > 0 Then
                ' EntryType 1 fills combo 1 and EntryType 2 fills combo 2. Other types and NULL
                ' values are skipped. If two rows share a type, the later row overwrites the
                ' earlier one.
                For incount = 0 To rs_emp.Rows.Count - 1
                    If Not IsDBNull(rs_emp.Rows(incount)("EntryType")) Then
                    Select Case CInt(rs_emp.Rows(incount)("EntryType"))
                        Case 1
                            If Not IsDBNull(rs_emp.Rows(incount)("PayrollItem")) Then
                                cmbPayrollItems1.Text = CType(rs_emp.Rows(incount)("PayrollItem"), String)
                            End If
                        Case 2
                            If Not IsDBNull(rs_emp.Rows(incount)("PayrollItem")) Then
                                cmbPayrollItems2.Text = CType(rs_emp.Rows(incount)("PayrollItem"), String)
                            End If
                        End Select
                    End If
                Next
            End If
        End If
        rs_emp = Nothing

        Exit Sub
' The handler reports the error under this label's name and does not rethrow it.
cmbEmpPayroll_Closeup_Event:
        gp_ErrHandler(Err.Number, Err.Description, "cmbEmpPayroll_Closeup_Event", False)
    End Sub


    ''' <summary>
    ''' The control's Name picks the mode. cmbEmpGroups, or any other name, runs group mode.
    ''' </summary>
    Private Sub cmbEmpPayroll_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmpPayroll.AfterCloseUp, cmbEmpGroups.AfterCloseUp
        fp_RefreshEmployeePayrollCombos(sender.Name)
    End Sub

    ''' <summary>
    ''' These combos share the color scheme. Only cmbEmpPayroll hides EmployeeID, shows EmpFName and
    ''' stores EmployeeID. Because this is set in InitializeLayout, it is reapplied whenever the
    ''' combo's layout is initialized.
    ''' </summary>
    Private Sub cmbPayroll_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbPayroll.InitializeLayout, cmbEmpPayroll.InitializeLayout, cmbEmpGroups.InitializeLayout, cmbPayrollItems1.InitializeLayout, cmbPayrollItems9.InitializeLayout, cmbPayrollItems7.InitializeLayout, cmbPayrollItems6.InitializeLayout, cmbPayrollItems5.InitializeLayout, cmbPayrollItems4.InitializeLayout, cmbPayrollItems3.InitializeLayout, cmbPayrollItems2.InitializeLayout, cmbPayrollItems11.InitializeLayout, cmbPayrollItems10.InitializeLayout, cmbPayrollAcct.InitializeLayout
        gp_SetColorScheme(sender, False, False, False, False, 10, 0)
        If sender.name = "cmbEmpPayroll" Then
            e.Layout.Bands(0).Columns("EmployeeID").Hidden = True
            sender.DisplayMember = "EmpFName"
            sender.ValueMember = "EmployeeID"
        End If
    End Sub

#End Region

End Class
