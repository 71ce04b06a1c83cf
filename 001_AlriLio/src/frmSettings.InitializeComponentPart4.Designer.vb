Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Dim Appearance76 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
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
        Dim Appearance100 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance101 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance102 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance103 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance104 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance105 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance106 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance107 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance108 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance109 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance110 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance111 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance112 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance113 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance114 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance115 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance116 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance117 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance118 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance119 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance120 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance121 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance122 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance123 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance124 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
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
        '
        'cmbACExp
        '
        Appearance76.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance76.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance76.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance76.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbACExp.DisplayLayout.GroupByBox.Appearance = Appearance76
        Appearance77.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbACExp.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance77
        Me.cmbACExp.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance78.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance78.BackColor2 = System.Drawing.SystemColors.Control
        Appearance78.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance78.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbACExp.DisplayLayout.GroupByBox.PromptAppearance = Appearance78
        Me.cmbACExp.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbACExp.DisplayLayout.MaxRowScrollRegions = 1
        Appearance79.BackColor = System.Drawing.SystemColors.Window
        Appearance79.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbACExp.DisplayLayout.Override.ActiveCellAppearance = Appearance79
        Appearance80.BackColor = System.Drawing.SystemColors.Highlight
        Appearance80.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbACExp.DisplayLayout.Override.ActiveRowAppearance = Appearance80
        Me.cmbACExp.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbACExp.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance81.BackColor = System.Drawing.SystemColors.Window
        Me.cmbACExp.DisplayLayout.Override.CardAreaAppearance = Appearance81
        Appearance82.BorderColor = System.Drawing.Color.Silver
        Appearance82.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbACExp.DisplayLayout.Override.CellAppearance = Appearance82
        Me.cmbACExp.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.cmbACExp.DisplayLayout.Override.CellPadding = 0
        Appearance83.BackColor = System.Drawing.SystemColors.Control
        Appearance83.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance83.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance83.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance83.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbACExp.DisplayLayout.Override.GroupByRowAppearance = Appearance83
        Appearance84.TextHAlignAsString = "Left"
        Me.cmbACExp.DisplayLayout.Override.HeaderAppearance = Appearance84
        Me.cmbACExp.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.cmbACExp.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance85.BackColor = System.Drawing.SystemColors.Window
        Appearance85.BorderColor = System.Drawing.Color.Silver
        Me.cmbACExp.DisplayLayout.Override.RowAppearance = Appearance85
        Me.cmbACExp.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance86.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbACExp.DisplayLayout.Override.TemplateAddRowAppearance = Appearance86
        Me.cmbACExp.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbACExp.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbACExp.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbACExp.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbACExp.Location = New System.Drawing.Point(241, 338)
        Me.cmbACExp.Name = "cmbACExp"
        Me.cmbACExp.Size = New System.Drawing.Size(269, 22)
        Me.cmbACExp.TabIndex = 2
        '
        'cmbACInc
        '
        Me.cmbACInc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance87.BackColor = System.Drawing.Color.White
        Me.cmbACInc.Appearance = Appearance87
        Appearance88.BackColor = System.Drawing.SystemColors.Window
        Appearance88.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbACInc.DisplayLayout.Appearance = Appearance88
        Me.cmbACInc.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbACInc.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance89.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance89.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance89.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance89.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbACInc.DisplayLayout.GroupByBox.Appearance = Appearance89
        Appearance90.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbACInc.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance90
        Me.cmbACInc.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance91.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance91.BackColor2 = System.Drawing.SystemColors.Control
        Appearance91.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance91.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbACInc.DisplayLayout.GroupByBox.PromptAppearance = Appearance91
        Me.cmbACInc.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbACInc.DisplayLayout.MaxRowScrollRegions = 1
        Appearance92.BackColor = System.Drawing.SystemColors.Window
        Appearance92.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbACInc.DisplayLayout.Override.ActiveCellAppearance = Appearance92
        Appearance93.BackColor = System.Drawing.SystemColors.Highlight
        Appearance93.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbACInc.DisplayLayout.Override.ActiveRowAppearance = Appearance93
        Me.cmbACInc.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbACInc.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance94.BackColor = System.Drawing.SystemColors.Window
        Me.cmbACInc.DisplayLayout.Override.CardAreaAppearance = Appearance94
        Appearance95.BorderColor = System.Drawing.Color.Silver
        Appearance95.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbACInc.DisplayLayout.Override.CellAppearance = Appearance95
        Me.cmbACInc.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.cmbACInc.DisplayLayout.Override.CellPadding = 0
        Appearance96.BackColor = System.Drawing.SystemColors.Control
        Appearance96.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance96.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance96.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance96.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbACInc.DisplayLayout.Override.GroupByRowAppearance = Appearance96
        Appearance97.TextHAlignAsString = "Left"
        Me.cmbACInc.DisplayLayout.Override.HeaderAppearance = Appearance97
        Me.cmbACInc.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.cmbACInc.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance98.BackColor = System.Drawing.SystemColors.Window
        Appearance98.BorderColor = System.Drawing.Color.Silver
        Me.cmbACInc.DisplayLayout.Override.RowAppearance = Appearance98
        Me.cmbACInc.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance99.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbACInc.DisplayLayout.Override.TemplateAddRowAppearance = Appearance99
        Me.cmbACInc.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbACInc.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbACInc.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbACInc.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbACInc.Location = New System.Drawing.Point(241, 236)
        Me.cmbACInc.Name = "cmbACInc"
        Me.cmbACInc.Size = New System.Drawing.Size(269, 22)
        Me.cmbACInc.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label16.Location = New System.Drawing.Point(241, 322)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(266, 13)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Expense Account for Services Invoiced"
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label15.Location = New System.Drawing.Point(238, 220)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(269, 13)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "Income Account for Services Invoiced"
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(238, 30)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(269, 181)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = resources.GetString("Label14.Text")
        '
        'grdActivity
        '
        Me.grdActivity.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance100.BackColor = System.Drawing.Color.White
        Me.grdActivity.DisplayLayout.Appearance = Appearance100
        Me.grdActivity.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdActivity.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdActivity.DisplayLayout.MaxColScrollRegions = 1
        Me.grdActivity.DisplayLayout.MaxRowScrollRegions = 1
        Appearance101.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdActivity.DisplayLayout.Override.CellAppearance = Appearance101
        Me.grdActivity.DisplayLayout.Override.CellPadding = 0
        Me.grdActivity.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.grdActivity.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdActivity.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdActivity.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdActivity.Location = New System.Drawing.Point(7, 12)
        Me.grdActivity.Name = "grdActivity"
        Me.grdActivity.Size = New System.Drawing.Size(214, 564)
        Me.grdActivity.TabIndex = 0
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.cmbECExp)
        Me.UltraTabPageControl4.Controls.Add(Me.cmbECInc)
        Me.UltraTabPageControl4.Controls.Add(Me.Label18)
        Me.UltraTabPageControl4.Controls.Add(Me.Label19)
        Me.UltraTabPageControl4.Controls.Add(Me.Label17)
        Me.UltraTabPageControl4.Controls.Add(Me.grdExpCode)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(515, 561)
        '
        'cmbECExp
        '
        Me.cmbECExp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance102.BackColor = System.Drawing.Color.White
        Me.cmbECExp.Appearance = Appearance102
        Appearance103.BackColor = System.Drawing.SystemColors.Window
        Appearance103.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbECExp.DisplayLayout.Appearance = Appearance103
        Me.cmbECExp.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbECExp.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance104.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance104.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance104.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance104.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbECExp.DisplayLayout.GroupByBox.Appearance = Appearance104
        Appearance105.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbECExp.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance105
        Me.cmbECExp.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance106.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance106.BackColor2 = System.Drawing.SystemColors.Control
        Appearance106.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance106.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbECExp.DisplayLayout.GroupByBox.PromptAppearance = Appearance106
        Me.cmbECExp.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbECExp.DisplayLayout.MaxRowScrollRegions = 1
        Appearance107.BackColor = System.Drawing.SystemColors.Window
        Appearance107.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbECExp.DisplayLayout.Override.ActiveCellAppearance = Appearance107
        Appearance108.BackColor = System.Drawing.SystemColors.Highlight
        Appearance108.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbECExp.DisplayLayout.Override.ActiveRowAppearance = Appearance108
        Me.cmbECExp.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbECExp.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance109.BackColor = System.Drawing.SystemColors.Window
        Me.cmbECExp.DisplayLayout.Override.CardAreaAppearance = Appearance109
        Appearance110.BorderColor = System.Drawing.Color.Silver
        Appearance110.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbECExp.DisplayLayout.Override.CellAppearance = Appearance110
        Me.cmbECExp.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.cmbECExp.DisplayLayout.Override.CellPadding = 0
        Appearance111.BackColor = System.Drawing.SystemColors.Control
        Appearance111.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance111.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance111.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance111.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbECExp.DisplayLayout.Override.GroupByRowAppearance = Appearance111
        Appearance112.TextHAlignAsString = "Left"
        Me.cmbECExp.DisplayLayout.Override.HeaderAppearance = Appearance112
        Me.cmbECExp.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.cmbECExp.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance113.BackColor = System.Drawing.SystemColors.Window
        Appearance113.BorderColor = System.Drawing.Color.Silver
        Me.cmbECExp.DisplayLayout.Override.RowAppearance = Appearance113
        Me.cmbECExp.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance114.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbECExp.DisplayLayout.Override.TemplateAddRowAppearance = Appearance114
        Me.cmbECExp.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbECExp.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbECExp.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbECExp.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbECExp.Location = New System.Drawing.Point(241, 339)
        Me.cmbECExp.Name = "cmbECExp"
        Me.cmbECExp.Size = New System.Drawing.Size(269, 22)
        Me.cmbECExp.TabIndex = 2
        '
        'cmbECInc
        '
        Me.cmbECInc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance115.BackColor = System.Drawing.Color.White
        Me.cmbECInc.Appearance = Appearance115
        Appearance116.BackColor = System.Drawing.SystemColors.Window
        Appearance116.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbECInc.DisplayLayout.Appearance = Appearance116
        Me.cmbECInc.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbECInc.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance117.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance117.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance117.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance117.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbECInc.DisplayLayout.GroupByBox.Appearance = Appearance117
        Appearance118.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbECInc.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance118
        Me.cmbECInc.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance119.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance119.BackColor2 = System.Drawing.SystemColors.Control
        Appearance119.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance119.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbECInc.DisplayLayout.GroupByBox.PromptAppearance = Appearance119
        Me.cmbECInc.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbECInc.DisplayLayout.MaxRowScrollRegions = 1
        Appearance120.BackColor = System.Drawing.SystemColors.Window
        Appearance120.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbECInc.DisplayLayout.Override.ActiveCellAppearance = Appearance120
        Appearance121.BackColor = System.Drawing.SystemColors.Highlight
        Appearance121.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbECInc.DisplayLayout.Override.ActiveRowAppearance = Appearance121
        Me.cmbECInc.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbECInc.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance122.BackColor = System.Drawing.SystemColors.Window
        Me.cmbECInc.DisplayLayout.Override.CardAreaAppearance = Appearance122
        Appearance123.BorderColor = System.Drawing.Color.Silver
        Appearance123.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbECInc.DisplayLayout.Override.CellAppearance = Appearance123
        Me.cmbECInc.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.cmbECInc.DisplayLayout.Override.CellPadding = 0
        Appearance124.BackColor = System.Drawing.SystemColors.Control
        Appearance124.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance124.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance124.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance124.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbECInc.DisplayLayout.Override.GroupByRowAppearance = Appearance124
        Appearance125.TextHAlignAsString = "Left"
        Me.cmbECInc.DisplayLayout.Override.HeaderAppearance = Appearance125
        Me.cmbECInc.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.cmbECInc.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance126.BackColor = System.Drawing.SystemColors.Window
        Appearance126.BorderColor = System.Drawing.Color.Silver
        Me.cmbECInc.DisplayLayout.Override.RowAppearance = Appearance126
        Me.cmbECInc.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance127.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbECInc.DisplayLayout.Override.TemplateAddRowAppearance = Appearance127
        Me.cmbECInc.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbECInc.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbECInc.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbECInc.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbECInc.Location = New System.Drawing.Point(241, 238)
        Me.cmbECInc.Name = "cmbECInc"
        Me.cmbECInc.Size = New System.Drawing.Size(269, 22)
        Me.cmbECInc.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label18.Location = New System.Drawing.Point(241, 322)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(266, 13)
        Me.Label18.TabIndex = 22
        Me.Label18.Text = "Expense Account for Services Invoiced"
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label19.Location = New System.Drawing.Point(238, 222)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(269, 13)
        Me.Label19.TabIndex = 21
        Me.Label19.Text = "Income Account for Services Invoiced"
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(238, 30)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(269, 181)
        Me.Label17.TabIndex = 17
        Me.Label17.Text = resources.GetString("Label17.Text")
        '
        'grdExpCode
        '
        Me.grdExpCode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance128.BackColor = System.Drawing.Color.White
        Me.grdExpCode.DisplayLayout.Appearance = Appearance128
        Me.grdExpCode.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdExpCode.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdExpCode.DisplayLayout.MaxColScrollRegions = 1
        Me.grdExpCode.DisplayLayout.MaxRowScrollRegions = 1
        Appearance129.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdExpCode.DisplayLayout.Override.CellAppearance = Appearance129
        Me.grdExpCode.DisplayLayout.Override.CellPadding = 0
        Me.grdExpCode.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.grdExpCode.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdExpCode.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdExpCode.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdExpCode.Location = New System.Drawing.Point(7, 12)
        Me.grdExpCode.Name = "grdExpCode"
        Me.grdExpCode.Size = New System.Drawing.Size(214, 564)
        Me.grdExpCode.TabIndex = 0
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.chkDoNotSendLateFees)
        Me.UltraTabPageControl5.Controls.Add(Me.GroupBox4)
        Me.UltraTabPageControl5.Controls.Add(Me.grdInvItems)
        Me.UltraTabPageControl5.Controls.Add(Me.GroupBox3)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(515, 561)
        '
        'chkDoNotSendLateFees
        '
        Me.chkDoNotSendLateFees.BackColor = System.Drawing.Color.Transparent
        Me.chkDoNotSendLateFees.Enabled = False
        Me.chkDoNotSendLateFees.Location = New System.Drawing.Point(58, 537)
        Me.chkDoNotSendLateFees.Name = "chkDoNotSendLateFees"
        Me.chkDoNotSendLateFees.Size = New System.Drawing.Size(320, 17)
        Me.chkDoNotSendLateFees.TabIndex = 9
        Me.chkDoNotSendLateFees.Text = "Do Not Send Late Fee Invoices to QuickBooks"
        Me.chkDoNotSendLateFees.UseVisualStyleBackColor = False
        Me.chkDoNotSendLateFees.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.chkCostPlusPerc)
        Me.GroupBox4.Controls.Add(Me.chkCostPlusFF)
        Me.GroupBox4.Controls.Add(Me.chkMI)
        Me.GroupBox4.Controls.Add(Me.chkRecurExp)
        Me.GroupBox4.Controls.Add(Me.chkRecurCap)
        Me.GroupBox4.Controls.Add(Me.chkHNTE)
        Me.GroupBox4.Controls.Add(Me.chkPerc)
        Me.GroupBox4.Controls.Add(Me.chkRecur)
        Me.GroupBox4.Controls.Add(Me.chkFixed)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.chkHourly)
        Me.GroupBox4.Location = New System.Drawing.Point(7, 352)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(500, 193)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        '
        'chkCostPlusPerc
        '
        Me.chkCostPlusPerc.Enabled = False
        Me.chkCostPlusPerc.Location = New System.Drawing.Point(267, 143)
        Me.chkCostPlusPerc.Name = "chkCostPlusPerc"
        Me.chkCostPlusPerc.Size = New System.Drawing.Size(197, 17)
        Me.chkCostPlusPerc.TabIndex = 9
        Me.chkCostPlusPerc.Text = "Cost Plus Percentage"
        Me.chkCostPlusPerc.UseVisualStyleBackColor = True
        Me.chkCostPlusPerc.Visible = False
        '
        'chkCostPlusFF
        '
        Me.chkCostPlusFF.Enabled = False
        Me.chkCostPlusFF.Location = New System.Drawing.Point(51, 143)
        Me.chkCostPlusFF.Name = "chkCostPlusFF"
        Me.chkCostPlusFF.Size = New System.Drawing.Size(197, 17)
        Me.chkCostPlusFF.TabIndex = 8
        Me.chkCostPlusFF.Text = "Cost Plus Fixed Fee"
        Me.chkCostPlusFF.UseVisualStyleBackColor = True
        Me.chkCostPlusFF.Visible = False
        '
        'chkMI
        '
        Me.chkMI.Enabled = False
        Me.chkMI.Location = New System.Drawing.Point(267, 120)
        Me.chkMI.Name = "chkMI"
        Me.chkMI.Size = New System.Drawing.Size(197, 17)
        Me.chkMI.TabIndex = 7
        Me.chkMI.Text = "Manual Invoice"
        Me.chkMI.UseVisualStyleBackColor = True
        Me.chkMI.Visible = False
        '
        'chkRecurExp
        '
        Me.chkRecurExp.Enabled = False
        Me.chkRecurExp.Location = New System.Drawing.Point(267, 95)
        Me.chkRecurExp.Name = "chkRecurExp"
        Me.chkRecurExp.Size = New System.Drawing.Size(197, 17)
        Me.chkRecurExp.TabIndex = 5
        Me.chkRecurExp.Text = "Recurring + Expense"
        Me.chkRecurExp.UseVisualStyleBackColor = True
        Me.chkRecurExp.Visible = False
        '
        'chkRecurCap
        '
        Me.chkRecurCap.Location = New System.Drawing.Point(267, 70)
        Me.chkRecurCap.Name = "chkRecurCap"
        Me.chkRecurCap.Size = New System.Drawing.Size(197, 17)
        Me.chkRecurCap.TabIndex = 3
        Me.chkRecurCap.Text = "Percent of Construction"
        Me.chkRecurCap.UseVisualStyleBackColor = True
        '
        'chkHNTE
        '
        Me.chkHNTE.Location = New System.Drawing.Point(267, 45)
        Me.chkHNTE.Name = "chkHNTE"
        Me.chkHNTE.Size = New System.Drawing.Size(197, 17)
        Me.chkHNTE.TabIndex = 1
        Me.chkHNTE.Text = "Stipulated Sum"
        Me.chkHNTE.UseVisualStyleBackColor = True
        '
        'chkPerc
        '
        Me.chkPerc.Enabled = False
        Me.chkPerc.Location = New System.Drawing.Point(51, 120)
        Me.chkPerc.Name = "chkPerc"
        Me.chkPerc.Size = New System.Drawing.Size(197, 17)
        Me.chkPerc.TabIndex = 6
        Me.chkPerc.Text = "Percentage"
        Me.chkPerc.UseVisualStyleBackColor = True
        Me.chkPerc.Visible = False
        '
        'chkRecur
        '
        Me.chkRecur.Location = New System.Drawing.Point(51, 95)
        Me.chkRecur.Name = "chkRecur"
        Me.chkRecur.Size = New System.Drawing.Size(197, 17)
        Me.chkRecur.TabIndex = 4
        Me.chkRecur.Text = "Unit Cost"
        Me.chkRecur.UseVisualStyleBackColor = True
        '
        'chkFixed
        '
        Me.chkFixed.Location = New System.Drawing.Point(51, 70)
        Me.chkFixed.Name = "chkFixed"
        Me.chkFixed.Size = New System.Drawing.Size(197, 17)
        Me.chkFixed.TabIndex = 2
        Me.chkFixed.Text = "Multiple of DSE/ DPE"
        Me.chkFixed.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label22.Location = New System.Drawing.Point(16, 20)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(466, 13)
        Me.Label22.TabIndex = 6
        Me.Label22.Text = "Do NOT send Time and Expense details for these invoice types:"
        '
        'chkHourly
        '
        Me.chkHourly.Location = New System.Drawing.Point(51, 45)
        Me.chkHourly.Name = "chkHourly"
        Me.chkHourly.Size = New System.Drawing.Size(197, 17)
        Me.chkHourly.TabIndex = 0
        Me.chkHourly.Text = "Hourly Rate"
        Me.chkHourly.UseVisualStyleBackColor = True
        '
        'grdInvItems
        '
        Me.grdInvItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance130.BackColor = System.Drawing.Color.White
        Me.grdInvItems.DisplayLayout.Appearance = Appearance130
        Me.grdInvItems.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdInvItems.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdInvItems.DisplayLayout.MaxColScrollRegions = 1
        Me.grdInvItems.DisplayLayout.MaxRowScrollRegions = 1
        Appearance131.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdInvItems.DisplayLayout.Override.CellAppearance = Appearance131
        Me.grdInvItems.DisplayLayout.Override.CellPadding = 0
        Me.grdInvItems.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.grdInvItems.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdInvItems.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdInvItems.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdInvItems.Location = New System.Drawing.Point(3, 7)
        Me.grdInvItems.Name = "grdInvItems"
        Me.grdInvItems.Size = New System.Drawing.Size(201, 327)
        Me.grdInvItems.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.cmbInvExp)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.cmbInvVendorID)
        Me.GroupBox3.Controls.Add(Me.cmbInvInc)
        Me.GroupBox3.Controls.Add(Me.lblInvExpAccount)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Location = New System.Drawing.Point(210, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(297, 328)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Invoice Accounts:"
        '
        'cmbInvExp
        '
        Appearance132.BackColor = System.Drawing.Color.White
        Me.cmbInvExp.Appearance = Appearance132
        Appearance133.BackColor = System.Drawing.SystemColors.Window
        Appearance133.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbInvExp.DisplayLayout.Appearance = Appearance133
        Me.cmbInvExp.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbInvExp.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance134.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance134.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance134.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance134.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbInvExp.DisplayLayout.GroupByBox.Appearance = Appearance134
        Appearance135.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbInvExp.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance135
        Me.cmbInvExp.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance136.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance136.BackColor2 = System.Drawing.SystemColors.Control
        Appearance136.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance136.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbInvExp.DisplayLayout.GroupByBox.PromptAppearance = Appearance136
        Me.cmbInvExp.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbInvExp.DisplayLayout.MaxRowScrollRegions = 1
        Appearance137.BackColor = System.Drawing.SystemColors.Window
        Appearance137.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbInvExp.DisplayLayout.Override.ActiveCellAppearance = Appearance137
        Appearance138.BackColor = System.Drawing.SystemColors.Highlight
        Appearance138.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbInvExp.DisplayLayout.Override.ActiveRowAppearance = Appearance138
        Me.cmbInvExp.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbInvExp.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance139.BackColor = System.Drawing.SystemColors.Window
        Me.cmbInvExp.DisplayLayout.Override.CardAreaAppearance = Appearance139
        Appearance140.BorderColor = System.Drawing.Color.Silver
        Appearance140.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbInvExp.DisplayLayout.Override.CellAppearance = Appearance140
        Me.cmbInvExp.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.cmbInvExp.DisplayLayout.Override.CellPadding = 0
        Appearance141.BackColor = System.Drawing.SystemColors.Control
        Appearance141.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance141.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance141.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance141.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbInvExp.DisplayLayout.Override.GroupByRowAppearance = Appearance141
        Appearance142.TextHAlignAsString = "Left"
        Me.cmbInvExp.DisplayLayout.Override.HeaderAppearance = Appearance142
        Me.cmbInvExp.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.cmbInvExp.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand

    End Sub

End Class
