' Handles the class and project-account parts of the settings form. It writes a chosen QuickBooks
' class onto projects, activities, expenses or their groups through SQL UPDATE statements. It
' fills twelve line-item account combos from QBProjectAccounts for a project or project group. It
' enables, disables or swaps controls as option buttons and combos change. Option buttons choose
' between a per-record mode and a per-group mode, and each assign handler reads the grid selection
' or group combo of the mode that is checked. Several handlers set fb_DataHasChanged, a form-wide
' flag, and each successful class assignment plays TmrReminder.wav from the program's folder.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinEditors
Imports System.Resources
Imports System.IO

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

#Region "FORM EVENTS"
    ''' <summary>
    ''' Shared by both assignment grids. Extended row selection lets the user pick several rows with
    ''' Ctrl or Shift, and the assign buttons then walk through Selected.Rows.
    ''' </summary>
    Private Sub grdProjects_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdProjects.InitializeLayout, grdItems.InitializeLayout
        gp_SetColorScheme(sender, True, False, False, False, 10, 0)
        sender.DisplayLayout.Override.SelectTypeRow = SelectType.Extended
    End Sub
    ''' <summary>
    ''' Makes the drop-down list exactly as wide as the combo and its first column 3 pixels
    ''' narrower. Because sender is typed Object, these members are resolved late, at run time.
    ''' </summary>
    Private Sub cmbClassProjects_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbClassItems.InitializeLayout, cmbClassProjects.InitializeLayout
        gp_SetColorScheme(sender, False, False, False, False, 10, 0)
        sender.DropDownWidth = sender.Width
        sender.DisplayLayout.Bands(0).Columns(0).Width = sender.Width - 3
    End Sub
