Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim Appearance280 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance281 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance283 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance284 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance285 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance286 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance287 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance288 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance289 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance290 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance291 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance292 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance293 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance294 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance295 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance243 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance244 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance246 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance248 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance250 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance249 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance251 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance252 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance253 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance254 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance255 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance257 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance258 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance259 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance260 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Dim Appearance262 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance261 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance264 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance265 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance266 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance268 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance269 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance270 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance271 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance272 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance274 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance275 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance277 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance278 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance282 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance296 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance297 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance298 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance299 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance300 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance301 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance302 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance303 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance304 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance305 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance306 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance307 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance308 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        '
        'grpDateFilters
        '
        Me.grpDateFilters.BackColor = System.Drawing.Color.Transparent
        Me.grpDateFilters.Controls.Add(Me.frameDate2)
        Me.grpDateFilters.Controls.Add(Me.frameDate1)
        Me.grpDateFilters.Location = New System.Drawing.Point(7, 192)
        Me.grpDateFilters.Name = "grpDateFilters"
        Me.grpDateFilters.Size = New System.Drawing.Size(500, 84)
        Me.grpDateFilters.TabIndex = 2
        Me.grpDateFilters.TabStop = False
        Me.grpDateFilters.Text = "Date Filters"
        '
        'frameDate2
        '
        Me.frameDate2.Controls.Add(Me.cmbDate2b)
        Me.frameDate2.Controls.Add(Me.Label5)
        Me.frameDate2.Controls.Add(Me.cmbDate2a)
        Me.frameDate2.Controls.Add(Me.lblDate2)
        Me.frameDate2.Controls.Add(Me.optDate2b)
        Me.frameDate2.Controls.Add(Me.optDate2a)
        Me.frameDate2.Location = New System.Drawing.Point(3, 47)
        Me.frameDate2.Name = "frameDate2"
        Me.frameDate2.Size = New System.Drawing.Size(494, 30)
        Me.frameDate2.TabIndex = 3
        '
        'cmbDate2b
        '
        Appearance280.BackColor = System.Drawing.Color.White
        Appearance280.BackColorDisabled = System.Drawing.Color.FromArgb(225, 240, 246, 254)
        Me.cmbDate2b.Appearance = Appearance280
        Me.cmbDate2b.BackColor = System.Drawing.Color.White
        Me.cmbDate2b.DateTime = New Date(2009, 1, 1, 0, 0, 0, 0)
        Me.cmbDate2b.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbDate2b.Enabled = False
        Me.cmbDate2b.Location = New System.Drawing.Point(361, 4)
        Me.cmbDate2b.Name = "cmbDate2b"
        Me.cmbDate2b.Size = New System.Drawing.Size(128, 21)
        Me.cmbDate2b.TabIndex = 3
        Me.cmbDate2b.Value = New Date(2009, 1, 1, 0, 0, 0, 0)
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(340, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(22, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "To"
        '
        'cmbDate2a
        '
        Appearance281.BackColor = System.Drawing.Color.White
        Appearance281.BackColorDisabled = System.Drawing.Color.FromArgb(225, 240, 246, 254)
        Me.cmbDate2a.Appearance = Appearance281
        Me.cmbDate2a.BackColor = System.Drawing.Color.White
        Me.cmbDate2a.DateTime = New Date(1990, 1, 1, 0, 0, 0, 0)
        Me.cmbDate2a.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbDate2a.Enabled = False
        Me.cmbDate2a.Location = New System.Drawing.Point(201, 4)
        Me.cmbDate2a.Name = "cmbDate2a"
        Me.cmbDate2a.Size = New System.Drawing.Size(128, 21)
        Me.cmbDate2a.TabIndex = 2
        Me.cmbDate2a.Value = New Date(1990, 1, 1, 0, 0, 0, 0)
        '
        'lblDate2
        '
        Me.lblDate2.BackColor = System.Drawing.Color.Transparent
        Me.lblDate2.Location = New System.Drawing.Point(3, 9)
        Me.lblDate2.Name = "lblDate2"
        Me.lblDate2.Size = New System.Drawing.Size(97, 13)
        Me.lblDate2.TabIndex = 7
        Me.lblDate2.Text = "Date:"
        '
        'optDate2b
        '
        Me.optDate2b.Location = New System.Drawing.Point(151, 7)
        Me.optDate2b.Name = "optDate2b"
        Me.optDate2b.Size = New System.Drawing.Size(50, 17)
        Me.optDate2b.TabIndex = 1
        Me.optDate2b.Text = "From"
        Me.optDate2b.UseVisualStyleBackColor = True
        '
        'optDate2a
        '
        Me.optDate2a.Checked = True
        Me.optDate2a.Location = New System.Drawing.Point(105, 7)
        Me.optDate2a.Name = "optDate2a"
        Me.optDate2a.Size = New System.Drawing.Size(40, 17)
        Me.optDate2a.TabIndex = 0
        Me.optDate2a.TabStop = True
        Me.optDate2a.Text = "All"
        Me.optDate2a.UseVisualStyleBackColor = True
        '
        'frameDate1
        '
        Me.frameDate1.Controls.Add(Me.cmbdate1b)
        Me.frameDate1.Controls.Add(Me.Label4)
        Me.frameDate1.Controls.Add(Me.cmbDate1a)
        Me.frameDate1.Controls.Add(Me.lblDate1)
        Me.frameDate1.Controls.Add(Me.optDate1b)
        Me.frameDate1.Controls.Add(Me.optDate1a)
        Me.frameDate1.Location = New System.Drawing.Point(3, 14)
        Me.frameDate1.Name = "frameDate1"
        Me.frameDate1.Size = New System.Drawing.Size(494, 30)
        Me.frameDate1.TabIndex = 2
        '
        'cmbdate1b
        '
        Appearance283.BackColor = System.Drawing.Color.White
        Appearance283.BackColorDisabled = System.Drawing.Color.FromArgb(225, 240, 246, 254)
        Me.cmbdate1b.Appearance = Appearance283
        Me.cmbdate1b.BackColor = System.Drawing.Color.White
        Me.cmbdate1b.DateTime = New Date(2009, 1, 1, 0, 0, 0, 0)
        Me.cmbdate1b.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbdate1b.Enabled = False
        Me.cmbdate1b.Location = New System.Drawing.Point(361, 4)
        Me.cmbdate1b.Name = "cmbdate1b"
        Me.cmbdate1b.Size = New System.Drawing.Size(128, 21)
        Me.cmbdate1b.TabIndex = 3
        Me.cmbdate1b.Value = New Date(2009, 1, 1, 0, 0, 0, 0)
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(340, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(22, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "To"
        '
        'cmbDate1a
        '
        Appearance284.BackColor = System.Drawing.Color.White
        Appearance284.BackColorDisabled = System.Drawing.Color.FromArgb(225, 240, 246, 254)
        Me.cmbDate1a.Appearance = Appearance284
        Me.cmbDate1a.BackColor = System.Drawing.Color.White
        Me.cmbDate1a.DateTime = New Date(1990, 1, 1, 0, 0, 0, 0)
        Me.cmbDate1a.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbDate1a.Enabled = False
        Me.cmbDate1a.Location = New System.Drawing.Point(201, 4)
        Me.cmbDate1a.Name = "cmbDate1a"
        Me.cmbDate1a.Size = New System.Drawing.Size(128, 21)
        Me.cmbDate1a.TabIndex = 2
        Me.cmbDate1a.Value = New Date(1990, 1, 1, 0, 0, 0, 0)
        '
        'lblDate1
        '
        Me.lblDate1.BackColor = System.Drawing.Color.Transparent
        Me.lblDate1.Location = New System.Drawing.Point(3, 9)
        Me.lblDate1.Name = "lblDate1"
        Me.lblDate1.Size = New System.Drawing.Size(97, 13)
        Me.lblDate1.TabIndex = 7
        Me.lblDate1.Text = "Last Modified:"
        '
        'optDate1b
        '
        Me.optDate1b.Location = New System.Drawing.Point(151, 7)
        Me.optDate1b.Name = "optDate1b"
        Me.optDate1b.Size = New System.Drawing.Size(50, 17)
        Me.optDate1b.TabIndex = 1
        Me.optDate1b.Text = "From"
        Me.optDate1b.UseVisualStyleBackColor = True
        '
        'optDate1a
        '
        Me.optDate1a.Checked = True
        Me.optDate1a.Location = New System.Drawing.Point(105, 7)
        Me.optDate1a.Name = "optDate1a"
        Me.optDate1a.Size = New System.Drawing.Size(40, 17)
        Me.optDate1a.TabIndex = 0
        Me.optDate1a.TabStop = True
        Me.optDate1a.Text = "All"
        Me.optDate1a.UseVisualStyleBackColor = True
        '
        'grpOverwrite
        '
        Me.grpOverwrite.BackColor = System.Drawing.Color.Transparent
        Me.grpOverwrite.Controls.Add(Me.optMostRecent)
        Me.grpOverwrite.Controls.Add(Me.optAlways)
        Me.grpOverwrite.Controls.Add(Me.optNever)
        Me.grpOverwrite.Location = New System.Drawing.Point(7, 144)
        Me.grpOverwrite.Name = "grpOverwrite"
        Me.grpOverwrite.Size = New System.Drawing.Size(500, 42)
        Me.grpOverwrite.TabIndex = 1
        Me.grpOverwrite.TabStop = False
        Me.grpOverwrite.Text = "Overwrite Rules for Duplicate Records"
        '
        'optMostRecent
        '
        Me.optMostRecent.Checked = True
        Me.optMostRecent.Location = New System.Drawing.Point(361, 17)
        Me.optMostRecent.Name = "optMostRecent"
        Me.optMostRecent.Size = New System.Drawing.Size(102, 17)
        Me.optMostRecent.TabIndex = 2
        Me.optMostRecent.TabStop = True
        Me.optMostRecent.Text = "Most Recent"
        Me.optMostRecent.UseVisualStyleBackColor = True
        '
        'optAlways
        '
        Me.optAlways.Location = New System.Drawing.Point(214, 17)
        Me.optAlways.Name = "optAlways"
        Me.optAlways.Size = New System.Drawing.Size(102, 17)
        Me.optAlways.TabIndex = 1
        Me.optAlways.Text = "Always"
        Me.optAlways.UseVisualStyleBackColor = True
        '
        'optNever
        '
        Me.optNever.Location = New System.Drawing.Point(81, 17)
        Me.optNever.Name = "optNever"
        Me.optNever.Size = New System.Drawing.Size(102, 17)
        Me.optNever.TabIndex = 0
        Me.optNever.Text = "Never"
        Me.optNever.UseVisualStyleBackColor = True
        '
        'grpOptions
        '
        Me.grpOptions.BackColor = System.Drawing.Color.Transparent
        Me.grpOptions.Controls.Add(Me.cmbDefVendor)
        Me.grpOptions.Controls.Add(Me.chkMapReftoRef)
        Me.grpOptions.Controls.Add(Me.chkSkiponRealtime)
        Me.grpOptions.Controls.Add(Me.chkActiveOnly)
        Me.grpOptions.Controls.Add(Me.chkCompTime)
        Me.grpOptions.Controls.Add(Me.chkMapTENotes)
        Me.grpOptions.Controls.Add(Me.chkIgnoreLastSync)
        Me.grpOptions.Controls.Add(Me.chkAhrs)
        Me.grpOptions.Controls.Add(Me.chkSkip)
        Me.grpOptions.Location = New System.Drawing.Point(7, 40)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(500, 98)
        Me.grpOptions.TabIndex = 0
        Me.grpOptions.TabStop = False
        Me.grpOptions.Text = "Options"
        '
        'cmbDefVendor
        '
        Me.cmbDefVendor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefVendor.FormattingEnabled = True
        Me.cmbDefVendor.Location = New System.Drawing.Point(16, 77)
        Me.cmbDefVendor.Name = "cmbDefVendor"
        Me.cmbDefVendor.Size = New System.Drawing.Size(167, 21)
        Me.cmbDefVendor.TabIndex = 18
        '
        'chkMapReftoRef
        '
        Me.chkMapReftoRef.Location = New System.Drawing.Point(214, 58)
        Me.chkMapReftoRef.Name = "chkMapReftoRef"
        Me.chkMapReftoRef.Size = New System.Drawing.Size(191, 17)
        Me.chkMapReftoRef.TabIndex = 7
        Me.chkMapReftoRef.Text = "Map Reference to QB Reference Field"
        Me.chkMapReftoRef.UseVisualStyleBackColor = True
        Me.chkMapReftoRef.Visible = False
        '
        'chkSkiponRealtime
        '
        Me.chkSkiponRealtime.Enabled = False
        Me.chkSkiponRealtime.Location = New System.Drawing.Point(16, 58)
        Me.chkSkiponRealtime.Name = "chkSkiponRealtime"
        Me.chkSkiponRealtime.Size = New System.Drawing.Size(191, 17)
        Me.chkSkiponRealtime.TabIndex = 6
        Me.chkSkiponRealtime.Text = "Skip during Real-Time Sync"
        Me.chkSkiponRealtime.UseVisualStyleBackColor = True
        Me.chkSkiponRealtime.Visible = False
        '
        'chkActiveOnly
        '
        Me.chkActiveOnly.Location = New System.Drawing.Point(380, 15)
        Me.chkActiveOnly.Name = "chkActiveOnly"
        Me.chkActiveOnly.Size = New System.Drawing.Size(115, 17)
        Me.chkActiveOnly.TabIndex = 2
        Me.chkActiveOnly.Text = "Active Only"
        Me.chkActiveOnly.UseVisualStyleBackColor = True
        '
        'chkCompTime
        '
        Me.chkCompTime.Enabled = False
        Me.chkCompTime.Location = New System.Drawing.Point(380, 35)
        Me.chkCompTime.Name = "chkCompTime"
        Me.chkCompTime.Size = New System.Drawing.Size(115, 17)
        Me.chkCompTime.TabIndex = 5
        Me.chkCompTime.Text = "Skip Comp Time"
        Me.chkCompTime.UseVisualStyleBackColor = True
        Me.chkCompTime.Visible = False
        '
        'chkMapTENotes
        '
        Me.chkMapTENotes.Location = New System.Drawing.Point(214, 15)
        Me.chkMapTENotes.Name = "chkMapTENotes"
        Me.chkMapTENotes.Size = New System.Drawing.Size(171, 17)
        Me.chkMapTENotes.TabIndex = 1
        Me.chkMapTENotes.Text = "Map TE Notes to QB Notes"
        Me.chkMapTENotes.UseVisualStyleBackColor = True
        '
        'chkIgnoreLastSync
        '
        Me.chkIgnoreLastSync.Location = New System.Drawing.Point(16, 35)
        Me.chkIgnoreLastSync.Name = "chkIgnoreLastSync"
        Me.chkIgnoreLastSync.Size = New System.Drawing.Size(191, 17)
        Me.chkIgnoreLastSync.TabIndex = 3
        Me.chkIgnoreLastSync.Text = "Ignore Last Sync Date"
        Me.chkIgnoreLastSync.UseVisualStyleBackColor = True
        '
        'chkAhrs
        '
        Me.chkAhrs.Enabled = False
        Me.chkAhrs.Location = New System.Drawing.Point(214, 35)
        Me.chkAhrs.Name = "chkAhrs"
        Me.chkAhrs.Size = New System.Drawing.Size(171, 17)
        Me.chkAhrs.TabIndex = 4
        Me.chkAhrs.Text = "Transfer A-Hours"
        Me.chkAhrs.UseVisualStyleBackColor = True
        Me.chkAhrs.Visible = False
        '
        'chkSkip
        '
        Me.chkSkip.Location = New System.Drawing.Point(16, 15)
        Me.chkSkip.Name = "chkSkip"
        Me.chkSkip.Size = New System.Drawing.Size(191, 17)
        Me.chkSkip.TabIndex = 0
        Me.chkSkip.Text = "Skip Sending Project Data"
        Me.chkSkip.UseVisualStyleBackColor = True
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.GroupBox2)
        Me.UltraTabPageControl2.Controls.Add(Me.GroupBox1)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(515, 561)
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.cmbGP4)
        Me.GroupBox2.Controls.Add(Me.cmbGP3)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 258)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(491, 269)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Default Accounts for Summary Invoice Items"
        '
        'cmbGP4
        '
        Appearance285.BackColor = System.Drawing.Color.White
        Me.cmbGP4.Appearance = Appearance285
        Appearance286.BackColor = System.Drawing.SystemColors.Window
        Appearance286.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbGP4.DisplayLayout.Appearance = Appearance286
        Me.cmbGP4.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbGP4.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance287.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance287.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance287.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance287.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbGP4.DisplayLayout.GroupByBox.Appearance = Appearance287
        Appearance288.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbGP4.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance288
        Me.cmbGP4.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance289.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance289.BackColor2 = System.Drawing.SystemColors.Control
        Appearance289.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance289.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbGP4.DisplayLayout.GroupByBox.PromptAppearance = Appearance289
        Me.cmbGP4.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbGP4.DisplayLayout.MaxRowScrollRegions = 1
        Appearance290.BackColor = System.Drawing.SystemColors.Window
        Appearance290.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbGP4.DisplayLayout.Override.ActiveCellAppearance = Appearance290
        Appearance291.BackColor = System.Drawing.SystemColors.Highlight
        Appearance291.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbGP4.DisplayLayout.Override.ActiveRowAppearance = Appearance291
        Me.cmbGP4.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbGP4.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance292.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGP4.DisplayLayout.Override.CardAreaAppearance = Appearance292
        Appearance293.BorderColor = System.Drawing.Color.Silver
        Appearance293.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbGP4.DisplayLayout.Override.CellAppearance = Appearance293
        Me.cmbGP4.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbGP4.DisplayLayout.Override.CellPadding = 0
        Appearance294.BackColor = System.Drawing.SystemColors.Control
        Appearance294.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance294.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance294.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance294.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbGP4.DisplayLayout.Override.GroupByRowAppearance = Appearance294
        Appearance295.TextHAlignAsString = "Left"
        Me.cmbGP4.DisplayLayout.Override.HeaderAppearance = Appearance295
        Me.cmbGP4.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbGP4.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance243.BackColor = System.Drawing.SystemColors.Window
        Appearance243.BorderColor = System.Drawing.Color.Silver
        Me.cmbGP4.DisplayLayout.Override.RowAppearance = Appearance243
        Me.cmbGP4.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance244.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbGP4.DisplayLayout.Override.TemplateAddRowAppearance = Appearance244
        Me.cmbGP4.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbGP4.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbGP4.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbGP4.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbGP4.Location = New System.Drawing.Point(216, 216)
        Me.cmbGP4.Name = "cmbGP4"
        Me.cmbGP4.Size = New System.Drawing.Size(269, 22)
        Me.cmbGP4.TabIndex = 1
        Me.cmbGP4.Text = "Other Expenses"
        '
        'cmbGP3
        '
        Appearance246.BackColor = System.Drawing.Color.White
        Me.cmbGP3.Appearance = Appearance246
        Appearance248.BackColor = System.Drawing.SystemColors.Window
        Appearance248.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbGP3.DisplayLayout.Appearance = Appearance248
        Me.cmbGP3.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbGP3.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance250.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance250.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance250.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance250.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbGP3.DisplayLayout.GroupByBox.Appearance = Appearance250
        Appearance249.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbGP3.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance249
        Me.cmbGP3.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance251.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance251.BackColor2 = System.Drawing.SystemColors.Control
        Appearance251.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance251.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbGP3.DisplayLayout.GroupByBox.PromptAppearance = Appearance251
        Me.cmbGP3.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbGP3.DisplayLayout.MaxRowScrollRegions = 1
        Appearance252.BackColor = System.Drawing.SystemColors.Window
        Appearance252.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbGP3.DisplayLayout.Override.ActiveCellAppearance = Appearance252
        Appearance253.BackColor = System.Drawing.SystemColors.Highlight
        Appearance253.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbGP3.DisplayLayout.Override.ActiveRowAppearance = Appearance253
        Me.cmbGP3.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbGP3.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance254.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGP3.DisplayLayout.Override.CardAreaAppearance = Appearance254
        Appearance255.BorderColor = System.Drawing.Color.Silver
        Appearance255.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbGP3.DisplayLayout.Override.CellAppearance = Appearance255
        Me.cmbGP3.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbGP3.DisplayLayout.Override.CellPadding = 0
        Appearance257.BackColor = System.Drawing.SystemColors.Control
        Appearance257.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance257.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance257.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance257.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbGP3.DisplayLayout.Override.GroupByRowAppearance = Appearance257
        Appearance258.TextHAlignAsString = "Left"
        Me.cmbGP3.DisplayLayout.Override.HeaderAppearance = Appearance258
        Me.cmbGP3.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbGP3.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance259.BackColor = System.Drawing.SystemColors.Window
        Appearance259.BorderColor = System.Drawing.Color.Silver
        Me.cmbGP3.DisplayLayout.Override.RowAppearance = Appearance259
        Me.cmbGP3.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance260.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbGP3.DisplayLayout.Override.TemplateAddRowAppearance = Appearance260
        Me.cmbGP3.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbGP3.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbGP3.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbGP3.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbGP3.Location = New System.Drawing.Point(216, 178)
        Me.cmbGP3.Name = "cmbGP3"
        Me.cmbGP3.Size = New System.Drawing.Size(269, 22)
        Me.cmbGP3.TabIndex = 0
        Me.cmbGP3.Text = "Other Income"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(10, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(475, 129)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = resources.GetString("Label11.Text")
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(6, 219)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(204, 13)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "Income Account for Expenses Invoiced"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(6, 182)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(204, 13)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "Income Account for Services Invoiced"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cmbGP2)
        Me.GroupBox1.Controls.Add(Me.cmbGP1)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(491, 229)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Default Accounts for Items"
        '
        'cmbGP2
        '
        Appearance262.BackColor = System.Drawing.Color.White
        Me.cmbGP2.Appearance = Appearance262
        Appearance261.BackColor = System.Drawing.SystemColors.Window
        Appearance261.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbGP2.DisplayLayout.Appearance = Appearance261
        Me.cmbGP2.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbGP2.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance264.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance264.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance264.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance264.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbGP2.DisplayLayout.GroupByBox.Appearance = Appearance264
        Appearance265.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbGP2.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance265
        Me.cmbGP2.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance266.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance266.BackColor2 = System.Drawing.SystemColors.Control
        Appearance266.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance266.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbGP2.DisplayLayout.GroupByBox.PromptAppearance = Appearance266
        Me.cmbGP2.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbGP2.DisplayLayout.MaxRowScrollRegions = 1
        Appearance268.BackColor = System.Drawing.SystemColors.Window
        Appearance268.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbGP2.DisplayLayout.Override.ActiveCellAppearance = Appearance268
        Appearance269.BackColor = System.Drawing.SystemColors.Highlight
        Appearance269.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbGP2.DisplayLayout.Override.ActiveRowAppearance = Appearance269
        Me.cmbGP2.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbGP2.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance270.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGP2.DisplayLayout.Override.CardAreaAppearance = Appearance270
        Appearance271.BorderColor = System.Drawing.Color.Silver
        Appearance271.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbGP2.DisplayLayout.Override.CellAppearance = Appearance271
        Me.cmbGP2.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbGP2.DisplayLayout.Override.CellPadding = 0
        Appearance272.BackColor = System.Drawing.SystemColors.Control
        Appearance272.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance272.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance272.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance272.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbGP2.DisplayLayout.Override.GroupByRowAppearance = Appearance272
        Appearance274.TextHAlignAsString = "Left"
        Me.cmbGP2.DisplayLayout.Override.HeaderAppearance = Appearance274
        Me.cmbGP2.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbGP2.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance275.BackColor = System.Drawing.SystemColors.Window
        Appearance275.BorderColor = System.Drawing.Color.Silver
        Me.cmbGP2.DisplayLayout.Override.RowAppearance = Appearance275
        Me.cmbGP2.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance277.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbGP2.DisplayLayout.Override.TemplateAddRowAppearance = Appearance277
        Me.cmbGP2.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbGP2.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbGP2.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbGP2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbGP2.Location = New System.Drawing.Point(216, 171)
        Me.cmbGP2.Name = "cmbGP2"
        Me.cmbGP2.Size = New System.Drawing.Size(269, 22)
        Me.cmbGP2.TabIndex = 1
        Me.cmbGP2.Text = "Other Expenses"
        '
        'cmbGP1
        '
        Appearance278.BackColor = System.Drawing.Color.White
        Me.cmbGP1.Appearance = Appearance278
        Appearance282.BackColor = System.Drawing.SystemColors.Window
        Appearance282.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbGP1.DisplayLayout.Appearance = Appearance282
        Me.cmbGP1.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbGP1.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance296.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance296.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance296.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance296.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbGP1.DisplayLayout.GroupByBox.Appearance = Appearance296
        Appearance297.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbGP1.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance297
        Me.cmbGP1.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance298.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance298.BackColor2 = System.Drawing.SystemColors.Control
        Appearance298.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance298.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbGP1.DisplayLayout.GroupByBox.PromptAppearance = Appearance298
        Me.cmbGP1.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbGP1.DisplayLayout.MaxRowScrollRegions = 1
        Appearance299.BackColor = System.Drawing.SystemColors.Window
        Appearance299.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbGP1.DisplayLayout.Override.ActiveCellAppearance = Appearance299
        Appearance300.BackColor = System.Drawing.SystemColors.Highlight
        Appearance300.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbGP1.DisplayLayout.Override.ActiveRowAppearance = Appearance300
        Me.cmbGP1.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbGP1.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance301.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGP1.DisplayLayout.Override.CardAreaAppearance = Appearance301
        Appearance302.BorderColor = System.Drawing.Color.Silver
        Appearance302.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbGP1.DisplayLayout.Override.CellAppearance = Appearance302
        Me.cmbGP1.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbGP1.DisplayLayout.Override.CellPadding = 0
        Appearance303.BackColor = System.Drawing.SystemColors.Control
        Appearance303.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance303.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance303.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance303.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbGP1.DisplayLayout.Override.GroupByRowAppearance = Appearance303
        Appearance304.TextHAlignAsString = "Left"
        Me.cmbGP1.DisplayLayout.Override.HeaderAppearance = Appearance304
        Me.cmbGP1.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbGP1.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance305.BackColor = System.Drawing.SystemColors.Window
        Appearance305.BorderColor = System.Drawing.Color.Silver
        Me.cmbGP1.DisplayLayout.Override.RowAppearance = Appearance305
        Me.cmbGP1.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance306.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbGP1.DisplayLayout.Override.TemplateAddRowAppearance = Appearance306
        Me.cmbGP1.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbGP1.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbGP1.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbGP1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbGP1.Location = New System.Drawing.Point(216, 133)
        Me.cmbGP1.Name = "cmbGP1"
        Me.cmbGP1.Size = New System.Drawing.Size(269, 22)
        Me.cmbGP1.TabIndex = 0
        Me.cmbGP1.Text = "Other Income"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(10, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(475, 83)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = resources.GetString("Label10.Text")
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(23, 175)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(187, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Default Account for Expense Items:"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(23, 138)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(187, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Default Account for Service Items:"
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.cmbACExp)
        Me.UltraTabPageControl3.Controls.Add(Me.cmbACInc)
        Me.UltraTabPageControl3.Controls.Add(Me.Label16)
        Me.UltraTabPageControl3.Controls.Add(Me.Label15)
        Me.UltraTabPageControl3.Controls.Add(Me.Label14)
        Me.UltraTabPageControl3.Controls.Add(Me.grdActivity)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(515, 561)
        '
        'cmbACExp
        '
        Me.cmbACExp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance307.BackColor = System.Drawing.Color.White
        Me.cmbACExp.Appearance = Appearance307
        Appearance308.BackColor = System.Drawing.SystemColors.Window
        Appearance308.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbACExp.DisplayLayout.Appearance = Appearance308
        Me.cmbACExp.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbACExp.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
    End Sub

End Class
