Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart10()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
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
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Override1 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraToolbar4 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("TB")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Appearance1.BackColor = System.Drawing.SystemColors.Highlight
        Appearance1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbPAItem2.DisplayLayout.Override.ActiveRowAppearance = Appearance1
        Me.cmbPAItem2.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbPAItem2.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPAItem2.DisplayLayout.Override.CardAreaAppearance = Appearance2
        Appearance3.BorderColor = System.Drawing.Color.Silver
        Appearance3.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbPAItem2.DisplayLayout.Override.CellAppearance = Appearance3
        Me.cmbPAItem2.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbPAItem2.DisplayLayout.Override.CellPadding = 0
        Appearance4.BackColor = System.Drawing.SystemColors.Control
        Appearance4.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance4.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance4.BackGradientStyle = CType(1, Infragistics.Win.GradientStyle)
        Appearance4.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbPAItem2.DisplayLayout.Override.GroupByRowAppearance = Appearance4
        Appearance5.TextHAlignAsString = "Left"
        Me.cmbPAItem2.DisplayLayout.Override.HeaderAppearance = Appearance5
        Me.cmbPAItem2.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbPAItem2.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.XPThemed
        Appearance6.BackColor = System.Drawing.SystemColors.Window
        Appearance6.BorderColor = System.Drawing.Color.Silver
        Me.cmbPAItem2.DisplayLayout.Override.RowAppearance = Appearance6
        Me.cmbPAItem2.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance7.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbPAItem2.DisplayLayout.Override.TemplateAddRowAppearance = Appearance7
        Me.cmbPAItem2.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbPAItem2.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbPAItem2.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbPAItem2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbPAItem2.LimitToList = True
        Me.cmbPAItem2.Location = New System.Drawing.Point(184, 44)
        Me.cmbPAItem2.Name = "cmbPAItem2"
        Me.cmbPAItem2.Size = New System.Drawing.Size(199, 22)
        Me.cmbPAItem2.TabIndex = 3
        Me.cmbPAItem1.AllowNull = Infragistics.Win.DefaultableBoolean.[True]
        Appearance8.BackColor = System.Drawing.Color.White
        Me.cmbPAItem1.Appearance = Appearance8
        Appearance9.BackColor = System.Drawing.SystemColors.Window
        Appearance9.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbPAItem1.DisplayLayout.Appearance = Appearance9
        Me.cmbPAItem1.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbPAItem1.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance10.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance10.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance10.BackGradientStyle = CType(1, Infragistics.Win.GradientStyle)
        Appearance10.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbPAItem1.DisplayLayout.GroupByBox.Appearance = Appearance10
        Appearance11.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbPAItem1.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance11
        Me.cmbPAItem1.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance12.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance12.BackColor2 = System.Drawing.SystemColors.Control
        Appearance12.BackGradientStyle = CType(1, Infragistics.Win.GradientStyle)
        Appearance12.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbPAItem1.DisplayLayout.GroupByBox.PromptAppearance = Appearance12
        Me.cmbPAItem1.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbPAItem1.DisplayLayout.MaxRowScrollRegions = 1
        Appearance13.BackColor = System.Drawing.SystemColors.Window
        Appearance13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbPAItem1.DisplayLayout.Override.ActiveCellAppearance = Appearance13
        Appearance14.BackColor = System.Drawing.SystemColors.Highlight
        Appearance14.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbPAItem1.DisplayLayout.Override.ActiveRowAppearance = Appearance14
        Me.cmbPAItem1.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbPAItem1.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance15.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPAItem1.DisplayLayout.Override.CardAreaAppearance = Appearance15
        Appearance16.BorderColor = System.Drawing.Color.Silver
        Appearance16.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbPAItem1.DisplayLayout.Override.CellAppearance = Appearance16
        Me.cmbPAItem1.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbPAItem1.DisplayLayout.Override.CellPadding = 0
        Appearance17.BackColor = System.Drawing.SystemColors.Control
        Appearance17.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance17.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance17.BackGradientStyle = CType(1, Infragistics.Win.GradientStyle)
        Appearance17.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbPAItem1.DisplayLayout.Override.GroupByRowAppearance = Appearance17
        Appearance18.TextHAlignAsString = "Left"
        Me.cmbPAItem1.DisplayLayout.Override.HeaderAppearance = Appearance18
        Me.cmbPAItem1.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbPAItem1.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.XPThemed
        Appearance19.BackColor = System.Drawing.SystemColors.Window
        Appearance19.BorderColor = System.Drawing.Color.Silver
        Me.cmbPAItem1.DisplayLayout.Override.RowAppearance = Appearance19
        Me.cmbPAItem1.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance20.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbPAItem1.DisplayLayout.Override.TemplateAddRowAppearance = Appearance20
        Me.cmbPAItem1.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbPAItem1.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbPAItem1.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbPAItem1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbPAItem1.LimitToList = True
        Me.cmbPAItem1.Location = New System.Drawing.Point(184, 13)
        Me.cmbPAItem1.Name = "cmbPAItem1"
        Me.cmbPAItem1.Size = New System.Drawing.Size(199, 22)
        Me.cmbPAItem1.TabIndex = 2
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(22, 235)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(156, 13)
        Me.Label36.TabIndex = 48
        Me.Label36.Text = "Retainers Applied/Paid"
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(22, 204)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(156, 13)
        Me.Label37.TabIndex = 47
        Me.Label37.Text = "Invoice Discount"
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(22, 173)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(156, 13)
        Me.Label38.TabIndex = 46
        Me.Label38.Text = "Main Expense Tax"
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(22, 142)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(156, 13)
        Me.Label39.TabIndex = 45
        Me.Label39.Text = "Main Service Tax"
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(22, 111)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(156, 13)
        Me.Label40.TabIndex = 44
        Me.Label40.Text = "Expense Tax Amount"
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Location = New System.Drawing.Point(22, 80)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(156, 13)
        Me.Label41.TabIndex = 43
        Me.Label41.Text = "Expense Amount"
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.Location = New System.Drawing.Point(22, 49)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(156, 13)
        Me.Label42.TabIndex = 42
        Me.Label42.Text = "Service Tax Amount"
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label43.Location = New System.Drawing.Point(22, 18)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(156, 13)
        Me.Label43.TabIndex = 41
        Me.Label43.Text = "Service Amount"
        Me.optPAPG.Enabled = False
        Me.optPAPG.Location = New System.Drawing.Point(31, 50)
        Me.optPAPG.Name = "optPAPG"
        Me.optPAPG.Size = New System.Drawing.Size(153, 17)
        Me.optPAPG.TabIndex = 14
        Me.optPAPG.Text = "Project Group"
        Me.optPAPG.UseVisualStyleBackColor = True
        Me.optPAProject.Checked = True
        Me.optPAProject.Location = New System.Drawing.Point(31, 22)
        Me.optPAProject.Name = "optPAProject"
        Me.optPAProject.Size = New System.Drawing.Size(153, 17)
        Me.optPAProject.TabIndex = 13
        Me.optPAProject.TabStop = True
        Me.optPAProject.Text = "Project"
        Me.optPAProject.UseVisualStyleBackColor = True
        Me.frmSettings_Fill_Panel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.frmSettings_Fill_Panel.Controls.Add(Me.tvMain)
        Me.frmSettings_Fill_Panel.Controls.Add(Me.tabSettings)
        Me.frmSettings_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmSettings_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmSettings_Fill_Panel.Location = New System.Drawing.Point(0, 52)
        Me.frmSettings_Fill_Panel.Name = "frmSettings_Fill_Panel"
        Me.frmSettings_Fill_Panel.Size = New System.Drawing.Size(707, 564)
        Me.frmSettings_Fill_Panel.TabIndex = 0
        Me.tvMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance21.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tvMain.Appearance = Appearance21
        Me.tvMain.HideSelection = False
        Me.tvMain.Location = New System.Drawing.Point(3, 4)
        Me.tvMain.Name = "tvMain"
        Appearance22.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Appearance22.BackColor2 = System.Drawing.Color.Orange
        Appearance22.BackGradientStyle = CType(7, Infragistics.Win.GradientStyle)
        Appearance22.ForeColor = System.Drawing.Color.Black
        Override1.SelectedNodeAppearance = Appearance22
        Me.tvMain.Override = Override1
        Me.tvMain.Size = New System.Drawing.Size(182, 557)
        Me.tvMain.TabIndex = 0
        Me.tabSettings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabSettings.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabSettings.Controls.Add(Me.UltraTabPageControl1)
        Me.tabSettings.Controls.Add(Me.UltraTabPageControl2)
        Me.tabSettings.Controls.Add(Me.UltraTabPageControl3)
        Me.tabSettings.Controls.Add(Me.UltraTabPageControl4)
        Me.tabSettings.Controls.Add(Me.UltraTabPageControl5)
        Me.tabSettings.Controls.Add(Me.UltraTabPageControl6)
        Me.tabSettings.Controls.Add(Me.UltraTabPageControl7)
        Me.tabSettings.Controls.Add(Me.UltraTabPageControl8)
        Me.tabSettings.Location = New System.Drawing.Point(187, -24)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabSettings.Size = New System.Drawing.Size(517, 584)
        Me.tabSettings.Style = CType(13, Infragistics.Win.UltraWinTabControl.UltraTabControlStyle)
        Me.tabSettings.TabIndex = 0
        UltraTab1.Key = "tabFilters"
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Filters"
        UltraTab2.Key = "tabDefAccounts"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Default Accounts"
        UltraTab3.Key = "tabACAccounts"
        UltraTab3.TabPage = Me.UltraTabPageControl3
        UltraTab3.Text = "Activity"
        UltraTab4.Key = "tabExpAccounts"
        UltraTab4.TabPage = Me.UltraTabPageControl4
        UltraTab4.Text = "Expense"
        UltraTab5.Key = "tabInvoice"
        UltraTab5.TabPage = Me.UltraTabPageControl5
        UltraTab5.Text = "Invoice"
        UltraTab6.Key = "tabPayroll"
        UltraTab6.TabPage = Me.UltraTabPageControl6
        UltraTab6.Text = "Payroll"
        UltraTab7.Key = "tabClass"
        UltraTab7.TabPage = Me.UltraTabPageControl7
        UltraTab7.Text = "Class"
        UltraTab8.Key = "tabProjectAccounts"
        UltraTab8.TabPage = Me.UltraTabPageControl8
        UltraTab8.Text = "Accounts"
        Me.tabSettings.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5, UltraTab6, UltraTab7, UltraTab8})
        Me.tabSettings.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(515, 561)
        Me._frmSettings_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSettings_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmSettings_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmSettings_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSettings_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 52)
        Me._frmSettings_Toolbars_Dock_Area_Left.Name = "_frmSettings_Toolbars_Dock_Area_Left"
        Me._frmSettings_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 564)
        Me._frmSettings_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.SettingsKey = "frmSettings.TB"
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar4.DockedColumn = 0
        UltraToolbar4.DockedRow = 0
        ButtonTool12.InstanceProps.IsFirstInGroup = True
        UltraToolbar4.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool11, ButtonTool12, ButtonTool13})
        UltraToolbar4.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.CaptionPlacement = CType(2, Infragistics.Win.TextPlacement)
        UltraToolbar4.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar4.Settings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        UltraToolbar4.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar4})
        Appearance23.Image = CType(resources.GetObject("Appearance689.Image"), Object)
        ButtonTool1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance23
        ButtonTool1.SharedPropsInternal.Caption = "Help"
        Appearance24.Image = CType(resources.GetObject("Appearance690.Image"), Object)
        ButtonTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance24
        ButtonTool2.SharedPropsInternal.Caption = "Save"
        Appearance25.Image = CType(resources.GetObject("Appearance691.Image"), Object)
        ButtonTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance25
        ButtonTool3.SharedPropsInternal.Caption = "Close"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3})
        Me._frmSettings_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSettings_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmSettings_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmSettings_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSettings_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(707, 52)
        Me._frmSettings_Toolbars_Dock_Area_Right.Name = "_frmSettings_Toolbars_Dock_Area_Right"
        Me._frmSettings_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 564)
        Me._frmSettings_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        Me._frmSettings_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSettings_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmSettings_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmSettings_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSettings_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmSettings_Toolbars_Dock_Area_Top.Name = "_frmSettings_Toolbars_Dock_Area_Top"
        Me._frmSettings_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(707, 52)
        Me._frmSettings_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        Me._frmSettings_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSettings_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmSettings_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmSettings_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSettings_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 616)
        Me._frmSettings_Toolbars_Dock_Area_Bottom.Name = "_frmSettings_Toolbars_Dock_Area_Bottom"
        Me._frmSettings_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(707, 0)
        Me._frmSettings_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        Me.diaFileOpen.FileName = "OpenFileDialog1"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(707, 616)
        Me.Controls.Add(Me.frmSettings_Fill_Panel)
        Me.Controls.Add(Me._frmSettings_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmSettings_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmSettings_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmSettings_Toolbars_Dock_Area_Top)
        Me.MinimumSize = New System.Drawing.Size(715, 650)
        Me.Name = "frmSettings"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ArchiOffice - QuickBooks Integration Settings"
        CType(Me.grdConType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        CType(Me.txtConType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOtherSettings.ResumeLayout(False)
        Me.grpOtherSettings.PerformLayout()
        Me.grpOtherFilters.ResumeLayout(False)
        Me.frameFilter4.ResumeLayout(False)
        Me.frameFilter4.PerformLayout()
        CType(Me.cmbFilter4b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFilter4a, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frameFilter3.ResumeLayout(False)
        Me.frameFilter3.PerformLayout()
        CType(Me.cmbFilter3b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFilter3a, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frameFilter2.ResumeLayout(False)
        Me.frameFilter2.PerformLayout()
        CType(Me.cmbFilter2b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFilter2a, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frameFilter1.ResumeLayout(False)
        Me.frameFilter1.PerformLayout()
        CType(Me.cmbFilter1b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFilter1a, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDateFilters.ResumeLayout(False)
        Me.frameDate2.ResumeLayout(False)
        Me.frameDate2.PerformLayout()
        CType(Me.cmbDate2b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDate2a, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frameDate1.ResumeLayout(False)
        Me.frameDate1.PerformLayout()
        CType(Me.cmbdate1b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDate1a, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOverwrite.ResumeLayout(False)
        Me.grpOptions.ResumeLayout(False)
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.cmbGP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbGP3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cmbGP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbGP1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.UltraTabPageControl3.PerformLayout()
        CType(Me.cmbACExp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbACInc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdActivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.UltraTabPageControl4.PerformLayout()
        CType(Me.cmbECExp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbECInc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdExpCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdInvItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.cmbInvExp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbInvVendorID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbInvInc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl6.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.cmbEmpGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEmpPayroll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.cmbPayrollItems11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPayrollItems10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPayrollItems9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPayrollItems7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPayrollItems6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPayrollItems5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPayrollItems4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPayrollItems3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPayrollItems2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPayrollItems1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.cmbPayrollAcct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPayroll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl7.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.cmbClassIG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbClassItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.cmbClassPG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbClassProjects, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdProjects, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl8.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        CType(Me.cmbPAPG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPAProject, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.cmbPAItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPAItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPAItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPAItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPAItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPAItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPAItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPAItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPAItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPAItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPAItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPAItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmSettings_Fill_Panel.ResumeLayout(False)
        CType(Me.tvMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
