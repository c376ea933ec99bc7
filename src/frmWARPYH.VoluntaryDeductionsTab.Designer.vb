Partial Class frmWARPYH
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        'qgVDSelected
        '
        DataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle59.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle59.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle59.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle59.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle59.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgVDSelected.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle59
        Me.qgVDSelected.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.qgVDSelected.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colVDCode, Me.colVDName, Me.colVDAbbr, Me.colVDEEAmount, Me.colVDERAmount, Me.colVDS1})
        Me.qgVDSelected.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.Standard
        Me.qgVDSelected.ContextMenuStrip = Me.cmsVolDeds
        DataGridViewCellStyle64.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle64.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle64.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle64.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle64.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle64.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgVDSelected.DefaultCellStyle = DataGridViewCellStyle64
        Me.qgVDSelected.Editable = False
        Me.qgVDSelected.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.qgVDSelected.FileSaveLocation = ""
        Me.qgVDSelected.GlobalGLDSYSDistrict = Nothing
        Me.qgVDSelected.GridBold = False
        Me.qgVDSelected.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgVDSelected.GrowingCombo = False
        Me.qgVDSelected.HeaderBold = False
        Me.qgVDSelected.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgVDSelected.ImportBypassRowsWithDuplicateData = False
        Me.qgVDSelected.ImportColumns = 0
        Me.qgVDSelected.ImportMaximumRows = 10000
        Me.qgVDSelected.InterceptTabs = True
        Me.qgVDSelected.JustCalculateNoOfPages = False
        Me.qgVDSelected.Location = New System.Drawing.Point(3, 101)
        Me.qgVDSelected.MultiSelect = False
        Me.qgVDSelected.Name = "qgVDSelected"
        Me.qgVDSelected.Persistence = False
        Me.qgVDSelected.PresetNewAccountClassColumnWithWildCards = False
        DataGridViewCellStyle62.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle62.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle62.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle62.Format = "N0"
        DataGridViewCellStyle62.NullValue = Nothing
        DataGridViewCellStyle62.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle62.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle62.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgVDSelected.RowHeadersDefaultCellStyle = DataGridViewCellStyle62
        Me.qgVDSelected.RowHeadersWidth = 60
        Me.qgVDSelected.RowHeight = 22
        Me.qgVDSelected.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.qgVDSelected.Size = New System.Drawing.Size(919, 279)
        Me.qgVDSelected.SmartCombo = False
        Me.qgVDSelected.TabIndex = 12
        Me.qgVDSelected.WordWrap = True
        '
        'colVDCode
        '
        Me.colVDCode.DataPropertyName = C_VDCODE
        Me.colVDCode.HeaderText = "Code"
        Me.colVDCode.Name = C_VDCODE
        Me.colVDCode.ReadOnly = True
        Me.colVDCode.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colVDCode.Width = 60
        '
        'colVDName
        '
        Me.colVDName.DataPropertyName = C_VDNAME
        Me.colVDName.HeaderText = "Name"
        Me.colVDName.Name = C_VDNAME
        Me.colVDName.ReadOnly = True
        Me.colVDName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colVDName.Width = 150
        '
        'colVDAbbr
        '
        Me.colVDAbbr.DataPropertyName = C_VDABBR
        Me.colVDAbbr.HeaderText = "Abbr"
        Me.colVDAbbr.Name = C_VDABBR
        Me.colVDAbbr.ReadOnly = True
        Me.colVDAbbr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colVDAbbr.Width = 70
        '
        'colVDEEAmount
        '
        Me.colVDEEAmount.DataPropertyName = C_VDEEAMOUNT
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle60.Format = "C2"
        Me.colVDEEAmount.DefaultCellStyle = DataGridViewCellStyle60
        Me.colVDEEAmount.HeaderText = "Employee"
        Me.colVDEEAmount.Name = C_VDEEAMOUNT
        Me.colVDEEAmount.ReadOnly = True
        Me.colVDEEAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colVDERAmount
        '
        Me.colVDERAmount.DataPropertyName = C_VDERAMOUNT
        DataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle63.Format = "C2"
        Me.colVDERAmount.DefaultCellStyle = DataGridViewCellStyle63
        Me.colVDERAmount.HeaderText = "Employer"
        Me.colVDERAmount.Name = C_VDERAMOUNT
        Me.colVDERAmount.ReadOnly = True
        Me.colVDERAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colVDS1
        '
        Me.colVDS1.DataPropertyName = C_VDS1
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colVDS1.DefaultCellStyle = DataGridViewCellStyle61
        Me.colVDS1.HeaderText = "Subj"
        Me.colVDS1.Name = C_VDS1
        Me.colVDS1.ReadOnly = True
        Me.colVDS1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colVDS1.Width = 35
        '
        'cmsVolDeds
        '
        Me.cmsVolDeds.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmVDEditRow, Me.tsmVDDeleteRow})
        Me.cmsVolDeds.Name = "cmsVolDeds"
        Me.cmsVolDeds.Size = New System.Drawing.Size(146, 48)
        '
        'tsmVDEditRow
        '
        Me.tsmVDEditRow.Name = "tsmVDEditRow"
        Me.tsmVDEditRow.Size = New System.Drawing.Size(145, 22)
        Me.tsmVDEditRow.Text = "Edit Entry"
        '
        'tsmVDDeleteRow
        '
        Me.tsmVDDeleteRow.Name = "tsmVDDeleteRow"
        Me.tsmVDDeleteRow.Size = New System.Drawing.Size(145, 22)
        Me.tsmVDDeleteRow.Text = "Delete Entry"
        '
        'btnRemoveEntryVD
        '
        Me.btnRemoveEntryVD.Location = New System.Drawing.Point(84, 69)
        Me.btnRemoveEntryVD.Name = "btnRemoveEntryVD"
        Me.btnRemoveEntryVD.Size = New System.Drawing.Size(90, 26)
        Me.btnRemoveEntryVD.TabIndex = 10
        Me.btnRemoveEntryVD.Text = "Remove Entry"
        Me.btnRemoveEntryVD.UseVisualStyleBackColor = True
        '
        'btnAddEntryVD
        '
        Me.btnAddEntryVD.Location = New System.Drawing.Point(8, 69)
        Me.btnAddEntryVD.Name = "btnAddEntryVD"
        Me.btnAddEntryVD.Size = New System.Drawing.Size(71, 26)
        Me.btnAddEntryVD.TabIndex = 9
        Me.btnAddEntryVD.Text = "Add Entry"
        Me.btnAddEntryVD.UseVisualStyleBackColor = True
        '
        'qmbERTotal
        '
        Me.qmbERTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.qmbERTotal.AutoCompleteCustomSource = False
        Me.qmbERTotal.AutoCompleteMode = False
        Me.qmbERTotal.AutoCompleteSource = False
        Me.qmbERTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbERTotal.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbERTotal.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbERTotal.ChangeBackColorOnFocus = True
        Me.qmbERTotal.CharacterCasing = False
        Me.qmbERTotal.DisplayCommas = True
        Me.qmbERTotal.DisplayDollarSign = True
        Me.qmbERTotal.Editable = False
        Me.qmbERTotal.FormattedValue = "$0.00"
        Me.qmbERTotal.GridReturnUnformatted = False
        Me.qmbERTotal.HideSelection = False
        Me.qmbERTotal.Lines = False
        Me.qmbERTotal.Location = New System.Drawing.Point(424, 386)
        Me.qmbERTotal.MaxLength = 9
        Me.qmbERTotal.Name = "qmbERTotal"
        Me.qmbERTotal.ReadOnly = True
        Me.qmbERTotal.ScrollBars = False
        Me.qmbERTotal.Size = New System.Drawing.Size(68, 20)
        Me.qmbERTotal.TabIndex = 15
        Me.qmbERTotal.TabStop = False
        Me.qmbERTotal.Text = "$0.00"
        Me.qmbERTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbERTotal.UnformattedValue = "0000000000"
        Me.qmbERTotal.WordWrap = False
        '
        'qmbEETotal
        '
        Me.qmbEETotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.qmbEETotal.AutoCompleteCustomSource = False
        Me.qmbEETotal.AutoCompleteMode = False
        Me.qmbEETotal.AutoCompleteSource = False
        Me.qmbEETotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbEETotal.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbEETotal.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbEETotal.ChangeBackColorOnFocus = True
        Me.qmbEETotal.CharacterCasing = False
        Me.qmbEETotal.DisplayCommas = True
        Me.qmbEETotal.DisplayDollarSign = True
        Me.qmbEETotal.Editable = False
        Me.qmbEETotal.FormattedValue = "$0.00"
        Me.qmbEETotal.GridReturnUnformatted = False
        Me.qmbEETotal.HideSelection = False
        Me.qmbEETotal.Lines = False
        Me.qmbEETotal.Location = New System.Drawing.Point(340, 386)
        Me.qmbEETotal.MaxLength = 9
        Me.qmbEETotal.Name = "qmbEETotal"
        Me.qmbEETotal.ReadOnly = True
        Me.qmbEETotal.ScrollBars = False
        Me.qmbEETotal.Size = New System.Drawing.Size(68, 20)
        Me.qmbEETotal.TabIndex = 14
        Me.qmbEETotal.TabStop = False
        Me.qmbEETotal.Text = "$0.00"
        Me.qmbEETotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbEETotal.UnformattedValue = "0000000000"
        Me.qmbEETotal.WordWrap = False
        '
        'qmbER1
        '
        Me.qmbER1.AutoCompleteCustomSource = False
        Me.qmbER1.AutoCompleteMode = False
        Me.qmbER1.AutoCompleteSource = False
        Me.qmbER1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbER1.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbER1.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbER1.ChangeBackColorOnFocus = True
        Me.qmbER1.CharacterCasing = False
        Me.qmbER1.DisplayCommas = True
        Me.qmbER1.DisplayZeroWhenEmpty = True
        Me.qmbER1.Editable = True
        Me.qmbER1.FormattedValue = "0.00"
        Me.qmbER1.GridReturnUnformatted = False
        Me.qmbER1.HideSelection = False
        Me.qmbER1.Lines = False
        Me.qmbER1.Location = New System.Drawing.Point(424, 27)
        Me.qmbER1.MaxLength = 10
        Me.qmbER1.Name = "qmbER1"
        Me.qmbER1.ScrollBars = False
        Me.qmbER1.Size = New System.Drawing.Size(68, 20)
        Me.qmbER1.TabIndex = 5
        Me.qmbER1.Text = "0.00"
        Me.qmbER1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbER1.UnformattedValue = "0000000000"
        Me.qmbER1.WordWrap = False
        '
        'qmbEE1
        '
        Me.qmbEE1.AutoCompleteCustomSource = False
        Me.qmbEE1.AutoCompleteMode = False
        Me.qmbEE1.AutoCompleteSource = False
        Me.qmbEE1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbEE1.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbEE1.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbEE1.ChangeBackColorOnFocus = True
        Me.qmbEE1.CharacterCasing = False
        Me.qmbEE1.DisplayCommas = True
        Me.qmbEE1.DisplayZeroWhenEmpty = True
        Me.qmbEE1.Editable = True
        Me.qmbEE1.FormattedValue = "0.00"
        Me.qmbEE1.GridReturnUnformatted = False
        Me.qmbEE1.HideSelection = False
        Me.qmbEE1.Lines = False
        Me.qmbEE1.Location = New System.Drawing.Point(340, 27)
        Me.qmbEE1.MaxLength = 10
        Me.qmbEE1.Name = "qmbEE1"
        Me.qmbEE1.ScrollBars = False
        Me.qmbEE1.Size = New System.Drawing.Size(68, 20)
        Me.qmbEE1.TabIndex = 3
        Me.qmbEE1.Text = "0.00"
        Me.qmbEE1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbEE1.UnformattedValue = "0000000000"
        Me.qmbEE1.WordWrap = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BorderColor = System.Drawing.Color.Blue
        Me.Label8.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label8.BorderWidth = 1.3!
        Me.Label8.Location = New System.Drawing.Point(497, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label8.Size = New System.Drawing.Size(28, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Subj"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.WillDrawBorder = True
        '
        'Label7
        '
        Me.Label7.BorderColor = System.Drawing.Color.Blue
        Me.Label7.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label7.BorderWidth = 1.3!
        Me.Label7.Location = New System.Drawing.Point(421, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label7.Size = New System.Drawing.Size(71, 13)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Employer"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.WillDrawBorder = True
        '
        'Label4
        '
        Me.Label4.BorderColor = System.Drawing.Color.Blue
        Me.Label4.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label4.BorderWidth = 1.3!
        Me.Label4.Location = New System.Drawing.Point(337, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Employee"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.WillDrawBorder = True
        '
        'Label1
        '
        Me.Label1.BorderColor = System.Drawing.Color.Blue
        Me.Label1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label1.BorderWidth = 1.3!
        Me.Label1.Location = New System.Drawing.Point(5, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Code"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.WillDrawBorder = True
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label23.BorderColor = System.Drawing.Color.Blue
        Me.Label23.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label23.BorderWidth = 1.3!
        Me.Label23.Location = New System.Drawing.Point(300, 389)
        Me.Label23.Name = "Label23"
        Me.Label23.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label23.Size = New System.Drawing.Size(38, 13)
        Me.Label23.TabIndex = 13
        Me.Label23.Text = "Total:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label23.WillDrawBorder = True
        '
        'tpPayAmounts
        '
        Me.tpPayAmounts.Controls.Add(Me.qcbTaxAnnFactor)
        Me.tpPayAmounts.Controls.Add(Me.qcbTaxCalcType)
        Me.tpPayAmounts.Controls.Add(Me.qlSep2)
        Me.tpPayAmounts.Controls.Add(Me.qmbPERSGross)
        Me.tpPayAmounts.Controls.Add(Me.qmbMEDIGross)
        Me.tpPayAmounts.Controls.Add(Me.qmbTaxGross)
        Me.tpPayAmounts.Controls.Add(Me.qmbSTRSGross)
        Me.tpPayAmounts.Controls.Add(Me.qmbOASDIGross)
        Me.tpPayAmounts.Controls.Add(Me.qmbImputedGross)
        Me.tpPayAmounts.Controls.Add(Me.qmbSDIGross)
        Me.tpPayAmounts.Controls.Add(Me.qmbPERSTSGross)
        Me.tpPayAmounts.Controls.Add(Me.qmbRFU1Other)
        Me.tpPayAmounts.Controls.Add(Me.qmbRFU3Other)
        Me.tpPayAmounts.Controls.Add(Me.qmbEmplrPaidMEDIOther)
        Me.tpPayAmounts.Controls.Add(Me.qmbNetPayNet)
        Me.tpPayAmounts.Controls.Add(Me.qmbRFU2Other)
        Me.tpPayAmounts.Controls.Add(Me.qmbEmplrPaidOASDIOther)
        Me.tpPayAmounts.Controls.Add(Me.qmbMiscDeductsNet)
        Me.tpPayAmounts.Controls.Add(Me.qmbSurviveBenNet)
        Me.tpPayAmounts.Controls.Add(Me.qmbSTRSTSGross)
        Me.tpPayAmounts.Controls.Add(Me.qmbUSER5Other)
        Me.tpPayAmounts.Controls.Add(Me.qmbTSAGross)
        Me.tpPayAmounts.Controls.Add(Me.qmbUSER4Other)
        Me.tpPayAmounts.Controls.Add(Me.qmbSDINet)
        Me.tpPayAmounts.Controls.Add(Me.qmbUSER3Other)
        Me.tpPayAmounts.Controls.Add(Me.qmbMedicareNet)
        Me.tpPayAmounts.Controls.Add(Me.qmbPERSNet)
        Me.tpPayAmounts.Controls.Add(Me.qmbNTXGross)
        Me.tpPayAmounts.Controls.Add(Me.qmbUSER2Other)
        Me.tpPayAmounts.Controls.Add(Me.qmbTotalGross)
        Me.tpPayAmounts.Controls.Add(Me.qmbUSER1Other)
        Me.tpPayAmounts.Controls.Add(Me.qmbSTRSNet)
        Me.tpPayAmounts.Controls.Add(Me.qmbDeferredCompOther)
        Me.tpPayAmounts.Controls.Add(Me.qmbCountyTaxNet)
        Me.tpPayAmounts.Controls.Add(Me.qmbStateTaxNet)
        Me.tpPayAmounts.Controls.Add(Me.qmbExemptGross)
        Me.tpPayAmounts.Controls.Add(Me.qmbCetaGross)
        Me.tpPayAmounts.Controls.Add(Me.qmbFederalGross)
        Me.tpPayAmounts.Controls.Add(Me.qmbEmplrPaidPERSOther)
        Me.tpPayAmounts.Controls.Add(Me.qmbEmplrPaidSTRSOther)
        Me.tpPayAmounts.Controls.Add(Me.qmbOASDINet)
        Me.tpPayAmounts.Controls.Add(Me.qmbCARAllowanceOther)
        Me.tpPayAmounts.Controls.Add(Me.qmbAdvanceEICNet)
        Me.tpPayAmounts.Controls.Add(Me.qmbFederalTaxNet)
        Me.tpPayAmounts.Controls.Add(Me.qmbRegularGross)
        Me.tpPayAmounts.Controls.Add(Me.qlSTRSGross)
        Me.tpPayAmounts.Controls.Add(Me.qlPERS_TS)
        Me.tpPayAmounts.Controls.Add(Me.qlRFU1)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel9)
        Me.tpPayAmounts.Controls.Add(Me.qlRFU3)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel46)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel64)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel20)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel38)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel45)
        Me.tpPayAmounts.Controls.Add(Me.qlRFU2)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel17)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel61)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel37)
        Me.tpPayAmounts.Controls.Add(Me.qlUSER2)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel30)
        Me.tpPayAmounts.Controls.Add(Me.qlSTRSNet)
        Me.tpPayAmounts.Controls.Add(Me.qlUSER1)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel26)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel36)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel43)
        Me.tpPayAmounts.Controls.Add(Me.qlSTRS_TS)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel56)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel35)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel29)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel25)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel8)
        Me.tpPayAmounts.Controls.Add(Me.qlSep1)
        Me.tpPayAmounts.Controls.Add(Me.qlPERSGross)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel16)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel11)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel7)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel15)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel10)
        Me.tpPayAmounts.Controls.Add(Me.qlUSER5)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel6)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel42)
        Me.tpPayAmounts.Controls.Add(Me.qlUSER4)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel19)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel34)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel41)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel14)
        Me.tpPayAmounts.Controls.Add(Me.qlUSER3)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel33)
        Me.tpPayAmounts.Controls.Add(Me.qlEmplrPaidPERS)
        Me.tpPayAmounts.Controls.Add(Me.qlPERSNet)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel40)
        Me.tpPayAmounts.Controls.Add(Me.qlEmplrPaidSTRS)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel24)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel32)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel39)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel3)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel22)
        Me.tpPayAmounts.Controls.Add(Me.qlAsteriskComment)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel31)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel27)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel23)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel5)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel49)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel48)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel4)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel2)
        Me.tpPayAmounts.Controls.Add(Me.TeltanorLabel1)
        Me.tpPayAmounts.Location = New System.Drawing.Point(4, 22)
        Me.tpPayAmounts.Name = "tpPayAmounts"
        Me.tpPayAmounts.Size = New System.Drawing.Size(938, 415)
        Me.tpPayAmounts.TabIndex = 3
        Me.tpPayAmounts.Text = "Pay Amounts"
        Me.tpPayAmounts.UseVisualStyleBackColor = True
        '
        'qcbTaxAnnFactor
        '
        Me.qcbTaxAnnFactor.AssociateLabel = Nothing
        Me.qcbTaxAnnFactor.AssociateLabelAutoSize = False
        Me.qcbTaxAnnFactor.AssociateLabelHighlightOnFocus = False
        Me.qcbTaxAnnFactor.AssociateLabelPadding = 0
        Me.qcbTaxAnnFactor.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcbTaxAnnFactor.AssociateLabelText = Nothing
        Me.qcbTaxAnnFactor.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.qcbTaxAnnFactor.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.qcbTaxAnnFactor.BackColor = System.Drawing.Color.White
        Me.qcbTaxAnnFactor.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcbTaxAnnFactor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcbTaxAnnFactor.Editable = True
        Me.qcbTaxAnnFactor.FormattingEnabled = True
        Me.qcbTaxAnnFactor.GrowOnGotFocus = False
        Me.qcbTaxAnnFactor.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcbTaxAnnFactor.HasAssociateLabel = False
        Me.qcbTaxAnnFactor.IsMasterFile = False
        Me.qcbTaxAnnFactor.Location = New System.Drawing.Point(249, 134)
        Me.qcbTaxAnnFactor.Name = "qcbTaxAnnFactor"
        Me.qcbTaxAnnFactor.Size = New System.Drawing.Size(42, 21)
        Me.qcbTaxAnnFactor.TabIndex = 105
        '
        'qcbTaxCalcType
        '
        Me.qcbTaxCalcType.AssociateLabel = Nothing
        Me.qcbTaxCalcType.AssociateLabelAutoSize = False
        Me.qcbTaxCalcType.AssociateLabelHighlightOnFocus = False
        Me.qcbTaxCalcType.AssociateLabelPadding = 0
        Me.qcbTaxCalcType.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcbTaxCalcType.AssociateLabelText = Nothing
        Me.qcbTaxCalcType.BackColor = System.Drawing.Color.White
        Me.qcbTaxCalcType.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcbTaxCalcType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcbTaxCalcType.Editable = True
        Me.qcbTaxCalcType.FormattingEnabled = True
        Me.qcbTaxCalcType.GrowOnGotFocus = False
        Me.qcbTaxCalcType.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcbTaxCalcType.HasAssociateLabel = False
        Me.qcbTaxCalcType.IsMasterFile = False
        Me.qcbTaxCalcType.Location = New System.Drawing.Point(113, 134)
        Me.qcbTaxCalcType.Name = "qcbTaxCalcType"
        Me.qcbTaxCalcType.Size = New System.Drawing.Size(33, 21)
        Me.qcbTaxCalcType.TabIndex = 32
        '
        'qlSep2
        '
        Me.qlSep2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qlSep2.BorderColor = System.Drawing.Color.Blue
        Me.qlSep2.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlSep2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.qlSep2.BorderWidth = 1.3!
        Me.qlSep2.Location = New System.Drawing.Point(3, 282)
        Me.qlSep2.Name = "qlSep2"
        Me.qlSep2.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlSep2.Size = New System.Drawing.Size(932, 1)
        Me.qlSep2.TabIndex = 76
        Me.qlSep2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.qlSep2.WillDrawBorder = True
        '
        'qmbPERSGross
        '
        Me.qmbPERSGross.AutoCompleteCustomSource = False
        Me.qmbPERSGross.AutoCompleteMode = False
        Me.qmbPERSGross.AutoCompleteSource = False
        Me.qmbPERSGross.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbPERSGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbPERSGross.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbPERSGross.ChangeBackColorOnFocus = True
        Me.qmbPERSGross.CharacterCasing = False
        Me.qmbPERSGross.DisplayCommas = True
        Me.qmbPERSGross.DisplayZeroWhenEmpty = True
        Me.qmbPERSGross.Editable = True
        Me.qmbPERSGross.FormattedValue = "0.00"
        Me.qmbPERSGross.GridReturnUnformatted = False
        Me.qmbPERSGross.HideSelection = False
        Me.qmbPERSGross.Lines = False
        Me.qmbPERSGross.Location = New System.Drawing.Point(624, 134)
        Me.qmbPERSGross.MaxLength = 10
        Me.qmbPERSGross.Name = "qmbPERSGross"
        Me.qmbPERSGross.ScrollBars = False
        Me.qmbPERSGross.Size = New System.Drawing.Size(68, 20)
        Me.qmbPERSGross.TabIndex = 38
        Me.qmbPERSGross.Text = "0.00"
        Me.qmbPERSGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbPERSGross.UnformattedValue = "0000000000"
        Me.qmbPERSGross.WordWrap = False
        '
        'qmbMEDIGross
        '
        Me.qmbMEDIGross.AutoCompleteCustomSource = False
        Me.qmbMEDIGross.AutoCompleteMode = False
        Me.qmbMEDIGross.AutoCompleteSource = False
        Me.qmbMEDIGross.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbMEDIGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbMEDIGross.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbMEDIGross.ChangeBackColorOnFocus = True
        Me.qmbMEDIGross.CharacterCasing = False
        Me.qmbMEDIGross.DisplayCommas = True
        Me.qmbMEDIGross.DisplayZeroWhenEmpty = True
        Me.qmbMEDIGross.Editable = True
        Me.qmbMEDIGross.FormattedValue = "0.00"
        Me.qmbMEDIGross.GridReturnUnformatted = False
        Me.qmbMEDIGross.HideSelection = False
        Me.qmbMEDIGross.Lines = False
        Me.qmbMEDIGross.Location = New System.Drawing.Point(436, 114)
        Me.qmbMEDIGross.MaxLength = 10
        Me.qmbMEDIGross.Name = "qmbMEDIGross"
        Me.qmbMEDIGross.ScrollBars = False
        Me.qmbMEDIGross.Size = New System.Drawing.Size(68, 20)
        Me.qmbMEDIGross.TabIndex = 28
        Me.qmbMEDIGross.Text = "0.00"
        Me.qmbMEDIGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbMEDIGross.UnformattedValue = "0000000000"
        Me.qmbMEDIGross.WordWrap = False
        '
        'qmbTaxGross
        '
        Me.qmbTaxGross.AutoCompleteCustomSource = False
        Me.qmbTaxGross.AutoCompleteMode = False
        Me.qmbTaxGross.AutoCompleteSource = False
        Me.qmbTaxGross.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbTaxGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbTaxGross.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbTaxGross.ChangeBackColorOnFocus = True
        Me.qmbTaxGross.CharacterCasing = False
        Me.qmbTaxGross.DisplayCommas = True
        Me.qmbTaxGross.DisplayZeroWhenEmpty = True
        Me.qmbTaxGross.Editable = False
        Me.qmbTaxGross.FormattedValue = "0.00"
        Me.qmbTaxGross.GridReturnUnformatted = False
        Me.qmbTaxGross.HideSelection = False
        Me.qmbTaxGross.Lines = False
        Me.qmbTaxGross.Location = New System.Drawing.Point(113, 114)
        Me.qmbTaxGross.MaxLength = 10
        Me.qmbTaxGross.Name = "qmbTaxGross"
        Me.qmbTaxGross.ReadOnly = True
        Me.qmbTaxGross.ScrollBars = False
        Me.qmbTaxGross.Size = New System.Drawing.Size(68, 20)
        Me.qmbTaxGross.TabIndex = 24
        Me.qmbTaxGross.TabStop = False
        Me.qmbTaxGross.Text = "0.00"
        Me.qmbTaxGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbTaxGross.UnformattedValue = "0000000000"
        Me.qmbTaxGross.WordWrap = False
        '
        'qmbSTRSGross
        '
        Me.qmbSTRSGross.AutoCompleteCustomSource = False
        Me.qmbSTRSGross.AutoCompleteMode = False
        Me.qmbSTRSGross.AutoCompleteSource = False
        Me.qmbSTRSGross.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbSTRSGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbSTRSGross.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbSTRSGross.ChangeBackColorOnFocus = True
        Me.qmbSTRSGross.CharacterCasing = False
        Me.qmbSTRSGross.DisplayCommas = True
        Me.qmbSTRSGross.DisplayZeroWhenEmpty = True
        Me.qmbSTRSGross.Editable = True
        Me.qmbSTRSGross.FormattedValue = "0.00"
        Me.qmbSTRSGross.GridReturnUnformatted = False
        Me.qmbSTRSGross.HideSelection = False
        Me.qmbSTRSGross.Lines = False
        Me.qmbSTRSGross.Location = New System.Drawing.Point(436, 134)
        Me.qmbSTRSGross.MaxLength = 10
        Me.qmbSTRSGross.Name = "qmbSTRSGross"
        Me.qmbSTRSGross.ScrollBars = False
        Me.qmbSTRSGross.Size = New System.Drawing.Size(68, 20)
        Me.qmbSTRSGross.TabIndex = 36
        Me.qmbSTRSGross.Text = "0.00"
        Me.qmbSTRSGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbSTRSGross.UnformattedValue = "0000000000"
        Me.qmbSTRSGross.WordWrap = False
        '
        'qmbOASDIGross
        '
        Me.qmbOASDIGross.AutoCompleteCustomSource = False
        Me.qmbOASDIGross.AutoCompleteMode = False
        Me.qmbOASDIGross.AutoCompleteSource = False
        Me.qmbOASDIGross.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbOASDIGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbOASDIGross.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbOASDIGross.ChangeBackColorOnFocus = True
        Me.qmbOASDIGross.CharacterCasing = False
        Me.qmbOASDIGross.DisplayCommas = True
        Me.qmbOASDIGross.DisplayZeroWhenEmpty = True
        Me.qmbOASDIGross.Editable = True
        Me.qmbOASDIGross.FormattedValue = "0.00"
        Me.qmbOASDIGross.GridReturnUnformatted = False
        Me.qmbOASDIGross.HideSelection = False
        Me.qmbOASDIGross.Lines = False
        Me.qmbOASDIGross.Location = New System.Drawing.Point(249, 114)
        Me.qmbOASDIGross.MaxLength = 10
        Me.qmbOASDIGross.Name = "qmbOASDIGross"
        Me.qmbOASDIGross.ScrollBars = False
        Me.qmbOASDIGross.Size = New System.Drawing.Size(68, 20)
        Me.qmbOASDIGross.TabIndex = 26
        Me.qmbOASDIGross.Text = "0.00"
        Me.qmbOASDIGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbOASDIGross.UnformattedValue = "0000000000"
        Me.qmbOASDIGross.WordWrap = False
        '
        'qmbImputedGross
        '
        Me.qmbImputedGross.AutoCompleteCustomSource = False
        Me.qmbImputedGross.AutoCompleteMode = False
        Me.qmbImputedGross.AutoCompleteSource = False
        Me.qmbImputedGross.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbImputedGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbImputedGross.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbImputedGross.ChangeBackColorOnFocus = True
        Me.qmbImputedGross.CharacterCasing = False
        Me.qmbImputedGross.DisplayCommas = True
        Me.qmbImputedGross.DisplayZeroWhenEmpty = True
        Me.qmbImputedGross.Editable = True
        Me.qmbImputedGross.FormattedValue = "0.00"
        Me.qmbImputedGross.GridReturnUnformatted = False
        Me.qmbImputedGross.HideSelection = False
        Me.qmbImputedGross.Lines = False
        Me.qmbImputedGross.Location = New System.Drawing.Point(624, 68)
        Me.qmbImputedGross.MaxLength = 10
        Me.qmbImputedGross.Name = "qmbImputedGross"
        Me.qmbImputedGross.ScrollBars = False
        Me.qmbImputedGross.Size = New System.Drawing.Size(68, 20)
        Me.qmbImputedGross.TabIndex = 17
        Me.qmbImputedGross.Text = "0.00"
        Me.qmbImputedGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbImputedGross.UnformattedValue = "0000000000"
        Me.qmbImputedGross.WordWrap = False
        '
        'qmbSDIGross
        '
        Me.qmbSDIGross.AutoCompleteCustomSource = False
        Me.qmbSDIGross.AutoCompleteMode = False
        Me.qmbSDIGross.AutoCompleteSource = False
        Me.qmbSDIGross.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbSDIGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbSDIGross.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbSDIGross.ChangeBackColorOnFocus = True
        Me.qmbSDIGross.CharacterCasing = False
        Me.qmbSDIGross.DisplayCommas = True
        Me.qmbSDIGross.DisplayZeroWhenEmpty = True
        Me.qmbSDIGross.Editable = True
        Me.qmbSDIGross.FormattedValue = "0.00"
        Me.qmbSDIGross.GridReturnUnformatted = False
        Me.qmbSDIGross.HideSelection = False
        Me.qmbSDIGross.Lines = False
        Me.qmbSDIGross.Location = New System.Drawing.Point(624, 114)
        Me.qmbSDIGross.MaxLength = 10
        Me.qmbSDIGross.Name = "qmbSDIGross"
        Me.qmbSDIGross.ScrollBars = False
        Me.qmbSDIGross.Size = New System.Drawing.Size(68, 20)
        Me.qmbSDIGross.TabIndex = 30
        Me.qmbSDIGross.Text = "0.00"
        Me.qmbSDIGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbSDIGross.UnformattedValue = "0000000000"
        Me.qmbSDIGross.WordWrap = False
        '
        'qmbPERSTSGross
        '
        Me.qmbPERSTSGross.AutoCompleteCustomSource = False
        Me.qmbPERSTSGross.AutoCompleteMode = False
        Me.qmbPERSTSGross.AutoCompleteSource = False
        Me.qmbPERSTSGross.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbPERSTSGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbPERSTSGross.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbPERSTSGross.ChangeBackColorOnFocus = True
        Me.qmbPERSTSGross.CharacterCasing = False
        Me.qmbPERSTSGross.DisplayCommas = True
        Me.qmbPERSTSGross.DisplayZeroWhenEmpty = True
        Me.qmbPERSTSGross.Editable = True
        Me.qmbPERSTSGross.FormattedValue = "0.00"
        Me.qmbPERSTSGross.GridReturnUnformatted = False
        Me.qmbPERSTSGross.HideSelection = False
        Me.qmbPERSTSGross.Lines = False
        Me.qmbPERSTSGross.Location = New System.Drawing.Point(436, 88)
        Me.qmbPERSTSGross.MaxLength = 10
        Me.qmbPERSTSGross.Name = "qmbPERSTSGross"
        Me.qmbPERSTSGross.ScrollBars = False
        Me.qmbPERSTSGross.Size = New System.Drawing.Size(68, 20)
        Me.qmbPERSTSGross.TabIndex = 21
        Me.qmbPERSTSGross.Text = "0.00"
        Me.qmbPERSTSGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbPERSTSGross.UnformattedValue = "0000000000"
        Me.qmbPERSTSGross.WordWrap = False
        '
        'qmbRFU1Other
        '
        Me.qmbRFU1Other.AutoCompleteCustomSource = False
        Me.qmbRFU1Other.AutoCompleteMode = False
        Me.qmbRFU1Other.AutoCompleteSource = False
        Me.qmbRFU1Other.BackColor = System.Drawing.Color.White
        Me.qmbRFU1Other.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbRFU1Other.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbRFU1Other.ChangeBackColorOnFocus = True
        Me.qmbRFU1Other.CharacterCasing = False
        Me.qmbRFU1Other.DisplayCommas = True
        Me.qmbRFU1Other.DisplayZeroWhenEmpty = True
        Me.qmbRFU1Other.Editable = True
        Me.qmbRFU1Other.FormattedValue = "0.00"
        Me.qmbRFU1Other.GridReturnUnformatted = False
        Me.qmbRFU1Other.HideSelection = False
        Me.qmbRFU1Other.Lines = False
        Me.qmbRFU1Other.Location = New System.Drawing.Point(541, 366)
        Me.qmbRFU1Other.MaxLength = 10
        Me.qmbRFU1Other.Name = "qmbRFU1Other"
        Me.qmbRFU1Other.ScrollBars = False
        Me.qmbRFU1Other.Size = New System.Drawing.Size(68, 20)
        Me.qmbRFU1Other.TabIndex = 100
        Me.qmbRFU1Other.Text = "0.00"
        Me.qmbRFU1Other.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbRFU1Other.UnformattedValue = "0000000000"
        Me.qmbRFU1Other.WordWrap = False
        '
        'qmbRFU3Other
        '
        Me.qmbRFU3Other.AutoCompleteCustomSource = False
        Me.qmbRFU3Other.AutoCompleteMode = False
        Me.qmbRFU3Other.AutoCompleteSource = False
        Me.qmbRFU3Other.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbRFU3Other.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbRFU3Other.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbRFU3Other.ChangeBackColorOnFocus = True
        Me.qmbRFU3Other.CharacterCasing = False
        Me.qmbRFU3Other.DisplayCommas = True
        Me.qmbRFU3Other.DisplayZeroWhenEmpty = True
        Me.qmbRFU3Other.Editable = True
        Me.qmbRFU3Other.FormattedValue = "0.00"
        Me.qmbRFU3Other.GridReturnUnformatted = False
        Me.qmbRFU3Other.HideSelection = False
        Me.qmbRFU3Other.Lines = False
        Me.qmbRFU3Other.Location = New System.Drawing.Point(326, 386)
        Me.qmbRFU3Other.MaxLength = 10
        Me.qmbRFU3Other.Name = "qmbRFU3Other"
        Me.qmbRFU3Other.ScrollBars = False
        Me.qmbRFU3Other.Size = New System.Drawing.Size(68, 20)
        Me.qmbRFU3Other.TabIndex = 104
        Me.qmbRFU3Other.Text = "0.00"
        Me.qmbRFU3Other.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbRFU3Other.UnformattedValue = "0000000000"
        Me.qmbRFU3Other.WordWrap = False
        '
        'qmbEmplrPaidMEDIOther
        '
        Me.qmbEmplrPaidMEDIOther.AutoCompleteCustomSource = False
        Me.qmbEmplrPaidMEDIOther.AutoCompleteMode = False
        Me.qmbEmplrPaidMEDIOther.AutoCompleteSource = False
        Me.qmbEmplrPaidMEDIOther.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbEmplrPaidMEDIOther.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbEmplrPaidMEDIOther.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbEmplrPaidMEDIOther.ChangeBackColorOnFocus = True
        Me.qmbEmplrPaidMEDIOther.CharacterCasing = False
        Me.qmbEmplrPaidMEDIOther.DisplayCommas = True
        Me.qmbEmplrPaidMEDIOther.DisplayZeroWhenEmpty = True
        Me.qmbEmplrPaidMEDIOther.Editable = True
        Me.qmbEmplrPaidMEDIOther.FormattedValue = "0.00"
        Me.qmbEmplrPaidMEDIOther.GridReturnUnformatted = False
        Me.qmbEmplrPaidMEDIOther.HideSelection = False
        Me.qmbEmplrPaidMEDIOther.Lines = False
        Me.qmbEmplrPaidMEDIOther.Location = New System.Drawing.Point(326, 366)
        Me.qmbEmplrPaidMEDIOther.MaxLength = 10
        Me.qmbEmplrPaidMEDIOther.Name = "qmbEmplrPaidMEDIOther"
        Me.qmbEmplrPaidMEDIOther.ScrollBars = False
        Me.qmbEmplrPaidMEDIOther.Size = New System.Drawing.Size(68, 20)
        Me.qmbEmplrPaidMEDIOther.TabIndex = 98
        Me.qmbEmplrPaidMEDIOther.Text = "0.00"
        Me.qmbEmplrPaidMEDIOther.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbEmplrPaidMEDIOther.UnformattedValue = "0000000000"
        Me.qmbEmplrPaidMEDIOther.WordWrap = False
        '
        'qmbNetPayNet
        '
        Me.qmbNetPayNet.AutoCompleteCustomSource = False
        Me.qmbNetPayNet.AutoCompleteMode = False
        Me.qmbNetPayNet.AutoCompleteSource = False
        Me.qmbNetPayNet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbNetPayNet.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbNetPayNet.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbNetPayNet.ChangeBackColorOnFocus = True
        Me.qmbNetPayNet.CharacterCasing = False
        Me.qmbNetPayNet.DisplayCommas = True
        Me.qmbNetPayNet.DisplayZeroWhenEmpty = True
        Me.qmbNetPayNet.Editable = False
        Me.qmbNetPayNet.FormattedValue = "0.00"
        Me.qmbNetPayNet.GridReturnUnformatted = False
        Me.qmbNetPayNet.HideSelection = False
        Me.qmbNetPayNet.Lines = False
        Me.qmbNetPayNet.Location = New System.Drawing.Point(541, 247)
        Me.qmbNetPayNet.MaxLength = 10
        Me.qmbNetPayNet.Name = "qmbNetPayNet"
        Me.qmbNetPayNet.ReadOnly = True
        Me.qmbNetPayNet.ScrollBars = False
        Me.qmbNetPayNet.Size = New System.Drawing.Size(68, 20)
        Me.qmbNetPayNet.TabIndex = 75
        Me.qmbNetPayNet.TabStop = False
        Me.qmbNetPayNet.Text = "0.00"
        Me.qmbNetPayNet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbNetPayNet.UnformattedValue = "0000000000"
        Me.qmbNetPayNet.WordWrap = False
        '
        'qmbRFU2Other
        '
        Me.qmbRFU2Other.AutoCompleteCustomSource = False
        Me.qmbRFU2Other.AutoCompleteMode = False
        Me.qmbRFU2Other.AutoCompleteSource = False
        Me.qmbRFU2Other.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbRFU2Other.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbRFU2Other.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbRFU2Other.ChangeBackColorOnFocus = True
        Me.qmbRFU2Other.CharacterCasing = False
        Me.qmbRFU2Other.DisplayCommas = True
        Me.qmbRFU2Other.DisplayZeroWhenEmpty = True
        Me.qmbRFU2Other.Editable = True
        Me.qmbRFU2Other.FormattedValue = "0.00"
        Me.qmbRFU2Other.GridReturnUnformatted = False
        Me.qmbRFU2Other.HideSelection = False
        Me.qmbRFU2Other.Lines = False
        Me.qmbRFU2Other.Location = New System.Drawing.Point(123, 386)
        Me.qmbRFU2Other.MaxLength = 10
        Me.qmbRFU2Other.Name = "qmbRFU2Other"
        Me.qmbRFU2Other.ScrollBars = False
        Me.qmbRFU2Other.Size = New System.Drawing.Size(68, 20)
        Me.qmbRFU2Other.TabIndex = 102
        Me.qmbRFU2Other.Text = "0.00"
        Me.qmbRFU2Other.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbRFU2Other.UnformattedValue = "0000000000"
        Me.qmbRFU2Other.WordWrap = False
        '
        'qmbEmplrPaidOASDIOther
        '
        Me.qmbEmplrPaidOASDIOther.AutoCompleteCustomSource = False
        Me.qmbEmplrPaidOASDIOther.AutoCompleteMode = False
        Me.qmbEmplrPaidOASDIOther.AutoCompleteSource = False
        Me.qmbEmplrPaidOASDIOther.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbEmplrPaidOASDIOther.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbEmplrPaidOASDIOther.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbEmplrPaidOASDIOther.ChangeBackColorOnFocus = True
        Me.qmbEmplrPaidOASDIOther.CharacterCasing = False
        Me.qmbEmplrPaidOASDIOther.DisplayCommas = True
        Me.qmbEmplrPaidOASDIOther.DisplayZeroWhenEmpty = True
        Me.qmbEmplrPaidOASDIOther.Editable = True
        Me.qmbEmplrPaidOASDIOther.FormattedValue = "0.00"
        Me.qmbEmplrPaidOASDIOther.GridReturnUnformatted = False
        Me.qmbEmplrPaidOASDIOther.HideSelection = False
        Me.qmbEmplrPaidOASDIOther.Lines = False
        Me.qmbEmplrPaidOASDIOther.Location = New System.Drawing.Point(123, 366)
        Me.qmbEmplrPaidOASDIOther.MaxLength = 10
        Me.qmbEmplrPaidOASDIOther.Name = "qmbEmplrPaidOASDIOther"
        Me.qmbEmplrPaidOASDIOther.ScrollBars = False
        Me.qmbEmplrPaidOASDIOther.Size = New System.Drawing.Size(68, 20)
        Me.qmbEmplrPaidOASDIOther.TabIndex = 96
        Me.qmbEmplrPaidOASDIOther.Text = "0.00"
        Me.qmbEmplrPaidOASDIOther.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbEmplrPaidOASDIOther.UnformattedValue = "0000000000"
        Me.qmbEmplrPaidOASDIOther.WordWrap = False
        '
        'qmbMiscDeductsNet
        '
        Me.qmbMiscDeductsNet.AutoCompleteCustomSource = False
        Me.qmbMiscDeductsNet.AutoCompleteMode = False
        Me.qmbMiscDeductsNet.AutoCompleteSource = False
        Me.qmbMiscDeductsNet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbMiscDeductsNet.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbMiscDeductsNet.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbMiscDeductsNet.ChangeBackColorOnFocus = True
        Me.qmbMiscDeductsNet.CharacterCasing = False
        Me.qmbMiscDeductsNet.DisplayCommas = True
        Me.qmbMiscDeductsNet.DisplayZeroWhenEmpty = True
        Me.qmbMiscDeductsNet.Editable = False
        Me.qmbMiscDeductsNet.FormattedValue = "0.00"
        Me.qmbMiscDeductsNet.GridReturnUnformatted = False
        Me.qmbMiscDeductsNet.HideSelection = False
        Me.qmbMiscDeductsNet.Lines = False
        Me.qmbMiscDeductsNet.Location = New System.Drawing.Point(326, 247)
        Me.qmbMiscDeductsNet.MaxLength = 10
        Me.qmbMiscDeductsNet.Name = "qmbMiscDeductsNet"
        Me.qmbMiscDeductsNet.ReadOnly = True
        Me.qmbMiscDeductsNet.ScrollBars = False
        Me.qmbMiscDeductsNet.Size = New System.Drawing.Size(68, 20)
        Me.qmbMiscDeductsNet.TabIndex = 72
        Me.qmbMiscDeductsNet.TabStop = False
        Me.qmbMiscDeductsNet.Text = "0.00"
        Me.qmbMiscDeductsNet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbMiscDeductsNet.UnformattedValue = "0000000000"
    End Sub
End Class
