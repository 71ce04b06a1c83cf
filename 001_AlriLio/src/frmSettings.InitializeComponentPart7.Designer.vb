Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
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
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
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
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance62 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Appearance1.TextHAlignAsString = "Left"
        Me.cmbPayrollItems1.DisplayLayout.Override.HeaderAppearance = Appearance1
        Me.cmbPayrollItems1.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbPayrollItems1.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance2.BackColor = System.Drawing.SystemColors.Window
        Appearance2.BorderColor = System.Drawing.Color.Silver
        Me.cmbPayrollItems1.DisplayLayout.Override.RowAppearance = Appearance2
        Me.cmbPayrollItems1.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbPayrollItems1.DisplayLayout.Override.TemplateAddRowAppearance = Appearance3
        Me.cmbPayrollItems1.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbPayrollItems1.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbPayrollItems1.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbPayrollItems1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbPayrollItems1.Location = New System.Drawing.Point(202, 12)
        Me.cmbPayrollItems1.Name = "cmbPayrollItems1"
        Me.cmbPayrollItems1.Size = New System.Drawing.Size(188, 22)
        Me.cmbPayrollItems1.TabIndex = 0
        '
        'lblFlag1
        '
        Me.lblFlag1.BackColor = System.Drawing.Color.Transparent
        Me.lblFlag1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlag1.Location = New System.Drawing.Point(17, 213)
        Me.lblFlag1.Name = "lblFlag1"
        Me.lblFlag1.Size = New System.Drawing.Size(179, 13)
        Me.lblFlag1.TabIndex = 48
        Me.lblFlag1.Text = "Flag 1"
        Me.lblFlag1.Visible = False
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(17, 185)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(292, 13)
        Me.Label31.TabIndex = 47
        Me.Label31.Text = "Holiday"
        Me.Label31.Visible = False
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(17, 157)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(292, 13)
        Me.Label30.TabIndex = 46
        Me.Label30.Text = "Sick"
        Me.Label30.Visible = False
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(17, 129)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(292, 13)
        Me.Label29.TabIndex = 45
        Me.Label29.Text = "Vacation"
        Me.Label29.Visible = False
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(17, 101)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(292, 13)
        Me.Label28.TabIndex = 44
        Me.Label28.Text = "Non-Chargeable Additional Time"
        Me.Label28.Visible = False
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(17, 73)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(292, 13)
        Me.Label27.TabIndex = 43
        Me.Label27.Text = "Chargeable Additional Time"
        Me.Label27.Visible = False
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(17, 45)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(292, 13)
        Me.Label26.TabIndex = 42
        Me.Label26.Text = "Non-Chargeable Time"
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(17, 17)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(292, 13)
        Me.Label25.TabIndex = 41
        Me.Label25.Text = "Chargeable Time"
        '
        'optEmpGroup
        '
        Me.optEmpGroup.Enabled = False
        Me.optEmpGroup.Location = New System.Drawing.Point(31, 50)
        Me.optEmpGroup.Name = "optEmpGroup"
        Me.optEmpGroup.Size = New System.Drawing.Size(153, 17)
        Me.optEmpGroup.TabIndex = 32
        Me.optEmpGroup.Text = "Employee Group"
        Me.optEmpGroup.UseVisualStyleBackColor = True
        Me.optEmpGroup.Visible = False
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(422, 15)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(65, 26)
        Me.cmdAdd.TabIndex = 9
        Me.cmdAdd.Text = "&Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'optEmp
        '
        Me.optEmp.Checked = True
        Me.optEmp.Location = New System.Drawing.Point(31, 52)
        Me.optEmp.Name = "optEmp"
        Me.optEmp.Size = New System.Drawing.Size(153, 17)
        Me.optEmp.TabIndex = 31
        Me.optEmp.TabStop = True
        Me.optEmp.Text = "Employee"
        Me.optEmp.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.cmbPayrollAcct)
        Me.GroupBox5.Controls.Add(Me.cmbPayroll)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.Label24)
        Me.GroupBox5.Location = New System.Drawing.Point(9, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(495, 87)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "General Payroll Settings"
        '
        'cmbPayrollAcct
        '
        Appearance4.BackColor = System.Drawing.Color.White
        Me.cmbPayrollAcct.Appearance = Appearance4
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbPayrollAcct.DisplayLayout.Appearance = Appearance5
        Me.cmbPayrollAcct.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbPayrollAcct.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance6.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance6.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance6.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance6.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbPayrollAcct.DisplayLayout.GroupByBox.Appearance = Appearance6
        Appearance7.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbPayrollAcct.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance7
        Me.cmbPayrollAcct.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance8.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance8.BackColor2 = System.Drawing.SystemColors.Control
        Appearance8.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance8.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbPayrollAcct.DisplayLayout.GroupByBox.PromptAppearance = Appearance8
        Me.cmbPayrollAcct.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbPayrollAcct.DisplayLayout.MaxRowScrollRegions = 1
        Appearance9.BackColor = System.Drawing.SystemColors.Window
        Appearance9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbPayrollAcct.DisplayLayout.Override.ActiveCellAppearance = Appearance9
        Appearance10.BackColor = System.Drawing.SystemColors.Highlight
        Appearance10.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbPayrollAcct.DisplayLayout.Override.ActiveRowAppearance = Appearance10
        Me.cmbPayrollAcct.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbPayrollAcct.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance11.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPayrollAcct.DisplayLayout.Override.CardAreaAppearance = Appearance11
        Appearance12.BorderColor = System.Drawing.Color.Silver
        Appearance12.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbPayrollAcct.DisplayLayout.Override.CellAppearance = Appearance12
        Me.cmbPayrollAcct.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbPayrollAcct.DisplayLayout.Override.CellPadding = 0
        Appearance13.BackColor = System.Drawing.SystemColors.Control
        Appearance13.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance13.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance13.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance13.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbPayrollAcct.DisplayLayout.Override.GroupByRowAppearance = Appearance13
        Appearance14.TextHAlignAsString = "Left"
        Me.cmbPayrollAcct.DisplayLayout.Override.HeaderAppearance = Appearance14
        Me.cmbPayrollAcct.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbPayrollAcct.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance15.BackColor = System.Drawing.SystemColors.Window
        Appearance15.BorderColor = System.Drawing.Color.Silver
        Me.cmbPayrollAcct.DisplayLayout.Override.RowAppearance = Appearance15
        Me.cmbPayrollAcct.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance16.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbPayrollAcct.DisplayLayout.Override.TemplateAddRowAppearance = Appearance16
        Me.cmbPayrollAcct.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbPayrollAcct.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbPayrollAcct.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbPayrollAcct.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbPayrollAcct.Location = New System.Drawing.Point(190, 55)
        Me.cmbPayrollAcct.Name = "cmbPayrollAcct"
        Me.cmbPayrollAcct.Size = New System.Drawing.Size(297, 22)
        Me.cmbPayrollAcct.TabIndex = 1
        Me.cmbPayrollAcct.Text = "Payroll Expenses"
        '
        'cmbPayroll
        '
        Appearance17.BackColor = System.Drawing.Color.White
        Me.cmbPayroll.Appearance = Appearance17
        Appearance18.BackColor = System.Drawing.SystemColors.Window
        Appearance18.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbPayroll.DisplayLayout.Appearance = Appearance18
        Me.cmbPayroll.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbPayroll.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance19.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance19.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance19.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance19.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbPayroll.DisplayLayout.GroupByBox.Appearance = Appearance19
        Appearance20.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbPayroll.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance20
        Me.cmbPayroll.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance21.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance21.BackColor2 = System.Drawing.SystemColors.Control
        Appearance21.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance21.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbPayroll.DisplayLayout.GroupByBox.PromptAppearance = Appearance21
        Me.cmbPayroll.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbPayroll.DisplayLayout.MaxRowScrollRegions = 1
        Appearance22.BackColor = System.Drawing.SystemColors.Window
        Appearance22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbPayroll.DisplayLayout.Override.ActiveCellAppearance = Appearance22
        Appearance23.BackColor = System.Drawing.SystemColors.Highlight
        Appearance23.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbPayroll.DisplayLayout.Override.ActiveRowAppearance = Appearance23
        Me.cmbPayroll.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbPayroll.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance24.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPayroll.DisplayLayout.Override.CardAreaAppearance = Appearance24
        Appearance25.BorderColor = System.Drawing.Color.Silver
        Appearance25.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbPayroll.DisplayLayout.Override.CellAppearance = Appearance25
        Me.cmbPayroll.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbPayroll.DisplayLayout.Override.CellPadding = 0
        Appearance26.BackColor = System.Drawing.SystemColors.Control
        Appearance26.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance26.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance26.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance26.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbPayroll.DisplayLayout.Override.GroupByRowAppearance = Appearance26
        Appearance27.TextHAlignAsString = "Left"
        Me.cmbPayroll.DisplayLayout.Override.HeaderAppearance = Appearance27
        Me.cmbPayroll.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbPayroll.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance28.BackColor = System.Drawing.SystemColors.Window
        Appearance28.BorderColor = System.Drawing.Color.Silver
        Me.cmbPayroll.DisplayLayout.Override.RowAppearance = Appearance28
        Me.cmbPayroll.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance29.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbPayroll.DisplayLayout.Override.TemplateAddRowAppearance = Appearance29
        Me.cmbPayroll.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbPayroll.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbPayroll.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbPayroll.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbPayroll.Location = New System.Drawing.Point(190, 22)
        Me.cmbPayroll.Name = "cmbPayroll"
        Me.cmbPayroll.Size = New System.Drawing.Size(297, 22)
        Me.cmbPayroll.TabIndex = 0
        Me.cmbPayroll.Text = "Regular Pay"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(28, 59)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(156, 13)
        Me.Label23.TabIndex = 30
        Me.Label23.Text = "Payroll Expense Account"
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(28, 31)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(156, 13)
        Me.Label24.TabIndex = 29
        Me.Label24.Text = "Default Payroll Item"
        '
        'UltraTabPageControl7
        '
        Me.UltraTabPageControl7.Controls.Add(Me.GroupBox9)
        Me.UltraTabPageControl7.Controls.Add(Me.GroupBox8)
        Me.UltraTabPageControl7.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl7.Name = "UltraTabPageControl7"
        Me.UltraTabPageControl7.Size = New System.Drawing.Size(515, 561)
        '
        'GroupBox9
        '
        Me.GroupBox9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox9.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox9.Controls.Add(Me.lblItemClass)
        Me.GroupBox9.Controls.Add(Me.cmbClassIG)
        Me.GroupBox9.Controls.Add(Me.optClassIG)
        Me.GroupBox9.Controls.Add(Me.optClassItem)
        Me.GroupBox9.Controls.Add(Me.Label33)
        Me.GroupBox9.Controls.Add(Me.cmdAssignItems)
        Me.GroupBox9.Controls.Add(Me.Label35)
        Me.GroupBox9.Controls.Add(Me.cmbClassItems)
        Me.GroupBox9.Controls.Add(Me.grdItems)
        Me.GroupBox9.Enabled = False
        Me.GroupBox9.Location = New System.Drawing.Point(3, 291)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(508, 280)
        Me.GroupBox9.TabIndex = 3
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Assign Class to Items"
        '
        'lblItemClass
        '
        Me.lblItemClass.BackColor = System.Drawing.Color.Transparent
        Me.lblItemClass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblItemClass.Location = New System.Drawing.Point(6, 260)
        Me.lblItemClass.Name = "lblItemClass"
        Me.lblItemClass.Size = New System.Drawing.Size(496, 13)
        Me.lblItemClass.TabIndex = 43
        '
        'cmbClassIG
        '
        Me.cmbClassIG.AllowNull = Infragistics.Win.DefaultableBoolean.[True]
        Appearance30.BackColor = System.Drawing.Color.White
        Me.cmbClassIG.Appearance = Appearance30
        Appearance31.BackColor = System.Drawing.SystemColors.Window
        Appearance31.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbClassIG.DisplayLayout.Appearance = Appearance31
        Me.cmbClassIG.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbClassIG.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance32.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance32.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance32.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance32.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbClassIG.DisplayLayout.GroupByBox.Appearance = Appearance32
        Appearance33.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbClassIG.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance33
        Me.cmbClassIG.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance34.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance34.BackColor2 = System.Drawing.SystemColors.Control
        Appearance34.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance34.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbClassIG.DisplayLayout.GroupByBox.PromptAppearance = Appearance34
        Me.cmbClassIG.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbClassIG.DisplayLayout.MaxRowScrollRegions = 1
        Appearance35.BackColor = System.Drawing.SystemColors.Window
        Appearance35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbClassIG.DisplayLayout.Override.ActiveCellAppearance = Appearance35
        Me.cmbClassIG.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbClassIG.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance36.BackColor = System.Drawing.SystemColors.Window
        Me.cmbClassIG.DisplayLayout.Override.CardAreaAppearance = Appearance36
        Appearance37.BorderColor = System.Drawing.Color.Silver
        Appearance37.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbClassIG.DisplayLayout.Override.CellAppearance = Appearance37
        Me.cmbClassIG.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbClassIG.DisplayLayout.Override.CellPadding = 0
        Appearance38.BackColor = System.Drawing.SystemColors.Control
        Appearance38.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance38.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance38.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance38.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbClassIG.DisplayLayout.Override.GroupByRowAppearance = Appearance38
        Appearance39.TextHAlignAsString = "Left"
        Me.cmbClassIG.DisplayLayout.Override.HeaderAppearance = Appearance39
        Me.cmbClassIG.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbClassIG.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance40.BackColor = System.Drawing.SystemColors.Window
        Appearance40.BorderColor = System.Drawing.Color.Silver
        Me.cmbClassIG.DisplayLayout.Override.RowAppearance = Appearance40
        Me.cmbClassIG.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance41.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbClassIG.DisplayLayout.Override.TemplateAddRowAppearance = Appearance41
        Me.cmbClassIG.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbClassIG.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbClassIG.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbClassIG.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbClassIG.Enabled = False
        Me.cmbClassIG.LimitToList = True
        Me.cmbClassIG.Location = New System.Drawing.Point(15, 142)
        Me.cmbClassIG.Name = "cmbClassIG"
        Me.cmbClassIG.Size = New System.Drawing.Size(227, 22)
        Me.cmbClassIG.TabIndex = 38
        '
        'optClassIG
        '
        Me.optClassIG.Location = New System.Drawing.Point(16, 122)
        Me.optClassIG.Name = "optClassIG"
        Me.optClassIG.Size = New System.Drawing.Size(153, 17)
        Me.optClassIG.TabIndex = 37
        Me.optClassIG.Text = "Item Group"
        Me.optClassIG.UseVisualStyleBackColor = True
        '
        'optClassItem
        '
        Me.optClassItem.Checked = True
        Me.optClassItem.Location = New System.Drawing.Point(15, 22)
        Me.optClassItem.Name = "optClassItem"
        Me.optClassItem.Size = New System.Drawing.Size(153, 17)
        Me.optClassItem.TabIndex = 36
        Me.optClassItem.TabStop = True
        Me.optClassItem.Text = "Selected Items"
        Me.optClassItem.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label33.Location = New System.Drawing.Point(15, 187)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(187, 13)
        Me.Label33.TabIndex = 22
        Me.Label33.Text = "Class"
        '
        'cmdAssignItems
        '
        Me.cmdAssignItems.Location = New System.Drawing.Point(171, 230)
        Me.cmdAssignItems.Name = "cmdAssignItems"
        Me.cmdAssignItems.Size = New System.Drawing.Size(72, 26)
        Me.cmdAssignItems.TabIndex = 2
        Me.cmdAssignItems.Text = "A&ssign"
        Me.cmdAssignItems.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(13, 42)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(229, 87)
        Me.Label35.TabIndex = 24
        Me.Label35.Text = resources.GetString("Label35.Text")
        '
        'cmbClassItems
        '
        Appearance42.BackColor = System.Drawing.Color.White
        Me.cmbClassItems.Appearance = Appearance42
        Appearance43.BackColor = System.Drawing.SystemColors.Window
        Appearance43.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbClassItems.DisplayLayout.Appearance = Appearance43
        Me.cmbClassItems.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbClassItems.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance44.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance44.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance44.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance44.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbClassItems.DisplayLayout.GroupByBox.Appearance = Appearance44
        Appearance45.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbClassItems.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance45
        Me.cmbClassItems.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance46.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance46.BackColor2 = System.Drawing.SystemColors.Control
        Appearance46.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance46.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbClassItems.DisplayLayout.GroupByBox.PromptAppearance = Appearance46
        Me.cmbClassItems.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbClassItems.DisplayLayout.MaxRowScrollRegions = 1
        Appearance47.BackColor = System.Drawing.SystemColors.Window
        Appearance47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbClassItems.DisplayLayout.Override.ActiveCellAppearance = Appearance47
        Appearance48.BackColor = System.Drawing.SystemColors.Highlight
        Appearance48.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbClassItems.DisplayLayout.Override.ActiveRowAppearance = Appearance48
        Me.cmbClassItems.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbClassItems.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance49.BackColor = System.Drawing.SystemColors.Window
        Me.cmbClassItems.DisplayLayout.Override.CardAreaAppearance = Appearance49
        Appearance50.BorderColor = System.Drawing.Color.Silver
        Appearance50.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbClassItems.DisplayLayout.Override.CellAppearance = Appearance50
        Me.cmbClassItems.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbClassItems.DisplayLayout.Override.CellPadding = 0
        Appearance51.BackColor = System.Drawing.SystemColors.Control
        Appearance51.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance51.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance51.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance51.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbClassItems.DisplayLayout.Override.GroupByRowAppearance = Appearance51
        Appearance52.TextHAlignAsString = "Left"
        Me.cmbClassItems.DisplayLayout.Override.HeaderAppearance = Appearance52
        Me.cmbClassItems.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbClassItems.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance53.BackColor = System.Drawing.SystemColors.Window
        Appearance53.BorderColor = System.Drawing.Color.Silver
        Me.cmbClassItems.DisplayLayout.Override.RowAppearance = Appearance53
        Me.cmbClassItems.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance54.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbClassItems.DisplayLayout.Override.TemplateAddRowAppearance = Appearance54
        Me.cmbClassItems.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbClassItems.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbClassItems.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbClassItems.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbClassItems.Location = New System.Drawing.Point(15, 202)
        Me.cmbClassItems.Name = "cmbClassItems"
        Me.cmbClassItems.Size = New System.Drawing.Size(227, 22)
        Me.cmbClassItems.TabIndex = 1
        '
        'grdItems
        '
        Me.grdItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance55.BackColor = System.Drawing.Color.White
        Me.grdItems.DisplayLayout.Appearance = Appearance55
        Me.grdItems.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdItems.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdItems.DisplayLayout.MaxColScrollRegions = 1
        Me.grdItems.DisplayLayout.MaxRowScrollRegions = 1
        Appearance56.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdItems.DisplayLayout.Override.CellAppearance = Appearance56
        Me.grdItems.DisplayLayout.Override.CellPadding = 0
        Me.grdItems.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdItems.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdItems.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdItems.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdItems.Location = New System.Drawing.Point(262, 14)
        Me.grdItems.Name = "grdItems"
        Me.grdItems.Size = New System.Drawing.Size(240, 242)
        Me.grdItems.TabIndex = 0
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox8.Controls.Add(Me.lblProjectClass)
        Me.GroupBox8.Controls.Add(Me.optClassProject)
        Me.GroupBox8.Controls.Add(Me.cmbClassPG)
        Me.GroupBox8.Controls.Add(Me.optClassProjectGroup)
        Me.GroupBox8.Controls.Add(Me.cmdAssignProjects)
        Me.GroupBox8.Controls.Add(Me.Label34)
        Me.GroupBox8.Controls.Add(Me.cmbClassProjects)
        Me.GroupBox8.Controls.Add(Me.Label1)
        Me.GroupBox8.Controls.Add(Me.grdProjects)
        Me.GroupBox8.Enabled = False
        Me.GroupBox8.Location = New System.Drawing.Point(3, 2)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(508, 285)
        Me.GroupBox8.TabIndex = 2
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Assign Class to Projects"
        '
        'lblProjectClass
        '
        Me.lblProjectClass.BackColor = System.Drawing.Color.Transparent
        Me.lblProjectClass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProjectClass.Location = New System.Drawing.Point(6, 245)
        Me.lblProjectClass.Name = "lblProjectClass"
        Me.lblProjectClass.Size = New System.Drawing.Size(247, 13)
        Me.lblProjectClass.TabIndex = 43
        '
        'optClassProject
        '
        Me.optClassProject.Checked = True
        Me.optClassProject.Location = New System.Drawing.Point(15, 20)
        Me.optClassProject.Name = "optClassProject"
        Me.optClassProject.Size = New System.Drawing.Size(153, 17)
        Me.optClassProject.TabIndex = 35
        Me.optClassProject.TabStop = True
        Me.optClassProject.Text = "Selected Projects"
        Me.optClassProject.UseVisualStyleBackColor = True
        '
        'cmbClassPG
        '
        Me.cmbClassPG.AllowNull = Infragistics.Win.DefaultableBoolean.[True]
        Appearance57.BackColor = System.Drawing.Color.White
        Me.cmbClassPG.Appearance = Appearance57
        Appearance58.BackColor = System.Drawing.SystemColors.Window
        Appearance58.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbClassPG.DisplayLayout.Appearance = Appearance58
        Me.cmbClassPG.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbClassPG.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance59.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance59.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance59.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance59.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbClassPG.DisplayLayout.GroupByBox.Appearance = Appearance59
        Appearance60.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbClassPG.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance60
        Me.cmbClassPG.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance61.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance61.BackColor2 = System.Drawing.SystemColors.Control
        Appearance61.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance61.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbClassPG.DisplayLayout.GroupByBox.PromptAppearance = Appearance61
        Me.cmbClassPG.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbClassPG.DisplayLayout.MaxRowScrollRegions = 1
        Appearance62.BackColor = System.Drawing.SystemColors.Window
        Appearance62.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbClassPG.DisplayLayout.Override.ActiveCellAppearance = Appearance62
        Me.cmbClassPG.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbClassPG.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance63.BackColor = System.Drawing.SystemColors.Window
        Me.cmbClassPG.DisplayLayout.Override.CardAreaAppearance = Appearance63
        Appearance64.BorderColor = System.Drawing.Color.Silver
        Appearance64.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbClassPG.DisplayLayout.Override.CellAppearance = Appearance64
        Me.cmbClassPG.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbClassPG.DisplayLayout.Override.CellPadding = 0
        Appearance65.BackColor = System.Drawing.SystemColors.Control
        Appearance65.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance65.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance65.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance65.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbClassPG.DisplayLayout.Override.GroupByRowAppearance = Appearance65
        Appearance66.TextHAlignAsString = "Left"
        Me.cmbClassPG.DisplayLayout.Override.HeaderAppearance = Appearance66
        Me.cmbClassPG.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbClassPG.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance67.BackColor = System.Drawing.SystemColors.Window
        Appearance67.BorderColor = System.Drawing.Color.Silver
        Me.cmbClassPG.DisplayLayout.Override.RowAppearance = Appearance67
        Me.cmbClassPG.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance68.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbClassPG.DisplayLayout.Override.TemplateAddRowAppearance = Appearance68
        Me.cmbClassPG.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbClassPG.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbClassPG.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbClassPG.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbClassPG.Enabled = False
        Me.cmbClassPG.LimitToList = True
        Me.cmbClassPG.Location = New System.Drawing.Point(15, 143)
    End Sub

End Class
