Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim Appearance97 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance123 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance124 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance125 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance126 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance127 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance128 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance129 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance130 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance131 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance132 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance133 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance134 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance135 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance136 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance98 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance99 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance100 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance101 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance102 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance103 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance104 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance105 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance106 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance107 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance108 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance109 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance110 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance111 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance112 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance113 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance114 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance115 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance116 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance117 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance118 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance119 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance120 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance121 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance122 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance73 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance137 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance138 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance139 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance140 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance141 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance142 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance143 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance144 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance145 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance146 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance147 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance148 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance149 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance150 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance151 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance152 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance153 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance154 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance155 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance156 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance157 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance158 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance159 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance160 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance161 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance162 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Appearance97.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbFilter4a.DisplayLayout.Override.TemplateAddRowAppearance = Appearance97
        Me.cmbFilter4a.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbFilter4a.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbFilter4a.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbFilter4a.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbFilter4a.Enabled = False
        Me.cmbFilter4a.Location = New System.Drawing.Point(200, 4)
        Me.cmbFilter4a.Name = "cmbFilter4a"
        Me.cmbFilter4a.Size = New System.Drawing.Size(128, 22)
        Me.cmbFilter4a.TabIndex = 2
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Location = New System.Drawing.Point(340, 9)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(22, 13)
        Me.Label44.TabIndex = 10
        Me.Label44.Text = "To"
        '
        'lblFilter4
        '
        Me.lblFilter4.BackColor = System.Drawing.Color.Transparent
        Me.lblFilter4.Location = New System.Drawing.Point(3, 9)
        Me.lblFilter4.Name = "lblFilter4"
        Me.lblFilter4.Size = New System.Drawing.Size(97, 13)
        Me.lblFilter4.TabIndex = 7
        Me.lblFilter4.Text = "Filter 4:"
        '
        'optFilter4b
        '
        Me.optFilter4b.Location = New System.Drawing.Point(151, 7)
        Me.optFilter4b.Name = "optFilter4b"
        Me.optFilter4b.Size = New System.Drawing.Size(50, 17)
        Me.optFilter4b.TabIndex = 1
        Me.optFilter4b.Text = "From"
        Me.optFilter4b.UseVisualStyleBackColor = True
        '
        'optFilter4a
        '
        Me.optFilter4a.Checked = True
        Me.optFilter4a.Location = New System.Drawing.Point(105, 7)
        Me.optFilter4a.Name = "optFilter4a"
        Me.optFilter4a.Size = New System.Drawing.Size(40, 17)
        Me.optFilter4a.TabIndex = 0
        Me.optFilter4a.TabStop = True
        Me.optFilter4a.Text = "All"
        Me.optFilter4a.UseVisualStyleBackColor = True
        '
        'frameFilter3
        '
        Me.frameFilter3.Controls.Add(Me.cmbFilter3b)
        Me.frameFilter3.Controls.Add(Me.cmbFilter3a)
        Me.frameFilter3.Controls.Add(Me.Label7)
        Me.frameFilter3.Controls.Add(Me.lblFilter3)
        Me.frameFilter3.Controls.Add(Me.optFilter3b)
        Me.frameFilter3.Controls.Add(Me.optFilter3a)
        Me.frameFilter3.Location = New System.Drawing.Point(4, 78)
        Me.frameFilter3.Name = "frameFilter3"
        Me.frameFilter3.Size = New System.Drawing.Size(494, 30)
        Me.frameFilter3.TabIndex = 6
        '
        'cmbFilter3b
        '
        Appearance123.BackColor = System.Drawing.Color.White
        Appearance123.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmbFilter3b.Appearance = Appearance123
        Appearance124.BackColor = System.Drawing.SystemColors.Window
        Appearance124.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbFilter3b.DisplayLayout.Appearance = Appearance124
        Me.cmbFilter3b.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbFilter3b.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance125.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance125.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance125.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance125.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbFilter3b.DisplayLayout.GroupByBox.Appearance = Appearance125
        Appearance126.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbFilter3b.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance126
        Me.cmbFilter3b.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance127.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance127.BackColor2 = System.Drawing.SystemColors.Control
        Appearance127.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance127.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbFilter3b.DisplayLayout.GroupByBox.PromptAppearance = Appearance127
        Me.cmbFilter3b.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbFilter3b.DisplayLayout.MaxRowScrollRegions = 1
        Appearance128.BackColor = System.Drawing.SystemColors.Window
        Appearance128.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbFilter3b.DisplayLayout.Override.ActiveCellAppearance = Appearance128
        Appearance129.BackColor = System.Drawing.SystemColors.Highlight
        Appearance129.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbFilter3b.DisplayLayout.Override.ActiveRowAppearance = Appearance129
        Me.cmbFilter3b.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbFilter3b.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance130.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFilter3b.DisplayLayout.Override.CardAreaAppearance = Appearance130
        Appearance131.BorderColor = System.Drawing.Color.Silver
        Appearance131.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbFilter3b.DisplayLayout.Override.CellAppearance = Appearance131
        Me.cmbFilter3b.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbFilter3b.DisplayLayout.Override.CellPadding = 0
        Appearance132.BackColor = System.Drawing.SystemColors.Control
        Appearance132.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance132.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance132.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance132.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbFilter3b.DisplayLayout.Override.GroupByRowAppearance = Appearance132
        Appearance133.TextHAlignAsString = "Left"
        Me.cmbFilter3b.DisplayLayout.Override.HeaderAppearance = Appearance133
        Me.cmbFilter3b.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbFilter3b.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance134.BackColor = System.Drawing.SystemColors.Window
        Appearance134.BorderColor = System.Drawing.Color.Silver
        Me.cmbFilter3b.DisplayLayout.Override.RowAppearance = Appearance134
        Me.cmbFilter3b.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance135.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbFilter3b.DisplayLayout.Override.TemplateAddRowAppearance = Appearance135
        Me.cmbFilter3b.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbFilter3b.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbFilter3b.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbFilter3b.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbFilter3b.Enabled = False
        Me.cmbFilter3b.Location = New System.Drawing.Point(360, 3)
        Me.cmbFilter3b.Name = "cmbFilter3b"
        Me.cmbFilter3b.Size = New System.Drawing.Size(128, 22)
        Me.cmbFilter3b.TabIndex = 3
        '
        'cmbFilter3a
        '
        Appearance136.BackColor = System.Drawing.Color.White
        Appearance136.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmbFilter3a.Appearance = Appearance136
        Appearance43.BackColor = System.Drawing.SystemColors.Window
        Appearance43.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbFilter3a.DisplayLayout.Appearance = Appearance43
        Me.cmbFilter3a.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbFilter3a.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance44.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance44.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance44.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance44.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbFilter3a.DisplayLayout.GroupByBox.Appearance = Appearance44
        Appearance45.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbFilter3a.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance45
        Me.cmbFilter3a.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance46.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance46.BackColor2 = System.Drawing.SystemColors.Control
        Appearance46.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance46.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbFilter3a.DisplayLayout.GroupByBox.PromptAppearance = Appearance46
        Me.cmbFilter3a.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbFilter3a.DisplayLayout.MaxRowScrollRegions = 1
        Appearance47.BackColor = System.Drawing.SystemColors.Window
        Appearance47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbFilter3a.DisplayLayout.Override.ActiveCellAppearance = Appearance47
        Appearance48.BackColor = System.Drawing.SystemColors.Highlight
        Appearance48.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbFilter3a.DisplayLayout.Override.ActiveRowAppearance = Appearance48
        Me.cmbFilter3a.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbFilter3a.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance49.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFilter3a.DisplayLayout.Override.CardAreaAppearance = Appearance49
        Appearance50.BorderColor = System.Drawing.Color.Silver
        Appearance50.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbFilter3a.DisplayLayout.Override.CellAppearance = Appearance50
        Me.cmbFilter3a.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbFilter3a.DisplayLayout.Override.CellPadding = 0
        Appearance51.BackColor = System.Drawing.SystemColors.Control
        Appearance51.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance51.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance51.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance51.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbFilter3a.DisplayLayout.Override.GroupByRowAppearance = Appearance51
        Appearance52.TextHAlignAsString = "Left"
        Me.cmbFilter3a.DisplayLayout.Override.HeaderAppearance = Appearance52
        Me.cmbFilter3a.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbFilter3a.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance53.BackColor = System.Drawing.SystemColors.Window
        Appearance53.BorderColor = System.Drawing.Color.Silver
        Me.cmbFilter3a.DisplayLayout.Override.RowAppearance = Appearance53
        Me.cmbFilter3a.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance54.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbFilter3a.DisplayLayout.Override.TemplateAddRowAppearance = Appearance54
        Me.cmbFilter3a.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbFilter3a.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbFilter3a.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbFilter3a.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbFilter3a.Enabled = False
        Me.cmbFilter3a.Location = New System.Drawing.Point(200, 4)
        Me.cmbFilter3a.Name = "cmbFilter3a"
        Me.cmbFilter3a.Size = New System.Drawing.Size(128, 22)
        Me.cmbFilter3a.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(340, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(22, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "To"
        '
        'lblFilter3
        '
        Me.lblFilter3.BackColor = System.Drawing.Color.Transparent
        Me.lblFilter3.Location = New System.Drawing.Point(3, 9)
        Me.lblFilter3.Name = "lblFilter3"
        Me.lblFilter3.Size = New System.Drawing.Size(97, 13)
        Me.lblFilter3.TabIndex = 7
        Me.lblFilter3.Text = "Filter 3:"
        '
        'optFilter3b
        '
        Me.optFilter3b.Location = New System.Drawing.Point(151, 7)
        Me.optFilter3b.Name = "optFilter3b"
        Me.optFilter3b.Size = New System.Drawing.Size(50, 17)
        Me.optFilter3b.TabIndex = 1
        Me.optFilter3b.Text = "From"
        Me.optFilter3b.UseVisualStyleBackColor = True
        '
        'optFilter3a
        '
        Me.optFilter3a.Checked = True
        Me.optFilter3a.Location = New System.Drawing.Point(105, 7)
        Me.optFilter3a.Name = "optFilter3a"
        Me.optFilter3a.Size = New System.Drawing.Size(40, 17)
        Me.optFilter3a.TabIndex = 0
        Me.optFilter3a.TabStop = True
        Me.optFilter3a.Text = "All"
        Me.optFilter3a.UseVisualStyleBackColor = True
        '
        'frameFilter2
        '
        Me.frameFilter2.Controls.Add(Me.cmbFilter2b)
        Me.frameFilter2.Controls.Add(Me.cmbFilter2a)
        Me.frameFilter2.Controls.Add(Me.Label6)
        Me.frameFilter2.Controls.Add(Me.lblFilter2)
        Me.frameFilter2.Controls.Add(Me.optFilter2b)
        Me.frameFilter2.Controls.Add(Me.optFilter2a)
        Me.frameFilter2.Location = New System.Drawing.Point(3, 46)
        Me.frameFilter2.Name = "frameFilter2"
        Me.frameFilter2.Size = New System.Drawing.Size(494, 30)
        Me.frameFilter2.TabIndex = 5
        '
        'cmbFilter2b
        '
        Appearance98.BackColor = System.Drawing.Color.White
        Appearance98.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmbFilter2b.Appearance = Appearance98
        Appearance99.BackColor = System.Drawing.SystemColors.Window
        Appearance99.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbFilter2b.DisplayLayout.Appearance = Appearance99
        Me.cmbFilter2b.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbFilter2b.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance100.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance100.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance100.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance100.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbFilter2b.DisplayLayout.GroupByBox.Appearance = Appearance100
        Appearance101.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbFilter2b.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance101
        Me.cmbFilter2b.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance102.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance102.BackColor2 = System.Drawing.SystemColors.Control
        Appearance102.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance102.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbFilter2b.DisplayLayout.GroupByBox.PromptAppearance = Appearance102
        Me.cmbFilter2b.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbFilter2b.DisplayLayout.MaxRowScrollRegions = 1
        Appearance103.BackColor = System.Drawing.SystemColors.Window
        Appearance103.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbFilter2b.DisplayLayout.Override.ActiveCellAppearance = Appearance103
        Appearance104.BackColor = System.Drawing.SystemColors.Highlight
        Appearance104.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbFilter2b.DisplayLayout.Override.ActiveRowAppearance = Appearance104
        Me.cmbFilter2b.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbFilter2b.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance105.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFilter2b.DisplayLayout.Override.CardAreaAppearance = Appearance105
        Appearance106.BorderColor = System.Drawing.Color.Silver
        Appearance106.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbFilter2b.DisplayLayout.Override.CellAppearance = Appearance106
        Me.cmbFilter2b.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbFilter2b.DisplayLayout.Override.CellPadding = 0
        Appearance107.BackColor = System.Drawing.SystemColors.Control
        Appearance107.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance107.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance107.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance107.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbFilter2b.DisplayLayout.Override.GroupByRowAppearance = Appearance107
        Appearance108.TextHAlignAsString = "Left"
        Me.cmbFilter2b.DisplayLayout.Override.HeaderAppearance = Appearance108
        Me.cmbFilter2b.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbFilter2b.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance109.BackColor = System.Drawing.SystemColors.Window
        Appearance109.BorderColor = System.Drawing.Color.Silver
        Me.cmbFilter2b.DisplayLayout.Override.RowAppearance = Appearance109
        Me.cmbFilter2b.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance110.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbFilter2b.DisplayLayout.Override.TemplateAddRowAppearance = Appearance110
        Me.cmbFilter2b.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbFilter2b.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbFilter2b.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbFilter2b.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbFilter2b.Enabled = False
        Me.cmbFilter2b.Location = New System.Drawing.Point(361, 5)
        Me.cmbFilter2b.Name = "cmbFilter2b"
        Me.cmbFilter2b.Size = New System.Drawing.Size(128, 22)
        Me.cmbFilter2b.TabIndex = 3
        '
        'cmbFilter2a
        '
        Appearance111.BackColor = System.Drawing.Color.White
        Appearance111.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmbFilter2a.Appearance = Appearance111
        Appearance112.BackColor = System.Drawing.SystemColors.Window
        Appearance112.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbFilter2a.DisplayLayout.Appearance = Appearance112
        Me.cmbFilter2a.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbFilter2a.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance113.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance113.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance113.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance113.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbFilter2a.DisplayLayout.GroupByBox.Appearance = Appearance113
        Appearance114.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbFilter2a.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance114
        Me.cmbFilter2a.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance115.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance115.BackColor2 = System.Drawing.SystemColors.Control
        Appearance115.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance115.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbFilter2a.DisplayLayout.GroupByBox.PromptAppearance = Appearance115
        Me.cmbFilter2a.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbFilter2a.DisplayLayout.MaxRowScrollRegions = 1
        Appearance116.BackColor = System.Drawing.SystemColors.Window
        Appearance116.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbFilter2a.DisplayLayout.Override.ActiveCellAppearance = Appearance116
        Appearance117.BackColor = System.Drawing.SystemColors.Highlight
        Appearance117.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbFilter2a.DisplayLayout.Override.ActiveRowAppearance = Appearance117
        Me.cmbFilter2a.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbFilter2a.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance118.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFilter2a.DisplayLayout.Override.CardAreaAppearance = Appearance118
        Appearance119.BorderColor = System.Drawing.Color.Silver
        Appearance119.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbFilter2a.DisplayLayout.Override.CellAppearance = Appearance119
        Me.cmbFilter2a.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbFilter2a.DisplayLayout.Override.CellPadding = 0
        Appearance120.BackColor = System.Drawing.SystemColors.Control
        Appearance120.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance120.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance120.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance120.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbFilter2a.DisplayLayout.Override.GroupByRowAppearance = Appearance120
        Appearance121.TextHAlignAsString = "Left"
        Me.cmbFilter2a.DisplayLayout.Override.HeaderAppearance = Appearance121
        Me.cmbFilter2a.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbFilter2a.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance122.BackColor = System.Drawing.SystemColors.Window
        Appearance122.BorderColor = System.Drawing.Color.Silver
        Me.cmbFilter2a.DisplayLayout.Override.RowAppearance = Appearance122
        Me.cmbFilter2a.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance73.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbFilter2a.DisplayLayout.Override.TemplateAddRowAppearance = Appearance73
        Me.cmbFilter2a.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbFilter2a.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbFilter2a.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbFilter2a.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbFilter2a.Enabled = False
        Me.cmbFilter2a.Location = New System.Drawing.Point(201, 4)
        Me.cmbFilter2a.Name = "cmbFilter2a"
        Me.cmbFilter2a.Size = New System.Drawing.Size(128, 22)
        Me.cmbFilter2a.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(340, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(22, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "To"
        '
        'lblFilter2
        '
        Me.lblFilter2.BackColor = System.Drawing.Color.Transparent
        Me.lblFilter2.Location = New System.Drawing.Point(3, 9)
        Me.lblFilter2.Name = "lblFilter2"
        Me.lblFilter2.Size = New System.Drawing.Size(97, 13)
        Me.lblFilter2.TabIndex = 7
        Me.lblFilter2.Text = "Filter 2:"
        '
        'optFilter2b
        '
        Me.optFilter2b.Location = New System.Drawing.Point(151, 7)
        Me.optFilter2b.Name = "optFilter2b"
        Me.optFilter2b.Size = New System.Drawing.Size(50, 17)
        Me.optFilter2b.TabIndex = 1
        Me.optFilter2b.Text = "From"
        Me.optFilter2b.UseVisualStyleBackColor = True
        '
        'optFilter2a
        '
        Me.optFilter2a.Checked = True
        Me.optFilter2a.Location = New System.Drawing.Point(105, 7)
        Me.optFilter2a.Name = "optFilter2a"
        Me.optFilter2a.Size = New System.Drawing.Size(40, 17)
        Me.optFilter2a.TabIndex = 0
        Me.optFilter2a.TabStop = True
        Me.optFilter2a.Text = "All"
        Me.optFilter2a.UseVisualStyleBackColor = True
        '
        'frameFilter1
        '
        Me.frameFilter1.Controls.Add(Me.cmbFilter1b)
        Me.frameFilter1.Controls.Add(Me.cmbFilter1a)
        Me.frameFilter1.Controls.Add(Me.Label3)
        Me.frameFilter1.Controls.Add(Me.lblFilter1)
        Me.frameFilter1.Controls.Add(Me.optFilter1b)
        Me.frameFilter1.Controls.Add(Me.optFilter1a)
        Me.frameFilter1.Location = New System.Drawing.Point(3, 15)
        Me.frameFilter1.Name = "frameFilter1"
        Me.frameFilter1.Size = New System.Drawing.Size(494, 30)
        Me.frameFilter1.TabIndex = 4
        '
        'cmbFilter1b
        '
        Appearance137.BackColor = System.Drawing.Color.White
        Appearance137.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmbFilter1b.Appearance = Appearance137
        Appearance138.BackColor = System.Drawing.SystemColors.Window
        Appearance138.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbFilter1b.DisplayLayout.Appearance = Appearance138
        Me.cmbFilter1b.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbFilter1b.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance139.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance139.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance139.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance139.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbFilter1b.DisplayLayout.GroupByBox.Appearance = Appearance139
        Appearance140.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbFilter1b.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance140
        Me.cmbFilter1b.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance141.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance141.BackColor2 = System.Drawing.SystemColors.Control
        Appearance141.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance141.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbFilter1b.DisplayLayout.GroupByBox.PromptAppearance = Appearance141
        Me.cmbFilter1b.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbFilter1b.DisplayLayout.MaxRowScrollRegions = 1
        Appearance142.BackColor = System.Drawing.SystemColors.Window
        Appearance142.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbFilter1b.DisplayLayout.Override.ActiveCellAppearance = Appearance142
        Appearance143.BackColor = System.Drawing.SystemColors.Highlight
        Appearance143.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbFilter1b.DisplayLayout.Override.ActiveRowAppearance = Appearance143
        Me.cmbFilter1b.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbFilter1b.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance144.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFilter1b.DisplayLayout.Override.CardAreaAppearance = Appearance144
        Appearance145.BorderColor = System.Drawing.Color.Silver
        Appearance145.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbFilter1b.DisplayLayout.Override.CellAppearance = Appearance145
        Me.cmbFilter1b.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbFilter1b.DisplayLayout.Override.CellPadding = 0
        Appearance146.BackColor = System.Drawing.SystemColors.Control
        Appearance146.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance146.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance146.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance146.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbFilter1b.DisplayLayout.Override.GroupByRowAppearance = Appearance146
        Appearance147.TextHAlignAsString = "Left"
        Me.cmbFilter1b.DisplayLayout.Override.HeaderAppearance = Appearance147
        Me.cmbFilter1b.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbFilter1b.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance148.BackColor = System.Drawing.SystemColors.Window
        Appearance148.BorderColor = System.Drawing.Color.Silver
        Me.cmbFilter1b.DisplayLayout.Override.RowAppearance = Appearance148
        Me.cmbFilter1b.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance149.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbFilter1b.DisplayLayout.Override.TemplateAddRowAppearance = Appearance149
        Me.cmbFilter1b.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbFilter1b.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbFilter1b.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbFilter1b.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbFilter1b.Enabled = False
        Me.cmbFilter1b.Location = New System.Drawing.Point(361, 4)
        Me.cmbFilter1b.Name = "cmbFilter1b"
        Me.cmbFilter1b.Size = New System.Drawing.Size(128, 22)
        Me.cmbFilter1b.TabIndex = 3
        '
        'cmbFilter1a
        '
        Appearance150.BackColor = System.Drawing.Color.White
        Appearance150.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmbFilter1a.Appearance = Appearance150
        Appearance151.BackColor = System.Drawing.SystemColors.Window
        Appearance151.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbFilter1a.DisplayLayout.Appearance = Appearance151
        Me.cmbFilter1a.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbFilter1a.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance152.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance152.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance152.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance152.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbFilter1a.DisplayLayout.GroupByBox.Appearance = Appearance152
        Appearance153.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbFilter1a.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance153
        Me.cmbFilter1a.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance154.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance154.BackColor2 = System.Drawing.SystemColors.Control
        Appearance154.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance154.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbFilter1a.DisplayLayout.GroupByBox.PromptAppearance = Appearance154
        Me.cmbFilter1a.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbFilter1a.DisplayLayout.MaxRowScrollRegions = 1
        Appearance155.BackColor = System.Drawing.SystemColors.Window
        Appearance155.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbFilter1a.DisplayLayout.Override.ActiveCellAppearance = Appearance155
        Appearance156.BackColor = System.Drawing.SystemColors.Highlight
        Appearance156.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbFilter1a.DisplayLayout.Override.ActiveRowAppearance = Appearance156
        Me.cmbFilter1a.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbFilter1a.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance157.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFilter1a.DisplayLayout.Override.CardAreaAppearance = Appearance157
        Appearance158.BorderColor = System.Drawing.Color.Silver
        Appearance158.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbFilter1a.DisplayLayout.Override.CellAppearance = Appearance158
        Me.cmbFilter1a.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbFilter1a.DisplayLayout.Override.CellPadding = 0
        Appearance159.BackColor = System.Drawing.SystemColors.Control
        Appearance159.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance159.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance159.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance159.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbFilter1a.DisplayLayout.Override.GroupByRowAppearance = Appearance159
        Appearance160.TextHAlignAsString = "Left"
        Me.cmbFilter1a.DisplayLayout.Override.HeaderAppearance = Appearance160
        Me.cmbFilter1a.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbFilter1a.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance161.BackColor = System.Drawing.SystemColors.Window
        Appearance161.BorderColor = System.Drawing.Color.Silver
        Me.cmbFilter1a.DisplayLayout.Override.RowAppearance = Appearance161
        Me.cmbFilter1a.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance162.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbFilter1a.DisplayLayout.Override.TemplateAddRowAppearance = Appearance162
        Me.cmbFilter1a.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbFilter1a.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbFilter1a.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbFilter1a.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbFilter1a.Enabled = False
        Me.cmbFilter1a.Location = New System.Drawing.Point(201, 5)
        Me.cmbFilter1a.Name = "cmbFilter1a"
        Me.cmbFilter1a.Size = New System.Drawing.Size(128, 22)
        Me.cmbFilter1a.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(340, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "To"
        '
        'lblFilter1
        '
        Me.lblFilter1.BackColor = System.Drawing.Color.Transparent
        Me.lblFilter1.Location = New System.Drawing.Point(3, 9)
        Me.lblFilter1.Name = "lblFilter1"
        Me.lblFilter1.Size = New System.Drawing.Size(97, 13)
        Me.lblFilter1.TabIndex = 7
        Me.lblFilter1.Text = "Filter 1:"
        '
        'optFilter1b
        '
        Me.optFilter1b.Location = New System.Drawing.Point(151, 7)
        Me.optFilter1b.Name = "optFilter1b"
        Me.optFilter1b.Size = New System.Drawing.Size(50, 17)
        Me.optFilter1b.TabIndex = 1
        Me.optFilter1b.Text = "From"
        Me.optFilter1b.UseVisualStyleBackColor = True
        '
        'optFilter1a
        '
        Me.optFilter1a.Checked = True
        Me.optFilter1a.Location = New System.Drawing.Point(105, 7)
        Me.optFilter1a.Name = "optFilter1a"
        Me.optFilter1a.Size = New System.Drawing.Size(40, 17)
        Me.optFilter1a.TabIndex = 0
        Me.optFilter1a.TabStop = True
        Me.optFilter1a.Text = "All"
        Me.optFilter1a.UseVisualStyleBackColor = True
    End Sub

End Class