#End Region
#Region "FORM BUTTONS"
    ''' <summary>
    ''' Assigns the chosen QuickBooks class either to every selected project or to one project
    ''' group. A failed update shows a message and plays no sound.
    ''' </summary>
    Private Sub cmdAssignProjects_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAssignProjects.Click
        Dim i As Integer
        Dim strSourceKey As String
        Dim strSQL As String
        Try
            ' Checked means each selected project row is updated by ProjectID. Unchecked means one
            ' project group, named by cmbClassPG, is updated by PGID.
            If optClassProject.Checked = True Then
                ' This is a multiselect grid
                If grdProjects.Selected.Rows.Count > 0 Then
                    For i = 0 To grdProjects.Selected.Rows.Count - 1
                        ' Cell 0 of each selected row is taken as the ProjectID.
                        strSourceKey = grdProjects.Selected.Rows(i).Cells(0).Value
                        ' Doubling single quotes stops a value like O'Neil from ending the SQL
                        ' literal early (it becomes O''Neil). Appending "" turns a Nothing combo
                        ' value into an empty string, so in this branch an empty class is written
                        ' as '' rather than NULL.
                        strSQL = "UPDATE Project SET QBClassID = '" & Replace(cmbClassProjects.Value & "", "'", "''") & "' WHERE ProjectID = '" & Replace(strSourceKey, "'", "''") & "';"
                        gf_ExecuteQuery(strSQL)
                    Next i
                    ' Builds the sound path from the executable's folder, so C:\App\Tool.exe gives
                    ' C:\App\TmrReminder.wav. It is reached only after every update in the loop
                    ' returned without throwing, and not at all when no rows are selected.
                    Dim strSound As String = System.Windows.Forms.Application.ExecutablePath.Substring(0, System.Windows.Forms.Application.ExecutablePath.LastIndexOf("\")) & "\" & "TmrReminder.wav"
                    gp_playSound(strSound)
                End If
            Else
                ' A blank group stops here with a prompt, and nothing is written.
                If cmbClassPG.Text.Trim = "" Then
                    MsgBox("Please select the Project Group.", MsgBoxStyle.Information, "Message")
                    Exit Sub
                End If
                ' Unlike the per-project loop, an empty class combo here clears the group's class
                ' to NULL.
                If cmbClassProjects.Text.Trim <> "" Then
                    strSQL = "UPDATE ProjectGroup "
                    strSQL += "SET QBClassID = '" & Replace(cmbClassProjects.Value & "", "'", "''") & "' "
                    ' The combo's Text, not its Value, is used as the PGID.
                    strSQL += "WHERE (PGID = '" & Replace(cmbClassPG.Text, "'", "''") & "');"
                Else
                    strSQL = "UPDATE ProjectGroup "
                    strSQL += "SET QBClassID = NULL "
                    strSQL += "WHERE (PGID = '" & Replace(cmbClassPG.Text, "'", "''") & "');"
                End If
                ' The wait cursor covers only the single query; the catch block resets it if the
                ' query throws.
                Windows.Forms.Cursor.Current = Cursors.WaitCursor
                gf_ExecuteQuery(strSQL)
                Windows.Forms.Cursor.Current = Cursors.Default
                Dim strSound As String = System.Windows.Forms.Application.ExecutablePath.Substring(0, System.Windows.Forms.Application.ExecutablePath.LastIndexOf("\")) & "\" & "TmrReminder.wav"
                gp_playSound(strSound)
            End If
        Catch ex As Exception
            ' Resets the cursor in case an exception left the wait cursor showing.
            Windows.Forms.Cursor.Current = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, gs_AppName)
        End Try
    End Sub
    ''' <summary>
    ''' Assigns the chosen class to selected activities and expenses, or to one activity or expense
    ''' group. Errors are reported in a message.
    ''' </summary>
    Private Sub cmdAssignItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAssignItems.Click
        Dim i As Integer
        Dim strSourceKey As String
        Dim strTargetType As String
        Dim strSQL As String
        Try
            If optClassItem.Checked = True Then
                ' This is a multiselect grid
                If grdItems.Selected.Rows.Count > 0 Then
                    ' The wait cursor spans the whole loop, and the catch block resets it if any
                    ' update throws.
                    Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    For i = 0 To grdItems.Selected.Rows.Count - 1
                        strSourceKey = grdItems.Selected.Rows(i).Cells(0).Value
                        ' Cell 2 holds the row's kind. Only the exact text "Expense" targets the
                        ' Expense table by ExpID; any other text updates Activity by ActivityID.
                        strTargetType = grdItems.Selected.Rows(i).Cells(2).Value
                        Select Case strTargetType
                            Case "Expense"
                                strSQL = "UPDATE Expense SET QBClassID = '" & Replace(cmbClassItems.Value & "", "'", "''") & "' WHERE ExpID = '" & Replace(strSourceKey, "'", "''") & "';"
                            Case Else
                                strSQL = "UPDATE Activity SET QBClassID = '" & Replace(cmbClassItems.Value & "", "'", "''") & "' WHERE ActivityID = '" & Replace(strSourceKey, "'", "''") & "';"
                        End Select
                        gf_ExecuteQuery(strSQL)
                    Next i
                    Windows.Forms.Cursor.Current = Cursors.Default
                    Dim strSound As String = System.Windows.Forms.Application.ExecutablePath.Substring(0, System.Windows.Forms.Application.ExecutablePath.LastIndexOf("\")) & "\" & "TmrReminder.wav"
                    gp_playSound(strSound)
                End If
            Else
                ' With no group row selected, the handler writes nothing and shows no message,
                ' unlike the project-group path.
                If Not cmbClassIG.SelectedRow Is Nothing Then
                    ' The selected row's Type column chooses between ExpenseGroup (keyed by XGID)
                    ' and ActivityGroup (keyed by AGID). The combo's Text is used as the group
                    ' key, and an empty class combo writes NULL.
                    strTargetType = cmbClassIG.SelectedRow.Cells("Type").Value
                    Select Case strTargetType
                        Case "Expense"
                            If cmbClassItems.Text.Trim <> "" Then
                                strSQL = "UPDATE ExpenseGroup "
                                strSQL += "SET QBClassID = '" & Replace(cmbClassItems.Value & "", "'", "''") & "' WHERE (XGID = '" & Replace(cmbClassIG.Text, "'", "''") & "');"
                            Else
                                strSQL = "UPDATE ExpenseGroup "
                                strSQL += "SET QBClassID = NULL WHERE (XGID = '" & Replace(cmbClassIG.Text, "'", "''") & "');"
                            End If
                        Case Else
                            If cmbClassItems.Text.Trim <> "" Then
                                strSQL = "UPDATE ActivityGroup "
                                strSQL += "SET QBClassID = '" & Replace(cmbClassItems.Value & "", "'", "''") & "' WHERE (AGID = '" & Replace(cmbClassIG.Text, "'", "''") & "');"
                            Else
                                strSQL = "UPDATE ActivityGroup "
                                strSQL += "SET QBClassID = NULL WHERE (AGID = '" & Replace(cmbClassIG.Text, "'", "''") & "');"
                            End If
                    End Select
                    Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    gf_ExecuteQuery(strSQL)
                    Windows.Forms.Cursor.Current = Cursors.Default
                    Dim strSound As String = System.Windows.Forms.Application.ExecutablePath.Substring(0, System.Windows.Forms.Application.ExecutablePath.LastIndexOf("\")) & "\" & "TmrReminder.wav"
                    gp_playSound(strSound)
                End If

            End If
        Catch ex As Exception
            ' Same cursor reset as the project handler, then the exception text is shown under the
            ' application name.
            Windows.Forms.Cursor.Current = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, gs_AppName)
        End Try
    End Sub
#End Region
#Region "FORM CONTROLS"
    Private Sub chkActiveOnly_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkActiveOnly.CheckStateChanged
        ' Only marks the settings as changed; nothing is saved here.
        fb_DataHasChanged = True
    End Sub
    Private Sub cmbInvInc_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbInvInc.ValueChanged
        ' The liability rule applies only when cmbInvInc has a selected row and the QuickBooks
        ' country is neither UK nor CA, compared in upper case. Otherwise the handler changes
        ' nothing.
        If Not cmbInvInc.SelectedRow Is Nothing AndAlso (Not objQB.QBCountry.ToUpper = "UK" And Not objQB.QBCountry.ToUpper = "CA") Then
            ' An OtherCurrentLiability account is allowed only for the tax and fee items listed
            ' below. Any other selected invoice item sets fbHaltChange.
            If cmbInvInc.SelectedRow.Cells("Type").Value = "OtherCurrentLiability" Then
                Dim fbHaltChange As Boolean = False
                ' If no invoice items are selected, a liability account changes nothing: no flag
                ' is set and no label or combo is swapped.
                If grdInvItems.Selected.Rows.Count > 0 Then
                    For intCnt = 0 To grdInvItems.Selected.Rows.Count - 1
                        Select Case grdInvItems.Selected.Rows(intCnt).Cells(0).Value
                            ' This Case is empty on purpose: these names leave fbHaltChange
                            ' unchanged. For example, "Late Fee" plus "Main Service Tax" passes,
                            ' but adding any item with another name blocks the change.
                            Case "Service Tax Amount", "Expense Tax Amount", "Main Service Tax", "Main Expense Tax", "Late Fee", "Fixed Fee for Cost Plus"
                            Case Else
                                fbHaltChange = True
                        End Select
                    Next
                    If fbHaltChange = True Then
                        ' The warning and reset happen only while the invoice tab is active, so on
                        ' another tab a blocked change is silent. In both cases cmbInvInc keeps
                        ' its new value and fb_DataHasChanged is not set.
                        If tabSettings.ActiveTab.Key = "tabInvoice" Then
                            MsgBox("Liability type account can be assigned to Tax items only", MsgBoxStyle.OkOnly, gs_AppName)
                            lblInvExpAccount.Text = "Expense Account"
                            cmbInvExp.Visible = True
                            cmbInvVendorID.Visible = False
                            cmbInvInc.Focus()
                        End If
                    Else
                        fb_DataHasChanged = True
                        ' Every selected item is a tax or fee item, so the second combo becomes a
                        ' vendor picker. The first vendor is preselected by selecting row 0 and
                        ' copying its Name into the combo text.
                        lblInvExpAccount.Text = "Vendor"
                        cmbInvExp.Visible = False
                        cmbInvVendorID.Visible = True
                        If cmbInvVendorID.Rows.Count > 0 Then
                            cmbInvVendorID.Rows(0).Selected = True
                            cmbInvVendorID.Text = cmbInvVendorID.Rows(0).Cells("Name").Value
                        End If
                    End If
                End If
            Else
                ' Any non-liability account restores the expense-account combo and marks the
                ' settings as changed.
                fb_DataHasChanged = True
                lblInvExpAccount.Text = "Expense Account"
                cmbInvExp.Visible = True
                cmbInvVendorID.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills cmbPAItem1 to cmbPAItem12 with the income account stored for each LineItemType of the
    ''' chosen project or project group. pSender must be exactly "cmbPAProject" for the project
    ''' path; any other value reads cmbPAPG. A project with no rows of its own shows the accounts of
    ''' a project group it belongs to, and the label changes to say so.
    ''' </summary>
    Private Sub fp_RefreshProjectAccountCombos(ByVal pSender As String)
        Dim dtProjectAccounts As System.Data.DataTable
        Dim intCnt As Integer
        Dim intLineItemType As Integer
        Dim strHasRows As String
        Dim strSearchCriteria As String
        Dim strSQL As String
        lblPACurrentAssignment.Visible = True
        If pSender = "cmbPAProject" Then
            strSearchCriteria = cmbPAProject.Text
            lblPACurrentAssignment.Text = "Accounts assigned to this Project:"
        Else
            strSearchCriteria = cmbPAPG.Text
            lblPACurrentAssignment.Text = "Accounts assigned to this Project Group:"
        End If
        ' The item combos are cleared before this exits, so an empty selection leaves them blank
        ' under the new label.
        cmbPAItem1.Text = "" : cmbPAItem2.Text = "" : cmbPAItem3.Text = ""
        cmbPAItem4.Text = "" : cmbPAItem5.Text = "" : cmbPAItem6.Text = ""
        cmbPAItem7.Text = "" : cmbPAItem8.Text = "" : cmbPAItem9.Text = ""
        cmbPAItem10.Text = "" : cmbPAItem11.Text = "" : cmbPAItem12.Text = ""
        ' An empty selection exits after the label is set and the combos are cleared, so they stay
        ' blank.
        If strSearchCriteria = "" Then Exit Sub
        ' The cleaned text is used as the ProjectID or PGID literal and, in the fallback, as the
        ' key into ProjectGroupDetail.
        strSearchCriteria = gf_CleanString2(strSearchCriteria)
        If pSender = "cmbPAProject" Then
            strSQL = "SELECT * FROM QBProjectAccounts WHERE ProjectID = '" & strSearchCriteria & "';"
        Else
            strSQL = "SELECT * FROM QBProjectAccounts WHERE PGID = '" & strSearchCriteria & "';"
        End If
        ' Errors from here on jump to the label at the end and are reported through gp_ErrHandler.
        ' The clearing and gf_CleanString2 above lie outside this handler.
        On Error GoTo cmbPAProject_Closeup_Event
        dtProjectAccounts = gf_GetDataTable(strSQL, cnGlobal)
        If pSender = "cmbPAProject" Then
            ' Fallback for a project with no direct rows: its groups' accounts are found through
            ' ProjectGroupDetail. The ORDER BY puts the lowest PGID's rows first, sorted by
            ' LineItemType, and the loop below relies on that order.
            If dtProjectAccounts Is Nothing OrElse dtProjectAccounts.Rows.Count = 0 Then
                strSQL = "SELECT QBProjectAccounts.* "
                strSQL += "FROM QBProjectAccounts INNER JOIN ProjectGroupDetail ON QBProjectAccounts.PGID = ProjectGroupDetail.PGID "
                strSQL += "WHERE (((ProjectGroupDetail.ProjectID)='" & strSearchCriteria & "')) "
                strSQL += "ORDER BY QBProjectAccounts.PGID, QBProjectAccounts.LineItemType;"
                dtProjectAccounts = gf_GetDataTable(strSQL, cnGlobal)
                If Not dtProjectAccounts Is Nothing AndAlso dtProjectAccounts.Rows.Count > 0 Then
                    lblPACurrentAssignment.Text = "Accounts assigned to a related Project Group:"
                End If
            End If
        End If
        strHasRows = ""
        ' strHasRows holds the first row's PGID as text, with null becoming "". The loop stops at
        ' the first row whose PGID differs, so only one group's accounts load. For example, rows
        ' (G1,1), (G1,2), (G2,1) fill items 1 and 2 from G1 and stop at G2.
        If Not dtProjectAccounts Is Nothing AndAlso dtProjectAccounts.Rows.Count > 0 Then
            For intCnt = 0 To dtProjectAccounts.Rows.Count - 1
                ' Rows with a null LineItemType are skipped. A LineItemType outside 1 to 12
                ' matches no Case and is ignored.
                If IsDBNull(dtProjectAccounts.Rows(intCnt)("LineItemType")) = False Then
                    intLineItemType = dtProjectAccounts.Rows(intCnt)("LineItemType")
                    If intCnt = 0 Then
                        strHasRows = dtProjectAccounts.Rows(intCnt)("PGID") & ""
                    End If
                    If strHasRows <> dtProjectAccounts.Rows(intCnt)("PGID") & "" Then
                        Exit For
                    End If
                    ' Each LineItemType from 1 to 12 maps to the combo with the same number. A
                    ' null income account leaves that combo cleared as above, and if several rows
                    ' share a type, the last one's account wins.
                    Select Case intLineItemType
                        Case 1
                            If IsDBNull(dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")) = False Then
                                cmbPAItem1.Value = dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")
                            End If
                        Case 2
                            If IsDBNull(dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")) = False Then
                                cmbPAItem2.Value = dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")
                            End If
                        Case 3
                            If IsDBNull(dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")) = False Then
                                cmbPAItem3.Value = dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")
                            End If
                        Case 4
                            If IsDBNull(dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")) = False Then
                                cmbPAItem4.Value = dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")
                            End If
                        Case 5
                            If IsDBNull(dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")) = False Then
                                cmbPAItem5.Value = dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")
                            End If
                        Case 6
                            If IsDBNull(dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")) = False Then
                                cmbPAItem6.Value = dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")
                            End If
                        Case 7
                            If IsDBNull(dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")) = False Then
                                cmbPAItem7.Value = dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")
                            End If
                        Case 8
                            If IsDBNull(dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")) = False Then
                                cmbPAItem8.Value = dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")
                            End If
                        Case 9
                            If IsDBNull(dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")) = False Then
                                cmbPAItem9.Value = dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")
                            End If
                        Case 10
                            If IsDBNull(dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")) = False Then
                                cmbPAItem10.Value = dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")
                            End If
                        Case 11
                            If IsDBNull(dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")) = False Then
                                cmbPAItem11.Value = dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")
                            End If
                        Case 12
                            If IsDBNull(dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")) = False Then
                                cmbPAItem12.Value = dtProjectAccounts.Rows(intCnt)("QBIncomeAccountID")
                            End If
                    End Select
                End If
            Next intCnt
        End If
        dtProjectAccounts = Nothing
        Exit Sub
' This label is reached only through On Error, because the Exit Sub above stops normal runs first.
cmbPAProject_Closeup_Event:
        gp_ErrHandler(Err.Number, Err.Description, "cmbPAProject_Closeup_Event", False)
    End Sub
    Private Sub cmbPAProject_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPAPG.AfterCloseUp, cmbPAProject.AfterCloseUp
        ' sender.name is resolved at run time. cmbPAProject's name selects the project path;
        ' cmbPAPG's name, or any other, selects the group path.
        fp_RefreshProjectAccountCombos(sender.name)
    End Sub
    Private Sub cmbPAItem1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbPAItem10.InitializeLayout, cmbPAItem9.InitializeLayout, cmbPAItem8.InitializeLayout, cmbPAItem7.InitializeLayout, cmbPAItem6.InitializeLayout, cmbPAItem5.InitializeLayout, cmbPAItem4.InitializeLayout, cmbPAItem3.InitializeLayout, cmbPAItem2.InitializeLayout, cmbPAItem1.InitializeLayout, cmbPAItem11.InitializeLayout, cmbPAItem12.InitializeLayout
        gp_SetColorScheme(sender, False, False, False, False, 10, 0)
        Try
            ' Hides the first column of each account combo. Any failure, such as a layout without
            ' columns, is swallowed.
            CType(sender, UltraCombo).DisplayLayout.Bands(0).Columns(0).Hidden = True
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cmbPAProject_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbPAPG.InitializeLayout, cmbPAProject.InitializeLayout
        gp_SetColorScheme(sender, False, False, False, False, 10, 0)
    End Sub
    Private Sub optEmp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optEmp.CheckedChanged
        ' The two employee combos are exclusive: exactly one is enabled at a time.
        If optEmp.Checked = True Then
            cmbEmpPayroll.Enabled = True
            cmbEmpGroups.Enabled = False
        Else
            cmbEmpPayroll.Enabled = False
            cmbEmpGroups.Enabled = True
        End If
    End Sub
    Private Sub optPAProject_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPAProject.CheckedChanged
        ' Switching mode enables the matching combo and reloads the account combos from the text
        ' already in it. This lets the display follow the mode without a new pick.
        If optPAProject.Checked = True Then
            cmbPAProject.Enabled = True
            cmbPAPG.Enabled = False
            fp_RefreshProjectAccountCombos("cmbPAProject")
        Else
            cmbPAProject.Enabled = False
            cmbPAPG.Enabled = True
            fp_RefreshProjectAccountCombos("cmbPAPG")
        End If
    End Sub
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        fp_OpenFile(txtQBDB)
    End Sub
    ''' <summary>
    ''' Uses the form's diaFileOpen dialog to pick a file and writes the chosen path into txtbox.
    ''' Any exception raised while setting up or showing the dialog is swallowed.
    ''' </summary>
    Private Sub fp_OpenFile(ByVal txtbox As TextBox)
        Dim strInitialDir As String
        Dim dlgFileBrowse As OpenFileDialog

        Try
            dlgFileBrowse = diaFileOpen

            strInitialDir = ""
            Try
                If txtQBDB.Text <> "" Then
                    strInitialDir = txtQBDB.Text
                Else
                    strInitialDir = ""
                End If
            Catch ex As Exception

            End Try

            ' The .qbw entry comes first, so it is the filter the dialog starts with.
            ' CheckFileExists makes the dialog refuse names of files that do not exist.
            dlgFileBrowse.Filter = " QuickBooks Files (*.qbw)|*.qbw|All Files (*.*)|*.*"

            If strInitialDir <> "" Then
                dlgFileBrowse.InitialDirectory = strInitialDir
            End If

            dlgFileBrowse.Title = "Select the QuickBooks file"
            dlgFileBrowse.CheckFileExists = True
            dlgFileBrowse.ShowReadOnly = False
            dlgFileBrowse.Multiselect = False

            ' Only OK writes to the text box; Cancel leaves its text as it was.
            If dlgFileBrowse.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtbox.Text = dlgFileBrowse.FileName.Replace(".pdf", ".rpc")
            End If

            dlgFileBrowse = Nothing
        Catch ex As Exception

        End Try

    End Sub
    Private Sub chkMI_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMI.CheckStateChanged
        ' Only marks the settings as changed, like chkActiveOnly.
        fb_DataHasChanged = True
    End Sub
#End Region

#Region "SHAPES"
    Private Sub optClassProject_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optClassProject.CheckedChanged
        ' Project mode enables the grid and calls ChangeAccounts with the index of the grid's
        ' active row, if it has one. Group mode enables cmbClassPG and calls fp_RefreshPGClass
        ' instead.
        If optClassProject.Checked = True Then
            cmbClassPG.Enabled = False
            grdProjects.Enabled = True
            If grdProjects.ActiveRow Is Nothing = False Then
                ChangeAccounts(grdProjects, grdProjects.ActiveRow.Index)
            End If
        Else
            cmbClassPG.Enabled = True
            grdProjects.Enabled = False
            fp_RefreshPGClass()
        End If
    End Sub
#End Region
End Class
