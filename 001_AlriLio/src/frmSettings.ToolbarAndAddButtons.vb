' Tracks unsaved edits on the settings form, loads per-record account and class mappings when a
' grid row is selected, and writes payroll-item and project-account rows when the user clicks the
' Add buttons. Most control events only set fb_DataHasChanged, and the toolbar's close action
' reads that flag to decide whether to offer a save. Row selection in grdProjects or grdItems goes
' through ChangeAccounts, which queries the database and fills the class combos and their labels.
' The two Add handlers check the user's choice first, then call a routine that deletes the
' existing rows for the chosen target and inserts new ones built from the combos, and then play a
' sound file. Option Strict Off is needed here because several handlers make late-bound calls on
' sender.
Option Strict Off
Option Explicit On


Partial Public Class frmSettings
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Dispatches on the clicked tool's Key, and keys other than the three listed do nothing.
	''' </summary>
	Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
		
		Dim resKey As String
		Dim ans1 As Integer
		
		resKey = e.Tool.Key
		
		Select Case resKey
			Case "kClose"
				If fb_DataHasChanged = True Then
					' MsgBox returns vbYes or vbNo, and choosing No still closes the form, so the
					' changes are dropped.
					ans1 = MsgBox("Do you want to save changes?", vbQuestion + vbYesNo, "Save Data")
					If ans1 = vbYes Then
						' Close saves with fs_LastTableName while kSave uses fs_CurrentItem. This
						' call has no Try, so if the save throws, the exception leaves the handler
						' before Me.Close runs.
						gf_SaveValues(fs_LastTableName)
					End If
				End If
				' Runs whether or not the data was dirty or saved.
				Me.Close()
				
			Case "kSave"
				Try
					' A failed save leaves the form open and shows the error message.
					gf_SaveValues(fs_CurrentItem)
				Catch eTb01 As Exception
					MsgBox(eTb01.Message, MsgBoxStyle.Critical, "Save Data")
				End Try
				
			Case "kHelp"
				Try
					' Process.Start opens the URL with the shell's default handler, and the empty
					' Catch means a failure gives the user no message.
					System.Diagnostics.Process.Start(gs_HelpURL)
				Catch eTb02 As Exception
					
				End Try
		End Select
		
	End Sub
	
	''' <summary>
	''' Each of these handlers only sets the dirty flag read by kClose, so a control that is not in
	''' any Handles clause never triggers the save prompt on close.
	''' </summary>
	Private Sub chkAhrs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAhrs.CheckStateChanged, chkSkip.CheckStateChanged, chkBillRate.CheckStateChanged, chkCompTime.CheckStateChanged, chkMapTENotes.CheckStateChanged, chkIgnoreLastSync.CheckStateChanged
		fb_DataHasChanged = True
	End Sub
	
	Private Sub chkFixed_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFixed.CheckStateChanged, chkHNTE.CheckStateChanged, chkPerc.CheckStateChanged, chkHourly.CheckStateChanged, chkRecurExp.CheckStateChanged, chkRecur.CheckStateChanged, chkRecurCap.CheckStateChanged
		fb_DataHasChanged = True
	End Sub
	
	''' <summary>
	''' Selecting all the text on focus lets typing replace the whole date; the call is late-bound
	''' on sender.
	''' </summary>
	Private Sub cmbDate1a_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDate1a.GotFocus, cmbDate2a.GotFocus, cmbdate1b.GotFocus, cmbDate2b.GotFocus
		'UPGRADE_WARNING: Couldn't resolve default property of object sender. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		sender.SelectAll()
	End Sub
	
	Private Sub cmbDate1a_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDate1a.ValueChanged, cmbDate2a.ValueChanged, cmbdate1b.ValueChanged
		fb_DataHasChanged = True
	End Sub
	
	''' <summary>
	''' Sends every KeyDown from the six filter combos to the shared gp_ddkeyup helper, together
	''' with the control that raised it.
	''' </summary>
	Private Sub cmbFilter1a_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFilter1a.KeyDown, cmbFilter1b.KeyDown, cmbFilter2a.KeyDown, cmbFilter2b.KeyDown, cmbFilter3a.KeyDown, cmbFilter3b.KeyDown
		'UPGRADE_ISSUE: ComboBox cmbFilter1a doesn't support parameter Keydown. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="335AA811-4EAE-4F0E-99F0-AD6D6FB39878"'
		gp_ddkeyup(e, sender, True)
	End Sub
	
	Private Sub cmbFilter1a_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFilter1a.ValueChanged, cmbFilter1b.ValueChanged, cmbFilter2a.ValueChanged, cmbFilter2b.ValueChanged, cmbFilter3a.ValueChanged, cmbFilter3b.ValueChanged
		fb_DataHasChanged = True
	End Sub
	
	Private Sub cmbACExp_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbACInc.ValueChanged, cmbACExp.ValueChanged, cmbECInc.ValueChanged, cmbECExp.ValueChanged, cmbGP2.ValueChanged, cmbGP3.ValueChanged, cmbGP4.ValueChanged, cmbGP1.ValueChanged, cmbInvExp.ValueChanged
		fb_DataHasChanged = True
	End Sub
	
	Private Sub cmbPayroll_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPayroll.ValueChanged, cmbPayrollAcct.ValueChanged
		fb_DataHasChanged = True
	End Sub
	
	''' <summary>
	''' Fills the account or class combos for the single selected row of lstBox, branching on the
	''' grid's Name. Returns True on success and also when nothing is done; returns False only when
	''' an error reaches the handler label, which also reports it through gp_ErrHandler.
	''' </summary>
	Private Function ChangeAccounts(ByRef lstBox As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal pRowNumber As Integer) As Boolean
		
		Dim recSettings As System.Data.DataTable
		
		Dim pValue As String
		Dim pSQLQry As String
		Dim pActivityType As String
		
		Dim pClass As String
		Dim brExpense As Boolean
		Dim brIncome As Boolean
		
		On Error GoTo getActivityAccounts_Error
		
		' Needs exactly one selected row; zero or several rows return True without touching any
		' combo.
		If lstBox.Selected.Rows.Count = 1 Then
			pValue = lstBox.Selected.Rows.Item(0).Cells(0).Value.ToString
			' Doubling quotes keeps the key inside the SQL literal, so O'Neil becomes O''Neil.
			pValue = Replace(pValue, "'", "''")
		Else
			ChangeAccounts = True
			Exit Function
		End If
		
		Select Case lstBox.Name
			Case "grdActivity"
				' A FromActivity cell of "1" reads the mapping from pref_job_codes, and any other
				' value reads it from project_job_code.
				If lstBox.Selected.Rows(0).Cells("FromActivity").Value.ToString = "1" Then
					pSQLQry = "SELECT QBAccountID1, QBAccountID2 FROM pref_job_codes WHERE pref_job_code_id = '" & pValue & "';"
				Else
					pSQLQry = "SELECT QBAccountID1, QBAccountID2 FROM project_job_code WHERE project_job_code_id = '" & pValue & "';"
				End If
				
				recSettings = gf_GetDataTable(pSQLQry, cnGlobal)
				
				If Not recSettings Is Nothing Then
					' Rows.Count is used as a Boolean, so any nonzero count counts as found. A
					' Nothing table leaves both combos at their previous values.
					If recSettings.Rows.Count Then
						' Concatenating with "" turns a DBNull column into an empty string instead
						' of raising an error.
						cmbACInc.Value = recSettings.Rows(0).Item("QBAccountID1") & ""
						cmbACExp.Value = recSettings.Rows(0).Item("QBAccountID2") & ""
					Else
						cmbACInc.Value = ""
						cmbACExp.Value = ""
					End If
				End If
				
				' When a mapping is empty, the combo shows "Other Income"; the expense combo below
				' gets the same text.
				If cmbACInc.Value = "" Then
					cmbACInc.Text = "Other Income"
				End If
				
				If cmbACExp.Value = "" Then
					cmbACExp.Text = "Other Income"
				End If
				
			Case "grdExpCode"
				pSQLQry = "SELECT QBAccountID1, QBAccountID2 FROM account_code WHERE account_code_id = '" & pValue & "';"
				
				recSettings = gf_GetDataTable(pSQLQry, cnGlobal)
				
				If Not recSettings Is Nothing Then
					If recSettings.Rows.Count Then
						cmbECInc.Value = recSettings.Rows(0).Item("QBAccountID1") & ""
						cmbECExp.Value = recSettings.Rows(0).Item("QBAccountID2") & ""
					Else
						cmbECInc.Value = ""
						cmbECExp.Value = ""
					End If
				End If
				
				If cmbECInc.Value = "" Then
					cmbECInc.Text = "Other Income"
				End If
				
				If cmbECExp.Value = "" Then
					cmbECExp.Text = "Other Income"
				End If
				
			' Invoice rows read their accounts from settings keyed by row number rather than from
			' a table; pRowNumber 3 reads InvIncomeAcct_No3 and InvExpenseAcct_No3.
			Case "grdInvItems"
				
				cmbInvInc.Value = gf_GetSettings("GENERAL", "InvIncomeAcct_No" & CStr(pRowNumber), "")
				
				If cmbInvInc.Value = "" Then
					' When the row has no stored account, the general INVOICE_SERVICE_ACCOUNT
					' setting is used. If that is empty too, "Other Income" is shown; otherwise
					' the flag defers the choice to the row-group check below.
					If gf_GetSettings("GENERAL", "INVOICE_SERVICE_ACCOUNT", "") = "" Then
						cmbInvInc.Text = "Other Income"
					Else
						brIncome = True
					End If
				End If
				
				
				cmbInvExp.Value = gf_GetSettings("GENERAL", "InvExpenseAcct_No" & CStr(pRowNumber), "")
				
				If cmbInvExp.Value = "" Then
					If gf_GetSettings("GENERAL", "INVOICE_EXP_ACCOUNT", "") = "" Then
						cmbInvExp.Text = "Other Income"
					Else
						brExpense = True
					End If
				End If
				
				' The fallbacks only apply to their own row groups, and they set both combos to
				' the same account. For example, row 8 with both per-row settings empty and both
				' general settings set: brIncome is ignored because 8 is not in this list, and
				' brExpense puts INVOICE_EXP_ACCOUNT in both combos.
				If brIncome Then
					Select Case pRowNumber
						Case 1, 2, 3, 4, 5, 6, 9, 11, 12 'Activity
							
							cmbInvInc.Text = gf_GetSettings("GENERAL", "INVOICE_SERVICE_ACCOUNT", "")
							
							cmbInvExp.Text = gf_GetSettings("GENERAL", "INVOICE_SERVICE_ACCOUNT", "")
					End Select
				End If
				
				If brExpense Then
					Select Case pRowNumber
						Case 7, 8, 10 'Expense
							
							cmbInvInc.Text = gf_GetSettings("GENERAL", "INVOICE_EXP_ACCOUNT", "")
							
							cmbInvExp.Text = gf_GetSettings("GENERAL", "INVOICE_EXP_ACCOUNT", "")
					End Select
				End If
				
				' From here to the end of the case, errors are skipped instead of going to the
				' handler, so a failed vendor lookup still lets the function return True.
				On Error Resume Next
				
				cmbInvVendorID.Value = gf_GetSettings("GENERAL", "InvVendorID_No" & CStr(pRowNumber), "")
				'UPGRADE_WARNING: Couldn't resolve default property of object cmbInvVendorID.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If cmbInvVendorID.Value = "" Then
					' With no stored vendor for the row, the combo's first row is selected and its
					' Name is shown.
					cmbInvVendorID.Rows.Item(0).Selected = True
					'UPGRADE_WARNING: Couldn't resolve default property of object cmbInvVendorID.Text. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					cmbInvVendorID.Text = CStr(cmbInvVendorID.Rows.Item(0).Cells("Name").Value)
				End If
				
			' A project's class is taken from the first source that has one: the project itself,
			' then any of its groups other than 'ALL', then any of its groups at all. If none has
			' a class, the combo and label are cleared, and the label says which source was used.
			Case "grdProjects"
				
				pSQLQry = "SELECT QBClassID FROM Project WHERE ProjectID = '" & pValue & "';"
				
				pClass = gf_ExecuteQueryScalar(pSQLQry, cnGlobal)
				
				If pClass <> "" Then
					'UPGRADE_WARNING: Couldn't resolve default property of object cmbClassProjects.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					cmbClassProjects.Value = pClass
					lblProjectClass.Text = "Class assigned to the Project"
				Else
					pSQLQry = "SELECT ProjectGroup.QBClassID "
					pSQLQry = pSQLQry & "FROM ProjectGroup INNER JOIN ProjectGroupDetail ON ProjectGroup.PGID = ProjectGroupDetail.PGID "
					' Leaving out 'ALL' lets a specific group win over the catch-all group; when
					' several groups match, the first returned row is used.
					pSQLQry = pSQLQry & "WHERE (((ProjectGroup.QBClassID) Is Not Null) AND ((ProjectGroupDetail.ProjectID)='" & pValue & "') AND (ProjectGroup.PGID <> 'ALL'));"
					
					recSettings = gf_GetDataTable(pSQLQry, cnGlobal)
					
					If Not recSettings Is Nothing AndAlso recSettings.Rows.Count > 0 Then
						
						cmbClassProjects.Value = recSettings.Rows(0).Item("QBClassID") & ""
						lblProjectClass.Text = "Class assigned to a related Project Group"
						
					Else
						pSQLQry = "SELECT ProjectGroup.QBClassID "
						pSQLQry = pSQLQry & "FROM ProjectGroup INNER JOIN ProjectGroupDetail ON ProjectGroup.PGID = ProjectGroupDetail.PGID "
						' Same query without the 'ALL' exclusion. Since the previous query found
						' nothing, only the group whose PGID is 'ALL' can match here.
						pSQLQry = pSQLQry & "WHERE (((ProjectGroup.QBClassID) Is Not Null) AND ((ProjectGroupDetail.ProjectID)='" & pValue & "'));"
						
						recSettings = gf_GetDataTable(pSQLQry, cnGlobal)
						
						If Not recSettings Is Nothing AndAlso recSettings.Rows.Count > 0 Then
							
							cmbClassProjects.Value = recSettings.Rows(0).Item("QBClassID") & ""
							lblProjectClass.Text = "Class assigned to a related Project Group"
							
						Else
							'UPGRADE_WARNING: Couldn't resolve default property of object cmbClassProjects.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							cmbClassProjects.Value = ""
							lblProjectClass.Text = ""
						End If
						
					End If
				End If
				
			' The third cell picks the tables: "Expense" uses the Expense and ExpenseGroup tables,
			' and any other value uses the Activity tables. The three-step class lookup then
			' follows the project case.
			Case "grdItems"
				
				' The cell value is converted to String late-bound, so a null cell raises an error
				' that goes to the handler, and the function returns False.
				pActivityType = lstBox.Selected.Rows(0).Cells(2).Value
				
				Select Case pActivityType
					Case "Expense"
						pSQLQry = "SELECT QBClassID FROM Expense WHERE ExpID = '" & pValue & "';"
						
					Case Else
						pSQLQry = "SELECT QBClassID FROM Activity WHERE ActivityID = '" & pValue & "';"
				End Select
				
				pClass = gf_ExecuteQueryScalar(pSQLQry, cnGlobal)
				
				If pClass <> "" Then
					'UPGRADE_WARNING: Couldn't resolve default property of object cmbClassItems.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					cmbClassItems.Value = pClass
					lblItemClass.Text = "Class assigned to the Item"
				Else
					
					Select Case pActivityType
						Case "Expense"
							pSQLQry = "SELECT ExpenseGroup.QBClassID "
							pSQLQry = pSQLQry & "FROM ExpenseGroup INNER JOIN ExpenseGroupDetail ON ExpenseGroup.XGID = ExpenseGroupDetail.XGID "
							pSQLQry = pSQLQry & "WHERE (((ExpenseGroup.QBClassID) Is Not Null) AND ((ExpenseGroupDetail.ExpID)='" & pValue & "') AND (ExpenseGroup.XGID <> 'ALL'));"
							
						Case Else
							pSQLQry = "SELECT ActivityGroup.QBClassID "
							pSQLQry = pSQLQry & "FROM ActivityGroup INNER JOIN ActivityGroupDetail ON ActivityGroup.AGID = ActivityGroupDetail.AGID "
							pSQLQry = pSQLQry & "WHERE (((ActivityGroup.QBClassID) Is Not Null) AND ((ActivityGroupDetail.ActivityID)='" & pValue & "') AND (ActivityGroup.AGID <> 'ALL'));"
					End Select
					
					recSettings = gf_GetDataTable(pSQLQry, cnGlobal)
					
					If Not recSettings Is Nothing AndAlso recSettings.Rows.Count > 0 Then
						
						cmbClassItems.Value = recSettings.Rows(0).Item("QBClassID") & ""
						lblItemClass.Text = "Class assigned to a related Item group"
						
					Else
						Select Case pActivityType
							Case "Expense"
								pSQLQry = "SELECT ExpenseGroup.QBClassID "
								pSQLQry = pSQLQry & "FROM ExpenseGroup INNER JOIN ExpenseGroupDetail ON ExpenseGroup.XGID = ExpenseGroupDetail.XGID "
								pSQLQry = pSQLQry & "WHERE (((ExpenseGroup.QBClassID) Is Not Null) AND ((ExpenseGroupDetail.ExpID)='" & pValue & "'));"
								
							Case Else
								pSQLQry = "SELECT ActivityGroup.QBClassID "
								pSQLQry = pSQLQry & "FROM ActivityGroup INNER JOIN ActivityGroupDetail ON ActivityGroup.AGID = ActivityGroupDetail.AGID "
								pSQLQry = pSQLQry & "WHERE (((ActivityGroup.QBClassID) Is Not Null) AND ((ActivityGroupDetail.ActivityID)='" & pValue & "'));"
						End Select
						
						recSettings = gf_GetDataTable(pSQLQry, cnGlobal)
						
						If Not recSettings Is Nothing AndAlso recSettings.Rows.Count > 0 Then
							
							cmbClassItems.Value = recSettings.Rows(0).Item("QBClassID") & ""
							lblItemClass.Text = "Class assigned to a related Item group"
							
						Else
							'UPGRADE_WARNING: Couldn't resolve default property of object cmbClassItems.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							cmbClassItems.Value = ""
							lblItemClass.Text = ""
						End If
						
					End If
					
				End If
				
		End Select
		
		' Shared cleanup on the success path; it releases the table reference before returning
		' True.
		On Error Resume Next
		
		'UPGRADE_NOTE: Object recSettings may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		recSettings = Nothing
		
		ChangeAccounts = True
		
		Exit Function
		
