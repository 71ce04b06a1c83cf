Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    Private WithEvents cmbPayrollItems2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents UltraTabPageControl7 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdProjects As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents cmbClassItems As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents grdItems As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents cmbClassProjects As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbInvVendorID As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents UltraTabPageControl8 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents cmbPAPG As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPAProject As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPAItem10 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPAItem9 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPAItem8 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPAItem7 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPAItem6 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPAItem5 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPAItem4 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPAItem3 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPAItem2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPAItem1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbFilter4b As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbFilter4a As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPayrollItems11 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPayrollItems10 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbClassPG As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbClassIG As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPAItem11 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPAItem12 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents grdConType As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents txtConType As Infragistics.Win.UltraWinEditors.UltraTextEditor

    Private m_blnErrOccured As Boolean

    Private blnIsLoading As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmSettings_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Any exception is swallowed so closing always completes, but a failure skips every later
        ' step, including saving the window position.
        Try

            'Close Global Connection
            If cnGlobal.State = ConnectionState.Open Then
                ' Closed only when open, so a connection that never opened is left alone.
                cnGlobal.Close()
            End If

            'Disconnect the QB Application
            objQB.ConnectToQB(False)
            'Dereference the object.
            objQB = Nothing

            ''In case the form is not maximized
            If Me.WindowState <> FormWindowState.Maximized Then
                ' Remember the last location of the window when it's closed
                gf_SaveRegSetting("AOQB2015", Me.Name, "Top", Me.Top)

                gf_SaveRegSetting("AOQB2015", Me.Name, "Height", Me.Height)

                gf_SaveRegSetting("AOQB2015", Me.Name, "Width", Me.Width)

                gf_SaveRegSetting("AOQB2015", Me.Name, "Left", Me.Left)

                ''Reset form state
                gf_SaveRegSetting("AOQB2015", Me.Name, "State", "0")
                ' Returning here keeps the saved Top, Left, Width and Height from a maximized
                ' close, so a later normal restore reuses the last non-maximized bounds.
                Return
            End If

            ''Reset form state if it is maximized
            If Me.WindowState = FormWindowState.Maximized Then
                gf_SaveRegSetting("AOQB2015", Me.Name, "State", "2")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ''WaitCursor
        Dim intDefWinX As Integer
        Dim intDefWinY As Integer
        ' The form stays hidden while settings, bounds and lists are filled.
        Me.Visible = False
        Cursor.Current = Cursors.WaitCursor

        ' clear any current error
        m_blnErrOccured = False

        Me.Text = gs_AppName & " - QuickBooks Integration Settings"
        'Change this to made the app as specified in the Manifest file
        Me.Label10.Text = Me.Label10.Text.Replace("ArchiOffice", gs_AppName)
        Me.Label11.Text = Me.Label11.Text.Replace("ArchiOffice", gs_AppName)
        Me.Label14.Text = Me.Label14.Text.Replace("ArchiOffice", gs_AppName)
        Me.Label17.Text = Me.Label17.Text.Replace("ArchiOffice", gs_AppName)
        Me.lblPAInfo.Text = Me.lblPAInfo.Text.Replace("ArchiOffice", gs_AppName)

        ' On failure the error is flagged and reported, but loading continues with whatever state
        ' was reached.
        Try
            objQB = New AOQBClient2015.CAOQBBridge
            objQB.UseBQSTable = True
            objQB.ConnectString = g_strConnectString
            objQB.SetAppName = gs_AppName
            objQB.IsQBSingleMode = False                'Multisync is now allowed in any mode with Multi Currency support 3/20/08
            objQB.IsSilentMode = False
            objQB.UsePreferencesBQ = True ' True if using the PreferencesBQ table which holds the desired financial year to start reports as PreferencesBQ.FiscalStartMonth, else uses QB preference
            objQB.ConnectToQB(True)
            gs_Country = objQB.QBCountry2008                         'This one gives 2008-09 Country  !ADVANCE
            'Open the global connection to the database
            gp_cnGlobal(True)
        Catch ex As Exception
            'Handle exceptions and display appropriate messages to the user
            m_blnErrOccured = True
            gp_ExceptionHandler(ex, False)
        Finally
            blnIsLoading = False    'In some cases form is made visible later in the code in this form thus when this line was executed for the first time it had no effect
        End Try

        'Set the Tabs for each of the main tabs created in the UltraTabControl
        Call gp_SetTabs(tabSettings)

        ' Default position is computed from the current size, for use when no saved Left or Top
        ' exists.
        Call gp_GetDefaultXY(Me.Width, Me.Height, intDefWinX, intDefWinY)

        ' "2" is the maximized marker written on close; with no saved value, the default "0"
        ' restores saved or default bounds instead.
        If gf_GetRegSetting("AOQB2015", Me.Name, "State", "0") <> CStr(2) Then
            Me.SetBounds(gf_GetRegSetting("AOQB2015", Me.Name, "Left", intDefWinX), gf_GetRegSetting("AOQB2015", Me.Name, "Top", intDefWinY), gf_GetRegSetting("AOQB2015", Me.Name, "Width", CStr(Me.Width)), gf_GetRegSetting("AOQB2015", Me.Name, "height", CStr(Me.Height)))
            System.Windows.Forms.Application.DoEvents()
        Else
            Me.WindowState = FormWindowState.Maximized
        End If

        'Fill the tvMain Treeview with the settings information
        Call FilltvMain()

        'The version displayed in the About Title should be and remain the same as the version in the assembly
        Me.lblVersion.Text = "Version " & System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion

        'Connect to the QB Application if necessary
        If objQB IsNot Nothing AndAlso objQB.ConnectToQB(True) Then
            ' Host version and company file are read only when the connection succeeds; otherwise
            ' they keep their prior values.
            m_intQBHostVer = objQB.QBHostVer
            fs_CompanyFileName = objQB.QBDB
        End If

        'HARDCODED TO VISIBLE.
        Me.chkIgnoreLastSync.Visible = True

        'Make sure that the busy cursor is displayed since there's a lot of native calls to Quickbooks API
        Cursor.Current = Cursors.WaitCursor

        ' A company file already shown in the box takes precedence over the one reported by
        ' QuickBooks.
        If Me.txtQBDB.Text = "" Then
            Me.txtQBDB.Text = fs_CompanyFileName
        End If

        fb_DataHasChanged = False   'fb_DataHasChanged is reset when form is first loaded. 

        Call fp_FloodOtherCombos()

        Me.LstModulesClick("Employees")
        tvMain.Focus()
        tvMain.Select()
        ' FilltvMain must have created a node keyed "Send"; the active node and selection both
        ' depend on it.
        tvMain.ActiveNode = tvMain.Nodes.Item("Send")
        tvMain.Nodes.Item("Send").Selected = True

        Me.grdInvItems.Selected.Rows.Clear()
        Me.grdInvItems.ActiveRow = Nothing
        ' Requires grdInvItems to hold at least one row; with none, Rows(0) throws, and this is
        ' outside any Try.
        Me.grdInvItems.Rows(0).Activate()
        Me.grdInvItems.Rows(0).Selected = True

        ' Cleared again after the combos, module list, tree node and grid row are set, so only
        ' edits made after loading count as changes.
        fb_DataHasChanged = False

        Me.Visible = True
        Cursor.Current = Cursors.Default

    End Sub

End Class
