' Configures, sizes and filters three UltraGrids on the QuickBooks link form: grdLinked,
' grdBQUnLinked and grdQuickBooksUnLinked. When the QuickBooks unlinked grid is bound, its columns
' get captions, alignment and formats chosen by dmSelected. Search boxes, "active only" checkboxes
' and date pickers all write column filters into the same grids, so each handler decides which
' existing conditions to clear and which to keep. Handlers that would react to setup work check
' blnIsLoading first. Checkbox clicks are written back through clsProcs.funSetDbValue under the
' current data selection.
Imports QBFC5Lib
Imports Infragistics.Win.UltraWinGrid

Partial Friend Class frmMainQBLink
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the grid builds its layout for newly bound data, so every caption, width and
    ''' format is reapplied on each rebind. Each Case assumes the bound data has the columns it
    ''' names for that module. A dmSelected value with no Case only gets isActive hidden.
    ''' </summary>
    Private Sub grdQuickBooksUnLinked_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdQuickBooksUnLinked.InitializeLayout
        e.Layout.Override.RowSelectorAppearance.ImageAlpha = Infragistics.Win.Alpha.Opaque 'this will show the arrow 
        ' Hidden for every module, but fp_FilterGrids still filters on it. Hiding it also keeps it
        ' out of the text search, because fp_SearchGrid only adds conditions to visible columns.
        e.Layout.Bands(0).Columns("isActive").Hidden = True
        '----hide the columns
        Select Case dmSelected
            Case mdlDecl.DataModule.Activity
                With e.Layout.Bands(0)
                    .Columns("QBName").Header.Caption = "QB Name"
                    .Columns("QBName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    ' QBLinkID is hidden in every module for the same reason: it stays in the data
                    ' but is never shown or searched.
                    .Columns("QBLinkID").Hidden = True
                End With
            Case mdlDecl.DataModule.Client
                With e.Layout.Bands(0)
                    .Columns("QBName").Header.Caption = "QB Name"
                    .Columns("QBName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBFirstName").Header.Caption = "QB First Name"
                    .Columns("QBFirstName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBFirstName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBMiddleName").Header.Caption = "QB MI"
                    .Columns("QBMiddleName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBMiddleName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    ' A width of 40 fits the short middle-initial column. The other name columns
                    ' keep the grid's default width.
                    .Columns("QBMiddleName").Width = 40
                    .Columns("QBLastName").Header.Caption = "QB Last Name"
                    .Columns("QBLastName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBLastName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBCompany").Header.Caption = "QB Company Name"
                    .Columns("QBCompany").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBCompany").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBLinkID").Hidden = True
                End With
            Case mdlDecl.DataModule.Employee
                With e.Layout.Bands(0)
                    .Columns("QBFirstName").Header.Caption = "QB First Name"
                    .Columns("QBFirstName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBFirstName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBMiddleName").Header.Caption = "QB MI"
                    .Columns("QBMiddleName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBMiddleName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBMiddleName").Width = 40
                    .Columns("QBLastName").Header.Caption = "QB Last Name"
                    .Columns("QBLastName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBLastName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBLinkID").Hidden = True
                End With
            ' Expense gets the same single-name layout as Activity.
            Case mdlDecl.DataModule.Expense
                With e.Layout.Bands(0)
                    .Columns("QBName").Header.Caption = "QB Name"
                    .Columns("QBName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBLinkID").Hidden = True
                End With
            Case mdlDecl.DataModule.Invoice
                With e.Layout.Bands(0)
                    ' The date width of 85 is set the same way in Invoice, Payment and TimeEntry,
                    ' so the date columns line up across modules.
                    .Columns("QBDate").Header.Caption = "QB Date"
                    .Columns("QBDate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .Columns("QBDate").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .Columns("QBDate").Width = 85
                    .Columns("QBInvoiceNum").Header.Caption = "QB Invoice #"
                    .Columns("QBInvoiceNum").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBInvoiceNum").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBSubTotal").Header.Caption = "QB SubTotal"
                    .Columns("QBSubTotal").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
                    .Columns("QBSubTotal").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                    ' Both money columns use the shared mdlDecl.[Global].CurrencyFormat, so a
                    ' change there reformats every currency column in these layouts.
                    .Columns("QBSubTotal").Format = mdlDecl.[Global].CurrencyFormat
                    .Columns("QBInvoiceAmt").Header.Caption = "QB Invoice Amt"
                    .Columns("QBInvoiceAmt").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
                    .Columns("QBInvoiceAmt").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                    .Columns("QBInvoiceAmt").Format = mdlDecl.[Global].CurrencyFormat
                    .Columns("QBProjectName").Header.Caption = "QB Job Name"
                    .Columns("QBProjectName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBProjectName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBLinkID").Hidden = True
                End With
            Case mdlDecl.DataModule.Payment
                With e.Layout.Bands(0)
                    .Columns("QBDate").Header.Caption = "QB Date"
                    .Columns("QBDate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .Columns("QBDate").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .Columns("QBDate").Width = 85
                    .Columns("QBAmount").Header.Caption = "QB Amount"
                    .Columns("QBAmount").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
                    .Columns("QBAmount").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                    .Columns("QBAmount").Format = mdlDecl.[Global].CurrencyFormat
                    ' QBClientName is captioned as customer/job here, while other modules caption
                    ' a name column plainly.
                    .Columns("QBClientName").Header.Caption = "QB Customer/Job"
                    .Columns("QBClientName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBClientName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBLinkID").Hidden = True
                    .Columns("QBLinkID").Hidden = True
                End With
            Case mdlDecl.DataModule.Project
                With e.Layout.Bands(0)
                    .Columns("QBName").Header.Caption = "QB Name"
                    .Columns("QBName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBCompany").Header.Caption = "QB Company Name"
                    .Columns("QBCompany").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBCompany").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBFirstName").Header.Caption = "QB First Name"
                    .Columns("QBFirstName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBFirstName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBMiddleName").Header.Caption = "QB MI"
                    .Columns("QBMiddleName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBMiddleName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBMiddleName").Width = 40
                    .Columns("QBLastName").Header.Caption = "QB Last Name"
                    .Columns("QBLastName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBLastName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    ' ParentProject is the only column configured here without the QB prefix, so
                    ' the bound Project data must supply that exact name.
                    .Columns("ParentProject").Header.Caption = "Parent Project"
                    .Columns("ParentProject").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("ParentProject").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBLinkID").Hidden = True
                End With
            Case mdlDecl.DataModule.TimeEntry
                With e.Layout.Bands(0)
                    .Columns("QBEmpName").Header.Caption = "QB Employee Name"
                    .Columns("QBEmpName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBEmpName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBActivityDesc").Header.Caption = "QB Service"
                    .Columns("QBActivityDesc").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBActivityDesc").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBProjectName").Header.Caption = "QB Job"
                    .Columns("QBProjectName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBProjectName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBDate").Header.Caption = "QB Date"
                    .Columns("QBDate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .Columns("QBDate").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .Columns("QBDate").Width = 85
                    .Columns("QBHrs").Header.Caption = "QB Hours"
                    .Columns("QBHrs").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
                    .Columns("QBHrs").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                    ' Hours use the shared NumberFormat rather than the currency format.
                    .Columns("QBHrs").Format = mdlDecl.[Global].NumberFormat
                    .Columns("QBLinkID").Hidden = True
                End With
            Case mdlDecl.DataModule.Vendor
                With e.Layout.Bands(0)
                    .Columns("QBName").Header.Caption = "QB Name"
                    .Columns("QBName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBFirstName").Header.Caption = "QB First Name"
                    .Columns("QBFirstName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBFirstName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBMiddleName").Header.Caption = "QB MI"
                    .Columns("QBMiddleName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBMiddleName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBMiddleName").Width = 40
                    .Columns("QBLastName").Header.Caption = "QB Last Name"
                    .Columns("QBLastName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBLastName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("QBLinkID").Hidden = True
                End With
        End Select
    End Sub

    ''' <summary>
    ''' The handler is named for grdLinked but is attached to grdBQUnLinked. Turning off
    ''' DisplayPromptMsg removes the grid's built-in delete confirmation, so row deletions in that
    ''' grid go ahead without it.
    ''' </summary>
    Private Sub grdLinked_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles grdBQUnLinked.BeforeRowsDeleted
        e.DisplayPromptMsg = False
    End Sub
    ''' <summary>
    ''' The grids are only re-laid out while the "UnLink" tab is selected, and never during loading.
    ''' Resizing on another tab leaves the unlinked grids at their old sizes until a later resize
    ''' happens with that tab active.
    ''' </summary>
    Private Sub frmMainQBLink_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If blnIsLoading Then Exit Sub
        If tcLinkUnLink.SelectedTab.Key = "UnLink" Then Call subResizeGrids()
    End Sub
    ''' <summary>
    ''' Splits the form width between the two unlinked grids, which sit side by side with a 16-pixel
    ''' gap. For example, with Me.Width = 1000 each grid becomes (1000 - 62) / 2 = 469 wide, and the
    ''' QuickBooks grid starts at grdBQUnLinked.Left + 469 + 16. Of the 62 pixels subtracted, 16 go
    ''' to the gap and the other 46 stay outside both grids.
    ''' </summary>
    Private Sub subResizeGrids()
        ' A minimized form does not report a usable width, so the grids keep their last layout
        ' until the form is restored.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        grdBQUnLinked.Width = (Me.Width - 62) / 2
        grdQuickBooksUnLinked.Width = (Me.Width - 62) / 2
        ' The QuickBooks label is moved with the grid, so it stays aligned over its left edge.
        grdQuickBooksUnLinked.Left = grdBQUnLinked.Left + grdBQUnLinked.Width + 16
        lblUnMatchedQBRecords.Left = grdQuickBooksUnLinked.Left
        ' The search box is kept 148 pixels in from the right edge of grdBQUnLinked, so it tracks
        ' that grid as it widens.
        txtSearchBQ.Left = grdBQUnLinked.Left + grdBQUnLinked.Width - 148
    End Sub
    ''' <summary>
    ''' Applies the shared layout and color scheme to all three grids. The loop bound of 2 matches
    ''' the three-element array, so a grid added to the array also needs the bound raised.
    ''' </summary>
    Private Sub subSetGridLayout()
        Dim frm As Infragistics.Win.UltraWinGrid.UltraGrid() = {grdLinked, grdBQUnLinked, grdQuickBooksUnLinked}
        For i As Byte = 0 To 2
            clsProcs.subSetGridlayout(frm(i))
            clsProcs.subSetColorScheme(frm(i), False, False, False)
        Next i
    End Sub
    Private Sub TB_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles TB.ToolValueChanged
        If blnIsLoading Then Exit Sub

        ' Only the kData combo matters here. The match group boxes are shown for the three listed
        ' selections only, and the grids are then refreshed for whatever was picked.
        If e.Tool.Key = "kData" Then 'selected data from the dropdown
            Select Case CType(TB.Tools("kData"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Text.Trim
                Case "Job Codes", "Employees", "Projects"
                    gbMatch.Visible = True
                    gbAOAUnmatch.Visible = True
                Case Else
                    gbMatch.Visible = False
                    gbAOAUnmatch.Visible = False
            End Select
            Call subRefreshGrids()
        End If
    End Sub
    ''' <summary>
    ''' Gives the four file labels a horizontal gradient from white to light steel blue. The loop
    ''' bound of 3 matches the four-element array.
    ''' </summary>
    Private Sub subSetLabelColor()
        Dim frm As Infragistics.Win.Misc.UltraLabel() = {ulblBQFileC, ulblBQFile, ulblQBFileC, ulblQBFile}
        For i As Byte = 0 To 3
            With frm(i)
                .Appearance.BackColor = Color.White
                .Appearance.BackColor2 = Color.LightSteelBlue
                .Appearance.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
            End With
        Next i
    End Sub

    ''' <summary>
    ''' Mirrors the checkbox into AutoMatch on every change, whether the change came from the user
    ''' or from code.
    ''' </summary>
    Private Sub chkAutoMatch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoMatch.CheckedChanged
        If chkAutoMatch.Checked Then
            AutoMatch = True
        Else
            AutoMatch = False
        End If
    End Sub
    ''' <summary>
    ''' One handler serves three checkboxes and picks the target grid by control Name. Renaming a
    ''' checkbox leaves it silently unmapped.
    ''' </summary>
    Private Sub chkAOMActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAOMActive.CheckedChanged, chkAOUMActive.CheckedChanged, chkQBUMActive.CheckedChanged
        Dim obj As CheckBox = CType(sender, CheckBox)
        If obj.Name = "chkAOMActive" Then Call fp_FilterGrids(grdLinked, obj.Checked)
        If obj.Name = "chkAOUMActive" Then Call fp_FilterGrids(grdBQUnLinked, obj.Checked)
        If obj.Name = "chkQBUMActive" Then Call fp_FilterGrids(grdQuickBooksUnLinked, obj.Checked)
    End Sub
    ''' <summary>
    ''' With pClearFilter True (the default, used by the checkboxes), every band-0 column filter is
    ''' cleared first, which also drops any search or date conditions. With False (used by
    ''' fp_SearchGrid), existing conditions and the logical operator are left alone, and the active
    ''' condition is added alongside them. When isActive is False, nothing is added, so clearing
    ''' alone shows all rows.
    ''' </summary>
    Private Sub fp_FilterGrids(ByRef grd As UltraGrid, ByVal isActive As Boolean, Optional ByVal pClearFilter As Boolean = True)
        If pClearFilter Then grd.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()
        If isActive Then
            If pClearFilter Then grd.Rows.ColumnFilters.LogicalOperator = FilterLogicalOperator.And
            grd.DisplayLayout.Bands(0).ColumnFilters("isActive").FilterConditions.Add(FilterComparisionOperator.Match, isActive)
            ' Only grdLinked has isQBActive, so for that grid both sides must be active for a row
            ' to pass.
            If grd.Name = "grdLinked" Then grd.DisplayLayout.Bands(0).ColumnFilters("isQBActive").FilterConditions.Add(FilterComparisionOperator.Match, isActive)
        End If
    End Sub
    Private Sub txtSearchLinked_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchLinked.TextChanged
        Call fp_SearchGrid(txtSearchLinked, grdLinked)
    End Sub
    ''' <summary>
    ''' Clears the row filters and then, for non-empty text, adds a "contains" condition to each
    ''' visible column, OR-ed together. Typing "smi" keeps any row where at least one visible column
    ''' contains "smi". Hidden columns such as isActive and QBLinkID are never searched.
    ''' </summary>
    Private Sub fp_SearchGrid(ByVal txtSelected As TextBox, ByVal pGrid As UltraGrid)
        pGrid.Rows.ColumnFilters.ClearAllFilters()
        If txtSelected.Text <> "" Then
            pGrid.Rows.ColumnFilters.LogicalOperator = Infragistics.Win.UltraWinGrid.FilterLogicalOperator.Or
            For i As Integer = 0 To pGrid.DisplayLayout.Bands(0).Columns.Count - 1
                If pGrid.DisplayLayout.Bands(0).Columns(i).Hidden = False Then
                    ' ColumnFilters(i) is addressed by the same index as Columns(i), so the filter
                    ' and the visibility check refer to the same column.
                    pGrid.Rows.ColumnFilters(i).FilterConditions.Add(FilterComparisionOperator.Contains, txtSelected.Text)
                End If
            Next i
        End If
        ' Re-adds the active-only filter for this grid without clearing, so the search conditions
        ' just added survive. Any text box other than the first two is treated as the QuickBooks
        ' search.
        If txtSelected.Name = "txtSearchLinked" Then
            Call fp_FilterGrids(pGrid, chkAOMActive.Checked, False)
        ElseIf txtSelected.Name = "txtSearchBQ" Then
            Call fp_FilterGrids(pGrid, chkAOUMActive.Checked, False)
        Else
            Call fp_FilterGrids(pGrid, chkQBUMActive.Checked, False)
        End If
    End Sub

    Private Sub txtSearchBQ_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchBQ.TextChanged
        Call fp_SearchGrid(txtSearchBQ, grdBQUnLinked)
    End Sub

    Private Sub txtSearchQB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchQB.TextChanged
        Call fp_SearchGrid(txtSearchQB, grdQuickBooksUnLinked)
    End Sub
    ''' <summary>
    ''' Uses Click rather than CheckedChanged, so only user clicks are saved, not Checked values set
    ''' by code. The value is stored under the current data selection with the key "&lt;checkbox
    ''' name&gt;_ACTIVE". For example, checking chkAOMActive while "Employees" is selected stores
    ''' "True" under "chkAOMActive_ACTIVE".
    ''' </summary>
    Private Sub chkAOMActive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAOUMActive.Click, chkAOMActive.Click, chkQBUMActive.Click
        Dim obj As CheckBox = CType(sender, CheckBox)
        Call clsProcs.funSetDbValue(CType(TB.Tools("kData"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Text.Trim, obj.Name & "_ACTIVE", CStr(obj.Checked), "")
    End Sub
    ''' <summary>
    ''' Both pickers share this handler, and they filter grdBQUnLinked, not a linked grid. It only
    ''' acts while the panel is visible and the grid has either a Date or a TEDate column. Otherwise
    ''' it leaves the filters unchanged.
    ''' </summary>
    Private Sub dtpMatchedFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpMatchedFrom.ValueChanged, dtpMatchedTo.ValueChanged
        If blnIsLoading Or pnlDateUnMatchedBQ.Visible = False Then Exit Sub
        Dim strTmp As String = ""

        If grdBQUnLinked.DisplayLayout.Bands(0).Columns.Exists("Date") Then
            strTmp = "Date"
        ElseIf grdBQUnLinked.DisplayLayout.Bands(0).Columns.Exists("TEDate") Then
            strTmp = "TEDate"
        Else
            Exit Sub
        End If
        ' Only this column's conditions are replaced, so search or active filters on other columns
        ' survive a date change.
        grdBQUnLinked.DisplayLayout.Bands(0).ColumnFilters(strTmp).FilterConditions.Clear()
        ' Each bound is added only when the picker's value does not turn into an empty string, so
        ' either end of the range can be left open.
        If dtpMatchedFrom.Value + "" <> "" Then grdBQUnLinked.DisplayLayout.Bands(0).ColumnFilters(strTmp).FilterConditions.Add(FilterComparisionOperator.GreaterThanOrEqualTo, dtpMatchedFrom.Value)
        If dtpMatchedTo.Value + "" <> "" Then grdBQUnLinked.DisplayLayout.Bands(0).ColumnFilters(strTmp).FilterConditions.Add(FilterComparisionOperator.LessThanOrEqualTo, dtpMatchedTo.Value)
    End Sub
    ''' <summary>
    ''' The QuickBooks counterpart of the handler above. In the layouts set here, only Invoice,
    ''' Payment and TimeEntry have QBDate, so other modules exit without filtering.
    ''' </summary>
    Private Sub dtpUnMatchedFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpUnMatchedFrom.ValueChanged, dtpUnMatchedTo.ValueChanged
        If blnIsLoading Or pnlDateUnMatchedQB.Visible = False Or grdQuickBooksUnLinked.DisplayLayout.Bands(0).Columns.Exists("QBDate") = False Then Exit Sub

        ' As on the other grid, only the QBDate conditions are reset. The lower and upper bounds
        ' are then re-added from the current picker values.
        grdQuickBooksUnLinked.DisplayLayout.Bands(0).ColumnFilters("QBDate").FilterConditions.Clear()
        If dtpUnMatchedFrom.Value + "" <> "" Then grdQuickBooksUnLinked.DisplayLayout.Bands(0).ColumnFilters("QBDate").FilterConditions.Add(FilterComparisionOperator.GreaterThanOrEqualTo, dtpUnMatchedFrom.Value)
        If dtpUnMatchedTo.Value + "" <> "" Then grdQuickBooksUnLinked.DisplayLayout.Bands(0).ColumnFilters("QBDate").FilterConditions.Add(FilterComparisionOperator.LessThanOrEqualTo, dtpUnMatchedTo.Value)
    End Sub
End Class