' Reached only for errors raised while the GoTo handler is active, which excludes the vendor block
' after its Resume Next.
getActivityAccounts_Error: 
		
		ChangeAccounts = False
		gp_ErrHandler(Err.Number, Err.Description, "ChangeAccounts()", False)
		
		On Error Resume Next
		
		'UPGRADE_NOTE: Object recSettings may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		recSettings = Nothing
		
	End Function
	
	''' <summary>
	''' Validation runs before the error handler is set, so a missing selection shows a message and
	''' exits without saving.
	''' </summary>
	Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
		
		Dim pPath As String
		
		' And evaluates both sides, but an empty selection only blocks the option that is checked.
		If optEmp.Checked = True And Trim(cmbEmpPayroll.Text) = "" Then
			MsgBox("Please select the employee.", MsgBoxStyle.Information, "Message")
			Exit Sub
		End If
		
		If optEmpGroup.Checked = True And Trim(cmbEmpGroups.Text) = "" Then
			MsgBox("Please select the employee group.", MsgBoxStyle.Information, "Message")
			Exit Sub
		End If
		
		On Error GoTo Main02_cmdAdd_click_Event_Error
		
		
		If optEmp.Checked Then
			' The employee key comes from the combo's Value after gf_CleanString2, while a group
			' passes its Text as the second argument. With neither option checked, nothing is
			' saved but the sound still plays.
			subAddEmpSett(gf_CleanString2(Trim(cmbEmpPayroll.Value.ToString)))
		ElseIf optEmpGroup.Checked Then 
			subAddEmpSett("", cmbEmpGroups.Text)
		End If
		
		pPath = System.Windows.Forms.Application.ExecutablePath
		' Builds the path of TmrReminder.wav in the executable's folder, so C:\App\x.exe gives
		' C:\App\TmrReminder.wav.
		pPath = pPath.Substring(0, pPath.LastIndexOf("\")) & "\TmrReminder.wav"
		gp_playSound(pPath)
		
		Exit Sub
		
Main02_cmdAdd_click_Event_Error: 
		gp_ErrHandler(Err.Number, Err.Description, "cmdAdd_click_Event", False)
		
	End Sub
	
	''' <summary>
	''' Follows cmdAdd_Click, except that the project key is taken from cmbPAProject.Text instead of
	''' the combo's Value.
	''' </summary>
	Private Sub cmdPAAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPAAdd.Click
		
		Dim pPath As String
		
		If optPAProject.Checked = True And Trim(cmbPAProject.Text) = "" Then
			MsgBox("Please select the Project.", MsgBoxStyle.Information, "Message")
			Exit Sub
		End If
		
		If optPAPG.Checked = True And Trim(cmbPAPG.Text) = "" Then
			MsgBox("Please select the Project Group.", MsgBoxStyle.Information, "Message")
			Exit Sub
		End If
		
		On Error GoTo Main02_cmdPAAdd_click_Event_Error
		
		
		If optPAProject.Checked Then
			subAddProjectAccounts(gf_CleanString2(Trim(cmbPAProject.Text)))
		ElseIf optPAPG.Checked Then 
			subAddProjectAccounts("", cmbPAPG.Text)
		End If
		
		pPath = System.Windows.Forms.Application.ExecutablePath
		pPath = pPath.Substring(0, pPath.LastIndexOf("\")) & "\TmrReminder.wav"
		gp_playSound(pPath)
		
		Exit Sub
		
Main02_cmdPAAdd_click_Event_Error: 
		gp_ErrHandler(Err.Number, Err.Description, "cmdPAAdd_click_Event", False)
		
	End Sub
	
	''' <summary>
	''' Replaces the QBPayroll rows for one employee, or for one employee group when pEmpID is
	''' empty. It deletes the existing rows, then inserts EntryType 1 from cmbPayrollItems1 and
	''' EntryType 2 from cmbPayrollItems2. IDs are stored wrapped in braces, and quotes are doubled
	''' only for the group ID.
	''' </summary>
	Private Sub subAddEmpSett(ByVal pEmpID As String, Optional ByVal pEGID As String = "")
		
		Dim pSQLQry As String
		Dim indx As Integer
		Dim pID As String
		
		pEGID = Replace(pEGID, "'", "''")
		
		If pEmpID <> "" Then
			pSQLQry = "DELETE FROM QBPayroll WHERE user_id = '{" & pEmpID & "}';"
		Else
			pSQLQry = "DELETE FROM QBPayroll WHERE EGID = '{" & pEGID & "}';"
		End If
		
		gf_ExecuteQuery(pSQLQry)
		
		For indx = 1 To 2
			
			If pEmpID <> "" Then
				pID = pEmpID
				pSQLQry = "INSERT INTO QBPayroll (user_id, EntryType, PayrollItem) VALUES("
			Else
				pID = pEGID
				pSQLQry = "INSERT INTO QBPayroll (EGID, EntryType, PayrollItem) VALUES("
			End If
			
			' For pEmpID "ABC" and indx 1, this builds VALUES('{ABC}',1, and the item text is
			' added next.
			pSQLQry = pSQLQry & "'{" & pID & "}'," & CStr(indx) & ","
			
			Select Case indx
				Case 1
					pSQLQry = pSQLQry & "'" & gf_CleanString2(cmbPayrollItems1.Text) & "');"
					
				Case 2
					pSQLQry = pSQLQry & "'" & gf_CleanString2(cmbPayrollItems2.Text) & "');"
			End Select
			
			gf_ExecuteQuery(pSQLQry)
			
		Next 
		
	End Sub
	
	''' <summary>
	''' Replaces the QBProjectAccounts rows for one project, or for one project group when
	''' pProjectID is empty. It deletes them first and then inserts one row per LineItemType 1 to 12
	''' whose combo is not blank, each with a new GUID key and the current UTC time. Unlike
	''' QBPayroll, the IDs here are not wrapped in braces.
	''' </summary>
	Private Sub subAddProjectAccounts(ByVal pProjectID As String, Optional ByVal pPGID As String = "")
		
		Dim pSQLQry As String
		Dim indx As Integer
		Dim pID As String
		
		pPGID = Replace(pPGID, "'", "''")
		
		If pProjectID <> "" Then
			pSQLQry = "DELETE FROM QBProjectAccounts WHERE ProjectID = '" & pProjectID & "';"
			gf_ExecuteQuery(pSQLQry)
		Else
			pSQLQry = "DELETE FROM QBProjectAccounts WHERE QBProjectAccounts.PGID = '" & pPGID & "';"
			gf_ExecuteQuery(pSQLQry)
		End If
		
		
		For indx = 1 To 12
			
			
			If pProjectID <> "" Then
				pID = pProjectID
				pSQLQry = "INSERT INTO QBProjectAccounts (QBPAID, ProjectID, LineItemType, QBIncomeAccountID, LastUpdated) VALUES("
			Else
				pID = pPGID
				pSQLQry = "INSERT INTO QBProjectAccounts (QBPAID, PGID, LineItemType, QBIncomeAccountID, LastUpdated) VALUES("
			End If
			
			' The SQLOLEDB provider gets a quoted GUID string, and other providers get a Jet-style
			' {guid {...}} literal; the timestamp below is chosen the same way.
			If cnGlobal.Provider.ToUpper = "SQLOLEDB" Then
				pSQLQry = pSQLQry & "'" & System.Guid.NewGuid.ToString & "',"
			Else
				pSQLQry = pSQLQry & "{guid {" & System.Guid.NewGuid.ToString & "}},"
			End If
			
			pSQLQry = pSQLQry & "'" & pID & "'," & CStr(indx) & ","
			
			Select Case indx
				Case 1
					' A blank Text skips the whole row, so after the delete that line type has no
					' record. The blank test reads Text, but the value stored is Value.
					If cmbPAItem1.Text = "" Then GoTo Continueloop
					pSQLQry = pSQLQry & "'" & gf_CleanString2(CStr(cmbPAItem1.Value)) & "',"
					
				Case 2
					If cmbPAItem2.Text = "" Then GoTo Continueloop
					pSQLQry = pSQLQry & "'" & gf_CleanString2(CStr(cmbPAItem2.Value)) & "',"
					
				Case 3
					If cmbPAItem3.Text = "" Then GoTo Continueloop
					pSQLQry = pSQLQry & "'" & gf_CleanString2(CStr(cmbPAItem3.Value)) & "',"
					
				Case 4
					If cmbPAItem4.Text = "" Then GoTo Continueloop
					pSQLQry = pSQLQry & "'" & gf_CleanString2(CStr(cmbPAItem4.Value)) & "',"
					
				Case 5
					If cmbPAItem5.Text = "" Then GoTo Continueloop
					pSQLQry = pSQLQry & "'" & gf_CleanString2(CStr(cmbPAItem5.Value)) & "',"
					
				Case 6
					If cmbPAItem6.Text = "" Then GoTo Continueloop
					pSQLQry = pSQLQry & "'" & gf_CleanString2(CStr(cmbPAItem6.Value)) & "',"
					
				Case 7
					If cmbPAItem7.Text = "" Then GoTo Continueloop
					pSQLQry = pSQLQry & "'" & gf_CleanString2(CStr(cmbPAItem7.Value)) & "',"
					
				Case 8
					If cmbPAItem8.Text = "" Then GoTo Continueloop
					pSQLQry = pSQLQry & "'" & gf_CleanString2(CStr(cmbPAItem8.Value)) & "',"
					
				Case 9
					If cmbPAItem9.Text = "" Then GoTo Continueloop
					pSQLQry = pSQLQry & "'" & gf_CleanString2(CStr(cmbPAItem9.Value)) & "',"
					
				Case 10
					If cmbPAItem10.Text = "" Then GoTo Continueloop
					pSQLQry = pSQLQry & "'" & gf_CleanString2(CStr(cmbPAItem10.Value)) & "',"
					
				Case 11
					If cmbPAItem11.Text = "" Then GoTo Continueloop
					pSQLQry = pSQLQry & "'" & gf_CleanString2(CStr(cmbPAItem11.Value)) & "',"
					
				Case 12
					If cmbPAItem12.Text = "" Then GoTo Continueloop
					pSQLQry = pSQLQry & "'" & gf_CleanString2(CStr(cmbPAItem12.Value)) & "',"
			End Select
			
			If cnGlobal.Provider.ToUpper = "SQLOLEDB" Then
				pSQLQry = pSQLQry & "'" & gf_ConvertDateToISOFormat(Date.UtcNow) & "');"
			Else
				' Builds a #date time# literal from MakeUSDATE and the long time format.
				pSQLQry = pSQLQry & "#" & MakeUSDATE(Date.UtcNow, False) & " " & FormatDateTime(Date.UtcNow, DateFormat.LongTime) & "#);"
			End If
			
			gf_ExecuteQuery(pSQLQry)
			
' The label sits just before Next, so a skipped item moves on to the next indx.
continueloop: 
		Next 
		
	End Sub
	
	''' <summary>
	''' Option buttons mark the form dirty as well, including when a button is cleared because
	''' another in its group was checked.
	''' </summary>
	Private Sub optDate1a_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDate1a.CheckedChanged, optDate1b.CheckedChanged, optDate2a.CheckedChanged, optDate2b.CheckedChanged, optMostRecent.CheckedChanged, optNever.CheckedChanged
		fb_DataHasChanged = True
	End Sub
	
	Private Sub optFilter1a_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFilter1a.CheckedChanged, optFilter1b.CheckedChanged, optFilter2a.CheckedChanged, optFilter2b.CheckedChanged, optFilter3a.CheckedChanged, optFilter3b.CheckedChanged, optFilter4a.CheckedChanged, optFilter4b.CheckedChanged
		fb_DataHasChanged = True
	End Sub
	
	''' <summary>
	''' Passes the grid and its active row index late-bound. ChangeAccounts reads pRowNumber only in
	''' the grdInvItems branch, so for these two grids only the selected row matters.
	''' </summary>
	Private Sub grdProjects_AfterSelectChange(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles grdProjects.AfterSelectChange, grdItems.AfterSelectChange
		ChangeAccounts(sender, sender.activerow.index)
	End Sub
End Class
