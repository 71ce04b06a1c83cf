Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim Appearance144 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance145 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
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
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance77 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance78 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance79 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance80 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance81 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance82 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance83 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance84 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance85 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance86 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance87 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance88 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance89 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance90 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance91 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance92 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance93 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance94 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance95 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance96 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance97 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance98 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance99 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance125 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance126 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance127 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance128 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance129 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance130 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance131 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance132 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance133 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance134 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance135 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance136 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance137 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance138 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance139 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance140 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance141 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance142 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance143 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance160 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance161 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance162 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance163 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance164 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance165 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance166 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance102 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance103 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance104 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance105 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        '
        'cmbInvExp
        '
        Appearance144.BackColor = System.Drawing.SystemColors.Window
        Appearance144.BorderColor = System.Drawing.Color.Silver
        Me.cmbInvExp.DisplayLayout.Override.RowAppearance = Appearance144
        Me.cmbInvExp.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance145.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbInvExp.DisplayLayout.Override.TemplateAddRowAppearance = Appearance145
        Me.cmbInvExp.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbInvExp.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbInvExp.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbInvExp.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbInvExp.Location = New System.Drawing.Point(18, 137)
        Me.cmbInvExp.Name = "cmbInvExp"
        Me.cmbInvExp.Size = New System.Drawing.Size(269, 22)
        Me.cmbInvExp.TabIndex = 1
        Me.cmbInvExp.Text = "Other Income"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(22, 172)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(264, 67)
        Me.Label20.TabIndex = 28
        Me.Label20.Text = "If you select ""Other Liability"" type Income account such as Sales Tax Payable, th" & _
    "en you must select a Vendor that the liability is payable to."
        '
        'cmbInvVendorID
        '
        Appearance5.BackColor = System.Drawing.Color.White
        Me.cmbInvVendorID.Appearance = Appearance5
        Appearance6.BackColor = System.Drawing.SystemColors.Window
        Appearance6.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbInvVendorID.DisplayLayout.Appearance = Appearance6
        Me.cmbInvVendorID.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbInvVendorID.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance7.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance7.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance7.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance7.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbInvVendorID.DisplayLayout.GroupByBox.Appearance = Appearance7
        Appearance8.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbInvVendorID.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance8
        Me.cmbInvVendorID.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance9.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance9.BackColor2 = System.Drawing.SystemColors.Control
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance9.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbInvVendorID.DisplayLayout.GroupByBox.PromptAppearance = Appearance9
        Me.cmbInvVendorID.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbInvVendorID.DisplayLayout.MaxRowScrollRegions = 1
        Appearance10.BackColor = System.Drawing.SystemColors.Window
        Appearance10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbInvVendorID.DisplayLayout.Override.ActiveCellAppearance = Appearance10
        Appearance11.BackColor = System.Drawing.SystemColors.Highlight
        Appearance11.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbInvVendorID.DisplayLayout.Override.ActiveRowAppearance = Appearance11
        Me.cmbInvVendorID.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbInvVendorID.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance12.BackColor = System.Drawing.SystemColors.Window
        Me.cmbInvVendorID.DisplayLayout.Override.CardAreaAppearance = Appearance12
        Appearance13.BorderColor = System.Drawing.Color.Silver
        Appearance13.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbInvVendorID.DisplayLayout.Override.CellAppearance = Appearance13
        Me.cmbInvVendorID.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbInvVendorID.DisplayLayout.Override.CellPadding = 0
        Appearance14.BackColor = System.Drawing.SystemColors.Control
        Appearance14.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance14.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance14.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbInvVendorID.DisplayLayout.Override.GroupByRowAppearance = Appearance14
        Appearance15.TextHAlignAsString = "Left"
        Me.cmbInvVendorID.DisplayLayout.Override.HeaderAppearance = Appearance15
        Me.cmbInvVendorID.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbInvVendorID.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance16.BackColor = System.Drawing.SystemColors.Window
        Appearance16.BorderColor = System.Drawing.Color.Silver
        Me.cmbInvVendorID.DisplayLayout.Override.RowAppearance = Appearance16
        Me.cmbInvVendorID.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance17.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbInvVendorID.DisplayLayout.Override.TemplateAddRowAppearance = Appearance17
        Me.cmbInvVendorID.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbInvVendorID.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbInvVendorID.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbInvVendorID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbInvVendorID.Location = New System.Drawing.Point(18, 137)
        Me.cmbInvVendorID.Name = "cmbInvVendorID"
        Me.cmbInvVendorID.Size = New System.Drawing.Size(269, 22)
        Me.cmbInvVendorID.TabIndex = 27
        Me.cmbInvVendorID.Visible = False
        '
        'cmbInvInc
        '
        Appearance18.BackColor = System.Drawing.Color.White
        Me.cmbInvInc.Appearance = Appearance18
        Appearance19.BackColor = System.Drawing.SystemColors.Window
        Appearance19.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbInvInc.DisplayLayout.Appearance = Appearance19
        Me.cmbInvInc.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbInvInc.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance20.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance20.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance20.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance20.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbInvInc.DisplayLayout.GroupByBox.Appearance = Appearance20
        Appearance21.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbInvInc.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance21
        Me.cmbInvInc.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance22.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance22.BackColor2 = System.Drawing.SystemColors.Control
        Appearance22.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance22.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbInvInc.DisplayLayout.GroupByBox.PromptAppearance = Appearance22
        Me.cmbInvInc.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbInvInc.DisplayLayout.MaxRowScrollRegions = 1
        Appearance23.BackColor = System.Drawing.SystemColors.Window
        Appearance23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbInvInc.DisplayLayout.Override.ActiveCellAppearance = Appearance23
        Appearance24.BackColor = System.Drawing.SystemColors.Highlight
        Appearance24.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbInvInc.DisplayLayout.Override.ActiveRowAppearance = Appearance24
        Me.cmbInvInc.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbInvInc.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance25.BackColor = System.Drawing.SystemColors.Window
        Me.cmbInvInc.DisplayLayout.Override.CardAreaAppearance = Appearance25
        Appearance26.BorderColor = System.Drawing.Color.Silver
        Appearance26.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbInvInc.DisplayLayout.Override.CellAppearance = Appearance26
        Me.cmbInvInc.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbInvInc.DisplayLayout.Override.CellPadding = 0
        Appearance27.BackColor = System.Drawing.SystemColors.Control
        Appearance27.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance27.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance27.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance27.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbInvInc.DisplayLayout.Override.GroupByRowAppearance = Appearance27
        Appearance28.TextHAlignAsString = "Left"
        Me.cmbInvInc.DisplayLayout.Override.HeaderAppearance = Appearance28
        Me.cmbInvInc.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbInvInc.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance29.BackColor = System.Drawing.SystemColors.Window
        Appearance29.BorderColor = System.Drawing.Color.Silver
        Me.cmbInvInc.DisplayLayout.Override.RowAppearance = Appearance29
        Me.cmbInvInc.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance30.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbInvInc.DisplayLayout.Override.TemplateAddRowAppearance = Appearance30
        Me.cmbInvInc.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbInvInc.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbInvInc.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbInvInc.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbInvInc.Location = New System.Drawing.Point(18, 60)
        Me.cmbInvInc.Name = "cmbInvInc"
        Me.cmbInvInc.Size = New System.Drawing.Size(269, 22)
        Me.cmbInvInc.TabIndex = 0
        Me.cmbInvInc.Text = "Other Income"
        '
        'lblInvExpAccount
        '
        Me.lblInvExpAccount.BackColor = System.Drawing.Color.Transparent
        Me.lblInvExpAccount.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblInvExpAccount.Location = New System.Drawing.Point(18, 121)
        Me.lblInvExpAccount.Name = "lblInvExpAccount"
        Me.lblInvExpAccount.Size = New System.Drawing.Size(181, 13)
        Me.lblInvExpAccount.TabIndex = 26
        Me.lblInvExpAccount.Text = "Expense Account"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label21.Location = New System.Drawing.Point(15, 44)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(187, 13)
        Me.Label21.TabIndex = 25
        Me.Label21.Text = "Income Account"
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Controls.Add(Me.GroupBox6)
        Me.UltraTabPageControl6.Controls.Add(Me.GroupBox5)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(515, 561)
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.cmdRemove)
        Me.GroupBox6.Controls.Add(Me.lblPRCurrentAssignment)
        Me.GroupBox6.Controls.Add(Me.cmbEmpGroups)
        Me.GroupBox6.Controls.Add(Me.cmbEmpPayroll)
        Me.GroupBox6.Controls.Add(Me.GroupBox7)
        Me.GroupBox6.Controls.Add(Me.optEmpGroup)
        Me.GroupBox6.Controls.Add(Me.cmdAdd)
        Me.GroupBox6.Controls.Add(Me.optEmp)
        Me.GroupBox6.Location = New System.Drawing.Point(9, 108)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(495, 446)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Payroll Item Assignment Per Employee "
        Me.GroupBox6.Visible = False
        '
        'cmdRemove
        '
        Me.cmdRemove.Location = New System.Drawing.Point(351, 15)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(65, 26)
        Me.cmdRemove.TabIndex = 54
        Me.cmdRemove.Text = "Remove"
        Me.cmdRemove.UseVisualStyleBackColor = True
        '
        'lblPRCurrentAssignment
        '
        Me.lblPRCurrentAssignment.BackColor = System.Drawing.Color.Transparent
        Me.lblPRCurrentAssignment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPRCurrentAssignment.Location = New System.Drawing.Point(6, 75)
        Me.lblPRCurrentAssignment.Name = "lblPRCurrentAssignment"
        Me.lblPRCurrentAssignment.Size = New System.Drawing.Size(475, 14)
        Me.lblPRCurrentAssignment.TabIndex = 42
        Me.lblPRCurrentAssignment.Text = "Assigned Payroll Accounts:"
        '
        'cmbEmpGroups
        '
        Appearance77.BackColor = System.Drawing.Color.White
        Me.cmbEmpGroups.Appearance = Appearance77
        Appearance78.BackColor = System.Drawing.SystemColors.Window
        Appearance78.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbEmpGroups.DisplayLayout.Appearance = Appearance78
        Me.cmbEmpGroups.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbEmpGroups.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance79.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance79.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance79.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance79.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbEmpGroups.DisplayLayout.GroupByBox.Appearance = Appearance79
        Appearance80.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbEmpGroups.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance80
        Me.cmbEmpGroups.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance81.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance81.BackColor2 = System.Drawing.SystemColors.Control
        Appearance81.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance81.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbEmpGroups.DisplayLayout.GroupByBox.PromptAppearance = Appearance81
        Me.cmbEmpGroups.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbEmpGroups.DisplayLayout.MaxRowScrollRegions = 1
        Appearance82.BackColor = System.Drawing.SystemColors.Window
        Appearance82.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbEmpGroups.DisplayLayout.Override.ActiveCellAppearance = Appearance82
        Me.cmbEmpGroups.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbEmpGroups.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance83.BackColor = System.Drawing.SystemColors.Window
        Me.cmbEmpGroups.DisplayLayout.Override.CardAreaAppearance = Appearance83
        Appearance84.BorderColor = System.Drawing.Color.Silver
        Appearance84.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbEmpGroups.DisplayLayout.Override.CellAppearance = Appearance84
        Me.cmbEmpGroups.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbEmpGroups.DisplayLayout.Override.CellPadding = 0
        Appearance85.BackColor = System.Drawing.SystemColors.Control
        Appearance85.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance85.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance85.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance85.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbEmpGroups.DisplayLayout.Override.GroupByRowAppearance = Appearance85
        Appearance86.TextHAlignAsString = "Left"
        Me.cmbEmpGroups.DisplayLayout.Override.HeaderAppearance = Appearance86
        Me.cmbEmpGroups.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbEmpGroups.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance87.BackColor = System.Drawing.SystemColors.Window
        Appearance87.BorderColor = System.Drawing.Color.Silver
        Me.cmbEmpGroups.DisplayLayout.Override.RowAppearance = Appearance87
        Me.cmbEmpGroups.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance88.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbEmpGroups.DisplayLayout.Override.TemplateAddRowAppearance = Appearance88
        Me.cmbEmpGroups.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbEmpGroups.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbEmpGroups.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbEmpGroups.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbEmpGroups.Enabled = False
        Me.cmbEmpGroups.Location = New System.Drawing.Point(190, 47)
        Me.cmbEmpGroups.Name = "cmbEmpGroups"
        Me.cmbEmpGroups.Size = New System.Drawing.Size(297, 22)
        Me.cmbEmpGroups.TabIndex = 1
        Me.cmbEmpGroups.Visible = False
        '
        'cmbEmpPayroll
        '
        Appearance89.BackColor = System.Drawing.Color.White
        Me.cmbEmpPayroll.Appearance = Appearance89
        Appearance90.BackColor = System.Drawing.SystemColors.Window
        Appearance90.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbEmpPayroll.DisplayLayout.Appearance = Appearance90
        Me.cmbEmpPayroll.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbEmpPayroll.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance91.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance91.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance91.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance91.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbEmpPayroll.DisplayLayout.GroupByBox.Appearance = Appearance91
        Appearance92.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbEmpPayroll.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance92
        Me.cmbEmpPayroll.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance93.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance93.BackColor2 = System.Drawing.SystemColors.Control
        Appearance93.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance93.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbEmpPayroll.DisplayLayout.GroupByBox.PromptAppearance = Appearance93
        Me.cmbEmpPayroll.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbEmpPayroll.DisplayLayout.MaxRowScrollRegions = 1
        Appearance94.BackColor = System.Drawing.SystemColors.Window
        Appearance94.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbEmpPayroll.DisplayLayout.Override.ActiveCellAppearance = Appearance94
        Appearance95.BackColor = System.Drawing.SystemColors.Highlight
        Appearance95.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbEmpPayroll.DisplayLayout.Override.ActiveRowAppearance = Appearance95
        Me.cmbEmpPayroll.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbEmpPayroll.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance96.BackColor = System.Drawing.SystemColors.Window
        Me.cmbEmpPayroll.DisplayLayout.Override.CardAreaAppearance = Appearance96
        Appearance97.BorderColor = System.Drawing.Color.Silver
        Appearance97.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbEmpPayroll.DisplayLayout.Override.CellAppearance = Appearance97
        Me.cmbEmpPayroll.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbEmpPayroll.DisplayLayout.Override.CellPadding = 0
        Appearance98.BackColor = System.Drawing.SystemColors.Control
        Appearance98.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance98.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance98.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance98.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbEmpPayroll.DisplayLayout.Override.GroupByRowAppearance = Appearance98
        Appearance99.TextHAlignAsString = "Left"
        Me.cmbEmpPayroll.DisplayLayout.Override.HeaderAppearance = Appearance99
        Me.cmbEmpPayroll.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbEmpPayroll.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance41.BackColor = System.Drawing.SystemColors.Window
        Appearance41.BorderColor = System.Drawing.Color.Silver
        Me.cmbEmpPayroll.DisplayLayout.Override.RowAppearance = Appearance41
        Me.cmbEmpPayroll.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance42.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbEmpPayroll.DisplayLayout.Override.TemplateAddRowAppearance = Appearance42
        Me.cmbEmpPayroll.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbEmpPayroll.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbEmpPayroll.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbEmpPayroll.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbEmpPayroll.Location = New System.Drawing.Point(190, 47)
        Me.cmbEmpPayroll.Name = "cmbEmpPayroll"
        Me.cmbEmpPayroll.Size = New System.Drawing.Size(297, 22)
        Me.cmbEmpPayroll.TabIndex = 0
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lblFlag3)
        Me.GroupBox7.Controls.Add(Me.lblFlag2)
        Me.GroupBox7.Controls.Add(Me.cmbPayrollItems11)
        Me.GroupBox7.Controls.Add(Me.cmbPayrollItems10)
        Me.GroupBox7.Controls.Add(Me.cmbPayrollItems9)
        Me.GroupBox7.Controls.Add(Me.cmbPayrollItems7)
        Me.GroupBox7.Controls.Add(Me.cmbPayrollItems6)
        Me.GroupBox7.Controls.Add(Me.cmbPayrollItems5)
        Me.GroupBox7.Controls.Add(Me.cmbPayrollItems4)
        Me.GroupBox7.Controls.Add(Me.cmbPayrollItems3)
        Me.GroupBox7.Controls.Add(Me.cmbPayrollItems2)
        Me.GroupBox7.Controls.Add(Me.cmbPayrollItems1)
        Me.GroupBox7.Controls.Add(Me.lblFlag1)
        Me.GroupBox7.Controls.Add(Me.Label31)
        Me.GroupBox7.Controls.Add(Me.Label30)
        Me.GroupBox7.Controls.Add(Me.Label29)
        Me.GroupBox7.Controls.Add(Me.Label28)
        Me.GroupBox7.Controls.Add(Me.Label27)
        Me.GroupBox7.Controls.Add(Me.Label26)
        Me.GroupBox7.Controls.Add(Me.Label25)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 92)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(481, 348)
        Me.GroupBox7.TabIndex = 34
        Me.GroupBox7.TabStop = False
        '
        'lblFlag3
        '
        Me.lblFlag3.BackColor = System.Drawing.Color.Transparent
        Me.lblFlag3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlag3.Location = New System.Drawing.Point(17, 269)
        Me.lblFlag3.Name = "lblFlag3"
        Me.lblFlag3.Size = New System.Drawing.Size(179, 13)
        Me.lblFlag3.TabIndex = 53
        Me.lblFlag3.Text = "Flag 3"
        Me.lblFlag3.Visible = False
        '
        'lblFlag2
        '
        Me.lblFlag2.BackColor = System.Drawing.Color.Transparent
        Me.lblFlag2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlag2.Location = New System.Drawing.Point(17, 241)
        Me.lblFlag2.Name = "lblFlag2"
        Me.lblFlag2.Size = New System.Drawing.Size(179, 13)
        Me.lblFlag2.TabIndex = 52
        Me.lblFlag2.Text = "Flag 2"
        Me.lblFlag2.Visible = False
        '
        'cmbPayrollItems11
        '
        Appearance125.BackColor = System.Drawing.Color.White
        Me.cmbPayrollItems11.Appearance = Appearance125
        Appearance126.BackColor = System.Drawing.SystemColors.Window
        Appearance126.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbPayrollItems11.DisplayLayout.Appearance = Appearance126
        Me.cmbPayrollItems11.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbPayrollItems11.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance127.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance127.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance127.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance127.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbPayrollItems11.DisplayLayout.GroupByBox.Appearance = Appearance127
        Appearance128.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbPayrollItems11.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance128
        Me.cmbPayrollItems11.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance129.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance129.BackColor2 = System.Drawing.SystemColors.Control
        Appearance129.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance129.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbPayrollItems11.DisplayLayout.GroupByBox.PromptAppearance = Appearance129
        Me.cmbPayrollItems11.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbPayrollItems11.DisplayLayout.MaxRowScrollRegions = 1
        Appearance130.BackColor = System.Drawing.SystemColors.Window
        Appearance130.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbPayrollItems11.DisplayLayout.Override.ActiveCellAppearance = Appearance130
        Appearance131.BackColor = System.Drawing.SystemColors.Highlight
        Appearance131.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbPayrollItems11.DisplayLayout.Override.ActiveRowAppearance = Appearance131
        Me.cmbPayrollItems11.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbPayrollItems11.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance132.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPayrollItems11.DisplayLayout.Override.CardAreaAppearance = Appearance132
        Appearance133.BorderColor = System.Drawing.Color.Silver
        Appearance133.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbPayrollItems11.DisplayLayout.Override.CellAppearance = Appearance133
        Me.cmbPayrollItems11.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbPayrollItems11.DisplayLayout.Override.CellPadding = 0
        Appearance134.BackColor = System.Drawing.SystemColors.Control
        Appearance134.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance134.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance134.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance134.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbPayrollItems11.DisplayLayout.Override.GroupByRowAppearance = Appearance134
        Appearance135.TextHAlignAsString = "Left"
        Me.cmbPayrollItems11.DisplayLayout.Override.HeaderAppearance = Appearance135
        Me.cmbPayrollItems11.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbPayrollItems11.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance136.BackColor = System.Drawing.SystemColors.Window
        Appearance136.BorderColor = System.Drawing.Color.Silver
        Me.cmbPayrollItems11.DisplayLayout.Override.RowAppearance = Appearance136
        Me.cmbPayrollItems11.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance137.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbPayrollItems11.DisplayLayout.Override.TemplateAddRowAppearance = Appearance137
        Me.cmbPayrollItems11.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbPayrollItems11.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbPayrollItems11.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbPayrollItems11.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbPayrollItems11.Location = New System.Drawing.Point(202, 264)
        Me.cmbPayrollItems11.Name = "cmbPayrollItems11"
        Me.cmbPayrollItems11.Size = New System.Drawing.Size(188, 22)
        Me.cmbPayrollItems11.TabIndex = 10
        Me.cmbPayrollItems11.Visible = False
        '
        'cmbPayrollItems10
        '
        Appearance138.BackColor = System.Drawing.Color.White
        Me.cmbPayrollItems10.Appearance = Appearance138
        Appearance139.BackColor = System.Drawing.SystemColors.Window
        Appearance139.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbPayrollItems10.DisplayLayout.Appearance = Appearance139
        Me.cmbPayrollItems10.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbPayrollItems10.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance140.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance140.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance140.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance140.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbPayrollItems10.DisplayLayout.GroupByBox.Appearance = Appearance140
        Appearance141.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbPayrollItems10.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance141
        Me.cmbPayrollItems10.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance142.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance142.BackColor2 = System.Drawing.SystemColors.Control
        Appearance142.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance142.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbPayrollItems10.DisplayLayout.GroupByBox.PromptAppearance = Appearance142
        Me.cmbPayrollItems10.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbPayrollItems10.DisplayLayout.MaxRowScrollRegions = 1
        Appearance143.BackColor = System.Drawing.SystemColors.Window
        Appearance143.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbPayrollItems10.DisplayLayout.Override.ActiveCellAppearance = Appearance143
        Appearance160.BackColor = System.Drawing.SystemColors.Highlight
        Appearance160.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbPayrollItems10.DisplayLayout.Override.ActiveRowAppearance = Appearance160
        Me.cmbPayrollItems10.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbPayrollItems10.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance161.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPayrollItems10.DisplayLayout.Override.CardAreaAppearance = Appearance161
        Appearance162.BorderColor = System.Drawing.Color.Silver
        Appearance162.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbPayrollItems10.DisplayLayout.Override.CellAppearance = Appearance162
        Me.cmbPayrollItems10.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbPayrollItems10.DisplayLayout.Override.CellPadding = 0
        Appearance163.BackColor = System.Drawing.SystemColors.Control
        Appearance163.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance163.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance163.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance163.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbPayrollItems10.DisplayLayout.Override.GroupByRowAppearance = Appearance163
        Appearance164.TextHAlignAsString = "Left"
        Me.cmbPayrollItems10.DisplayLayout.Override.HeaderAppearance = Appearance164
        Me.cmbPayrollItems10.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbPayrollItems10.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance165.BackColor = System.Drawing.SystemColors.Window
        Appearance165.BorderColor = System.Drawing.Color.Silver
        Me.cmbPayrollItems10.DisplayLayout.Override.RowAppearance = Appearance165
        Me.cmbPayrollItems10.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance166.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbPayrollItems10.DisplayLayout.Override.TemplateAddRowAppearance = Appearance166
        Me.cmbPayrollItems10.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbPayrollItems10.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbPayrollItems10.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbPayrollItems10.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbPayrollItems10.Location = New System.Drawing.Point(202, 236)
        Me.cmbPayrollItems10.Name = "cmbPayrollItems10"
        Me.cmbPayrollItems10.Size = New System.Drawing.Size(188, 22)
        Me.cmbPayrollItems10.TabIndex = 9
        Me.cmbPayrollItems10.Visible = False
        '
        'cmbPayrollItems9
        '
        Appearance102.BackColor = System.Drawing.Color.White
        Me.cmbPayrollItems9.Appearance = Appearance102
        Appearance103.BackColor = System.Drawing.SystemColors.Window
        Appearance103.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbPayrollItems9.DisplayLayout.Appearance = Appearance103
        Me.cmbPayrollItems9.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbPayrollItems9.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance104.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance104.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance104.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance104.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbPayrollItems9.DisplayLayout.GroupByBox.Appearance = Appearance104
        Appearance105.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbPayrollItems9.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance105
        Me.cmbPayrollItems9.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
    End Sub

End Class
