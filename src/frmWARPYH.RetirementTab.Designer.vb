Partial Class frmWARPYH
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWARPYH))
        Me.tsbPrintScreen.Name = "tsbPrintScreen"
        Me.tsbPrintScreen.Size = New System.Drawing.Size(28, 28)
        Me.tsbGridOutput.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGridOutput.Image = CType(resources.GetObject("tsbGridOutput.Image"), System.Drawing.Image)
        Me.tsbGridOutput.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGridOutput.Name = "tsbGridOutput"
        Me.tsbGridOutput.Size = New System.Drawing.Size(28, 28)
        Me.tsbGridOutput.Text = "GridOutput [Shift + F11]"
        Me.tsbStopAccountLookup.Image = CType(resources.GetObject("tsbStopAccountLookup.Image"), System.Drawing.Image)
        Me.tsbStopAccountLookup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbStopAccountLookup.Name = "tsbStopAccountLookup"
        Me.tsbStopAccountLookup.Size = New System.Drawing.Size(136, 28)
        Me.tsbStopAccountLookup.Text = "Stop Account Lookup"
        '
        'msMain
        '
        Me.msMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmOptions})
        Me.msMain.Location = New System.Drawing.Point(0, 0)
        Me.msMain.Name = "msMain"
        Me.msMain.Size = New System.Drawing.Size(969, 24)
        Me.msMain.TabIndex = 2
        Me.msMain.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmShowStatus, Me.ToolStripSeparator2, Me.tsmExit})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(35, 20)
        Me.tsmFile.Text = "&File"
        '
        'tsmShowStatus
        '
        Me.tsmShowStatus.Name = "tsmShowStatus"
        Me.tsmShowStatus.ShortcutKeyDisplayString = "Ctrl+F12"
        Me.tsmShowStatus.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.tsmShowStatus.Size = New System.Drawing.Size(194, 22)
        Me.tsmShowStatus.Text = "Show &status"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(191, 6)
        '
        'tsmExit
        '
        Me.tsmExit.Name = "tsmExit"
        Me.tsmExit.ShortcutKeyDisplayString = "F12"
        Me.tsmExit.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmExit.Size = New System.Drawing.Size(194, 22)
        Me.tsmExit.Text = "C&lose"
        '
        'tsmOptions
        '
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSaveAndReturn, Me.tsmSaveAndStay, Me.ToolStripSeparator4, Me.tsmAdd, Me.ToolStripSeparator6, Me.tsmClear, Me.tsmClearAccounts, Me.tsmClearSelectedTab, Me.ToolStripSeparator13, Me.tsmAddAccountRow, Me.tsmRemoveSelectedAccountRow, Me.tsmUpdateSelectedAccountRow, Me.ToolStripSeparator12, Me.tsmRecalculate, Me.ToolStripSeparator8, Me.tsmPrintScreen, Me.tsmGridOutput})
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Size = New System.Drawing.Size(56, 20)
        Me.tsmOptions.Text = "&Options"
        '
        'tsmSaveAndReturn
        '
        Me.tsmSaveAndReturn.Name = "tsmSaveAndReturn"
        Me.tsmSaveAndReturn.ShortcutKeyDisplayString = "F2"
        Me.tsmSaveAndReturn.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.tsmSaveAndReturn.Size = New System.Drawing.Size(253, 22)
        Me.tsmSaveAndReturn.Text = "Save and Return"
        '
        'tsmSaveAndStay
        '
        Me.tsmSaveAndStay.Name = "tsmSaveAndStay"
        Me.tsmSaveAndStay.ShortcutKeyDisplayString = "F9"
        Me.tsmSaveAndStay.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.tsmSaveAndStay.Size = New System.Drawing.Size(253, 22)
        Me.tsmSaveAndStay.Text = "Save and Stay"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(250, 6)
        '
        'tsmAdd
        '
        Me.tsmAdd.Name = "tsmAdd"
        Me.tsmAdd.ShortcutKeyDisplayString = "Ctrl+F6"
        Me.tsmAdd.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.tsmAdd.Size = New System.Drawing.Size(253, 22)
        Me.tsmAdd.Text = "Add Warrant"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(250, 6)
        '
        'tsmClear
        '
        Me.tsmClear.Name = "tsmClear"
        Me.tsmClear.ShortcutKeyDisplayString = "Ctrl+F1"
        Me.tsmClear.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.tsmClear.Size = New System.Drawing.Size(253, 22)
        Me.tsmClear.Text = "Clear Screen"
        '
        'tsmClearAccounts
        '
        Me.tsmClearAccounts.Name = "tsmClearAccounts"
        Me.tsmClearAccounts.ShortcutKeyDisplayString = "Shift+F1"
        Me.tsmClearAccounts.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.tsmClearAccounts.Size = New System.Drawing.Size(253, 22)
        Me.tsmClearAccounts.Text = "Clear Accounts"
        '
        'tsmClearSelectedTab
        '
        Me.tsmClearSelectedTab.Name = "tsmClearSelectedTab"
        Me.tsmClearSelectedTab.ShortcutKeyDisplayString = "Ctrl+Shift+F1"
        Me.tsmClearSelectedTab.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.tsmClearSelectedTab.Size = New System.Drawing.Size(253, 22)
        Me.tsmClearSelectedTab.Text = "Clear Selected Tab"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(250, 6)
        '
        'tsmAddAccountRow
        '
        Me.tsmAddAccountRow.Name = "tsmAddAccountRow"
        Me.tsmAddAccountRow.ShortcutKeyDisplayString = "F6"
        Me.tsmAddAccountRow.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.tsmAddAccountRow.Size = New System.Drawing.Size(253, 22)
        Me.tsmAddAccountRow.Text = "Add Account Row"
        '
        'tsmRemoveSelectedAccountRow
        '
        Me.tsmRemoveSelectedAccountRow.Name = "tsmRemoveSelectedAccountRow"
        Me.tsmRemoveSelectedAccountRow.ShortcutKeyDisplayString = "F8"
        Me.tsmRemoveSelectedAccountRow.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.tsmRemoveSelectedAccountRow.Size = New System.Drawing.Size(253, 22)
        Me.tsmRemoveSelectedAccountRow.Text = "Remove Selected Account Row"
        '
        'tsmUpdateSelectedAccountRow
        '
        Me.tsmUpdateSelectedAccountRow.Name = "tsmUpdateSelectedAccountRow"
        Me.tsmUpdateSelectedAccountRow.ShortcutKeyDisplayString = "F7"
        Me.tsmUpdateSelectedAccountRow.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.tsmUpdateSelectedAccountRow.Size = New System.Drawing.Size(253, 22)
        Me.tsmUpdateSelectedAccountRow.Text = "Update Selected Account Row"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(250, 6)
        '
        'tsmRecalculate
        '
        Me.tsmRecalculate.Name = "tsmRecalculate"
        Me.tsmRecalculate.ShortcutKeyDisplayString = "F5"
        Me.tsmRecalculate.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.tsmRecalculate.Size = New System.Drawing.Size(253, 22)
        Me.tsmRecalculate.Text = "Recalculate Pay Amounts"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(250, 6)
        '
        'tsmPrintScreen
        '
        Me.tsmPrintScreen.Name = "tsmPrintScreen"
        Me.tsmPrintScreen.ShortcutKeyDisplayString = "F11"
        Me.tsmPrintScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrintScreen.Size = New System.Drawing.Size(253, 22)
        Me.tsmPrintScreen.Text = "Print s&creen"
        '
        'tsmGridOutput
        '
        Me.tsmGridOutput.Name = "tsmGridOutput"
        Me.tsmGridOutput.ShortcutKeyDisplayString = "Shift+F11"
        Me.tsmGridOutput.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.tsmGridOutput.Size = New System.Drawing.Size(253, 22)
        Me.tsmGridOutput.Text = "Grid Output"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpRetirementInformation)
        Me.TabControl1.Controls.Add(Me.tpFinancialAccounts)
        Me.TabControl1.Controls.Add(Me.tpVoluntaryDeductions)
        Me.TabControl1.Controls.Add(Me.tpPayAmounts)
        Me.TabControl1.Location = New System.Drawing.Point(12, 232)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(946, 441)
        Me.TabControl1.TabIndex = 1
        '
        'tpRetirementInformation
        '
        Me.tpRetirementInformation.Controls.Add(Me.qchkCalculateRetirement)
        Me.tpRetirementInformation.Controls.Add(Me.qchkCreateRetirementRecords)
        Me.tpRetirementInformation.Controls.Add(Me.GroupBox1)
        Me.tpRetirementInformation.Location = New System.Drawing.Point(4, 22)
        Me.tpRetirementInformation.Name = "tpRetirementInformation"
        Me.tpRetirementInformation.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRetirementInformation.Size = New System.Drawing.Size(938, 415)
        Me.tpRetirementInformation.TabIndex = 0
        Me.tpRetirementInformation.Text = "Retirement Information"
        Me.tpRetirementInformation.UseVisualStyleBackColor = True
        '
        'qchkCalculateRetirement
        '
        Me.qchkCalculateRetirement.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.qchkCalculateRetirement.Editable = True
        Me.qchkCalculateRetirement.Location = New System.Drawing.Point(26, 40)
        Me.qchkCalculateRetirement.Name = "qchkCalculateRetirement"
        Me.qchkCalculateRetirement.Size = New System.Drawing.Size(176, 17)
        Me.qchkCalculateRetirement.TabIndex = 0
        Me.qchkCalculateRetirement.Text = "Calculate Retirement?"
        Me.qchkCalculateRetirement.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.qchkCalculateRetirement.UseVisualStyleBackColor = True
        '
        'qchkCreateRetirementRecords
        '
        Me.qchkCreateRetirementRecords.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.qchkCreateRetirementRecords.Editable = True
        Me.qchkCreateRetirementRecords.Location = New System.Drawing.Point(26, 63)
        Me.qchkCreateRetirementRecords.Name = "qchkCreateRetirementRecords"
        Me.qchkCreateRetirementRecords.Size = New System.Drawing.Size(176, 17)
        Me.qchkCreateRetirementRecords.TabIndex = 1
        Me.qchkCreateRetirementRecords.Text = "Create Retirement Records?"
        Me.qchkCreateRetirementRecords.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.qchkCreateRetirementRecords.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtDefaultReportingYear)
        Me.GroupBox1.Controls.Add(Me.qtbPERSServicePeriod)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.qlReportingPeriodStatus)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.qdpSTRSServicePeriodEnd)
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel18)
        Me.GroupBox1.Controls.Add(Me.txtDefaultReportingMonth)
        Me.GroupBox1.Controls.Add(Me.qdpSTRSServicePeriodBegin)
        Me.GroupBox1.Location = New System.Drawing.Point(22, 105)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(470, 157)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "If Creating Retirement Records:"
        '
        'txtDefaultReportingYear
        '
        Me.txtDefaultReportingYear.AllowNegativeNumbers = False
        Me.txtDefaultReportingYear.AssociateLabel = Nothing
        Me.txtDefaultReportingYear.AssociateLabelAutoSize = False
        Me.txtDefaultReportingYear.AssociateLabelHighlightOnFocus = False
        Me.txtDefaultReportingYear.AssociateLabelPadding = 0
        Me.txtDefaultReportingYear.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.txtDefaultReportingYear.AssociateLabelText = Nothing
        Me.txtDefaultReportingYear.BackColor = System.Drawing.Color.White
        Me.txtDefaultReportingYear.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDefaultReportingYear.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtDefaultReportingYear.ChangeBackColorOnFocus = True
        Me.txtDefaultReportingYear.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtDefaultReportingYear.Editable = True
        Me.txtDefaultReportingYear.EnforceLowerCase = False
        Me.txtDefaultReportingYear.EnforceNormalCase = False
        Me.txtDefaultReportingYear.EnforceUpperCase = False
        Me.txtDefaultReportingYear.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefaultReportingYear.HasAssociateLabel = False
        Me.txtDefaultReportingYear.Location = New System.Drawing.Point(212, 36)
        Me.txtDefaultReportingYear.MaxLength = 2
        Me.txtDefaultReportingYear.MoneyPrecision = 2
        Me.txtDefaultReportingYear.Name = "txtDefaultReportingYear"
        Me.txtDefaultReportingYear.Size = New System.Drawing.Size(25, 21)
        Me.txtDefaultReportingYear.TabIndex = 0
        '
        'qtbPERSServicePeriod
        '
        Me.qtbPERSServicePeriod.AllowNegativeNumbers = False
        Me.qtbPERSServicePeriod.AssociateLabel = Nothing
        Me.qtbPERSServicePeriod.AssociateLabelAutoSize = False
        Me.qtbPERSServicePeriod.AssociateLabelHighlightOnFocus = False
        Me.qtbPERSServicePeriod.AssociateLabelPadding = 0
        Me.qtbPERSServicePeriod.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.qtbPERSServicePeriod.AssociateLabelText = Nothing
        Me.qtbPERSServicePeriod.BackColor = System.Drawing.Color.White
        Me.qtbPERSServicePeriod.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbPERSServicePeriod.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbPERSServicePeriod.ChangeBackColorOnFocus = True
        Me.qtbPERSServicePeriod.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbPERSServicePeriod.Editable = True
        Me.qtbPERSServicePeriod.EnforceLowerCase = False
        Me.qtbPERSServicePeriod.EnforceNormalCase = False
        Me.qtbPERSServicePeriod.EnforceUpperCase = False
        Me.qtbPERSServicePeriod.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtbPERSServicePeriod.HasAssociateLabel = False
        Me.qtbPERSServicePeriod.Location = New System.Drawing.Point(212, 107)
        Me.qtbPERSServicePeriod.MaxLength = 4
        Me.qtbPERSServicePeriod.MoneyPrecision = 2
        Me.qtbPERSServicePeriod.Name = "qtbPERSServicePeriod"
        Me.qtbPERSServicePeriod.Size = New System.Drawing.Size(42, 21)
        Me.qtbPERSServicePeriod.TabIndex = 4
        '
        'Label27
        '
        Me.Label27.BorderColor = System.Drawing.Color.Blue
        Me.Label27.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label27.BorderWidth = 1.3!
        Me.Label27.Location = New System.Drawing.Point(7, 111)
        Me.Label27.Name = "Label27"
        Me.Label27.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label27.Size = New System.Drawing.Size(196, 13)
        Me.Label27.TabIndex = 9
        Me.Label27.Text = "Default PERS Service Period:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label27.WillDrawBorder = True
        '
        'Label24
        '
        Me.Label24.BorderColor = System.Drawing.Color.Blue
        Me.Label24.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label24.BorderWidth = 1.3!
        Me.Label24.Location = New System.Drawing.Point(242, 40)
        Me.Label24.Name = "Label24"
        Me.Label24.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label24.Size = New System.Drawing.Size(46, 13)
        Me.Label24.TabIndex = 6
        Me.Label24.Text = "Month:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label24.WillDrawBorder = True
        '
        'Label25
        '
        Me.Label25.BorderColor = System.Drawing.Color.Blue
        Me.Label25.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label25.BorderWidth = 1.3!
        Me.Label25.Location = New System.Drawing.Point(7, 80)
        Me.Label25.Name = "Label25"
        Me.Label25.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label25.Size = New System.Drawing.Size(196, 13)
        Me.Label25.TabIndex = 7
        Me.Label25.Text = "Default STRS Service Period - Begin:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label25.WillDrawBorder = True
        '
        'qlReportingPeriodStatus
        '
        Me.qlReportingPeriodStatus.BorderColor = System.Drawing.Color.Blue
        Me.qlReportingPeriodStatus.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlReportingPeriodStatus.BorderWidth = 1.3!
        Me.qlReportingPeriodStatus.Location = New System.Drawing.Point(325, 40)
        Me.qlReportingPeriodStatus.Name = "qlReportingPeriodStatus"
        Me.qlReportingPeriodStatus.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlReportingPeriodStatus.Size = New System.Drawing.Size(142, 34)
        Me.qlReportingPeriodStatus.TabIndex = 6
        Me.qlReportingPeriodStatus.WillDrawBorder = True
        '
        'Label22
        '
        Me.Label22.BorderColor = System.Drawing.Color.Blue
        Me.Label22.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label22.BorderWidth = 1.3!
        Me.Label22.Location = New System.Drawing.Point(7, 40)
        Me.Label22.Name = "Label22"
        Me.Label22.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label22.Size = New System.Drawing.Size(196, 13)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "Default Reporting Period - Year:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label22.WillDrawBorder = True
        '
        'Label26
        '
        Me.Label26.BorderColor = System.Drawing.Color.Blue
        Me.Label26.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label26.BorderWidth = 1.3!
        Me.Label26.Location = New System.Drawing.Point(310, 80)
        Me.Label26.Name = "Label26"
        Me.Label26.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label26.Size = New System.Drawing.Size(38, 13)
        Me.Label26.TabIndex = 8
        Me.Label26.Text = "End:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label26.WillDrawBorder = True
        '
        'qdpSTRSServicePeriodEnd
        '
        Me.qdpSTRSServicePeriodEnd.AssociateLabel = Nothing
        Me.qdpSTRSServicePeriodEnd.AssociateLabelAutoSize = False
        Me.qdpSTRSServicePeriodEnd.AssociateLabelHighlightOnFocus = False
        Me.qdpSTRSServicePeriodEnd.AssociateLabelPadding = 0
        Me.qdpSTRSServicePeriodEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.qdpSTRSServicePeriodEnd.AssociateLabelText = Nothing
        Me.qdpSTRSServicePeriodEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdpSTRSServicePeriodEnd.CustomFormat = "MM/dd/yyyy"
        Me.qdpSTRSServicePeriodEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.SetToNull
        Me.qdpSTRSServicePeriodEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.Date
        Me.qdpSTRSServicePeriodEnd.Editable = True
        Me.qdpSTRSServicePeriodEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdpSTRSServicePeriodEnd.HasAssociateLabel = False
        Me.qdpSTRSServicePeriodEnd.Location = New System.Drawing.Point(354, 77)
        Me.qdpSTRSServicePeriodEnd.Name = "qdpSTRSServicePeriodEnd"
        Me.qdpSTRSServicePeriodEnd.Size = New System.Drawing.Size(94, 20)
        Me.qdpSTRSServicePeriodEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomFormat
        Me.qdpSTRSServicePeriodEnd.TabIndex = 3
        Me.qdpSTRSServicePeriodEnd.TabStop = False
        Me.qdpSTRSServicePeriodEnd.Value = New Date(2010, 3, 10, 0, 0, 0, 0)
        '
        'txtDefaultReportingMonth
        '
        Me.txtDefaultReportingMonth.AllowNegativeNumbers = False
        Me.txtDefaultReportingMonth.AssociateLabel = Nothing
        Me.txtDefaultReportingMonth.AssociateLabelAutoSize = False
        Me.txtDefaultReportingMonth.AssociateLabelHighlightOnFocus = False
        Me.txtDefaultReportingMonth.AssociateLabelPadding = 0
        Me.txtDefaultReportingMonth.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.txtDefaultReportingMonth.AssociateLabelText = Nothing
        Me.txtDefaultReportingMonth.BackColor = System.Drawing.Color.White
        Me.txtDefaultReportingMonth.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDefaultReportingMonth.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtDefaultReportingMonth.ChangeBackColorOnFocus = True
        Me.txtDefaultReportingMonth.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.txtDefaultReportingMonth.Editable = True
        Me.txtDefaultReportingMonth.EnforceLowerCase = False
        Me.txtDefaultReportingMonth.EnforceNormalCase = False
        Me.txtDefaultReportingMonth.EnforceUpperCase = False
        Me.txtDefaultReportingMonth.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefaultReportingMonth.HasAssociateLabel = False
        Me.txtDefaultReportingMonth.Location = New System.Drawing.Point(294, 36)
        Me.txtDefaultReportingMonth.MaxLength = 2
        Me.txtDefaultReportingMonth.MoneyPrecision = 2
        Me.txtDefaultReportingMonth.Name = "txtDefaultReportingMonth"
        Me.txtDefaultReportingMonth.Size = New System.Drawing.Size(25, 21)
        Me.txtDefaultReportingMonth.TabIndex = 1
        '
        'qdpSTRSServicePeriodBegin
        '
        Me.qdpSTRSServicePeriodBegin.AssociateLabel = Nothing
        Me.qdpSTRSServicePeriodBegin.AssociateLabelAutoSize = False
        Me.qdpSTRSServicePeriodBegin.AssociateLabelHighlightOnFocus = False
        Me.qdpSTRSServicePeriodBegin.AssociateLabelPadding = 0
        Me.qdpSTRSServicePeriodBegin.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.qdpSTRSServicePeriodBegin.AssociateLabelText = Nothing
        Me.qdpSTRSServicePeriodBegin.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdpSTRSServicePeriodBegin.CustomFormat = "MM/dd/yyyy"
        Me.qdpSTRSServicePeriodBegin.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.SetToNull
        Me.qdpSTRSServicePeriodBegin.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.Date
        Me.qdpSTRSServicePeriodBegin.Editable = True
        Me.qdpSTRSServicePeriodBegin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdpSTRSServicePeriodBegin.HasAssociateLabel = False
        Me.qdpSTRSServicePeriodBegin.Location = New System.Drawing.Point(212, 76)
        Me.qdpSTRSServicePeriodBegin.Name = "qdpSTRSServicePeriodBegin"
        Me.qdpSTRSServicePeriodBegin.Size = New System.Drawing.Size(94, 20)
        Me.qdpSTRSServicePeriodBegin.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomFormat
        Me.qdpSTRSServicePeriodBegin.TabIndex = 2
        Me.qdpSTRSServicePeriodBegin.TabStop = False
        Me.qdpSTRSServicePeriodBegin.Value = New Date(2010, 3, 10, 0, 0, 0, 0)
        '
        'tpFinancialAccounts
        '
        Me.tpFinancialAccounts.Controls.Add(Me.btnAddSamplesFA)
        Me.tpFinancialAccounts.Controls.Add(Me.btnUpdateSelectedRow)
        Me.tpFinancialAccounts.Controls.Add(Me.qlTabIndex0)
        Me.tpFinancialAccounts.Controls.Add(Me.qtbTwin)
        Me.tpFinancialAccounts.Controls.Add(Me.qtbWSch)
        Me.tpFinancialAccounts.Controls.Add(Me.qtbSvcEnd)
        Me.tpFinancialAccounts.Controls.Add(Me.qtbSvcBegin)
        Me.tpFinancialAccounts.Controls.Add(Me.qtbRptMo)
        Me.tpFinancialAccounts.Controls.Add(Me.qtbRptYr)
        Me.tpFinancialAccounts.Controls.Add(Me.qtbCC)
        Me.tpFinancialAccounts.Controls.Add(Me.qtbPC)
        Me.tpFinancialAccounts.Controls.Add(Me.qtbAC)
        Me.tpFinancialAccounts.Controls.Add(Me.qcbRT)
        Me.tpFinancialAccounts.Controls.Add(Me.qcbPSch)
        Me.tpFinancialAccounts.Controls.Add(Me.qcbSUI)
        Me.tpFinancialAccounts.Controls.Add(Me.qcbStDed)
        Me.tpFinancialAccounts.Controls.Add(Me.qcbPayType)
        Me.tpFinancialAccounts.Controls.Add(Me.qmbRetBase)
        Me.tpFinancialAccounts.Controls.Add(Me.qmbExtGross)
        Me.tpFinancialAccounts.Controls.Add(Me.qmbUnits)
        Me.tpFinancialAccounts.Controls.Add(Me.qmbRate)
        Me.tpFinancialAccounts.Controls.Add(Me.TeltanorLabel71)
        Me.tpFinancialAccounts.Controls.Add(Me.TeltanorLabel76)
        Me.tpFinancialAccounts.Controls.Add(Me.qlPSch)
        Me.tpFinancialAccounts.Controls.Add(Me.qlSUI)
        Me.tpFinancialAccounts.Controls.Add(Me.qlStDed)
        Me.tpFinancialAccounts.Controls.Add(Me.TeltanorLabel12)
        Me.tpFinancialAccounts.Controls.Add(Me.qlPayType)
        Me.tpFinancialAccounts.Controls.Add(Me.TeltanorLabel57)
        Me.tpFinancialAccounts.Controls.Add(Me.TeltanorLabel75)
        Me.tpFinancialAccounts.Controls.Add(Me.TeltanorLabel74)
        Me.tpFinancialAccounts.Controls.Add(Me.TeltanorLabel58)
        Me.tpFinancialAccounts.Controls.Add(Me.TeltanorLabel72)
        Me.tpFinancialAccounts.Controls.Add(Me.TeltanorLabel70)
        Me.tpFinancialAccounts.Controls.Add(Me.TeltanorLabel69)
        Me.tpFinancialAccounts.Controls.Add(Me.TeltanorLabel68)
        Me.tpFinancialAccounts.Controls.Add(Me.TeltanorLabel67)
        Me.tpFinancialAccounts.Controls.Add(Me.TeltanorLabel53)
        Me.tpFinancialAccounts.Controls.Add(Me.qacFinancialAccounts)
        Me.tpFinancialAccounts.Controls.Add(Me.btnRemoveEntry)
        Me.tpFinancialAccounts.Controls.Add(Me.btnAddEntry)
        Me.tpFinancialAccounts.Controls.Add(Me.qmbExtGrossTotal)
        Me.tpFinancialAccounts.Controls.Add(Me.qgFinancialAccounts)
        Me.tpFinancialAccounts.Controls.Add(Me.TeltanorLabel52)
        Me.tpFinancialAccounts.Controls.Add(Me.TeltanorLabel13)
        Me.tpFinancialAccounts.Location = New System.Drawing.Point(4, 22)
        Me.tpFinancialAccounts.Name = "tpFinancialAccounts"
        Me.tpFinancialAccounts.Padding = New System.Windows.Forms.Padding(3)
        Me.tpFinancialAccounts.Size = New System.Drawing.Size(938, 415)
        Me.tpFinancialAccounts.TabIndex = 1
        Me.tpFinancialAccounts.Text = "Financial Accounts"
        Me.tpFinancialAccounts.UseVisualStyleBackColor = True
        '
        'btnAddSamplesFA
        '
        Me.btnAddSamplesFA.BackColor = System.Drawing.Color.Thistle
        Me.btnAddSamplesFA.Location = New System.Drawing.Point(710, 88)
        Me.btnAddSamplesFA.Name = "btnAddSamplesFA"
        Me.btnAddSamplesFA.Size = New System.Drawing.Size(107, 25)
        Me.btnAddSamplesFA.TabIndex = 44
        Me.btnAddSamplesFA.Text = "Add Samples"
        Me.btnAddSamplesFA.UseVisualStyleBackColor = False
        Me.btnAddSamplesFA.Visible = False
        '
        'btnUpdateSelectedRow
        '
        Me.btnUpdateSelectedRow.Location = New System.Drawing.Point(205, 179)
        Me.btnUpdateSelectedRow.Name = "btnUpdateSelectedRow"
        Me.btnUpdateSelectedRow.Size = New System.Drawing.Size(132, 26)
        Me.btnUpdateSelectedRow.TabIndex = 40
        Me.btnUpdateSelectedRow.Text = "Update Selected Entry"
        Me.ToolTip1.SetToolTip(Me.btnUpdateSelectedRow, "Update the selected account line in the grid (F7)")
        Me.btnUpdateSelectedRow.UseVisualStyleBackColor = True
        '
        'qlTabIndex0
        '
        Me.qlTabIndex0.AutoSize = True
        Me.qlTabIndex0.BorderColor = System.Drawing.Color.Blue
        Me.qlTabIndex0.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlTabIndex0.BorderWidth = 1.3!
        Me.qlTabIndex0.Location = New System.Drawing.Point(8, 7)
        Me.qlTabIndex0.Name = "qlTabIndex0"
        Me.qlTabIndex0.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlTabIndex0.Size = New System.Drawing.Size(0, 13)
        Me.qlTabIndex0.TabIndex = 0
        Me.qlTabIndex0.WillDrawBorder = True
        '
        'qtbTwin
        '
        Me.qtbTwin.AllowNegativeNumbers = False
        Me.qtbTwin.AssociateLabel = Nothing
        Me.qtbTwin.AssociateLabelAutoSize = False
        Me.qtbTwin.AssociateLabelHighlightOnFocus = False
        Me.qtbTwin.AssociateLabelPadding = 0
        Me.qtbTwin.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.qtbTwin.AssociateLabelText = Nothing
        Me.qtbTwin.BackColor = System.Drawing.Color.White
        Me.qtbTwin.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbTwin.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbTwin.ChangeBackColorOnFocus = True
        Me.qtbTwin.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbTwin.Editable = True
        Me.qtbTwin.EnforceLowerCase = False
        Me.qtbTwin.EnforceNormalCase = False
        Me.qtbTwin.EnforceUpperCase = False
        Me.qtbTwin.HasAssociateLabel = False
        Me.qtbTwin.Location = New System.Drawing.Point(784, 183)
        Me.qtbTwin.MaxLength = 1
        Me.qtbTwin.MoneyPrecision = 2
        Me.qtbTwin.Name = "qtbTwin"
        Me.qtbTwin.Size = New System.Drawing.Size(23, 20)
        Me.qtbTwin.TabIndex = 37
        '
        'qtbWSch
        '
        Me.qtbWSch.AllowNegativeNumbers = False
        Me.qtbWSch.AssociateLabel = Nothing
        Me.qtbWSch.AssociateLabelAutoSize = False
        Me.qtbWSch.AssociateLabelHighlightOnFocus = False
        Me.qtbWSch.AssociateLabelPadding = 0
        Me.qtbWSch.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.qtbWSch.AssociateLabelText = Nothing
        Me.qtbWSch.BackColor = System.Drawing.Color.White
        Me.qtbWSch.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWSch.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbWSch.ChangeBackColorOnFocus = True
        Me.qtbWSch.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbWSch.Editable = True
        Me.qtbWSch.EnforceLowerCase = False
        Me.qtbWSch.EnforceNormalCase = False
        Me.qtbWSch.EnforceUpperCase = False
        Me.qtbWSch.HasAssociateLabel = False
        Me.qtbWSch.Location = New System.Drawing.Point(737, 183)
        Me.qtbWSch.MaxLength = 4
        Me.qtbWSch.MoneyPrecision = 2
        Me.qtbWSch.Name = "qtbWSch"
        Me.qtbWSch.Size = New System.Drawing.Size(37, 20)
        Me.qtbWSch.TabIndex = 35
        '
        'qtbSvcEnd
        '
        Me.qtbSvcEnd.AllowNegativeNumbers = False
        Me.qtbSvcEnd.AssociateLabel = Nothing
        Me.qtbSvcEnd.AssociateLabelAutoSize = False
        Me.qtbSvcEnd.AssociateLabelHighlightOnFocus = False
        Me.qtbSvcEnd.AssociateLabelPadding = 0
        Me.qtbSvcEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.qtbSvcEnd.AssociateLabelText = Nothing
        Me.qtbSvcEnd.BackColor = System.Drawing.Color.White
        Me.qtbSvcEnd.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSvcEnd.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbSvcEnd.ChangeBackColorOnFocus = True
        Me.qtbSvcEnd.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbSvcEnd.Editable = True
        Me.qtbSvcEnd.EnforceLowerCase = False
        Me.qtbSvcEnd.EnforceNormalCase = False
        Me.qtbSvcEnd.EnforceUpperCase = False
        Me.qtbSvcEnd.HasAssociateLabel = False
        Me.qtbSvcEnd.Location = New System.Drawing.Point(671, 183)
        Me.qtbSvcEnd.MaxLength = 6
        Me.qtbSvcEnd.MoneyPrecision = 2
        Me.qtbSvcEnd.Name = "qtbSvcEnd"
        Me.qtbSvcEnd.Size = New System.Drawing.Size(46, 20)
        Me.qtbSvcEnd.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.qtbSvcEnd, "MMDDYY if AC > 30, otherwise blank")
        '
        'qtbSvcBegin
        '
        Me.qtbSvcBegin.AllowNegativeNumbers = False
        Me.qtbSvcBegin.AssociateLabel = Nothing
        Me.qtbSvcBegin.AssociateLabelAutoSize = False
        Me.qtbSvcBegin.AssociateLabelHighlightOnFocus = False
        Me.qtbSvcBegin.AssociateLabelPadding = 0
        Me.qtbSvcBegin.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.qtbSvcBegin.AssociateLabelText = Nothing
        Me.qtbSvcBegin.BackColor = System.Drawing.Color.White
        Me.qtbSvcBegin.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSvcBegin.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbSvcBegin.ChangeBackColorOnFocus = True
        Me.qtbSvcBegin.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbSvcBegin.Editable = True
        Me.qtbSvcBegin.EnforceLowerCase = False
        Me.qtbSvcBegin.EnforceNormalCase = False
        Me.qtbSvcBegin.EnforceUpperCase = False
        Me.qtbSvcBegin.HasAssociateLabel = False
        Me.qtbSvcBegin.Location = New System.Drawing.Point(615, 183)
        Me.qtbSvcBegin.MaxLength = 6
        Me.qtbSvcBegin.MoneyPrecision = 2
        Me.qtbSvcBegin.Name = "qtbSvcBegin"
        Me.qtbSvcBegin.Size = New System.Drawing.Size(46, 20)
        Me.qtbSvcBegin.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.qtbSvcBegin, "MMDDYY if AC > 30, otherwise MMYY or blank")
        '
        'qtbRptMo
        '
        Me.qtbRptMo.AllowNegativeNumbers = False
        Me.qtbRptMo.AssociateLabel = Nothing
        Me.qtbRptMo.AssociateLabelAutoSize = False
        Me.qtbRptMo.AssociateLabelHighlightOnFocus = False
        Me.qtbRptMo.AssociateLabelPadding = 0
        Me.qtbRptMo.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.qtbRptMo.AssociateLabelText = Nothing
        Me.qtbRptMo.BackColor = System.Drawing.Color.White
        Me.qtbRptMo.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbRptMo.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbRptMo.ChangeBackColorOnFocus = True
        Me.qtbRptMo.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbRptMo.Editable = True
        Me.qtbRptMo.EnforceLowerCase = False
        Me.qtbRptMo.EnforceNormalCase = False
        Me.qtbRptMo.EnforceUpperCase = False
        Me.qtbRptMo.HasAssociateLabel = False
        Me.qtbRptMo.Location = New System.Drawing.Point(572, 183)
        Me.qtbRptMo.MaxLength = 2
        Me.qtbRptMo.MoneyPrecision = 2
        Me.qtbRptMo.Name = "qtbRptMo"
        Me.qtbRptMo.Size = New System.Drawing.Size(23, 20)
        Me.qtbRptMo.TabIndex = 29
        '
        'qtbRptYr
        '
        Me.qtbRptYr.AllowNegativeNumbers = False
        Me.qtbRptYr.AssociateLabel = Nothing
        Me.qtbRptYr.AssociateLabelAutoSize = False
        Me.qtbRptYr.AssociateLabelHighlightOnFocus = False
        Me.qtbRptYr.AssociateLabelPadding = 0
        Me.qtbRptYr.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.qtbRptYr.AssociateLabelText = Nothing
        Me.qtbRptYr.BackColor = System.Drawing.Color.White
        Me.qtbRptYr.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbRptYr.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbRptYr.ChangeBackColorOnFocus = True
        Me.qtbRptYr.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbRptYr.Editable = True
        Me.qtbRptYr.EnforceLowerCase = False
        Me.qtbRptYr.EnforceNormalCase = False
        Me.qtbRptYr.EnforceUpperCase = False
        Me.qtbRptYr.HasAssociateLabel = False
        Me.qtbRptYr.Location = New System.Drawing.Point(539, 183)
        Me.qtbRptYr.MaxLength = 2
        Me.qtbRptYr.MoneyPrecision = 2
        Me.qtbRptYr.Name = "qtbRptYr"
        Me.qtbRptYr.Size = New System.Drawing.Size(23, 20)
        Me.qtbRptYr.TabIndex = 27
        '
        'qtbCC
        '
        Me.qtbCC.AllowNegativeNumbers = False
        Me.qtbCC.AssociateLabel = Nothing
        Me.qtbCC.AssociateLabelAutoSize = False
        Me.qtbCC.AssociateLabelHighlightOnFocus = False
        Me.qtbCC.AssociateLabelPadding = 0
        Me.qtbCC.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.qtbCC.AssociateLabelText = Nothing
        Me.qtbCC.BackColor = System.Drawing.Color.White
        Me.qtbCC.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbCC.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbCC.ChangeBackColorOnFocus = True
        Me.qtbCC.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbCC.Editable = True
        Me.qtbCC.EnforceLowerCase = False
        Me.qtbCC.EnforceNormalCase = False
        Me.qtbCC.EnforceUpperCase = False
        Me.qtbCC.HasAssociateLabel = False
        Me.qtbCC.Location = New System.Drawing.Point(496, 183)
        Me.qtbCC.MaxLength = 2
        Me.qtbCC.MoneyPrecision = 2
        Me.qtbCC.Name = "qtbCC"
        Me.qtbCC.Size = New System.Drawing.Size(23, 20)
        Me.qtbCC.TabIndex = 25
        '
        'qtbPC
        '
        Me.qtbPC.AllowNegativeNumbers = False
        Me.qtbPC.AssociateLabel = Nothing
        Me.qtbPC.AssociateLabelAutoSize = False
        Me.qtbPC.AssociateLabelHighlightOnFocus = False
        Me.qtbPC.AssociateLabelPadding = 0
        Me.qtbPC.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.qtbPC.AssociateLabelText = Nothing
        Me.qtbPC.BackColor = System.Drawing.Color.White
        Me.qtbPC.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbPC.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbPC.ChangeBackColorOnFocus = True
        Me.qtbPC.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbPC.Editable = True
        Me.qtbPC.EnforceLowerCase = False
        Me.qtbPC.EnforceNormalCase = False
        Me.qtbPC.EnforceUpperCase = False
        Me.qtbPC.HasAssociateLabel = False
        Me.qtbPC.Location = New System.Drawing.Point(463, 183)
        Me.qtbPC.MaxLength = 2
        Me.qtbPC.MoneyPrecision = 2
        Me.qtbPC.Name = "qtbPC"
        Me.qtbPC.Size = New System.Drawing.Size(23, 20)
        Me.qtbPC.TabIndex = 23
        '
        'qtbAC
        '
        Me.qtbAC.AllowNegativeNumbers = False
        Me.qtbAC.AssociateLabel = Nothing
        Me.qtbAC.AssociateLabelAutoSize = False
        Me.qtbAC.AssociateLabelHighlightOnFocus = False
        Me.qtbAC.AssociateLabelPadding = 0
        Me.qtbAC.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.qtbAC.AssociateLabelText = Nothing
        Me.qtbAC.BackColor = System.Drawing.Color.White
        Me.qtbAC.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbAC.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbAC.ChangeBackColorOnFocus = True
        Me.qtbAC.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbAC.Editable = True
        Me.qtbAC.EnforceLowerCase = False
        Me.qtbAC.EnforceNormalCase = False
        Me.qtbAC.EnforceUpperCase = False
        Me.qtbAC.HasAssociateLabel = False
        Me.qtbAC.Location = New System.Drawing.Point(429, 183)
        Me.qtbAC.MaxLength = 2
        Me.qtbAC.MoneyPrecision = 2
        Me.qtbAC.Name = "qtbAC"
        Me.qtbAC.Size = New System.Drawing.Size(23, 20)
        Me.qtbAC.TabIndex = 21
        '
        'qcbRT
        '
        Me.qcbRT.AssociateLabel = Nothing
        Me.qcbRT.AssociateLabelAutoSize = False
        Me.qcbRT.AssociateLabelHighlightOnFocus = False
        Me.qcbRT.AssociateLabelPadding = 0
        Me.qcbRT.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.qcbRT.AssociateLabelText = Nothing
        Me.qcbRT.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.qcbRT.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.qcbRT.BackColor = System.Drawing.Color.White
        Me.qcbRT.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcbRT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcbRT.Editable = True
        Me.qcbRT.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.qcbRT.FormattingEnabled = True
        Me.qcbRT.GrowOnGotFocus = False
        Me.qcbRT.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrowth
        Me.qcbRT.HasAssociateLabel = False
        Me.qcbRT.IsMasterFile = False
        Me.qcbRT.Location = New System.Drawing.Point(425, 31)
        Me.qcbRT.Name = "qcbRT"
        Me.qcbRT.Size = New System.Drawing.Size(169, 22)
        Me.qcbRT.TabIndex = 5
        '
        'qcbPSch
        '
        Me.qcbPSch.AssociateLabel = Nothing
        Me.qcbPSch.AssociateLabelAutoSize = False
        Me.qcbPSch.AssociateLabelHighlightOnFocus = False
        Me.qcbPSch.AssociateLabelPadding = 0
        Me.qcbPSch.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.qcbPSch.AssociateLabelText = Nothing
        Me.qcbPSch.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.qcbPSch.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.qcbPSch.BackColor = System.Drawing.Color.White
        Me.qcbPSch.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcbPSch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcbPSch.Editable = True
        Me.qcbPSch.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qcbPSch.FormattingEnabled = True
        Me.qcbPSch.GrowOnGotFocus = False
        Me.qcbPSch.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrowth
        Me.qcbPSch.HasAssociateLabel = False
        Me.qcbPSch.IsMasterFile = False
        Me.qcbPSch.Location = New System.Drawing.Point(347, 129)
        Me.qcbPSch.Name = "qcbPSch"
        Me.qcbPSch.Size = New System.Drawing.Size(307, 22)
        Me.qcbPSch.TabIndex = 17
        '
        'qcbSUI
        '
        Me.qcbSUI.AssociateLabel = Nothing
        Me.qcbSUI.AssociateLabelAutoSize = False
        Me.qcbSUI.AssociateLabelHighlightOnFocus = False
        Me.qcbSUI.AssociateLabelPadding = 0
        Me.qcbSUI.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.qcbSUI.AssociateLabelText = Nothing
        Me.qcbSUI.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.qcbSUI.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.qcbSUI.BackColor = System.Drawing.Color.White
        Me.qcbSUI.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcbSUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcbSUI.Editable = True
        Me.qcbSUI.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.qcbSUI.FormattingEnabled = True
        Me.qcbSUI.GrowOnGotFocus = False
        Me.qcbSUI.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrowth
        Me.qcbSUI.HasAssociateLabel = False
        Me.qcbSUI.IsMasterFile = False
        Me.qcbSUI.Location = New System.Drawing.Point(30, 129)
        Me.qcbSUI.Name = "qcbSUI"
        Me.qcbSUI.Size = New System.Drawing.Size(307, 22)
        Me.qcbSUI.TabIndex = 15
        '
        'qcbStDed
        '
        Me.qcbStDed.AssociateLabel = Nothing
        Me.qcbStDed.AssociateLabelAutoSize = False
        Me.qcbStDed.AssociateLabelHighlightOnFocus = False
        Me.qcbStDed.AssociateLabelPadding = 0
        Me.qcbStDed.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.qcbStDed.AssociateLabelText = Nothing
        Me.qcbStDed.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.qcbStDed.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.qcbStDed.BackColor = System.Drawing.Color.White
        Me.qcbStDed.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcbStDed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcbStDed.Editable = True
        Me.qcbStDed.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.qcbStDed.FormattingEnabled = True
        Me.qcbStDed.GrowOnGotFocus = False
        Me.qcbStDed.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrowth
        Me.qcbStDed.HasAssociateLabel = False
        Me.qcbStDed.IsMasterFile = False
        Me.qcbStDed.Location = New System.Drawing.Point(347, 77)
        Me.qcbStDed.Name = "qcbStDed"
        Me.qcbStDed.Size = New System.Drawing.Size(307, 22)
        Me.qcbStDed.TabIndex = 13
        '
        'qcbPayType
        '
        Me.qcbPayType.AssociateLabel = Nothing
        Me.qcbPayType.AssociateLabelAutoSize = False
        Me.qcbPayType.AssociateLabelHighlightOnFocus = False
        Me.qcbPayType.AssociateLabelPadding = 0
        Me.qcbPayType.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftOfTopEdge
        Me.qcbPayType.AssociateLabelText = Nothing
        Me.qcbPayType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.qcbPayType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.qcbPayType.BackColor = System.Drawing.Color.White
        Me.qcbPayType.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcbPayType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcbPayType.Editable = True
        Me.qcbPayType.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.qcbPayType.FormattingEnabled = True
        Me.qcbPayType.GrowOnGotFocus = False
        Me.qcbPayType.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NoGrowth
        Me.qcbPayType.HasAssociateLabel = False
        Me.qcbPayType.IsMasterFile = False
        Me.qcbPayType.Location = New System.Drawing.Point(30, 77)
        Me.qcbPayType.Name = "qcbPayType"
        Me.qcbPayType.Size = New System.Drawing.Size(307, 22)
        Me.qcbPayType.TabIndex = 11
        '
        'qmbRetBase
        '
        Me.qmbRetBase.AutoCompleteCustomSource = False
        Me.qmbRetBase.AutoCompleteMode = False
        Me.qmbRetBase.AutoCompleteSource = False
        Me.qmbRetBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbRetBase.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbRetBase.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbRetBase.ChangeBackColorOnFocus = True
        Me.qmbRetBase.CharacterCasing = False
        Me.qmbRetBase.DisplayCommas = True
        Me.qmbRetBase.DisplayZeroWhenEmpty = True
        Me.qmbRetBase.Editable = True
        Me.qmbRetBase.FormattedValue = "0.00"
        Me.qmbRetBase.GridReturnUnformatted = False
        Me.qmbRetBase.HideSelection = False
        Me.qmbRetBase.Lines = False
        Me.qmbRetBase.Location = New System.Drawing.Point(347, 183)
        Me.qmbRetBase.MaxLength = 10
        Me.qmbRetBase.Name = "qmbRetBase"
        Me.qmbRetBase.ScrollBars = False
        Me.qmbRetBase.Size = New System.Drawing.Size(68, 20)
        Me.qmbRetBase.TabIndex = 19
        Me.qmbRetBase.Text = "0.00"
        Me.qmbRetBase.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbRetBase.UnformattedValue = "0000000000"
        Me.qmbRetBase.WordWrap = False
        '
        'qmbExtGross
        '
        Me.qmbExtGross.AutoCompleteCustomSource = False
        Me.qmbExtGross.AutoCompleteMode = False
        Me.qmbExtGross.AutoCompleteSource = False
        Me.qmbExtGross.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbExtGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbExtGross.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbExtGross.ChangeBackColorOnFocus = True
        Me.qmbExtGross.CharacterCasing = False
        Me.qmbExtGross.DisplayCommas = True
        Me.qmbExtGross.DisplayZeroWhenEmpty = True
        Me.qmbExtGross.Editable = False
        Me.qmbExtGross.FormattedValue = "0.00"
        Me.qmbExtGross.GridReturnUnformatted = False
        Me.qmbExtGross.HideSelection = False
        Me.qmbExtGross.Lines = False

    End Sub

End Class
