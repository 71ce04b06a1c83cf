' Handles part of a settings form: removing account and payroll assignments, showing the class
' stored for an item group or project group, and managing the vendor contact-type checkbox grid.
' Each remove handler checks that a selection exists and asks for confirmation. It then runs a
' DELETE through gf_ExecuteQuery, refreshes the matching combos, and plays TmrReminder.wav from
' the executable's folder. The class helpers read QBClassID with gf_ExecuteQueryScalar and push it
' into the class combos. The grid's Sel column drives both the VENDORCONTYPE setting and the
' quoted list returned by gf_GetConTypes.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Values run from Project = 1 upward, so Vendor is 11, the value passed to gf_FloodCombo when
    ''' the vendor combo is refilled.
    ''' </summary>
    Private Enum BQTable
        Project = 1
        Client
        Employee
        Activity
        Expense
        Project_Group
        Employee_Group
        Client_Group
        Activity_Group
        Expense_Group
        Vendor
        Accounts
        ExpenseLog
    End Enum

    ''' <summary>
    ''' Employee through Expense_Codes take 1 to 7, then Vendor jumps to 11 and Accounts follows as
    ''' 12, so 8 to 10 have no member.
    ''' </summary>
    Private Enum QBTable
        Employee = 1
        Customer
        Jobs
        Job_Expenses
        Invoices
        Service_Items
        Expense_Codes
        Vendor = 11
        Accounts
    End Enum
    ''' <summary>
    ''' No starting value is given, so members are numbered from 0.
    ''' </summary>
    Private Enum enTableNames
        enEmployee
        enClient
        enVendor
        enProject
        enActivity
        enTimeEntry
        enExpCode
        enInvoice
        enPayment
    End Enum

    ''' <summary>
    ''' With the per-item option on, the grid is the source and the active row's accounts are
    ''' reloaded. Otherwise the group combo takes over and its stored class is looked up.
    ''' </summary>
    Private Sub optClassItem_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optClassItem.CheckedChanged
        If optClassItem.Checked Then
            Me.cmbClassIG.Enabled = False
            grdItems.Enabled = True
            If grdItems.ActiveRow IsNot Nothing Then
                ChangeAccounts(grdItems, grdItems.ActiveRow.Index)
            End If
        Else
            Me.cmbClassIG.Enabled = True
            grdItems.Enabled = False
            Call fp_RefreshIGClass()
        End If
    End Sub

    ''' <summary>
    ''' Both combos share this handler, and the sender's name tells fp_RefreshProjectAccountCombos
    ''' which one lost focus.
    ''' </summary>
    Private Sub cmbPAProject_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbPAPG.LostFocus, cmbPAProject.LostFocus
        Call fp_RefreshProjectAccountCombos(sender.name)
    End Sub

    Private Sub cmdPARemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPARemove.Click
        ' Empty-selection checks come before On Error, so a missing choice only shows a message
        ' and touches no data.
        If optPAProject.Checked And Trim(cmbPAProject.Text) = "" Then
            MsgBox("Please select the Project.", MsgBoxStyle.Information, "Message")
            Exit Sub
        ElseIf optPAPG.Checked And Trim(cmbPAPG.Text) = "" Then
            MsgBox("Please select the Project Group.", MsgBoxStyle.Information, "Message")
            Exit Sub
        End If
        ' Any runtime error from here on jumps to ErrHandler, which reports it through
        ' gp_ErrHandler instead of raising it.
        On Error GoTo ErrHandler
        Dim ls_Sql As String = ""

        If optPAProject.Checked Then

            ' Single quotes in the combo text are doubled so it fits inside the SQL literal; for
            ' example, O'Neil becomes O''Neil.
            ls_Sql = "DELETE FROM QBProjectAccounts WHERE ProjectID = '" & Replace(cmbPAProject.Text, "'", "''") & "';"

            ' The delete runs only on Yes, and the combos are refreshed afterwards so they reflect
            ' the removed rows.
            If MessageBox.Show("Are you sure to want to remove the account assignments to this Project?", gs_AppName, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                Call gf_ExecuteQuery(ls_Sql)
                Call fp_RefreshProjectAccountCombos("cmbPAProject")

                ' The sound path is the executable's folder plus the file name; for example,
                ' C:\App\Tool.exe gives C:\App\TmrReminder.wav.
                Dim ls_SoundPath As String = Application.ExecutablePath.Substring(0,
                                             Application.ExecutablePath.LastIndexOf("\")) & "\TmrReminder.wav"
                gp_playSound(ls_SoundPath)
            End If
        ElseIf optPAPG.Checked Then

            ls_Sql = "DELETE FROM QBProjectAccounts WHERE QBProjectAccounts.PGID = '" & Replace(cmbPAPG.Text, "'", "''") & "';"

            If MessageBox.Show("Are you sure to want to remove the account assignments to this Project Group?", gs_AppName, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                Call gf_ExecuteQuery(ls_Sql)
                Call fp_RefreshProjectAccountCombos("cmbPAPG")

                Dim ls_SoundPath As String
                ls_SoundPath = Application.ExecutablePath.Substring(0, Application.ExecutablePath.LastIndexOf("\")) & "\TmrReminder.wav"
                gp_playSound(ls_SoundPath)
            End If
        End If

        ' Keeps the success path from falling through into the error handler label.
        Exit Sub
ErrHandler:
        gp_ErrHandler(Err.Number, Err.Description, "cmdPARemove_click_Event", False)
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRemove.Click

        If optEmp.Checked And Trim(cmbEmpPayroll.Text) = "" Then
            MsgBox("Please select the employee.", MsgBoxStyle.Information, "Message")
            Exit Sub
        ElseIf optEmpGroup.Checked And Trim(cmbEmpGroups.Text) = "" Then
            MsgBox("Please select the employee group.", MsgBoxStyle.Information, "Message")
            Exit Sub
        End If
        On Error GoTo ErrHandler
        Dim ls_Sql As String = ""

        If optEmp.Checked Then

            ' The user_id value is wrapped in braces inside the quotes; for example, text abc
            ' produces '{abc}'.
            ls_Sql = "DELETE FROM QBPayroll WHERE user_id = '{" & Replace(cmbEmpPayroll.Text, "'", "''") & "}';"

            If MessageBox.Show("Are you sure to want to remove the payroll item assigned for this employee?", gs_AppName, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                Call gf_ExecuteQuery(ls_Sql)
                Call fp_RefreshEmployeePayrollCombos("cmbEmpPayroll")

                Dim ls_SoundPath As String
                ls_SoundPath = Application.ExecutablePath.Substring(0, Application.ExecutablePath.LastIndexOf("\")) & "\TmrReminder.wav"
                gp_playSound(ls_SoundPath)
            End If
        ElseIf optEmpGroup.Checked Then

            ' The group ID uses the same brace wrapping as the employee case.
            ls_Sql = "DELETE FROM QBPayroll WHERE QBPayroll.EGID = '{" & Replace(cmbEmpGroups.Text, "'", "''") & "}';"

            If MessageBox.Show("Are you sure to want to remove the payroll item assigned to this employee group?", gs_AppName, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                Call gf_ExecuteQuery(ls_Sql)
                Call fp_RefreshEmployeePayrollCombos("cmbEmpGroups")

                Dim ls_SoundPath As String
                ls_SoundPath = Application.ExecutablePath.Substring(0, Application.ExecutablePath.LastIndexOf("\")) & "\TmrReminder.wav"
                gp_playSound(ls_SoundPath)
            End If
        End If

        Exit Sub
ErrHandler:
        gp_ErrHandler(Err.Number, Err.Description, "cmdPARemove_click_Event", False)
    End Sub

    Private Sub cmbEmpGroups_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbEmpGroups.LostFocus, cmbEmpPayroll.LostFocus
        Call fp_RefreshEmployeePayrollCombos(sender.Name)
    End Sub

    Private Sub cmbClassIG_AfterCloseUp(ByVal sender As Object, ByVal e As EventArgs) Handles cmbClassIG.AfterCloseUp
        Call fp_RefreshIGClass()
    End Sub

    Private Sub cmbClassPG_AfterCloseUp(ByVal sender As Object, ByVal e As EventArgs) Handles cmbClassPG.AfterCloseUp
        Call fp_RefreshPGClass()
    End Sub

    Private Sub cmbClassPG_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbClassPG.InitializeLayout, cmbClassIG.InitializeLayout
        gp_SetColorScheme(sender, False, False, False, False, 10, 0)
    End Sub

    Private Sub cmbClassIG_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbClassIG.LostFocus
        Call fp_RefreshIGClass()
    End Sub

    ''' <summary>
    ''' Does nothing when the group combo is empty, and any exception is swallowed, so a failed
    ''' lookup leaves the class controls as they were.
    ''' </summary>
    Private Sub fp_RefreshIGClass()
        Dim ls_SQL, ls_ClassID As String
        Try

            If Me.cmbClassIG.Text <> "" Then
                If Me.cmbClassIG.SelectedRow IsNot Nothing Then
                    ' The selected row's Type column picks the table: Expense rows are looked up
                    ' in ExpenseGroup by XGID, and every other type in ActivityGroup by AGID.
                    If Me.cmbClassIG.SelectedRow.Cells("Type").Value = "Expense" Then
                        ls_SQL = "SELECT QBClassID FROM ExpenseGroup "
                        ls_SQL = ls_SQL & "WHERE XGID = '" & gf_CleanString2(Me.cmbClassIG.Value) & "';"
                    Else
                        ls_SQL = "SELECT QBClassID FROM ActivityGroup "
                        ls_SQL = ls_SQL & "WHERE AGID = '" & gf_CleanString2(Me.cmbClassIG.Value) & "';"
                    End If
                End If
                ls_ClassID = gf_ExecuteQueryScalar(ls_SQL, cnGlobal)
                ' A non-empty class ID selects that class and labels it as group-assigned. An
                ' empty result clears the text, the selected row and the label, so no stale class
                ' stays shown.
                If ls_ClassID <> "" Then
                    cmbClassItems.Value = ls_ClassID
                    lblItemClass.Text = "Class assigned to the group"
                Else
                    cmbClassItems.Text = ""
                    If Me.cmbClassItems.SelectedRow IsNot Nothing Then
                        Me.cmbClassItems.SelectedRow = Nothing
                    End If
                    lblItemClass.Text = ""
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Does the same as fp_RefreshIGClass for project groups, reading ProjectGroup by PGID into
    ''' cmbClassProjects and lblProjectClass.
    ''' </summary>
    Private Sub fp_RefreshPGClass()

        Dim ls_SQL, ls_ClassID As String

        Try
            If Me.cmbClassPG.Text <> "" Then
                If Me.cmbClassPG.SelectedRow IsNot Nothing Then
                    ls_SQL = "SELECT QBClassID FROM ProjectGroup "
                    ls_SQL = ls_SQL & "WHERE PGID = '" & gf_CleanString2(Me.cmbClassPG.Value) & "';"
                End If
                ls_ClassID = gf_ExecuteQueryScalar(ls_SQL, cnGlobal)
                If ls_ClassID <> "" Then
                    cmbClassProjects.Value = ls_ClassID
                    lblProjectClass.Text = "Class assigned to the group"
                Else
                    cmbClassProjects.Text = ""
                    If Me.cmbClassProjects.SelectedRow IsNot Nothing Then
                        Me.cmbClassProjects.SelectedRow = Nothing
                    End If
                    lblProjectClass.Text = ""
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbClassPG_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbClassPG.LostFocus
        Call fp_RefreshPGClass()
    End Sub

    Private Sub grdConType_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdConType.InitializeLayout
        gp_SetColorScheme(sender, True, False, False, True, 10, 0)

        ' The ID column is hidden but still read by the contact-type code. Sel becomes an editable
        ' checkbox placed first so rows can be ticked.
        With e.Layout.Bands(0)

            .Columns("vl_values_id").Hidden = True
            .Columns("Sel").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
            .Columns("sel").Width = 10
            .Columns("sel").Header.VisiblePosition = 0
            .Columns("Sel").CellActivation = Activation.AllowEdit

        End With
    End Sub

    ''' <summary>
    ''' Counts ticked rows and builds the saved value as each ID followed by ".|"; for example, IDs
    ''' 3 and 7 give "3.|7.|".
    ''' </summary>
    Private Sub txtConType_AfterEditorButtonCloseUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles txtConType.AfterEditorButtonCloseUp
        Dim li_Count As Integer = 0
        Dim ls_ConTypes As String = ""

        Try
            For Each Row As UltraGridRow In Me.grdConType.Rows
                ' The checkbox value is compared as the string "1".
                If Row.Cells("Sel").Value.ToString = "1" Then
                    li_Count += 1
                    ls_ConTypes &= Row.Cells("vl_values_id").Value.ToString & ".|"
                End If
            Next
        Catch ex As Exception
            ' If reading the grid fails, the count is reset, so the box shows the "Select contact
            ' type" prompt.
            li_Count = 0
        End Try

        If li_Count = 0 Then
            Me.txtConType.Text = "Select contact type"
        ElseIf li_Count = 1 Then
            Me.txtConType.Text = li_Count & " type selected"
        ElseIf li_Count > 1 Then
            Me.txtConType.Text = li_Count & " types selected"
        End If
        ' The setting is written even when nothing is ticked, and the vendor combo is then
        ' refilled using BQTable.Vendor (11).
        gf_WriteSettings("GENERAL", "VENDORCONTYPE", ls_ConTypes)
        gf_FloodCombo("BQ", 1, BQTable.Vendor)

    End Sub

    ''' <summary>
    ''' Returns the Type values of ticked rows as a quoted, comma-separated list. Ticked rows whose
    ''' Type is blank are skipped. If nothing is ticked, the result is ''.
    ''' </summary>
    Public Function gf_GetConTypes() As String
        Dim ls_ConTypes As String = ""
        Dim ls_SubItems() As String
        Dim li_Count As Integer

        Try
            For Each Row As UltraGridRow In Me.grdConType.Rows
                If Row.Cells("Sel").Value.ToString = "1" Then
                    If Row.Cells("Type").Value.ToString = "" Then
                        Continue For
                    End If
                    ls_ConTypes &= Row.Cells("Type").Value.ToString & ","
                End If
            Next

            ' The collected text always ends in a comma, so splitting leaves a trailing empty
            ' element; for example, "A,B," becomes A, B and "".
            ls_SubItems = ls_ConTypes.Split(","c)

            ls_ConTypes = ""
            ' Split returns at least one element, so this branch always runs. Empty pieces are
            ' skipped, so "A,B," becomes "'A','B',".
            If ls_SubItems.Length > 0 Then
                For li_Count = 0 To ls_SubItems.Length - 1
                    If ls_SubItems(li_Count) = "" Then
                        Continue For
                    End If
                    ls_ConTypes &= "'" & ls_SubItems(li_Count) & "',"
                Next
                ' Drops the trailing comma. With no ticked rows the string is empty, LastIndexOf
                ' returns -1, Remove throws, and the Catch returns ''.
                ls_ConTypes = ls_ConTypes.Remove(ls_ConTypes.LastIndexOf(","))
            Else
                ls_ConTypes = "''"
            End If
        Catch ex As Exception
            ls_ConTypes = "''"
        End Try
        Return ls_ConTypes
    End Function

    Private Sub cmbDefVendor_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDefVendor.SelectedIndexChanged
        ' Choosing index 4 snaps the selection back to index 0. Either way, the form is then
        ' flagged as changed.
        If cmbDefVendor.SelectedIndex = 4 Then
            cmbDefVendor.SelectedIndex = 0
        End If
        Me.fb_DataHasChanged = True
    End Sub

    ''' <summary>
    ''' Toggling this option only marks the form as having unsaved changes.
    ''' </summary>
    Private Sub chkSkiponRealtime_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSkiponRealtime.CheckedChanged
        Me.fb_DataHasChanged = True
    End Sub

End Class
