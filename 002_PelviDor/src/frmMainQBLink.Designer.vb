Partial Class frmMainQBLink
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("TB")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit", "")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnLink")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLink")
        Dim ComboBoxTool1 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("kData")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSupport")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLink")
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnLink")
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ComboBoxTool2 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("kData")
        Dim ValueList1 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit", "")
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kLinkUnLink")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLink")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnLink")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainQBLink))
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSearchLinked = New System.Windows.Forms.TextBox()
        Me.grdLinked = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.gbMatch = New System.Windows.Forms.GroupBox()
        Me.chkAOMActive = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlDateUnMatchedBQ = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtpUnMatchedTo = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.dtpMatchedTo = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.dtpUnMatchedFrom = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.dtpMatchedFrom = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.txtSearchQB = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblUnMatchedQBRecords = New System.Windows.Forms.Label()
        Me.txtSearchBQ = New System.Windows.Forms.TextBox()
        Me.grdQuickBooksUnLinked = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.grdBQUnLinked = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.gbAOAUnmatch = New System.Windows.Forms.GroupBox()
        Me.chkQBUMActive = New System.Windows.Forms.CheckBox()
        Me.chkAOUMActive = New System.Windows.Forms.CheckBox()
        Me.ulblBQFile = New Infragistics.Win.Misc.UltraLabel()
        Me.ulblQBFile = New Infragistics.Win.Misc.UltraLabel()
        Me.tcLinkUnLink = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.tcSharedPage = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.frmMain_Fill_Panel = New System.Windows.Forms.Panel()
        Me.chkAutoMatch = New System.Windows.Forms.CheckBox()
        Me.ulblBQFileC = New Infragistics.Win.Misc.UltraLabel()
        Me.ulblQBFileC = New Infragistics.Win.Misc.UltraLabel()
        Me._frmMainQBLink_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMainQBLink_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMainQBLink_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMainQBLink_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.pnlDateUnMatchedQB = New System.Windows.Forms.Panel()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.grdLinked, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbMatch.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlDateUnMatchedBQ.SuspendLayout()
        CType(Me.dtpUnMatchedTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpMatchedTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpUnMatchedFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpMatchedFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdQuickBooksUnLinked, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdBQUnLinked, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbAOAUnmatch.SuspendLayout()
        CType(Me.tcLinkUnLink, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcLinkUnLink.SuspendLayout()
        Me.frmMain_Fill_Panel.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDateUnMatchedQB.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.Label3)
        Me.UltraTabPageControl1.Controls.Add(Me.txtSearchLinked)
        Me.UltraTabPageControl1.Controls.Add(Me.grdLinked)
        Me.UltraTabPageControl1.Controls.Add(Me.gbMatch)
        Me.UltraTabPageControl1.Controls.Add(Me.Label1)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(724, 417)
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(380, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 16)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Search:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtSearchLinked
        '
        Me.txtSearchLinked.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearchLinked.Location = New System.Drawing.Point(503, 3)
        Me.txtSearchLinked.Name = "txtSearchLinked"
        Me.txtSearchLinked.Size = New System.Drawing.Size(215, 20)
        Me.txtSearchLinked.TabIndex = 18
        '
        'grdLinked
        '
        Me.grdLinked.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB.SetContextMenuUltra(Me.grdLinked, "kLinkUnLink")
        Appearance1.BackColor = System.Drawing.SystemColors.Window
        Appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdLinked.DisplayLayout.Appearance = Appearance1
        Me.grdLinked.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdLinked.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.grdLinked.DisplayLayout.GroupByBox.Appearance = Appearance2
        Appearance3.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdLinked.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance3
        Me.grdLinked.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdLinked.DisplayLayout.GroupByBox.Hidden = True
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance4.BackColor2 = System.Drawing.SystemColors.Control
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdLinked.DisplayLayout.GroupByBox.PromptAppearance = Appearance4
        Me.grdLinked.DisplayLayout.MaxColScrollRegions = 1
        Me.grdLinked.DisplayLayout.MaxRowScrollRegions = 1
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdLinked.DisplayLayout.Override.ActiveCellAppearance = Appearance5
        Me.grdLinked.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdLinked.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance6.BackColor = System.Drawing.SystemColors.Window
        Me.grdLinked.DisplayLayout.Override.CardAreaAppearance = Appearance6
        Appearance7.BorderColor = System.Drawing.Color.Silver
        Appearance7.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdLinked.DisplayLayout.Override.CellAppearance = Appearance7
        Me.grdLinked.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.grdLinked.DisplayLayout.Override.CellPadding = 0
        Appearance8.BackColor = System.Drawing.SystemColors.Control
        Appearance8.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance8.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance8.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance8.BorderColor = System.Drawing.SystemColors.Window
        Me.grdLinked.DisplayLayout.Override.GroupByRowAppearance = Appearance8
        Appearance9.TextHAlignAsString = "Left"
        Me.grdLinked.DisplayLayout.Override.HeaderAppearance = Appearance9
        Me.grdLinked.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdLinked.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance10.BackColor = System.Drawing.SystemColors.Window
        Appearance10.BorderColor = System.Drawing.Color.Silver
        Me.grdLinked.DisplayLayout.Override.RowAppearance = Appearance10
        Me.grdLinked.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance11.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdLinked.DisplayLayout.Override.TemplateAddRowAppearance = Appearance11
        Me.grdLinked.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdLinked.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdLinked.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdLinked.Location = New System.Drawing.Point(11, 27)
        Me.grdLinked.Name = "grdLinked"
        Me.grdLinked.Size = New System.Drawing.Size(707, 352)
        Me.grdLinked.TabIndex = 0
        Me.grdLinked.Text = "UltraGrid1"
        '
        'gbMatch
        '
        Me.gbMatch.Controls.Add(Me.chkAOMActive)
        Me.gbMatch.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbMatch.Location = New System.Drawing.Point(0, 379)
        Me.gbMatch.Name = "gbMatch"
        Me.gbMatch.Size = New System.Drawing.Size(724, 38)
        Me.gbMatch.TabIndex = 16
        Me.gbMatch.TabStop = False
        '
        'chkAOMActive
        '
        Me.chkAOMActive.Location = New System.Drawing.Point(6, 13)
        Me.chkAOMActive.Name = "chkAOMActive"
        Me.chkAOMActive.Size = New System.Drawing.Size(104, 19)
        Me.chkAOMActive.TabIndex = 17
        Me.chkAOMActive.Text = "Active Only"
        Me.chkAOMActive.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(8, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(376, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Matched ArchiOffice and QuickBooks records"
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.Panel1)
        Me.UltraTabPageControl2.Controls.Add(Me.gbAOAUnmatch)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(724, 417)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pnlDateUnMatchedQB)
        Me.Panel1.Controls.Add(Me.pnlDateUnMatchedBQ)
        Me.Panel1.Controls.Add(Me.txtSearchQB)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.lblUnMatchedQBRecords)
        Me.Panel1.Controls.Add(Me.txtSearchBQ)
        Me.Panel1.Controls.Add(Me.grdQuickBooksUnLinked)
        Me.Panel1.Controls.Add(Me.grdBQUnLinked)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(724, 379)
        Me.Panel1.TabIndex = 18
        '
        'pnlDateUnMatchedBQ
        '
        Me.pnlDateUnMatchedBQ.Controls.Add(Me.Label5)
        Me.pnlDateUnMatchedBQ.Controls.Add(Me.Label4)
        Me.pnlDateUnMatchedBQ.Controls.Add(Me.dtpMatchedTo)
        Me.pnlDateUnMatchedBQ.Controls.Add(Me.dtpMatchedFrom)
        Me.pnlDateUnMatchedBQ.Location = New System.Drawing.Point(3, 38)
        Me.pnlDateUnMatchedBQ.Name = "pnlDateUnMatchedBQ"
        Me.pnlDateUnMatchedBQ.Size = New System.Drawing.Size(350, 25)
        Me.pnlDateUnMatchedBQ.TabIndex = 22
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(190, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(23, 13)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "To:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(196, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 13)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "To:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(2, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 13)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "From:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "From:"
        '
        'dtpUnMatchedTo
        '
        Me.dtpUnMatchedTo.Location = New System.Drawing.Point(219, 0)
        Me.dtpUnMatchedTo.Name = "dtpUnMatchedTo"
        Me.dtpUnMatchedTo.Size = New System.Drawing.Size(125, 21)
        Me.dtpUnMatchedTo.TabIndex = 23
        '
        'dtpMatchedTo
        '
        Me.dtpMatchedTo.Location = New System.Drawing.Point(225, 3)
        Me.dtpMatchedTo.Name = "dtpMatchedTo"
        Me.dtpMatchedTo.Size = New System.Drawing.Size(125, 21)
        Me.dtpMatchedTo.TabIndex = 21
        '
        'dtpUnMatchedFrom
        '
        Me.dtpUnMatchedFrom.Location = New System.Drawing.Point(41, 0)
        Me.dtpUnMatchedFrom.Name = "dtpUnMatchedFrom"
        Me.dtpUnMatchedFrom.Size = New System.Drawing.Size(125, 21)
        Me.dtpUnMatchedFrom.TabIndex = 22
        '
        'dtpMatchedFrom
        '
        Me.dtpMatchedFrom.Location = New System.Drawing.Point(42, 3)
        Me.dtpMatchedFrom.Name = "dtpMatchedFrom"
        Me.dtpMatchedFrom.Size = New System.Drawing.Size(125, 21)
        Me.dtpMatchedFrom.TabIndex = 20
        '
        'txtSearchQB
        '
        Me.txtSearchQB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearchQB.Location = New System.Drawing.Point(565, 9)
        Me.txtSearchQB.Name = "txtSearchQB"
        Me.txtSearchQB.Size = New System.Drawing.Size(148, 20)
        Me.txtSearchQB.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(6, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(181, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Unmatched ArchiOffice records "
        '
        'lblUnMatchedQBRecords
        '
        Me.lblUnMatchedQBRecords.BackColor = System.Drawing.Color.Transparent
        Me.lblUnMatchedQBRecords.Location = New System.Drawing.Point(366, 11)
        Me.lblUnMatchedQBRecords.Name = "lblUnMatchedQBRecords"
        Me.lblUnMatchedQBRecords.Size = New System.Drawing.Size(192, 16)
        Me.lblUnMatchedQBRecords.TabIndex = 3
        Me.lblUnMatchedQBRecords.Text = "Unmatched QuickBooks records"
        '
        'txtSearchBQ
        '
        Me.txtSearchBQ.Location = New System.Drawing.Point(205, 9)
        Me.txtSearchBQ.Name = "txtSearchBQ"
        Me.txtSearchBQ.Size = New System.Drawing.Size(148, 20)
        Me.txtSearchBQ.TabIndex = 18
        '
        'grdQuickBooksUnLinked
        '
        Me.grdQuickBooksUnLinked.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TB.SetContextMenuUltra(Me.grdQuickBooksUnLinked, "kLinkUnLink")
        Appearance12.BackColor = System.Drawing.SystemColors.Window
        Appearance12.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdQuickBooksUnLinked.DisplayLayout.Appearance = Appearance12
        Me.grdQuickBooksUnLinked.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdQuickBooksUnLinked.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance13.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance13.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance13.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance13.BorderColor = System.Drawing.SystemColors.Window
        Me.grdQuickBooksUnLinked.DisplayLayout.GroupByBox.Appearance = Appearance13
        Appearance14.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdQuickBooksUnLinked.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance14
        Me.grdQuickBooksUnLinked.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdQuickBooksUnLinked.DisplayLayout.GroupByBox.Hidden = True
        Appearance15.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance15.BackColor2 = System.Drawing.SystemColors.Control
        Appearance15.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance15.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdQuickBooksUnLinked.DisplayLayout.GroupByBox.PromptAppearance = Appearance15
        Me.grdQuickBooksUnLinked.DisplayLayout.MaxColScrollRegions = 1
        Me.grdQuickBooksUnLinked.DisplayLayout.MaxRowScrollRegions = 1
        Appearance16.BackColor = System.Drawing.SystemColors.Window
        Appearance16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdQuickBooksUnLinked.DisplayLayout.Override.ActiveCellAppearance = Appearance16
        Me.grdQuickBooksUnLinked.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdQuickBooksUnLinked.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance17.BackColor = System.Drawing.SystemColors.Window
        Me.grdQuickBooksUnLinked.DisplayLayout.Override.CardAreaAppearance = Appearance17
        Appearance18.BorderColor = System.Drawing.Color.Silver
        Appearance18.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdQuickBooksUnLinked.DisplayLayout.Override.CellAppearance = Appearance18
        Me.grdQuickBooksUnLinked.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.grdQuickBooksUnLinked.DisplayLayout.Override.CellPadding = 0
        Appearance19.BackColor = System.Drawing.SystemColors.Control
        Appearance19.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance19.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance19.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance19.BorderColor = System.Drawing.SystemColors.Window
        Me.grdQuickBooksUnLinked.DisplayLayout.Override.GroupByRowAppearance = Appearance19
        Appearance20.TextHAlignAsString = "Left"
        Me.grdQuickBooksUnLinked.DisplayLayout.Override.HeaderAppearance = Appearance20
        Me.grdQuickBooksUnLinked.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdQuickBooksUnLinked.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance21.BackColor = System.Drawing.SystemColors.Window
        Appearance21.BorderColor = System.Drawing.Color.Silver
        Me.grdQuickBooksUnLinked.DisplayLayout.Override.RowAppearance = Appearance21
        Me.grdQuickBooksUnLinked.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance22.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdQuickBooksUnLinked.DisplayLayout.Override.TemplateAddRowAppearance = Appearance22
        Me.grdQuickBooksUnLinked.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdQuickBooksUnLinked.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdQuickBooksUnLinked.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdQuickBooksUnLinked.Location = New System.Drawing.Point(369, 74)
        Me.grdQuickBooksUnLinked.Name = "grdQuickBooksUnLinked"
        Me.grdQuickBooksUnLinked.Size = New System.Drawing.Size(344, 302)
        Me.grdQuickBooksUnLinked.TabIndex = 1
        Me.grdQuickBooksUnLinked.Text = "UltraGrid2"
        '
        'grdBQUnLinked
        '
        Me.grdBQUnLinked.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TB.SetContextMenuUltra(Me.grdBQUnLinked, "kLinkUnLink")
        Appearance23.BackColor = System.Drawing.SystemColors.Window
        Appearance23.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdBQUnLinked.DisplayLayout.Appearance = Appearance23
        Me.grdBQUnLinked.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdBQUnLinked.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance24.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance24.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance24.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance24.BorderColor = System.Drawing.SystemColors.Window
        Me.grdBQUnLinked.DisplayLayout.GroupByBox.Appearance = Appearance24
        Appearance25.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdBQUnLinked.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance25
        Me.grdBQUnLinked.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdBQUnLinked.DisplayLayout.GroupByBox.Hidden = True
        Appearance26.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance26.BackColor2 = System.Drawing.SystemColors.Control
        Appearance26.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance26.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdBQUnLinked.DisplayLayout.GroupByBox.PromptAppearance = Appearance26
        Me.grdBQUnLinked.DisplayLayout.MaxColScrollRegions = 1
        Me.grdBQUnLinked.DisplayLayout.MaxRowScrollRegions = 1
        Appearance27.BackColor = System.Drawing.SystemColors.Window
        Appearance27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdBQUnLinked.DisplayLayout.Override.ActiveCellAppearance = Appearance27
        Me.grdBQUnLinked.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdBQUnLinked.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance28.BackColor = System.Drawing.SystemColors.Window
        Me.grdBQUnLinked.DisplayLayout.Override.CardAreaAppearance = Appearance28
        Appearance34.BorderColor = System.Drawing.Color.Silver
        Appearance34.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdBQUnLinked.DisplayLayout.Override.CellAppearance = Appearance34
        Me.grdBQUnLinked.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.grdBQUnLinked.DisplayLayout.Override.CellPadding = 0
        Appearance29.BackColor = System.Drawing.SystemColors.Control
        Appearance29.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance29.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance29.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance29.BorderColor = System.Drawing.SystemColors.Window
        Me.grdBQUnLinked.DisplayLayout.Override.GroupByRowAppearance = Appearance29
        Appearance30.TextHAlignAsString = "Left"
        Me.grdBQUnLinked.DisplayLayout.Override.HeaderAppearance = Appearance30
        Me.grdBQUnLinked.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdBQUnLinked.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance31.BackColor = System.Drawing.SystemColors.Window
        Appearance31.BorderColor = System.Drawing.Color.Silver
        Me.grdBQUnLinked.DisplayLayout.Override.RowAppearance = Appearance31
        Me.grdBQUnLinked.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance32.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdBQUnLinked.DisplayLayout.Override.TemplateAddRowAppearance = Appearance32
        Me.grdBQUnLinked.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdBQUnLinked.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdBQUnLinked.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdBQUnLinked.Location = New System.Drawing.Point(9, 74)
        Me.grdBQUnLinked.Name = "grdBQUnLinked"
        Me.grdBQUnLinked.Size = New System.Drawing.Size(344, 302)
        Me.grdBQUnLinked.TabIndex = 0
        Me.grdBQUnLinked.Text = "UltraGrid1"
        '
        'gbAOAUnmatch
        '
        Me.gbAOAUnmatch.Controls.Add(Me.chkQBUMActive)
        Me.gbAOAUnmatch.Controls.Add(Me.chkAOUMActive)
        Me.gbAOAUnmatch.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbAOAUnmatch.Location = New System.Drawing.Point(0, 379)
        Me.gbAOAUnmatch.Name = "gbAOAUnmatch"
        Me.gbAOAUnmatch.Size = New System.Drawing.Size(724, 38)
        Me.gbAOAUnmatch.TabIndex = 17
        Me.gbAOAUnmatch.TabStop = False
        '
        'chkQBUMActive
        '
        Me.chkQBUMActive.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkQBUMActive.Location = New System.Drawing.Point(617, 16)
        Me.chkQBUMActive.Name = "chkQBUMActive"
        Me.chkQBUMActive.Size = New System.Drawing.Size(104, 19)
        Me.chkQBUMActive.TabIndex = 17
        Me.chkQBUMActive.Text = "Active Only"
        Me.chkQBUMActive.UseVisualStyleBackColor = True
        '
        'chkAOUMActive
        '
        Me.chkAOUMActive.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkAOUMActive.Location = New System.Drawing.Point(3, 16)
        Me.chkAOUMActive.Name = "chkAOUMActive"
        Me.chkAOUMActive.Size = New System.Drawing.Size(104, 19)
        Me.chkAOUMActive.TabIndex = 17
        Me.chkAOUMActive.Text = "Active Only"
        Me.chkAOUMActive.UseVisualStyleBackColor = True
        '
        'ulblBQFile
        '
        Me.ulblBQFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance33.TextVAlignAsString = "Middle"
        Me.ulblBQFile.Appearance = Appearance33
        Me.ulblBQFile.Location = New System.Drawing.Point(127, 456)
        Me.ulblBQFile.Name = "ulblBQFile"
        Me.ulblBQFile.Size = New System.Drawing.Size(607, 18)
        Me.ulblBQFile.TabIndex = 12
        '
        'ulblQBFile
        '
        Me.ulblQBFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance35.TextVAlignAsString = "Middle"
        Me.ulblQBFile.Appearance = Appearance35
        Me.ulblQBFile.Location = New System.Drawing.Point(127, 480)
        Me.ulblQBFile.Name = "ulblQBFile"
        Me.ulblQBFile.Size = New System.Drawing.Size(607, 18)
        Me.ulblQBFile.TabIndex = 14
        '
        'tcLinkUnLink
        '
        Me.tcLinkUnLink.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcLinkUnLink.Controls.Add(Me.tcSharedPage)
        Me.tcLinkUnLink.Controls.Add(Me.UltraTabPageControl1)
        Me.tcLinkUnLink.Controls.Add(Me.UltraTabPageControl2)
        Me.tcLinkUnLink.Location = New System.Drawing.Point(6, 7)
        Me.tcLinkUnLink.Name = "tcLinkUnLink"
        Me.tcLinkUnLink.SharedControlsPage = Me.tcSharedPage
        Me.tcLinkUnLink.Size = New System.Drawing.Size(728, 443)
        Me.tcLinkUnLink.TabIndex = 0
        UltraTab1.Key = "Link"
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Matched"
        UltraTab2.Key = "UnLink"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Unmatched"
        Me.tcLinkUnLink.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        '
        'tcSharedPage
        '
        Me.tcSharedPage.Location = New System.Drawing.Point(-10000, -10000)
        Me.tcSharedPage.Name = "tcSharedPage"
        Me.tcSharedPage.Size = New System.Drawing.Size(724, 417)
        '
        'frmMain_Fill_Panel
        '
        Me.frmMain_Fill_Panel.Controls.Add(Me.chkAutoMatch)
        Me.frmMain_Fill_Panel.Controls.Add(Me.tcLinkUnLink)
        Me.frmMain_Fill_Panel.Controls.Add(Me.ulblBQFileC)
        Me.frmMain_Fill_Panel.Controls.Add(Me.ulblBQFile)
        Me.frmMain_Fill_Panel.Controls.Add(Me.ulblQBFile)
        Me.frmMain_Fill_Panel.Controls.Add(Me.ulblQBFileC)
        Me.frmMain_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmMain_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmMain_Fill_Panel.Location = New System.Drawing.Point(0, 55)
        Me.frmMain_Fill_Panel.Name = "frmMain_Fill_Panel"
        Me.frmMain_Fill_Panel.Size = New System.Drawing.Size(742, 506)
        Me.frmMain_Fill_Panel.TabIndex = 0
        '
        'chkAutoMatch
        '
        Me.chkAutoMatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAutoMatch.AutoSize = True
        Me.chkAutoMatch.Location = New System.Drawing.Point(537, 8)
        Me.chkAutoMatch.Name = "chkAutoMatch"
        Me.chkAutoMatch.Size = New System.Drawing.Size(193, 17)
        Me.chkAutoMatch.TabIndex = 1
        Me.chkAutoMatch.Text = "Auto-Match the unmatched records"
        Me.chkAutoMatch.UseVisualStyleBackColor = True
        '
        'ulblBQFileC
        '
        Me.ulblBQFileC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance36.TextVAlignAsString = "Middle"
        Me.ulblBQFileC.Appearance = Appearance36
        Me.ulblBQFileC.Location = New System.Drawing.Point(6, 456)
        Me.ulblBQFileC.Name = "ulblBQFileC"
        Me.ulblBQFileC.Size = New System.Drawing.Size(115, 18)
        Me.ulblBQFileC.TabIndex = 13
        Me.ulblBQFileC.Text = " ArchiOffice File:"
        '
        'ulblQBFileC
        '
        Me.ulblQBFileC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance37.TextVAlignAsString = "Middle"
        Me.ulblQBFileC.Appearance = Appearance37
        Me.ulblQBFileC.Location = New System.Drawing.Point(6, 480)
        Me.ulblQBFileC.Name = "ulblQBFileC"
        Me.ulblQBFileC.Size = New System.Drawing.Size(115, 18)
        Me.ulblQBFileC.TabIndex = 15
        Me.ulblQBFileC.Text = " QuickBooks File:"
        '
        '_frmMainQBLink_Toolbars_Dock_Area_Left
        '
        Me._frmMainQBLink_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMainQBLink_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMainQBLink_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMainQBLink_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMainQBLink_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 55)
        Me._frmMainQBLink_Toolbars_Dock_Area_Left.Name = "_frmMainQBLink_Toolbars_Dock_Area_Left"
        Me._frmMainQBLink_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 506)
        Me._frmMainQBLink_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.SettingsKey = "frmMainQBLink.TB"
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(274, 379)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(303, 144)
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ComboBoxTool1.InstanceProps.IsFirstInGroup = True
        ComboBoxTool1.InstanceProps.Width = 212
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, StateButtonTool1, ButtonTool2, ButtonTool5, ComboBoxTool1, ButtonTool6, ButtonTool7})
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
        Me.TB.ToolbarSettings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance38.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        ButtonTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance38
        ButtonTool8.SharedPropsInternal.Caption = "Suppor&t"
        ButtonTool8.SharedPropsInternal.ToolTipText = "Technical support"
        Appearance39.Image = CType(resources.GetObject("Appearance28.Image"), Object)
        ButtonTool9.SharedPropsInternal.AppearancesSmall.Appearance = Appearance39
        ButtonTool9.SharedPropsInternal.Caption = "&Help"
        ButtonTool9.SharedPropsInternal.ToolTipText = "Help for Smart Match"
        Appearance40.Image = CType(resources.GetObject("Appearance29.Image"), Object)
        ButtonTool10.SharedPropsInternal.AppearancesSmall.Appearance = Appearance40
        ButtonTool10.SharedPropsInternal.Caption = "&Link"
        ButtonTool10.SharedPropsInternal.Enabled = False
        ButtonTool10.SharedPropsInternal.ToolTipText = "Link record"
        Appearance41.Image = CType(resources.GetObject("Appearance30.Image"), Object)
        ButtonTool11.SharedPropsInternal.AppearancesSmall.Appearance = Appearance41
        ButtonTool11.SharedPropsInternal.Caption = "&UnLink"
        ButtonTool11.SharedPropsInternal.ToolTipText = "UnLink records"
        Appearance42.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        ButtonTool12.SharedPropsInternal.AppearancesSmall.Appearance = Appearance42
        ButtonTool12.SharedPropsInternal.Caption = "&Refresh"
        ButtonTool12.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F5
        ButtonTool12.SharedPropsInternal.ToolTipText = "Refresh grids"
        Appearance43.Image = CType(resources.GetObject("Appearance32.Image"), Object)
        ButtonTool13.SharedPropsInternal.AppearancesSmall.Appearance = Appearance43
        ButtonTool13.SharedPropsInternal.Caption = "Clo&se"
        ButtonTool13.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlF4
        ButtonTool13.SharedPropsInternal.ToolTipText = "Close screen"
        ComboBoxTool2.SharedPropsInternal.Caption = "&Data:"
        Appearance45.BackColor = System.Drawing.Color.White
        ValueList1.Appearance = Appearance45
        ValueList1.MaxDropDownItems = 12
        ComboBoxTool2.ValueList = ValueList1
        Appearance44.Image = CType(resources.GetObject("Appearance34.Image"), Object)
        StateButtonTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance44
        StateButtonTool2.SharedPropsInternal.Caption = "Auto Fit"
        StateButtonTool2.SharedPropsInternal.ToolTipText = "AutoFit columns"
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool4})
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ComboBoxTool2, StateButtonTool2, PopupMenuTool1})
        '
        '_frmMainQBLink_Toolbars_Dock_Area_Right
        '
        Me._frmMainQBLink_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMainQBLink_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMainQBLink_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMainQBLink_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMainQBLink_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(742, 55)
        Me._frmMainQBLink_Toolbars_Dock_Area_Right.Name = "_frmMainQBLink_Toolbars_Dock_Area_Right"
        Me._frmMainQBLink_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 506)
        Me._frmMainQBLink_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmMainQBLink_Toolbars_Dock_Area_Top
        '
        Me._frmMainQBLink_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMainQBLink_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMainQBLink_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMainQBLink_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMainQBLink_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMainQBLink_Toolbars_Dock_Area_Top.Name = "_frmMainQBLink_Toolbars_Dock_Area_Top"
        Me._frmMainQBLink_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(742, 55)
        Me._frmMainQBLink_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmMainQBLink_Toolbars_Dock_Area_Bottom
        '
        Me._frmMainQBLink_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMainQBLink_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMainQBLink_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMainQBLink_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMainQBLink_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 561)
        Me._frmMainQBLink_Toolbars_Dock_Area_Bottom.Name = "_frmMainQBLink_Toolbars_Dock_Area_Bottom"
        Me._frmMainQBLink_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(742, 0)
        Me._frmMainQBLink_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'pnlDateUnMatchedQB
        '
        Me.pnlDateUnMatchedQB.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlDateUnMatchedQB.Controls.Add(Me.dtpUnMatchedTo)
        Me.pnlDateUnMatchedQB.Controls.Add(Me.Label7)
        Me.pnlDateUnMatchedQB.Controls.Add(Me.dtpUnMatchedFrom)
        Me.pnlDateUnMatchedQB.Controls.Add(Me.Label6)
        Me.pnlDateUnMatchedQB.Location = New System.Drawing.Point(369, 41)
        Me.pnlDateUnMatchedQB.Name = "pnlDateUnMatchedQB"
        Me.pnlDateUnMatchedQB.Size = New System.Drawing.Size(344, 22)
        Me.pnlDateUnMatchedQB.TabIndex = 23
        '
        'frmMainQBLink
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(742, 561)
        Me.Controls.Add(Me.frmMain_Fill_Panel)
        Me.Controls.Add(Me._frmMainQBLink_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMainQBLink_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMainQBLink_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmMainQBLink_Toolbars_Dock_Area_Top)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(750, 550)
        Me.Name = "frmMainQBLink"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ArchiOffice <---> QuickBooks  Smart Match"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        CType(Me.grdLinked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbMatch.ResumeLayout(False)
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlDateUnMatchedBQ.ResumeLayout(False)
        Me.pnlDateUnMatchedBQ.PerformLayout()
        CType(Me.dtpUnMatchedTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpMatchedTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpUnMatchedFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpMatchedFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdQuickBooksUnLinked, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdBQUnLinked, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbAOAUnmatch.ResumeLayout(False)
        CType(Me.tcLinkUnLink, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcLinkUnLink.ResumeLayout(False)
        Me.frmMain_Fill_Panel.ResumeLayout(False)
        Me.frmMain_Fill_Panel.PerformLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDateUnMatchedQB.ResumeLayout(False)
        Me.pnlDateUnMatchedQB.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
