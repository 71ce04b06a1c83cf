' Main matching window that pairs records of the application's database with records from the QB
' company file, one data module at a time, across a matched grid and two unmatched grids. Load
' restores the saved window bounds, creates the working tables (closing the form if that fails),
' fills the module combo and binds the grids. Toolbar clicks route to link, unlink and refresh.
' Refresh maps the combo text to dmSelected, which link, unlink and data loading all receive.
' Closing disconnects both data sessions, and Closed saves the window and toolbar settings that
' Load and subInitializeForm read back.
Option Strict Off
Option Explicit On

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports System.IO
Imports System.ComponentModel

Partial Friend Class frmMainQBLink
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

    ''' <summary>
    ''' Lazily creates the shared form instance on first use, and again whenever the previous one
    ''' has been disposed. The setter replaces it with no check.
    ''' </summary>
    Public Shared Property DefInstance() As frmMainQBLink
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag is True only while the constructor runs, so code that reads it can tell
                ' a construction started by this getter.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMainQBLink()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmMainQBLink)
            m_vb6FormDefInstance = Value
        End Set
    End Property

#Region "Form Events And Methods"
#Region "Form Events"

    Private Sub subInitializeForm()
        ' Toolbar layout is set first. The saved dock position and auto-fit state are then read,
        ' and auto-fit is applied straight away so the grids match the restored button.
        TB.ToolbarSettings.CaptionPlacement = TextPlacement.BelowImage
        System.Windows.Forms.Application.DoEvents()

        ' Only a saved "Bottom" moves the toolbar. Any other value, or no saved value, leaves the
        ' designer's docking.
        If clsProcs.funGetRegValue("AO2015", Name, "DockedPosition", "Top") = "Bottom" Then TB.Toolbars(0).DockedPosition = DockedPosition.Bottom
        CType(TB.Tools.Item("kAutoFit"), StateButtonTool).Checked = CBool(clsProcs.funGetRegValue("AO2015", Name, "kAutoFit", CStr(True)))
        subAutoFitColumns()

        ' Tabs, grid layout and label colours are prepared before the labels get their
        ' application-specific texts.
        clsProcs.subSetTabs(tcLinkUnLink)
        subSetGridLayout()
        subSetLabelColor()

        'sometimes the labels cannot be resized correctly depending on the resolution of the user.  THis is the best way I found to deal with it
        Label1.Text = "Matched " & gs_AppName & " and " & "QuickBooks records"
        ulblBQFileC.Text = gs_AppName & " File:"
        Label2.Text = "Unmatched " & gs_AppName & " records "

        Text = gs_AppName & " <---> " & "QuickBooks " & " " & "Smart Match"
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Restored here, after the form has scaled itself to its font (before Load), so that the saved
        ' bounds are not scaled again on every start.
        ' State "2" is what frmMain_Closed writes for a maximized window. Any other value restores
        ' the saved bounds, which default to 0, 0, 750 by 550 on first run.
        If clsProcs.funGetRegValue("AO2015", Name, "State", "0") <> "2" Then
            SetBounds(CInt(clsProcs.funGetRegValue("AO2015", Name, "Left", "0")), CInt(clsProcs.funGetRegValue("AO2015", Name, "Top", "0")), CInt(clsProcs.funGetRegValue("AO2015", Name, "Width", "750")), CInt(clsProcs.funGetRegValue("AO2015", Name, "height", "550")))
        Else
            WindowState = FormWindowState.Maximized
        End If

        ' Both file labels show which sources are being matched: the open QB company file and the
        ' application's database.
        ulblQBFile.Text = QBVars.QB.SessionManager.GetCurrentCompanyFileName
        ulblBQFile.Text = mdlDecl.[Global].Database

        'Create temp tables in AO - QB database to save Matched, UnMatched and possible duplicate records
        If Not clsBQQBProcs.funCreateTables() Then
            Close()
            Exit Sub
        End If
        Dim ComboCol As UltraWinToolbars.ComboBoxTool

        ComboCol = New UltraWinToolbars.ComboBoxTool("Modules")

        ComboCol = CType(TB.Tools.Item("kData"), UltraWinToolbars.ComboBoxTool)
        With ComboCol.ValueList.ValueListItems
            .Add("Employees")
            .Add("Vendors")
            .Add("Clients")
            .Add("Projects")
            .Add("Job Codes")
            .Add("Account Codes")
            .Add("Time records")
            .Add("Invoices")
            .Add("Payments")
        End With
        ' The combo starts on "Job Codes", which subRefreshGrids also maps to DataModule.Activity.
        ' The initial dmSelected and grid sources therefore agree with the combo before any
        ' refresh.
        ComboCol.Text = "Job Codes"
        dmSelected = mdlDecl.DataModule.Activity

        grdLinked.DataSource = mdlDecl.LinkedTables.Activity
        grdBQUnLinked.DataSource = mdlDecl.AOTables.Activity
        grdQuickBooksUnLinked.DataSource = mdlDecl.QBTables.Activity

        'Make invisible the From - To date of matched date
        pnlDateUnMatchedBQ.Visible = False
        pnlDateUnMatchedQB.Visible = False

        blnIsLoading = False
    End Sub

    Private Sub frmMain_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' A minimized window is restored first, so the saved bounds are its normal size and
        ' position rather than the minimized ones.
        If WindowState = FormWindowState.Minimized Then WindowState = FormWindowState.Normal

        ' A maximized window saves only its state, so the last normal bounds already stored stay
        ' in place for the next non-maximized start.
        If WindowState <> FormWindowState.Maximized Then
            clsProcs.subSetRegValue("AO2015", Name, "Top", Top)
            clsProcs.subSetRegValue("AO2015", Name, "Height", Height)
            clsProcs.subSetRegValue("AO2015", Name, "Width", Width)
            clsProcs.subSetRegValue("AO2015", Name, "Left", Left)
            clsProcs.subSetRegValue("AO2015", Name, "State", "0")
        ElseIf WindowState = FormWindowState.Maximized Then
            clsProcs.subSetRegValue("AO2015", Name, "State", "2")
        End If

        ' Read back in subInitializeForm, where only a value of "Bottom" changes the docking.
        clsProcs.subSetRegValue("AO2015", Name, "DockedPosition", TB.Toolbars(0).DockedPosition)
        clsProcs.subSetRegValue("AO2015", Name, "kAutoFit", CType(TB.Tools.Item("kAutoFit"), StateButtonTool).Checked)
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub tcLinkUnLink_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tcLinkUnLink.SelectedTabChanged

        ' Link and UnLink are mutually exclusive. On the matched ("Link") tab only unlinking is
        ' offered. On the unmatched tab only linking is offered, and its grids are resized.
        Select Case tcLinkUnLink.SelectedTab.Key

            Case "Link"
                With TB
                    .Tools.Item("kLink").SharedProps.Enabled = False
                    .Tools.Item("kUnLink").SharedProps.Enabled = True
                End With

            Case "UnLink"
                With TB
                    .Tools.Item("kLink").SharedProps.Enabled = True
                    .Tools.Item("kUnLink").SharedProps.Enabled = False
                End With
                subResizeGrids()

        End Select

    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick

        Select Case e.Tool.Key
            Case "kSupport"
                ' Errors from launching the support page are ignored. The help launch below has no
                ' such guard.
                Try
                    System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("http://www.vendor.example/support.htm"))
                Catch ex As Exception
                End Try
            Case "kAutoFit"
                subAutoFitColumns()

            Case "kHelp"

                System.Diagnostics.Process.Start(gs_HelpURL)

            Case "kLink"
                ' Both link and unlink get the current module and all three grids, so they can
                ' move rows between the matched and unmatched views.
                clsBQQBProcs.funLink(dmSelected, grdLinked, grdBQUnLinked, grdQuickBooksUnLinked)

            Case "kUnLink"
                clsBQQBProcs.funUnLink(dmSelected, grdLinked, grdBQUnLinked, grdQuickBooksUnLinked)

            Case "kRefresh"
                subRefreshGrids()

            Case "kClose"
                Me.Close()

        End Select
    End Sub

    Private Sub subAutoFitColumns()

        If CType(TB.Tools.Item("kAutoFit"), StateButtonTool).Checked Then
            grdLinked.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
            grdBQUnLinked.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
            grdQuickBooksUnLinked.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
        Else
            grdLinked.DisplayLayout.AutoFitStyle = AutoFitStyle.None
            grdBQUnLinked.DisplayLayout.AutoFitStyle = AutoFitStyle.None
            grdQuickBooksUnLinked.DisplayLayout.AutoFitStyle = AutoFitStyle.None
        End If

    End Sub

    Private Sub subRefreshGrids()
        Dim blnValue As Boolean

        ' Date filters are cleared before reloading, so a new module starts unfiltered. Grid
        ' filters are cleared only if the date column exists in the current layout.
        dtpMatchedFrom.Value = Nothing
        dtpMatchedTo.Value = Nothing
        dtpUnMatchedFrom.Value = Nothing
        dtpUnMatchedTo.Value = Nothing

        If grdBQUnLinked.DisplayLayout.Bands(0).Columns.Exists("Date") Then
            grdBQUnLinked.DisplayLayout.Bands(0).ColumnFilters("Date").FilterConditions.Clear()
        End If
        If grdQuickBooksUnLinked.DisplayLayout.Bands(0).Columns.Exists("QBDate") Then
            grdQuickBooksUnLinked.DisplayLayout.Bands(0).ColumnFilters("QBDate").FilterConditions.Clear()
        End If

        'Make invisible the From - To date of matched date
        pnlDateUnMatchedBQ.Visible = False
        pnlDateUnMatchedQB.Visible = False

        ' The refresh button and module combo are disabled during the reload, so a second refresh
        ' or a module change cannot start mid-load. They are re-enabled at the end.
        With TB
            .Tools.Item("kRefresh").SharedProps.Enabled = False
            .Tools.Item("kData").SharedProps.Enabled = False
        End With

        ' Trimmed combo text selects the module. Only time records, invoices and payments show the
        ' date range panels. Text matching no case leaves dmSelected as it was and the panels
        ' hidden.
        Select Case CType(TB.Tools.Item("kData"), UltraWinToolbars.ComboBoxTool).Text.Trim
            Case "Job Codes"
                dmSelected = mdlDecl.DataModule.Activity
            Case "Account Codes"
                dmSelected = mdlDecl.DataModule.Expense
            Case "Employees"
                dmSelected = mdlDecl.DataModule.Employee
            Case "Clients"
                dmSelected = mdlDecl.DataModule.Client
            Case "Vendors"
                dmSelected = mdlDecl.DataModule.Vendor
            Case "Projects"
                dmSelected = mdlDecl.DataModule.Project
            Case "Time records"
                dmSelected = mdlDecl.DataModule.TimeEntry

                pnlDateUnMatchedBQ.Visible = True
                pnlDateUnMatchedQB.Visible = True

            Case "Invoices"
                dmSelected = mdlDecl.DataModule.Invoice

                pnlDateUnMatchedBQ.Visible = True
                pnlDateUnMatchedQB.Visible = True
            Case "Payments"
                dmSelected = mdlDecl.DataModule.Payment

                pnlDateUnMatchedBQ.Visible = True
                pnlDateUnMatchedQB.Visible = True
        End Select

        clsBQQBProcs.funGetData(dmSelected, grdLinked, grdBQUnLinked, grdQuickBooksUnLinked)

        ' Visible also reads False while the group's tab is not shown; the saved states apply then too.
        If gbMatch.Visible OrElse Not gbMatch.Parent.Visible Then
            ' The saved state is looked up per module, keyed by the combo text. An empty result
            ' means unchecked. Otherwise it is converted with CBool, so a stored "True" checks the
            ' box.
            If clsProcs.funGetDbValue(CType(TB.Tools.Item("kData"), UltraWinToolbars.ComboBoxTool).Text.Trim, "chkAOMActive_ACTIVE", "", CStr(False)) <> String.Empty Then
                blnValue = CBool(clsProcs.funGetDbValue(CType(TB.Tools.Item("kData"), UltraWinToolbars.ComboBoxTool).Text.Trim, "chkAOMActive_ACTIVE", "", CStr(False)))
            Else
                blnValue = False
            End If
            chkAOMActive.Checked = blnValue
            ' Called directly with a null event argument, so the grid reacts to the restored state
            ' even when Checked did not change and the event did not fire.
            chkAOMActive_CheckedChanged(chkAOMActive, Nothing)
        End If

        If gbAOAUnmatch.Visible OrElse Not gbAOAUnmatch.Parent.Visible Then
            If clsProcs.funGetDbValue(CType(TB.Tools.Item("kData"), UltraWinToolbars.ComboBoxTool).Text.Trim, "chkAOUMActive_ACTIVE", "", CStr(False)) <> String.Empty Then
                blnValue = CBool(clsProcs.funGetDbValue(CType(TB.Tools.Item("kData"), UltraWinToolbars.ComboBoxTool).Text.Trim, "chkAOUMActive_ACTIVE", "", CStr(False)))
            Else
                blnValue = False
            End If
            chkAOUMActive.Checked = blnValue
            ' The same handler serves all three checkboxes; the checkbox passed as sender
            ' identifies which one changed.
            chkAOMActive_CheckedChanged(chkAOUMActive, Nothing)

            If clsProcs.funGetDbValue(CType(TB.Tools.Item("kData"), UltraWinToolbars.ComboBoxTool).Text.Trim, "chkQBUMActive_ACTIVE", "", CStr(False)) <> String.Empty Then
                blnValue = CBool(clsProcs.funGetDbValue(CType(TB.Tools.Item("kData"), UltraWinToolbars.ComboBoxTool).Text.Trim, "chkQBUMActive_ACTIVE", "", CStr(False)))
            Else
                blnValue = False
            End If
            chkQBUMActive.Checked = blnValue
            chkAOMActive_CheckedChanged(chkQBUMActive, Nothing)
        End If

        With TB
            .Tools.Item("kRefresh").SharedProps.Enabled = True
            .Tools.Item("kData").SharedProps.Enabled = True
        End With

    End Sub

    Private Sub frmMainQBLink_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        ' Both sessions are disconnected on Closing, before Closed saves the window settings.
        Call clsLink.funDisConnectQB()
        Call clsLink.funDisConnectBQ()
    End Sub

    Private Sub grdLinked_BeforeRowsDeleted1(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles grdLinked.BeforeRowsDeleted
        ' Stops the grid from showing its own confirmation when rows are deleted from the matched
        ' grid.
        e.DisplayPromptMsg = False
    End Sub
#End Region
#End Region
End Class
