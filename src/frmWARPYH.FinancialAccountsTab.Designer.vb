Partial Class frmWARPYH
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()

        'qmbExtGross
        '
        Me.qmbExtGross.Location = New System.Drawing.Point(682, 31)
        Me.qmbExtGross.MaxAmount = 9999999.99
        Me.qmbExtGross.MaxLength = 6
        Me.qmbExtGross.MinAmount = 0.01
        Me.qmbExtGross.Name = "qmbExtGross"
        Me.qmbExtGross.ReadOnly = True
        Me.qmbExtGross.ScrollBars = False
        Me.qmbExtGross.Size = New System.Drawing.Size(68, 20)
        Me.qmbExtGross.TabIndex = 9
        Me.qmbExtGross.TabStop = False
        Me.qmbExtGross.Text = "0.00"
        Me.qmbExtGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbExtGross.UnformattedValue = "0000000000"
        Me.qmbExtGross.WordWrap = False
        '
        'qmbUnits
        '
        Me.qmbUnits.AutoCompleteCustomSource = False
        Me.qmbUnits.AutoCompleteMode = False
        Me.qmbUnits.AutoCompleteSource = False
        Me.qmbUnits.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbUnits.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbUnits.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbUnits.ChangeBackColorOnFocus = True
        Me.qmbUnits.CharacterCasing = False
        Me.qmbUnits.DisplayCommas = True
        Me.qmbUnits.DisplayZeroWhenEmpty = True
        Me.qmbUnits.Editable = True
        Me.qmbUnits.FormattedValue = "0.00"
        Me.qmbUnits.GridReturnUnformatted = False
        Me.qmbUnits.HideSelection = False
        Me.qmbUnits.Lines = False
        Me.qmbUnits.Location = New System.Drawing.Point(604, 31)
        Me.qmbUnits.MaxAmount = 999.99
        Me.qmbUnits.MaxLength = 6
        Me.qmbUnits.MinAmount = 0.01
        Me.qmbUnits.Name = "qmbUnits"
        Me.qmbUnits.ScrollBars = False
        Me.qmbUnits.Size = New System.Drawing.Size(68, 20)
        Me.qmbUnits.TabIndex = 7
        Me.qmbUnits.Text = "0.00"
        Me.qmbUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbUnits.UnformattedValue = "0000000000"
        Me.qmbUnits.WordWrap = False
        '
        'qmbRate
        '
        Me.qmbRate.AutoCompleteCustomSource = False
        Me.qmbRate.AutoCompleteMode = False
        Me.qmbRate.AutoCompleteSource = False
        Me.qmbRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbRate.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbRate.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbRate.ChangeBackColorOnFocus = True
        Me.qmbRate.CharacterCasing = False
        Me.qmbRate.DisplayCommas = True
        Me.qmbRate.DisplayZeroWhenEmpty = True
        Me.qmbRate.Editable = True
        Me.qmbRate.FormattedValue = "0.00"
        Me.qmbRate.GridReturnUnformatted = False
        Me.qmbRate.HideSelection = False
        Me.qmbRate.Lines = False
        Me.qmbRate.Location = New System.Drawing.Point(347, 30)
        Me.qmbRate.MaxLength = 10
        Me.qmbRate.Name = "qmbRate"
        Me.qmbRate.ScrollBars = False
        Me.qmbRate.Size = New System.Drawing.Size(68, 20)
        Me.qmbRate.TabIndex = 3
        Me.qmbRate.Text = "0.00"
        Me.qmbRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbRate.UnformattedValue = "0000000000"
        Me.qmbRate.WordWrap = False
        '
        'TeltanorLabel71
        '
        Me.TeltanorLabel71.AutoSize = True
        Me.TeltanorLabel71.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel71.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel71.BorderWidth = 1.3!
        Me.TeltanorLabel71.Location = New System.Drawing.Point(425, 15)
        Me.TeltanorLabel71.Name = "TeltanorLabel71"
        Me.TeltanorLabel71.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel71.Size = New System.Drawing.Size(57, 13)
        Me.TeltanorLabel71.TabIndex = 4
        Me.TeltanorLabel71.Text = "Rate Type"
        Me.TeltanorLabel71.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TeltanorLabel71.WillDrawBorder = True
        '
        'TeltanorLabel76
        '
        Me.TeltanorLabel76.AutoSize = True
        Me.TeltanorLabel76.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel76.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel76.BorderWidth = 1.3!
        Me.TeltanorLabel76.Location = New System.Drawing.Point(347, 166)
        Me.TeltanorLabel76.Name = "TeltanorLabel76"
        Me.TeltanorLabel76.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel76.Size = New System.Drawing.Size(51, 13)
        Me.TeltanorLabel76.TabIndex = 18
        Me.TeltanorLabel76.Text = "Ret Base"
        Me.TeltanorLabel76.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TeltanorLabel76.WillDrawBorder = True
        '
        'qlPSch
        '
        Me.qlPSch.AutoSize = True
        Me.qlPSch.BorderColor = System.Drawing.Color.Blue
        Me.qlPSch.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlPSch.BorderWidth = 1.3!
        Me.qlPSch.Location = New System.Drawing.Point(347, 113)
        Me.qlPSch.Name = "qlPSch"
        Me.qlPSch.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlPSch.Size = New System.Drawing.Size(73, 13)
        Me.qlPSch.TabIndex = 16
        Me.qlPSch.Text = "Pay Schedule"
        Me.qlPSch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.qlPSch.WillDrawBorder = True
        '
        'qlSUI
        '
        Me.qlSUI.AutoSize = True
        Me.qlSUI.BorderColor = System.Drawing.Color.Blue
        Me.qlSUI.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlSUI.BorderWidth = 1.3!
        Me.qlSUI.Location = New System.Drawing.Point(30, 113)
        Me.qlSUI.Name = "qlSUI"
        Me.qlSUI.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlSUI.Size = New System.Drawing.Size(155, 13)
        Me.qlSUI.TabIndex = 14
        Me.qlSUI.Text = "State Unemployment Insurance"
        Me.qlSUI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.qlSUI.WillDrawBorder = True
        '
        'qlStDed
        '
        Me.qlStDed.AutoSize = True
        Me.qlStDed.BorderColor = System.Drawing.Color.Blue
        Me.qlStDed.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlStDed.BorderWidth = 1.3!
        Me.qlStDed.Location = New System.Drawing.Point(347, 61)
        Me.qlStDed.Name = "qlStDed"
        Me.qlStDed.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlStDed.Size = New System.Drawing.Size(101, 13)
        Me.qlStDed.TabIndex = 12
        Me.qlStDed.Text = "Statutory Deduction"
        Me.qlStDed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.qlStDed.WillDrawBorder = True
        '
        'TeltanorLabel12
        '
        Me.TeltanorLabel12.AutoSize = True
        Me.TeltanorLabel12.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel12.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel12.BorderWidth = 1.3!
        Me.TeltanorLabel12.Location = New System.Drawing.Point(682, 15)
        Me.TeltanorLabel12.Name = "TeltanorLabel12"
        Me.TeltanorLabel12.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel12.Size = New System.Drawing.Size(52, 13)
        Me.TeltanorLabel12.TabIndex = 8
        Me.TeltanorLabel12.Text = "Ext Gross"
        Me.TeltanorLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TeltanorLabel12.WillDrawBorder = True
        '
        'qlPayType
        '
        Me.qlPayType.AutoSize = True
        Me.qlPayType.BorderColor = System.Drawing.Color.Blue
        Me.qlPayType.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlPayType.BorderWidth = 1.3!
        Me.qlPayType.Location = New System.Drawing.Point(30, 61)
        Me.qlPayType.Name = "qlPayType"
        Me.qlPayType.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlPayType.Size = New System.Drawing.Size(52, 13)
        Me.qlPayType.TabIndex = 10
        Me.qlPayType.Text = "Pay Type"
        Me.qlPayType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.qlPayType.WillDrawBorder = True
        '
        'TeltanorLabel57
        '
        Me.TeltanorLabel57.AutoSize = True
        Me.TeltanorLabel57.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel57.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel57.BorderWidth = 1.3!
        Me.TeltanorLabel57.Location = New System.Drawing.Point(604, 14)
        Me.TeltanorLabel57.Name = "TeltanorLabel57"
        Me.TeltanorLabel57.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel57.Size = New System.Drawing.Size(31, 13)
        Me.TeltanorLabel57.TabIndex = 6
        Me.TeltanorLabel57.Text = "Units"
        Me.TeltanorLabel57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TeltanorLabel57.WillDrawBorder = True
        '
        'TeltanorLabel75
        '
        Me.TeltanorLabel75.AutoSize = True
        Me.TeltanorLabel75.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel75.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel75.BorderWidth = 1.3!
        Me.TeltanorLabel75.Location = New System.Drawing.Point(779, 166)
        Me.TeltanorLabel75.Name = "TeltanorLabel75"
        Me.TeltanorLabel75.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel75.Size = New System.Drawing.Size(30, 13)
        Me.TeltanorLabel75.TabIndex = 36
        Me.TeltanorLabel75.Text = "Twin"
        Me.TeltanorLabel75.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TeltanorLabel75.WillDrawBorder = True
        '
        'TeltanorLabel74
        '
        Me.TeltanorLabel74.AutoSize = True
        Me.TeltanorLabel74.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel74.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel74.BorderWidth = 1.3!
        Me.TeltanorLabel74.Location = New System.Drawing.Point(734, 166)
        Me.TeltanorLabel74.Name = "TeltanorLabel74"
        Me.TeltanorLabel74.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel74.Size = New System.Drawing.Size(40, 13)
        Me.TeltanorLabel74.TabIndex = 34
        Me.TeltanorLabel74.Text = "W-Sch"
        Me.TeltanorLabel74.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TeltanorLabel74.WillDrawBorder = True
        '
        'TeltanorLabel58
        '
        Me.TeltanorLabel58.AutoSize = True
        Me.TeltanorLabel58.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel58.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel58.BorderWidth = 1.3!
        Me.TeltanorLabel58.Location = New System.Drawing.Point(668, 166)
        Me.TeltanorLabel58.Name = "TeltanorLabel58"
        Me.TeltanorLabel58.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel58.Size = New System.Drawing.Size(48, 13)
        Me.TeltanorLabel58.TabIndex = 32
        Me.TeltanorLabel58.Text = "Svc End"
        Me.TeltanorLabel58.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TeltanorLabel58.WillDrawBorder = True
        '
        'TeltanorLabel72
        '
        Me.TeltanorLabel72.AutoSize = True
        Me.TeltanorLabel72.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel72.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel72.BorderWidth = 1.3!
        Me.TeltanorLabel72.Location = New System.Drawing.Point(612, 166)
        Me.TeltanorLabel72.Name = "TeltanorLabel72"
        Me.TeltanorLabel72.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel72.Size = New System.Drawing.Size(56, 13)
        Me.TeltanorLabel72.TabIndex = 30
        Me.TeltanorLabel72.Text = "Svc Begin"
        Me.TeltanorLabel72.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TeltanorLabel72.WillDrawBorder = True
        '
        'TeltanorLabel70
        '
        Me.TeltanorLabel70.AutoSize = True
        Me.TeltanorLabel70.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel70.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel70.BorderWidth = 1.3!
        Me.TeltanorLabel70.Location = New System.Drawing.Point(536, 166)
        Me.TeltanorLabel70.Name = "TeltanorLabel70"
        Me.TeltanorLabel70.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel70.Size = New System.Drawing.Size(37, 13)
        Me.TeltanorLabel70.TabIndex = 26
        Me.TeltanorLabel70.Text = "Rpt Yr"
        Me.TeltanorLabel70.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TeltanorLabel70.WillDrawBorder = True
        '
        'TeltanorLabel69
        '
        Me.TeltanorLabel69.AutoSize = True
        Me.TeltanorLabel69.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel69.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel69.BorderWidth = 1.3!
        Me.TeltanorLabel69.Location = New System.Drawing.Point(496, 166)
        Me.TeltanorLabel69.Name = "TeltanorLabel69"
        Me.TeltanorLabel69.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel69.Size = New System.Drawing.Size(21, 13)
        Me.TeltanorLabel69.TabIndex = 24
        Me.TeltanorLabel69.Text = "CC"
        Me.TeltanorLabel69.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TeltanorLabel69.WillDrawBorder = True
        '
        'TeltanorLabel68
        '
        Me.TeltanorLabel68.AutoSize = True
        Me.TeltanorLabel68.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel68.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel68.BorderWidth = 1.3!
        Me.TeltanorLabel68.Location = New System.Drawing.Point(463, 166)
        Me.TeltanorLabel68.Name = "TeltanorLabel68"
        Me.TeltanorLabel68.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel68.Size = New System.Drawing.Size(21, 13)
        Me.TeltanorLabel68.TabIndex = 22
        Me.TeltanorLabel68.Text = "PC"
        Me.TeltanorLabel68.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TeltanorLabel68.WillDrawBorder = True
        '
        'TeltanorLabel67
        '
        Me.TeltanorLabel67.AutoSize = True
        Me.TeltanorLabel67.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel67.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel67.BorderWidth = 1.3!
        Me.TeltanorLabel67.Location = New System.Drawing.Point(429, 166)
        Me.TeltanorLabel67.Name = "TeltanorLabel67"
        Me.TeltanorLabel67.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel67.Size = New System.Drawing.Size(21, 13)
        Me.TeltanorLabel67.TabIndex = 20
        Me.TeltanorLabel67.Text = "AC"
        Me.TeltanorLabel67.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TeltanorLabel67.WillDrawBorder = True
        '
        'TeltanorLabel53
        '
        Me.TeltanorLabel53.AutoSize = True
        Me.TeltanorLabel53.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel53.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel53.BorderWidth = 1.3!
        Me.TeltanorLabel53.Location = New System.Drawing.Point(347, 13)
        Me.TeltanorLabel53.Name = "TeltanorLabel53"
        Me.TeltanorLabel53.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel53.Size = New System.Drawing.Size(30, 13)
        Me.TeltanorLabel53.TabIndex = 2
        Me.TeltanorLabel53.Text = "Rate"
        Me.TeltanorLabel53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TeltanorLabel53.WillDrawBorder = True
        '
        'qacFinancialAccounts
        '
        Me.qacFinancialAccounts.AcctTitle = ""
        Me.qacFinancialAccounts.AllowDropList = False
        Me.qacFinancialAccounts.AllowLookUp = True
        Me.qacFinancialAccounts.AllowPseudo = True
        Me.qacFinancialAccounts.AllowQuestionMark = False
        Me.qacFinancialAccounts.AllowQuestionMarksHistory = False
        Me.qacFinancialAccounts.AssociateLabelAutoSize = False
        Me.qacFinancialAccounts.AssociateLabelHighlightOnFocus = True
        Me.qacFinancialAccounts.AssociateLabelPadding = 5
        Me.qacFinancialAccounts.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qacFinancialAccounts.AssociateLabelText = "Set Fields"
        Me.qacFinancialAccounts.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qacFinancialAccounts.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qacFinancialAccounts.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qacFinancialAccounts.ChangeBackColorOnFocus = True
        Me.qacFinancialAccounts.ClipText = ""
        Me.qacFinancialAccounts.DataName = "Account"
        Me.qacFinancialAccounts.Editable = True
        Me.qacFinancialAccounts.FldCount = 0
        Me.qacFinancialAccounts.FldPresetAllFields = ""
        Me.qacFinancialAccounts.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.qacFinancialAccounts.FormattedText = ""
        Me.qacFinancialAccounts.FormattingEnabled = True
        Me.qacFinancialAccounts.GrowOnGotFocus = False
        Me.qacFinancialAccounts.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qacFinancialAccounts.HasAssociateLabel = True
        Me.qacFinancialAccounts.IsMasterFile = False
        Me.qacFinancialAccounts.Location = New System.Drawing.Point(30, 30)
        Me.qacFinancialAccounts.Name = "qacFinancialAccounts"
        Me.qacFinancialAccounts.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.qacFinancialAccounts.PseudoMode = False
        Me.qacFinancialAccounts.SelLength = 0
        Me.qacFinancialAccounts.SelStart = 0
        Me.qacFinancialAccounts.Size = New System.Drawing.Size(307, 22)
        Me.qacFinancialAccounts.TabIndex = 1
        '
        'btnRemoveEntry
        '
        Me.btnRemoveEntry.Location = New System.Drawing.Point(105, 179)
        Me.btnRemoveEntry.Name = "btnRemoveEntry"
        Me.btnRemoveEntry.Size = New System.Drawing.Size(90, 26)
        Me.btnRemoveEntry.TabIndex = 39
        Me.btnRemoveEntry.Text = "Remove Entry"
        Me.ToolTip1.SetToolTip(Me.btnRemoveEntry, "Remove the selected account line from the grid (F8)")
        Me.btnRemoveEntry.UseVisualStyleBackColor = True
        '
        'btnAddEntry
        '
        Me.btnAddEntry.Location = New System.Drawing.Point(30, 179)
        Me.btnAddEntry.Name = "btnAddEntry"
        Me.btnAddEntry.Size = New System.Drawing.Size(65, 26)
        Me.btnAddEntry.TabIndex = 38
        Me.btnAddEntry.Text = "Add Entry"
        Me.ToolTip1.SetToolTip(Me.btnAddEntry, "Add an account line to the grid (F6)")
        Me.btnAddEntry.UseVisualStyleBackColor = True
        '
        'qmbExtGrossTotal
        '
        Me.qmbExtGrossTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.qmbExtGrossTotal.AutoCompleteCustomSource = False
        Me.qmbExtGrossTotal.AutoCompleteMode = False
        Me.qmbExtGrossTotal.AutoCompleteSource = False
        Me.qmbExtGrossTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbExtGrossTotal.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbExtGrossTotal.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbExtGrossTotal.ChangeBackColorOnFocus = True
        Me.qmbExtGrossTotal.CharacterCasing = False
        Me.qmbExtGrossTotal.DisplayCommas = True
        Me.qmbExtGrossTotal.DisplayDollarSign = True
        Me.qmbExtGrossTotal.DisplayZeroWhenEmpty = True
        Me.qmbExtGrossTotal.Editable = False
        Me.qmbExtGrossTotal.FormattedValue = "$0.00"
        Me.qmbExtGrossTotal.GridReturnUnformatted = False
        Me.qmbExtGrossTotal.HideSelection = False
        Me.qmbExtGrossTotal.Lines = False
        Me.qmbExtGrossTotal.Location = New System.Drawing.Point(445, 386)
        Me.qmbExtGrossTotal.Name = "qmbExtGrossTotal"
        Me.qmbExtGrossTotal.ReadOnly = True
        Me.qmbExtGrossTotal.ScrollBars = False
        Me.qmbExtGrossTotal.Size = New System.Drawing.Size(85, 20)
        Me.qmbExtGrossTotal.TabIndex = 43
        Me.qmbExtGrossTotal.TabStop = False
        Me.qmbExtGrossTotal.Text = "$0.00"
        Me.qmbExtGrossTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbExtGrossTotal.UnformattedValue = "0000000000"
        Me.qmbExtGrossTotal.WordWrap = False
        '
        'qgFinancialAccounts
        '
        Me.qgFinancialAccounts.AllowAddNew = False
        Me.qgFinancialAccounts.AllowUserToAddRows = False
        Me.qgFinancialAccounts.AllowUserToDeleteRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qgFinancialAccounts.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.qgFinancialAccounts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qgFinancialAccounts.ChangeCellOnRightClick = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgFinancialAccounts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.qgFinancialAccounts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.qgFinancialAccounts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colAcctClass, Me.colRate, Me.colRT, Me.colUnits, Me.colExtGross, Me.colPty, Me.colStDed, Me.colSUI, Me.colPSch, Me.colRetBase, Me.colAC, Me.colPC, Me.colCC, Me.colRptYr, Me.colRptMo, Me.colSvcBegin, Me.colSvcEnd, Me.colWSch, Me.colTwin})
        Me.qgFinancialAccounts.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.DataColumn
        Me.qgFinancialAccounts.ContextMenuStrip = Me.cmsFinancialAccounts
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgFinancialAccounts.DefaultCellStyle = DataGridViewCellStyle6
        Me.qgFinancialAccounts.Editable = False
        Me.qgFinancialAccounts.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.qgFinancialAccounts.FileSaveLocation = ""
        Me.qgFinancialAccounts.GlobalGLDSYSDistrict = Nothing
        Me.qgFinancialAccounts.GridBold = False
        Me.qgFinancialAccounts.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgFinancialAccounts.GrowingCombo = False
        Me.qgFinancialAccounts.HeaderBold = False
        Me.qgFinancialAccounts.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgFinancialAccounts.ImportBypassRowsWithDuplicateData = False
        Me.qgFinancialAccounts.ImportColumns = 0
        Me.qgFinancialAccounts.ImportMaximumRows = 10000
        Me.qgFinancialAccounts.InterceptTabs = True
        Me.qgFinancialAccounts.JustCalculateNoOfPages = False
        Me.qgFinancialAccounts.Location = New System.Drawing.Point(3, 220)
        Me.qgFinancialAccounts.MultiSelect = False
        Me.qgFinancialAccounts.Name = "qgFinancialAccounts"
        Me.qgFinancialAccounts.Persistence = False
        Me.qgFinancialAccounts.PresetNewAccountClassColumnWithWildCards = False
        Me.qgFinancialAccounts.ReadOnly = True
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.Format = "N0"
        DataGridViewCellStyle7.NullValue = Nothing
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgFinancialAccounts.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.qgFinancialAccounts.RowHeadersWidth = 60
        Me.qgFinancialAccounts.RowHeight = 22
        Me.qgFinancialAccounts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.qgFinancialAccounts.Size = New System.Drawing.Size(929, 160)
        Me.qgFinancialAccounts.SmartCombo = False
        Me.qgFinancialAccounts.TabIndex = 41
        Me.qgFinancialAccounts.WordWrap = True
        '
        'colAcctClass
        '
        Me.colAcctClass.DataPropertyName = C_ACCTCLASS
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colAcctClass.DefaultCellStyle = DataGridViewCellStyle3
        Me.colAcctClass.HeaderText = "Account class"
        Me.colAcctClass.Name = C_ACCTCLASS
        Me.colAcctClass.ReadOnly = True
        Me.colAcctClass.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colAcctClass.Width = 300
        '
        'colRate
        '
        Me.colRate.DataPropertyName = C_RATE
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colRate.DefaultCellStyle = DataGridViewCellStyle4
        Me.colRate.HeaderText = "Rate"
        Me.colRate.MaxInputLength = 9
        Me.colRate.Name = C_RATE
        Me.colRate.ReadOnly = True
        Me.colRate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colRate.ToolTipText = "Rate of pay"
        Me.colRate.Width = 60
        '
        'colRT
        '
        Me.colRT.DataPropertyName = C_RT
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colRT.DefaultCellStyle = DataGridViewCellStyle15
        Me.colRT.HeaderText = "RT"
        Me.colRT.MaxInputLength = 1
        Me.colRT.Name = C_RT
        Me.colRT.ReadOnly = True
        Me.colRT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colRT.ToolTipText = "Rate type code = L (lump sum payment), H (hourly), or D (daily)"
        Me.colRT.Width = 30
        '
        'colUnits
        '
        Me.colUnits.DataPropertyName = C_UNITS
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colUnits.DefaultCellStyle = DataGridViewCellStyle16
        Me.colUnits.HeaderText = "Units"
        Me.colUnits.MaxInputLength = 6
        Me.colUnits.Name = C_UNITS
        Me.colUnits.ReadOnly = True
        Me.colUnits.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colUnits.ToolTipText = "Number of units worked"
        Me.colUnits.Width = 60
        '
        'colExtGross
        '
        Me.colExtGross.DataPropertyName = C_EXTGROSS
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colExtGross.DefaultCellStyle = DataGridViewCellStyle17
        Me.colExtGross.HeaderText = "Ext Gross"
        Me.colExtGross.Name = C_EXTGROSS
        Me.colExtGross.ReadOnly = True
        Me.colExtGross.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colExtGross.ToolTipText = "Ext Gross = Rate x Units"
        Me.colExtGross.Width = 80
        '
        'colPty
        '
        Me.colPty.DataPropertyName = C_PTY
        Me.colPty.HeaderText = "P-ty"
        Me.colPty.MaxInputLength = 4
        Me.colPty.Name = C_PTY
        Me.colPty.ReadOnly = True
        Me.colPty.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colPty.ToolTipText = "Pay type"
        Me.colPty.Width = 40
        '
        'colStDed
        '
        Me.colStDed.DataPropertyName = C_STDED
        Me.colStDed.HeaderText = "St-ded"
        Me.colStDed.MaxInputLength = 6
        Me.colStDed.Name = C_STDED
        Me.colStDed.ReadOnly = True
        Me.colStDed.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colStDed.ToolTipText = "Statutory Deduction Profile"
        Me.colStDed.Width = 60
        '
        'colSUI
        '
        Me.colSUI.DataPropertyName = C_SUI
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colSUI.DefaultCellStyle = DataGridViewCellStyle18
        Me.colSUI.HeaderText = "SUI"
        Me.colSUI.MaxInputLength = 1
        Me.colSUI.Name = C_SUI
        Me.colSUI.ReadOnly = True
        Me.colSUI.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colSUI.ToolTipText = "0 = Exempt, 1 = Regular funding, 2 = Federal funding (obsolete), 3 = CETA or oth" & _
            "er job-sharing programs (obsolete)"
        Me.colSUI.Width = 35
        '
        'colPSch
        '
        Me.colPSch.DataPropertyName = C_PSCH
        Me.colPSch.HeaderText = "P-Sch"
        Me.colPSch.MaxInputLength = 6
        Me.colPSch.Name = C_PSCH
        Me.colPSch.ReadOnly = True
        Me.colPSch.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colPSch.ToolTipText = "Pay schedule code"
        Me.colPSch.Width = 60
        '
        'colRetBase
        '
        Me.colRetBase.DataPropertyName = C_RETBASE
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colRetBase.DefaultCellStyle = DataGridViewCellStyle19
        Me.colRetBase.HeaderText = "Ret Base"
        Me.colRetBase.MaxInputLength = 9
        Me.colRetBase.Name = C_RETBASE
        Me.colRetBase.ReadOnly = True
        Me.colRetBase.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colRetBase.ToolTipText = "Retirement base pay"
        Me.colRetBase.Width = 80
        '
        'colAC
        '
        Me.colAC.DataPropertyName = C_AC
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colAC.DefaultCellStyle = DataGridViewCellStyle20
        Me.colAC.HeaderText = "AC"
        Me.colAC.MaxInputLength = 2
        Me.colAC.Name = C_AC
        Me.colAC.ReadOnly = True
        Me.colAC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colAC.ToolTipText = "Retirement account code"
        Me.colAC.Width = 30
        '
        'colPC
        '
        Me.colPC.DataPropertyName = C_PC
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colPC.DefaultCellStyle = DataGridViewCellStyle21
        Me.colPC.HeaderText = "PC"
        Me.colPC.MaxInputLength = 2
        Me.colPC.Name = C_PC
        Me.colPC.ReadOnly = True
        Me.colPC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colPC.ToolTipText = "Retirement pay code"
        Me.colPC.Width = 30
        '
        'colCC
        '
        Me.colCC.DataPropertyName = C_CC
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colCC.DefaultCellStyle = DataGridViewCellStyle22
        Me.colCC.HeaderText = "CC"
        Me.colCC.MaxInputLength = 2
        Me.colCC.Name = C_CC
        Me.colCC.ReadOnly = True
        Me.colCC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colCC.ToolTipText = "Retirement contribution code"
        Me.colCC.Width = 30
        '
        'colRptYr
        '
        Me.colRptYr.DataPropertyName = C_RPTYR
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colRptYr.DefaultCellStyle = DataGridViewCellStyle23
        Me.colRptYr.HeaderText = "Rpt Yr"
        Me.colRptYr.MaxInputLength = 2
        Me.colRptYr.Name = C_RPTYR
        Me.colRptYr.ReadOnly = True
        Me.colRptYr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colRptYr.ToolTipText = "Reporting Year"
        Me.colRptYr.Width = 50
        '
        'colRptMo
        '
        Me.colRptMo.DataPropertyName = C_RPTMO
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colRptMo.DefaultCellStyle = DataGridViewCellStyle24
        Me.colRptMo.HeaderText = "Rpt Mo"
        Me.colRptMo.MaxInputLength = 2
        Me.colRptMo.Name = C_RPTMO
        Me.colRptMo.ReadOnly = True
        Me.colRptMo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colRptMo.ToolTipText = "Reporting Month"
        Me.colRptMo.Width = 50
        '
        'colSvcBegin
        '
        Me.colSvcBegin.DataPropertyName = C_SVCBEGIN
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.NullValue = Nothing
        Me.colSvcBegin.DefaultCellStyle = DataGridViewCellStyle25
        Me.colSvcBegin.HeaderText = "Svc Begin"
        Me.colSvcBegin.Name = C_SVCBEGIN
        Me.colSvcBegin.ReadOnly = True
        Me.colSvcBegin.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colSvcBegin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colSvcBegin.ToolTipText = "Service period begin (MMYY)"
        Me.colSvcBegin.Width = 65
        '
        'colSvcEnd
        '
        Me.colSvcEnd.DataPropertyName = C_SVCEND
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.NullValue = Nothing
        Me.colSvcEnd.DefaultCellStyle = DataGridViewCellStyle26
        Me.colSvcEnd.HeaderText = "Svc End"
        Me.colSvcEnd.Name = C_SVCEND
        Me.colSvcEnd.ReadOnly = True
        Me.colSvcEnd.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colSvcEnd.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colSvcEnd.ToolTipText = "Service period end (MMYY)"
        Me.colSvcEnd.Width = 65
        '
        'colWSch
        '
        Me.colWSch.DataPropertyName = C_WSCH
        Me.colWSch.HeaderText = "W-Sch"
        Me.colWSch.MaxInputLength = 4
        Me.colWSch.Name = C_WSCH
        Me.colWSch.ReadOnly = True
        Me.colWSch.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colWSch.ToolTipText = "Work schedule code"
        Me.colWSch.Width = 50
        '
        'colTwin
        '
        Me.colTwin.DataPropertyName = C_TWIN
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colTwin.DefaultCellStyle = DataGridViewCellStyle27
        Me.colTwin.HeaderText = "Twin"
        Me.colTwin.MaxInputLength = 1
        Me.colTwin.Name = C_TWIN
        Me.colTwin.ReadOnly = True
        Me.colTwin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colTwin.ToolTipText = "Y = Charge expenses to a twin district"
        Me.colTwin.Width = 40
        '
        'cmsFinancialAccounts
        '
        Me.cmsFinancialAccounts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFAEditRow, Me.tsmFADeleteRow})
        Me.cmsFinancialAccounts.Name = "cmsFinancialAccounts"
        Me.cmsFinancialAccounts.Size = New System.Drawing.Size(146, 48)
        '
        'tsmFAEditRow
        '
        Me.tsmFAEditRow.Name = "tsmFAEditRow"
        Me.tsmFAEditRow.Size = New System.Drawing.Size(145, 22)
        Me.tsmFAEditRow.Text = "Edit Entry"
        '
        'tsmFADeleteRow
        '
        Me.tsmFADeleteRow.Name = "tsmFADeleteRow"
        Me.tsmFADeleteRow.Size = New System.Drawing.Size(145, 22)
        Me.tsmFADeleteRow.Text = "Delete Entry"
        '
        'TeltanorLabel52
        '
        Me.TeltanorLabel52.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TeltanorLabel52.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel52.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel52.BorderWidth = 1.3!
        Me.TeltanorLabel52.Location = New System.Drawing.Point(331, 389)
        Me.TeltanorLabel52.Name = "TeltanorLabel52"
        Me.TeltanorLabel52.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel52.Size = New System.Drawing.Size(110, 13)
        Me.TeltanorLabel52.TabIndex = 42
        Me.TeltanorLabel52.Text = "Ext Gross Total:"
        Me.TeltanorLabel52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TeltanorLabel52.WillDrawBorder = True
        '
        'TeltanorLabel13
        '
        Me.TeltanorLabel13.AutoSize = True
        Me.TeltanorLabel13.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel13.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel13.BorderWidth = 1.3!
        Me.TeltanorLabel13.Location = New System.Drawing.Point(570, 166)
        Me.TeltanorLabel13.Name = "TeltanorLabel13"
        Me.TeltanorLabel13.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel13.Size = New System.Drawing.Size(28, 13)
        Me.TeltanorLabel13.TabIndex = 28
        Me.TeltanorLabel13.Text = "- Mo"
        Me.TeltanorLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TeltanorLabel13.WillDrawBorder = True
        '
        'tpVoluntaryDeductions
        '
        Me.tpVoluntaryDeductions.Controls.Add(Me.btnAddSamplesVD)
        Me.tpVoluntaryDeductions.Controls.Add(Me.btnUpdateSelectedRowVD)
        Me.tpVoluntaryDeductions.Controls.Add(Me.qcbSubjVD)
        Me.tpVoluntaryDeductions.Controls.Add(Me.qgSubjectivityCodes)
        Me.tpVoluntaryDeductions.Controls.Add(Me.qcbVolDed)
        Me.tpVoluntaryDeductions.Controls.Add(Me.qgVDSelected)
        Me.tpVoluntaryDeductions.Controls.Add(Me.btnRemoveEntryVD)
        Me.tpVoluntaryDeductions.Controls.Add(Me.btnAddEntryVD)
        Me.tpVoluntaryDeductions.Controls.Add(Me.qmbERTotal)
        Me.tpVoluntaryDeductions.Controls.Add(Me.qmbEETotal)
        Me.tpVoluntaryDeductions.Controls.Add(Me.qmbER1)
        Me.tpVoluntaryDeductions.Controls.Add(Me.qmbEE1)
        Me.tpVoluntaryDeductions.Controls.Add(Me.Label8)
        Me.tpVoluntaryDeductions.Controls.Add(Me.Label7)
        Me.tpVoluntaryDeductions.Controls.Add(Me.Label4)
        Me.tpVoluntaryDeductions.Controls.Add(Me.Label1)
        Me.tpVoluntaryDeductions.Controls.Add(Me.Label23)
        Me.tpVoluntaryDeductions.Location = New System.Drawing.Point(4, 22)
        Me.tpVoluntaryDeductions.Name = "tpVoluntaryDeductions"
        Me.tpVoluntaryDeductions.Size = New System.Drawing.Size(938, 415)
        Me.tpVoluntaryDeductions.TabIndex = 2
        Me.tpVoluntaryDeductions.Text = "Voluntary Deductions"
        Me.tpVoluntaryDeductions.UseVisualStyleBackColor = True
        '
        'btnAddSamplesVD
        '
        Me.btnAddSamplesVD.BackColor = System.Drawing.Color.Thistle
        Me.btnAddSamplesVD.Location = New System.Drawing.Point(335, 69)
        Me.btnAddSamplesVD.Name = "btnAddSamplesVD"
        Me.btnAddSamplesVD.Size = New System.Drawing.Size(123, 25)
        Me.btnAddSamplesVD.TabIndex = 16
        Me.btnAddSamplesVD.Text = "Add Samples"
        Me.btnAddSamplesVD.UseVisualStyleBackColor = False
        Me.btnAddSamplesVD.Visible = False
        '
        'btnUpdateSelectedRowVD
        '
        Me.btnUpdateSelectedRowVD.AutoSize = True
        Me.btnUpdateSelectedRowVD.Location = New System.Drawing.Point(179, 69)
        Me.btnUpdateSelectedRowVD.Name = "btnUpdateSelectedRowVD"
        Me.btnUpdateSelectedRowVD.Size = New System.Drawing.Size(124, 26)
        Me.btnUpdateSelectedRowVD.TabIndex = 11
        Me.btnUpdateSelectedRowVD.Text = "Update Selected Entry"
        Me.btnUpdateSelectedRowVD.UseVisualStyleBackColor = True
        '
        'qcbSubjVD
        '
        Me.qcbSubjVD.AssociateLabel = Nothing
        Me.qcbSubjVD.AssociateLabelAutoSize = False
        Me.qcbSubjVD.AssociateLabelHighlightOnFocus = False
        Me.qcbSubjVD.AssociateLabelPadding = 0
        Me.qcbSubjVD.AssociateLabelPosition = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NotSet
        Me.qcbSubjVD.AssociateLabelText = Nothing
        Me.qcbSubjVD.BackColor = System.Drawing.Color.White
        Me.qcbSubjVD.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcbSubjVD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcbSubjVD.Editable = True
        Me.qcbSubjVD.FormattingEnabled = True
        Me.qcbSubjVD.GrowOnGotFocus = False
        Me.qcbSubjVD.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcbSubjVD.HasAssociateLabel = False
        Me.qcbSubjVD.IsMasterFile = False
        Me.qcbSubjVD.Location = New System.Drawing.Point(500, 27)
        Me.qcbSubjVD.Name = "qcbSubjVD"
        Me.qcbSubjVD.Size = New System.Drawing.Size(35, 21)
        Me.qcbSubjVD.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.qcbSubjVD, "Subjectivity Code")
        '
        'qgSubjectivityCodes
        '
        Me.qgSubjectivityCodes.AllowAddNew = False
        Me.qgSubjectivityCodes.AllowUserToAddRows = False
        Me.qgSubjectivityCodes.AllowUserToDeleteRows = False
        Me.qgSubjectivityCodes.AllowUserToResizeColumns = False
        Me.qgSubjectivityCodes.AllowUserToResizeRows = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.PeachPuff
        Me.qgSubjectivityCodes.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.qgSubjectivityCodes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qgSubjectivityCodes.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.qgSubjectivityCodes.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.qgSubjectivityCodes.ChangeCellOnRightClick = False
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgSubjectivityCodes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.qgSubjectivityCodes.ColumnHeadersHeight = 24
        Me.qgSubjectivityCodes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSCode, Me.colSExplanation})
        Me.qgSubjectivityCodes.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.DataColumn
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.SpringGreen
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgSubjectivityCodes.DefaultCellStyle = DataGridViewCellStyle11
        Me.qgSubjectivityCodes.Editable = False
        Me.qgSubjectivityCodes.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.qgSubjectivityCodes.FileSaveLocation = ""
        Me.qgSubjectivityCodes.GlobalGLDSYSDistrict = Nothing
        Me.qgSubjectivityCodes.GridBold = False
        Me.qgSubjectivityCodes.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgSubjectivityCodes.GrowingCombo = False
        Me.qgSubjectivityCodes.HeaderBold = False
        Me.qgSubjectivityCodes.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgSubjectivityCodes.ImportBypassRowsWithDuplicateData = False
        Me.qgSubjectivityCodes.ImportColumns = 0
        Me.qgSubjectivityCodes.ImportMaximumRows = 10000
        Me.qgSubjectivityCodes.InterceptTabs = True
        Me.qgSubjectivityCodes.JustCalculateNoOfPages = False
        Me.qgSubjectivityCodes.Location = New System.Drawing.Point(538, 2)
        Me.qgSubjectivityCodes.MultiSelect = False
        Me.qgSubjectivityCodes.Name = "qgSubjectivityCodes"
        Me.qgSubjectivityCodes.Persistence = False
        Me.qgSubjectivityCodes.PresetNewAccountClassColumnWithWildCards = False
        Me.qgSubjectivityCodes.ReadOnly = True
        Me.qgSubjectivityCodes.RowHeadersVisible = False
        Me.qgSubjectivityCodes.RowHeight = 22
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.LightSteelBlue
        Me.qgSubjectivityCodes.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.qgSubjectivityCodes.ShowCellErrors = False
        Me.qgSubjectivityCodes.ShowCellToolTips = False
        Me.qgSubjectivityCodes.ShowEditingIcon = False
        Me.qgSubjectivityCodes.ShowRowErrors = False
        Me.qgSubjectivityCodes.Size = New System.Drawing.Size(384, 94)
        Me.qgSubjectivityCodes.SmartCombo = False
        Me.qgSubjectivityCodes.TabIndex = 8
        Me.qgSubjectivityCodes.TabStop = False
        Me.qgSubjectivityCodes.WordWrap = True
        '
        'colSCode
        '
        Me.colSCode.HeaderText = "S CODE"
        Me.colSCode.Name = "colSCode"
        Me.colSCode.ReadOnly = True
        Me.colSCode.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colSCode.ToolTipText = "Subjectivity Code"
        Me.colSCode.Width = 55
        '
        'colSExplanation
        '
        Me.colSExplanation.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colSExplanation.HeaderText = "EXPLANATION"
        Me.colSExplanation.Name = "colSExplanation"
        Me.colSExplanation.ReadOnly = True
        Me.colSExplanation.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'qcbVolDed
        '
        Me.qcbVolDed.AssociateLabel = Nothing
        Me.qcbVolDed.AssociateLabelAutoSize = False
        Me.qcbVolDed.AssociateLabelHighlightOnFocus = False
        Me.qcbVolDed.AssociateLabelPadding = 0
        Me.qcbVolDed.AssociateLabelPosition = Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.NotSet
        Me.qcbVolDed.AssociateLabelText = Nothing
        Me.qcbVolDed.BackColor = System.Drawing.Color.White
        Me.qcbVolDed.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcbVolDed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcbVolDed.Editable = True
        Me.qcbVolDed.FormattingEnabled = True
        Me.qcbVolDed.GrowOnGotFocus = False
        Me.qcbVolDed.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcbVolDed.HasAssociateLabel = False
        Me.qcbVolDed.IsMasterFile = False
        Me.qcbVolDed.Location = New System.Drawing.Point(8, 27)
        Me.qcbVolDed.Name = "qcbVolDed"
        Me.qcbVolDed.Size = New System.Drawing.Size(322, 21)
        Me.qcbVolDed.TabIndex = 1
        '
        'qgVDSelected
        '
        Me.qgVDSelected.AllowAddNew = False
        Me.qgVDSelected.AllowUserToAddRows = False
        Me.qgVDSelected.AllowUserToDeleteRows = False
        Me.qgVDSelected.AllowUserToResizeRows = False
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qgVDSelected.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
        Me.qgVDSelected.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qgVDSelected.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.qgVDSelected.ChangeCellOnRightClick = False
    End Sub

End Class
