Partial Class frmSettings
     Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim DropDownEditorButton2 As Infragistics.Win.UltraWinEditors.DropDownEditorButton = New Infragistics.Win.UltraWinEditors.DropDownEditorButton
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.grdConType = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.lblConTypes = New System.Windows.Forms.Label
        Me.txtConType = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtQBDB = New System.Windows.Forms.TextBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblSync = New System.Windows.Forms.Label
        Me.lblSyncTime = New System.Windows.Forms.Label
        Me.grpOtherSettings = New System.Windows.Forms.GroupBox
        Me.lblDefaultCR = New System.Windows.Forms.Label
        Me.lblDefaultBR = New System.Windows.Forms.Label
        Me.txtDefaultCR = New System.Windows.Forms.TextBox
        Me.txtDefaultBR = New System.Windows.Forms.TextBox
        Me.txtCRMultiplier = New System.Windows.Forms.TextBox
        Me.chkBillRate = New System.Windows.Forms.CheckBox
        Me.grpOtherFilters = New System.Windows.Forms.GroupBox
        Me.frameFilter4 = New System.Windows.Forms.Panel
        Me.cmbFilter4b = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbFilter4a = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label44 = New System.Windows.Forms.Label
        Me.lblFilter4 = New System.Windows.Forms.Label
        Me.optFilter4b = New System.Windows.Forms.RadioButton
        Me.optFilter4a = New System.Windows.Forms.RadioButton
        Me.frameFilter3 = New System.Windows.Forms.Panel
        Me.cmbFilter3b = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbFilter3a = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblFilter3 = New System.Windows.Forms.Label
        Me.optFilter3b = New System.Windows.Forms.RadioButton
        Me.optFilter3a = New System.Windows.Forms.RadioButton
        Me.frameFilter2 = New System.Windows.Forms.Panel
        Me.cmbFilter2b = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbFilter2a = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblFilter2 = New System.Windows.Forms.Label
        Me.optFilter2b = New System.Windows.Forms.RadioButton
        Me.optFilter2a = New System.Windows.Forms.RadioButton
        Me.frameFilter1 = New System.Windows.Forms.Panel
        Me.cmbFilter1b = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbFilter1a = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblFilter1 = New System.Windows.Forms.Label
        Me.optFilter1b = New System.Windows.Forms.RadioButton
        Me.optFilter1a = New System.Windows.Forms.RadioButton
        Me.grpDateFilters = New System.Windows.Forms.GroupBox
        Me.frameDate2 = New System.Windows.Forms.Panel
        Me.cmbDate2b = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbDate2a = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.lblDate2 = New System.Windows.Forms.Label
        Me.optDate2b = New System.Windows.Forms.RadioButton
        Me.optDate2a = New System.Windows.Forms.RadioButton
        Me.frameDate1 = New System.Windows.Forms.Panel
        Me.cmbdate1b = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbDate1a = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.lblDate1 = New System.Windows.Forms.Label
        Me.optDate1b = New System.Windows.Forms.RadioButton
        Me.optDate1a = New System.Windows.Forms.RadioButton
        Me.grpOverwrite = New System.Windows.Forms.GroupBox
        Me.optMostRecent = New System.Windows.Forms.RadioButton
        Me.optAlways = New System.Windows.Forms.RadioButton
        Me.optNever = New System.Windows.Forms.RadioButton
        Me.grpOptions = New System.Windows.Forms.GroupBox
        Me.cmbDefVendor = New System.Windows.Forms.ComboBox
        Me.chkMapReftoRef = New System.Windows.Forms.CheckBox
        Me.chkSkiponRealtime = New System.Windows.Forms.CheckBox
        Me.chkActiveOnly = New System.Windows.Forms.CheckBox
        Me.chkCompTime = New System.Windows.Forms.CheckBox
        Me.chkMapTENotes = New System.Windows.Forms.CheckBox
        Me.chkIgnoreLastSync = New System.Windows.Forms.CheckBox
        Me.chkAhrs = New System.Windows.Forms.CheckBox
        Me.chkSkip = New System.Windows.Forms.CheckBox
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbGP4 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbGP3 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbGP2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbGP1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.cmbACExp = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbACInc = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.grdActivity = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.cmbECExp = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbECInc = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.grdExpCode = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.chkDoNotSendLateFees = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkCostPlusPerc = New System.Windows.Forms.CheckBox
        Me.chkCostPlusFF = New System.Windows.Forms.CheckBox
        Me.chkMI = New System.Windows.Forms.CheckBox
        Me.chkRecurExp = New System.Windows.Forms.CheckBox
        Me.chkRecurCap = New System.Windows.Forms.CheckBox
        Me.chkHNTE = New System.Windows.Forms.CheckBox
        Me.chkPerc = New System.Windows.Forms.CheckBox
        Me.chkRecur = New System.Windows.Forms.CheckBox
        Me.chkFixed = New System.Windows.Forms.CheckBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.chkHourly = New System.Windows.Forms.CheckBox
        Me.grdInvItems = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmbInvExp = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label20 = New System.Windows.Forms.Label
        Me.cmbInvVendorID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbInvInc = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblInvExpAccount = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.lblPRCurrentAssignment = New System.Windows.Forms.Label
        Me.cmbEmpGroups = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbEmpPayroll = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.lblFlag3 = New System.Windows.Forms.Label
        Me.lblFlag2 = New System.Windows.Forms.Label
        Me.cmbPayrollItems11 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPayrollItems10 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPayrollItems9 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPayrollItems7 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPayrollItems6 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPayrollItems5 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPayrollItems4 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPayrollItems3 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPayrollItems2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPayrollItems1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblFlag1 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.optEmpGroup = New System.Windows.Forms.RadioButton
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.optEmp = New System.Windows.Forms.RadioButton
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.cmbPayrollAcct = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPayroll = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.UltraTabPageControl7 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.lblItemClass = New System.Windows.Forms.Label
        Me.cmbClassIG = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.optClassIG = New System.Windows.Forms.RadioButton
        Me.optClassItem = New System.Windows.Forms.RadioButton
        Me.Label33 = New System.Windows.Forms.Label
        Me.cmdAssignItems = New System.Windows.Forms.Button
        Me.Label35 = New System.Windows.Forms.Label
        Me.cmbClassItems = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.grdItems = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.lblProjectClass = New System.Windows.Forms.Label
        Me.optClassProject = New System.Windows.Forms.RadioButton
        Me.cmbClassPG = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.optClassProjectGroup = New System.Windows.Forms.RadioButton
        Me.cmdAssignProjects = New System.Windows.Forms.Button
        Me.Label34 = New System.Windows.Forms.Label
        Me.cmbClassProjects = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label1 = New System.Windows.Forms.Label
        Me.grdProjects = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.UltraTabPageControl8 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.lblPACurrentAssignment = New System.Windows.Forms.Label
        Me.cmbPAPG = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPAProject = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.cmbPAItem12 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label32 = New System.Windows.Forms.Label
        Me.cmbPAItem11 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmdPARemove = New System.Windows.Forms.Button
        Me.lblPAInfo = New System.Windows.Forms.Label
        Me.cmbPAItem10 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPAItem9 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.cmdPAAdd = New System.Windows.Forms.Button
        Me.cmbPAItem8 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPAItem7 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPAItem6 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPAItem5 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPAItem4 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPAItem3 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPAItem2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPAItem1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.optPAPG = New System.Windows.Forms.RadioButton
        Me.optPAProject = New System.Windows.Forms.RadioButton
        Me.frmSettings_Fill_Panel = New System.Windows.Forms.Panel
        Me.tvMain = New Infragistics.Win.UltraWinTree.UltraTree
        Me.tabSettings = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me._frmSettings_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmSettings_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmSettings_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmSettings_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.diaFileOpen = New System.Windows.Forms.OpenFileDialog
        CType(Me.grdConType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.txtConType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOtherSettings.SuspendLayout()
        Me.grpOtherFilters.SuspendLayout()
        Me.frameFilter4.SuspendLayout()
        CType(Me.cmbFilter4b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFilter4a, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frameFilter3.SuspendLayout()
        CType(Me.cmbFilter3b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFilter3a, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frameFilter2.SuspendLayout()
        CType(Me.cmbFilter2b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFilter2a, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frameFilter1.SuspendLayout()
        CType(Me.cmbFilter1b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFilter1a, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDateFilters.SuspendLayout()
        Me.frameDate2.SuspendLayout()
        CType(Me.cmbDate2b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDate2a, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frameDate1.SuspendLayout()
        CType(Me.cmbdate1b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDate1a, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOverwrite.SuspendLayout()
        Me.grpOptions.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.cmbGP4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbGP3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cmbGP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbGP1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl3.SuspendLayout()
        CType(Me.cmbACExp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbACInc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdActivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl4.SuspendLayout()
        CType(Me.cmbECExp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbECInc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdExpCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdInvItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.cmbInvExp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbInvVendorID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbInvInc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl6.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.cmbEmpGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEmpPayroll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        CType(Me.cmbPayrollItems11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPayrollItems10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPayrollItems9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPayrollItems7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPayrollItems6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPayrollItems5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPayrollItems4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPayrollItems3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPayrollItems2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPayrollItems1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.cmbPayrollAcct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPayroll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl7.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.cmbClassIG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbClassItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        CType(Me.cmbClassPG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbClassProjects, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdProjects, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl8.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.cmbPAPG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPAProject, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        CType(Me.cmbPAItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPAItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPAItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPAItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPAItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPAItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPAItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPAItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPAItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPAItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPAItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPAItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmSettings_Fill_Panel.SuspendLayout()
        CType(Me.tvMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdConType
        '
        Appearance1.BackColor = System.Drawing.SystemColors.Window
        Appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdConType.DisplayLayout.Appearance = Appearance1
        Me.grdConType.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdConType.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.grdConType.DisplayLayout.GroupByBox.Appearance = Appearance2
        Appearance3.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdConType.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance3
        Me.grdConType.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdConType.DisplayLayout.GroupByBox.Hidden = True
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance4.BackColor2 = System.Drawing.SystemColors.Control
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdConType.DisplayLayout.GroupByBox.PromptAppearance = Appearance4
        Me.grdConType.DisplayLayout.MaxColScrollRegions = 1
        Me.grdConType.DisplayLayout.MaxRowScrollRegions = 1
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdConType.DisplayLayout.Override.ActiveCellAppearance = Appearance5
        Appearance6.BackColor = System.Drawing.SystemColors.Highlight
        Appearance6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdConType.DisplayLayout.Override.ActiveRowAppearance = Appearance6
        Me.grdConType.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdConType.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Me.grdConType.DisplayLayout.Override.CardAreaAppearance = Appearance7
        Appearance8.BorderColor = System.Drawing.Color.Silver
        Appearance8.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdConType.DisplayLayout.Override.CellAppearance = Appearance8
        Me.grdConType.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.grdConType.DisplayLayout.Override.CellPadding = 0
        Appearance9.BackColor = System.Drawing.SystemColors.Control
        Appearance9.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance9.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance9.BorderColor = System.Drawing.SystemColors.Window
        Me.grdConType.DisplayLayout.Override.GroupByRowAppearance = Appearance9
        Appearance10.TextHAlignAsString = "Left"
        Me.grdConType.DisplayLayout.Override.HeaderAppearance = Appearance10
        Me.grdConType.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdConType.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance11.BackColor = System.Drawing.SystemColors.Window
        Appearance11.BorderColor = System.Drawing.Color.Silver
        Me.grdConType.DisplayLayout.Override.RowAppearance = Appearance11
        Me.grdConType.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance12.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdConType.DisplayLayout.Override.TemplateAddRowAppearance = Appearance12
        Me.grdConType.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdConType.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdConType.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdConType.Location = New System.Drawing.Point(248, 537)
        Me.grdConType.Name = "grdConType"
        Me.grdConType.Size = New System.Drawing.Size(281, 187)
        Me.grdConType.TabIndex = 11
        Me.grdConType.Text = "UltraGrid1"
        Me.grdConType.Visible = False
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.grdConType)
        Me.UltraTabPageControl1.Controls.Add(Me.lblConTypes)
        Me.UltraTabPageControl1.Controls.Add(Me.txtConType)
        Me.UltraTabPageControl1.Controls.Add(Me.Label2)
        Me.UltraTabPageControl1.Controls.Add(Me.txtQBDB)
        Me.UltraTabPageControl1.Controls.Add(Me.cmdBrowse)
        Me.UltraTabPageControl1.Controls.Add(Me.lblVersion)
        Me.UltraTabPageControl1.Controls.Add(Me.lblSync)
        Me.UltraTabPageControl1.Controls.Add(Me.lblSyncTime)
        Me.UltraTabPageControl1.Controls.Add(Me.grpOtherSettings)
        Me.UltraTabPageControl1.Controls.Add(Me.grpOtherFilters)
        Me.UltraTabPageControl1.Controls.Add(Me.grpDateFilters)
        Me.UltraTabPageControl1.Controls.Add(Me.grpOverwrite)
        Me.UltraTabPageControl1.Controls.Add(Me.grpOptions)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 22)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(515, 561)
        '
        'lblConTypes
        '
        Me.lblConTypes.BackColor = System.Drawing.Color.Transparent
        Me.lblConTypes.Location = New System.Drawing.Point(245, 524)
        Me.lblConTypes.Name = "lblConTypes"
        Me.lblConTypes.Size = New System.Drawing.Size(207, 17)
        Me.lblConTypes.TabIndex = 12
        Me.lblConTypes.Text = "Treat these contact type(s) as vendors:"
        '
        'txtConType
        '
        Me.txtConType.AcceptsReturn = True
        Me.txtConType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance13.BackColor = System.Drawing.Color.White
        Appearance13.BackColorDisabled = System.Drawing.Color.White
        Me.txtConType.Appearance = Appearance13
        Me.txtConType.BackColor = System.Drawing.Color.White
        DropDownEditorButton2.Control = Me.grdConType
        DropDownEditorButton2.RightAlignDropDown = Infragistics.Win.DefaultableBoolean.[False]
        Me.txtConType.ButtonsRight.Add(DropDownEditorButton2)
        Me.txtConType.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.txtConType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConType.Location = New System.Drawing.Point(271, 537)
        Me.txtConType.Name = "txtConType"
        Me.txtConType.ReadOnly = True
        Me.txtConType.Size = New System.Drawing.Size(141, 21)
        Me.txtConType.TabIndex = 11
        Me.txtConType.Text = "Select vendor type"
        Me.txtConType.MaximumSize = New System.Drawing.Size(141, 21)
        Me.txtConType.MinimumSize = New System.Drawing.Size(141, 21)
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(6, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "QuickBooks File"
        '
        'txtQBDB
        '
        Me.txtQBDB.AcceptsReturn = True
        Me.txtQBDB.Location = New System.Drawing.Point(98, 12)
        Me.txtQBDB.Name = "txtQBDB"
        Me.txtQBDB.Size = New System.Drawing.Size(348, 20)
        Me.txtQBDB.TabIndex = 0
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(452, 7)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(55, 27)
        Me.cmdBrowse.TabIndex = 0
        Me.cmdBrowse.Text = "&Browse"
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Location = New System.Drawing.Point(373, 538)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(134, 13)
        Me.lblVersion.TabIndex = 7
        Me.lblVersion.Text = "Version 8.0"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSync
        '
        Me.lblSync.BackColor = System.Drawing.Color.Transparent
        Me.lblSync.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblSync.Location = New System.Drawing.Point(4, 538)
        Me.lblSync.Name = "lblSync"
        Me.lblSync.Size = New System.Drawing.Size(152, 13)
        Me.lblSync.TabIndex = 6
        Me.lblSync.Text = "Last Sync Time:"
        Me.lblSync.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSyncTime
        '
        Me.lblSyncTime.BackColor = System.Drawing.Color.Transparent
        Me.lblSyncTime.Location = New System.Drawing.Point(162, 538)
        Me.lblSyncTime.Name = "lblSyncTime"
        Me.lblSyncTime.Size = New System.Drawing.Size(202, 13)
        Me.lblSyncTime.TabIndex = 5
        Me.lblSyncTime.Text = "Never"
        '
        'grpOtherSettings
        '
        Me.grpOtherSettings.BackColor = System.Drawing.Color.Transparent
        Me.grpOtherSettings.Controls.Add(Me.lblDefaultCR)
        Me.grpOtherSettings.Controls.Add(Me.lblDefaultBR)
        Me.grpOtherSettings.Controls.Add(Me.txtDefaultCR)
        Me.grpOtherSettings.Controls.Add(Me.txtDefaultBR)
        Me.grpOtherSettings.Controls.Add(Me.txtCRMultiplier)
        Me.grpOtherSettings.Controls.Add(Me.chkBillRate)
        Me.grpOtherSettings.Location = New System.Drawing.Point(7, 434)
        Me.grpOtherSettings.Name = "grpOtherSettings"
        Me.grpOtherSettings.Size = New System.Drawing.Size(500, 59)
        Me.grpOtherSettings.TabIndex = 4
        Me.grpOtherSettings.TabStop = False
        Me.grpOtherSettings.Text = "Other Settings"
        Me.grpOtherSettings.Visible = False
        '
        'lblDefaultCR
        '
        Me.lblDefaultCR.BackColor = System.Drawing.Color.Transparent
        Me.lblDefaultCR.Enabled = False
        Me.lblDefaultCR.Location = New System.Drawing.Point(56, 37)
        Me.lblDefaultCR.Name = "lblDefaultCR"
        Me.lblDefaultCR.Size = New System.Drawing.Size(98, 13)
        Me.lblDefaultCR.TabIndex = 2
        Me.lblDefaultCR.Text = "Default Cost Rate:"
        Me.lblDefaultCR.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDefaultBR
        '
        Me.lblDefaultBR.BackColor = System.Drawing.Color.Transparent
        Me.lblDefaultBR.Location = New System.Drawing.Point(48, 13)
        Me.lblDefaultBR.Name = "lblDefaultBR"
        Me.lblDefaultBR.Size = New System.Drawing.Size(109, 13)
        Me.lblDefaultBR.TabIndex = 0
        Me.lblDefaultBR.Text = "Default Rate:"
        Me.lblDefaultBR.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtDefaultCR
        '
        Me.txtDefaultCR.AcceptsReturn = True
        Me.txtDefaultCR.Enabled = False
        Me.txtDefaultCR.Location = New System.Drawing.Point(160, 33)
        Me.txtDefaultCR.Name = "txtDefaultCR"
        Me.txtDefaultCR.Size = New System.Drawing.Size(46, 20)
        Me.txtDefaultCR.TabIndex = 4
        Me.txtDefaultCR.Text = "1.0"
        '
        'txtDefaultBR
        '
        Me.txtDefaultBR.AcceptsReturn = True
        Me.txtDefaultBR.Location = New System.Drawing.Point(159, 10)
        Me.txtDefaultBR.Name = "txtDefaultBR"
        Me.txtDefaultBR.Size = New System.Drawing.Size(46, 20)
        Me.txtDefaultBR.TabIndex = 1
        Me.txtDefaultBR.Text = "1.0"
        '
        'txtCRMultiplier
        '
        Me.txtCRMultiplier.AcceptsReturn = True
        Me.txtCRMultiplier.Enabled = False
        Me.txtCRMultiplier.Location = New System.Drawing.Point(445, 10)
        Me.txtCRMultiplier.Name = "txtCRMultiplier"
        Me.txtCRMultiplier.Size = New System.Drawing.Size(46, 20)
        Me.txtCRMultiplier.TabIndex = 3
        Me.txtCRMultiplier.Text = "1.0"
        '
        'chkBillRate
        '
        Me.chkBillRate.Enabled = False
        Me.chkBillRate.Location = New System.Drawing.Point(214, 12)
        Me.chkBillRate.Name = "chkBillRate"
        Me.chkBillRate.Size = New System.Drawing.Size(226, 17)
        Me.chkBillRate.TabIndex = 2
        Me.chkBillRate.Text = "Set Bill Rate as Pay Rate Multiplier of: "
        Me.chkBillRate.UseVisualStyleBackColor = True
        '
        'grpOtherFilters
        '
        Me.grpOtherFilters.BackColor = System.Drawing.Color.Transparent
        Me.grpOtherFilters.Controls.Add(Me.frameFilter4)
        Me.grpOtherFilters.Controls.Add(Me.frameFilter3)
        Me.grpOtherFilters.Controls.Add(Me.frameFilter2)
        Me.grpOtherFilters.Controls.Add(Me.frameFilter1)
        Me.grpOtherFilters.Location = New System.Drawing.Point(7, 284)
        Me.grpOtherFilters.Name = "grpOtherFilters"
        Me.grpOtherFilters.Size = New System.Drawing.Size(500, 151)
        Me.grpOtherFilters.TabIndex = 3
        Me.grpOtherFilters.TabStop = False
        Me.grpOtherFilters.Text = "Other Filters"
        '
        'frameFilter4
        '
        Me.frameFilter4.Controls.Add(Me.cmbFilter4b)
        Me.frameFilter4.Controls.Add(Me.cmbFilter4a)
        Me.frameFilter4.Controls.Add(Me.Label44)
        Me.frameFilter4.Controls.Add(Me.lblFilter4)
        Me.frameFilter4.Controls.Add(Me.optFilter4b)
        Me.frameFilter4.Controls.Add(Me.optFilter4a)
        Me.frameFilter4.Location = New System.Drawing.Point(3, 111)
        Me.frameFilter4.Name = "frameFilter4"
        Me.frameFilter4.Size = New System.Drawing.Size(494, 30)
        Me.frameFilter4.TabIndex = 7
        '
        'cmbFilter4b
        '
        Appearance14.BackColor = System.Drawing.Color.White
        Appearance14.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmbFilter4b.Appearance = Appearance14
        Appearance15.BackColor = System.Drawing.SystemColors.Window
        Appearance15.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbFilter4b.DisplayLayout.Appearance = Appearance15
        Me.cmbFilter4b.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbFilter4b.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance16.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance16.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance16.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Appearance16.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbFilter4b.DisplayLayout.GroupByBox.Appearance = Appearance16
        Appearance17.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbFilter4b.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance17
        Me.cmbFilter4b.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance18.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance18.BackColor2 = System.Drawing.SystemColors.Control
        Appearance18.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Appearance18.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbFilter4b.DisplayLayout.GroupByBox.PromptAppearance = Appearance18
        Me.cmbFilter4b.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbFilter4b.DisplayLayout.MaxRowScrollRegions = 1
        Appearance19.BackColor = System.Drawing.SystemColors.Window
        Appearance19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbFilter4b.DisplayLayout.Override.ActiveCellAppearance = Appearance19
        Appearance20.BackColor = System.Drawing.SystemColors.Highlight
        Appearance20.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbFilter4b.DisplayLayout.Override.ActiveRowAppearance = Appearance20
        Me.cmbFilter4b.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbFilter4b.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance21.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFilter4b.DisplayLayout.Override.CardAreaAppearance = Appearance21
        Appearance22.BorderColor = System.Drawing.Color.Silver
        Appearance22.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbFilter4b.DisplayLayout.Override.CellAppearance = Appearance22
        Me.cmbFilter4b.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbFilter4b.DisplayLayout.Override.CellPadding = 0
        Appearance23.BackColor = System.Drawing.SystemColors.Control
        Appearance23.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance23.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance23.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Appearance23.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbFilter4b.DisplayLayout.Override.GroupByRowAppearance = Appearance23
        Appearance24.TextHAlignAsString = "Left"
        Me.cmbFilter4b.DisplayLayout.Override.HeaderAppearance = Appearance24
        Me.cmbFilter4b.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbFilter4b.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance25.BackColor = System.Drawing.SystemColors.Window
        Appearance25.BorderColor = System.Drawing.Color.Silver
        Me.cmbFilter4b.DisplayLayout.Override.RowAppearance = Appearance25
        Me.cmbFilter4b.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance26.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbFilter4b.DisplayLayout.Override.TemplateAddRowAppearance = Appearance26
        Me.cmbFilter4b.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbFilter4b.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbFilter4b.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbFilter4b.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbFilter4b.Enabled = False
        Me.cmbFilter4b.Location = New System.Drawing.Point(360, 3)
        Me.cmbFilter4b.Name = "cmbFilter4b"
        Me.cmbFilter4b.Size = New System.Drawing.Size(128, 22)
        Me.cmbFilter4b.TabIndex = 3
        '
        'cmbFilter4a
        '
        Appearance27.BackColor = System.Drawing.Color.White
        Appearance27.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmbFilter4a.Appearance = Appearance27
        Appearance28.BackColor = System.Drawing.SystemColors.Window
        Appearance28.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbFilter4a.DisplayLayout.Appearance = Appearance28
        Me.cmbFilter4a.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbFilter4a.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance29.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance29.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance29.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Appearance29.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbFilter4a.DisplayLayout.GroupByBox.Appearance = Appearance29
        Appearance30.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbFilter4a.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance30
        Me.cmbFilter4a.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance31.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance31.BackColor2 = System.Drawing.SystemColors.Control
        Appearance31.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Appearance31.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbFilter4a.DisplayLayout.GroupByBox.PromptAppearance = Appearance31
        Me.cmbFilter4a.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbFilter4a.DisplayLayout.MaxRowScrollRegions = 1
        Appearance32.BackColor = System.Drawing.SystemColors.Window
        Appearance32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbFilter4a.DisplayLayout.Override.ActiveCellAppearance = Appearance32
        Appearance33.BackColor = System.Drawing.SystemColors.Highlight
        Appearance33.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbFilter4a.DisplayLayout.Override.ActiveRowAppearance = Appearance33
        Me.cmbFilter4a.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbFilter4a.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance34.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFilter4a.DisplayLayout.Override.CardAreaAppearance = Appearance34
        Appearance35.BorderColor = System.Drawing.Color.Silver
        Appearance35.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbFilter4a.DisplayLayout.Override.CellAppearance = Appearance35
        Me.cmbFilter4a.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbFilter4a.DisplayLayout.Override.CellPadding = 0
        Appearance36.BackColor = System.Drawing.SystemColors.Control
        Appearance36.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance36.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance36.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Appearance36.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbFilter4a.DisplayLayout.Override.GroupByRowAppearance = Appearance36
        Appearance37.TextHAlignAsString = "Left"
        Me.cmbFilter4a.DisplayLayout.Override.HeaderAppearance = Appearance37
        Me.cmbFilter4a.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbFilter4a.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance38.BackColor = System.Drawing.SystemColors.Window
        Appearance38.BorderColor = System.Drawing.Color.Silver
        Me.cmbFilter4a.DisplayLayout.Override.RowAppearance = Appearance38
        Me.cmbFilter4a.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
        InitializeComponentPart8()
        InitializeComponentPart9()
        InitializeComponentPart10()
    End Sub

End Class
