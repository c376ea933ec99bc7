Partial Class frmWARPYH
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'qmbMiscDeductsNet
        '
        Me.qmbMiscDeductsNet.WordWrap = False
        '
        'qmbSurviveBenNet
        '
        Me.qmbSurviveBenNet.AutoCompleteCustomSource = False
        Me.qmbSurviveBenNet.AutoCompleteMode = False
        Me.qmbSurviveBenNet.AutoCompleteSource = False
        Me.qmbSurviveBenNet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbSurviveBenNet.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbSurviveBenNet.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbSurviveBenNet.ChangeBackColorOnFocus = True
        Me.qmbSurviveBenNet.CharacterCasing = False
        Me.qmbSurviveBenNet.DisplayCommas = True
        Me.qmbSurviveBenNet.DisplayZeroWhenEmpty = True
        Me.qmbSurviveBenNet.Editable = True
        Me.qmbSurviveBenNet.FormattedValue = "0.00"
        Me.qmbSurviveBenNet.GridReturnUnformatted = False
        Me.qmbSurviveBenNet.HideSelection = False
        Me.qmbSurviveBenNet.Lines = False
        Me.qmbSurviveBenNet.Location = New System.Drawing.Point(123, 247)
        Me.qmbSurviveBenNet.MaxLength = 10
        Me.qmbSurviveBenNet.Name = "qmbSurviveBenNet"
        Me.qmbSurviveBenNet.ScrollBars = False
        Me.qmbSurviveBenNet.Size = New System.Drawing.Size(68, 20)
        Me.qmbSurviveBenNet.TabIndex = 69
        Me.qmbSurviveBenNet.Text = "0.00"
        Me.qmbSurviveBenNet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbSurviveBenNet.UnformattedValue = "0000000000"
        Me.qmbSurviveBenNet.WordWrap = False
        '
        'qmbSTRSTSGross
        '
        Me.qmbSTRSTSGross.AutoCompleteCustomSource = False
        Me.qmbSTRSTSGross.AutoCompleteMode = False
        Me.qmbSTRSTSGross.AutoCompleteSource = False
        Me.qmbSTRSTSGross.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbSTRSTSGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbSTRSTSGross.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbSTRSTSGross.ChangeBackColorOnFocus = True
        Me.qmbSTRSTSGross.CharacterCasing = False
        Me.qmbSTRSTSGross.DisplayCommas = True
        Me.qmbSTRSTSGross.DisplayZeroWhenEmpty = True
        Me.qmbSTRSTSGross.Editable = True
        Me.qmbSTRSTSGross.FormattedValue = "0.00"
        Me.qmbSTRSTSGross.GridReturnUnformatted = False
        Me.qmbSTRSTSGross.HideSelection = False
        Me.qmbSTRSTSGross.Lines = False
        Me.qmbSTRSTSGross.Location = New System.Drawing.Point(249, 88)
        Me.qmbSTRSTSGross.MaxLength = 10
        Me.qmbSTRSTSGross.Name = "qmbSTRSTSGross"
        Me.qmbSTRSTSGross.ScrollBars = False
        Me.qmbSTRSTSGross.Size = New System.Drawing.Size(68, 20)
        Me.qmbSTRSTSGross.TabIndex = 19
        Me.qmbSTRSTSGross.Text = "0.00"
        Me.qmbSTRSTSGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbSTRSTSGross.UnformattedValue = "0000000000"
        Me.qmbSTRSTSGross.WordWrap = False
        '
        'qmbUSER5Other
        '
        Me.qmbUSER5Other.AutoCompleteCustomSource = False
        Me.qmbUSER5Other.AutoCompleteMode = False
        Me.qmbUSER5Other.AutoCompleteSource = False
        Me.qmbUSER5Other.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbUSER5Other.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbUSER5Other.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbUSER5Other.ChangeBackColorOnFocus = True
        Me.qmbUSER5Other.CharacterCasing = False
        Me.qmbUSER5Other.DisplayCommas = True
        Me.qmbUSER5Other.DisplayZeroWhenEmpty = True
        Me.qmbUSER5Other.Editable = True
        Me.qmbUSER5Other.FormattedValue = "0.00"
        Me.qmbUSER5Other.GridReturnUnformatted = False
        Me.qmbUSER5Other.HideSelection = False
        Me.qmbUSER5Other.Lines = False
        Me.qmbUSER5Other.Location = New System.Drawing.Point(541, 346)
        Me.qmbUSER5Other.MaxLength = 10
        Me.qmbUSER5Other.Name = "qmbUSER5Other"
        Me.qmbUSER5Other.ScrollBars = False
        Me.qmbUSER5Other.Size = New System.Drawing.Size(68, 20)
        Me.qmbUSER5Other.TabIndex = 94
        Me.qmbUSER5Other.Text = "0.00"
        Me.qmbUSER5Other.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbUSER5Other.UnformattedValue = "0000000000"
        Me.qmbUSER5Other.WordWrap = False
        '
        'qmbTSAGross
        '
        Me.qmbTSAGross.AutoCompleteCustomSource = False
        Me.qmbTSAGross.AutoCompleteMode = False
        Me.qmbTSAGross.AutoCompleteSource = False
        Me.qmbTSAGross.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbTSAGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbTSAGross.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbTSAGross.ChangeBackColorOnFocus = True
        Me.qmbTSAGross.CharacterCasing = False
        Me.qmbTSAGross.DisplayCommas = True
        Me.qmbTSAGross.DisplayZeroWhenEmpty = True
        Me.qmbTSAGross.Editable = False
        Me.qmbTSAGross.FormattedValue = "0.00"
        Me.qmbTSAGross.GridReturnUnformatted = False
        Me.qmbTSAGross.HideSelection = False
        Me.qmbTSAGross.Lines = False
        Me.qmbTSAGross.Location = New System.Drawing.Point(436, 68)
        Me.qmbTSAGross.MaxLength = 10
        Me.qmbTSAGross.Name = "qmbTSAGross"
        Me.qmbTSAGross.ReadOnly = True
        Me.qmbTSAGross.ScrollBars = False
        Me.qmbTSAGross.Size = New System.Drawing.Size(68, 20)
        Me.qmbTSAGross.TabIndex = 15
        Me.qmbTSAGross.TabStop = False
        Me.qmbTSAGross.Text = "0.00"
        Me.qmbTSAGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbTSAGross.UnformattedValue = "0000000000"
        Me.qmbTSAGross.WordWrap = False
        '
        'qmbUSER4Other
        '
        Me.qmbUSER4Other.AutoCompleteCustomSource = False
        Me.qmbUSER4Other.AutoCompleteMode = False
        Me.qmbUSER4Other.AutoCompleteSource = False
        Me.qmbUSER4Other.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbUSER4Other.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbUSER4Other.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbUSER4Other.ChangeBackColorOnFocus = True
        Me.qmbUSER4Other.CharacterCasing = False
        Me.qmbUSER4Other.DisplayCommas = True
        Me.qmbUSER4Other.DisplayZeroWhenEmpty = True
        Me.qmbUSER4Other.Editable = True
        Me.qmbUSER4Other.FormattedValue = "0.00"
        Me.qmbUSER4Other.GridReturnUnformatted = False
        Me.qmbUSER4Other.HideSelection = False
        Me.qmbUSER4Other.Lines = False
        Me.qmbUSER4Other.Location = New System.Drawing.Point(326, 346)
        Me.qmbUSER4Other.MaxLength = 10
        Me.qmbUSER4Other.Name = "qmbUSER4Other"
        Me.qmbUSER4Other.ScrollBars = False
        Me.qmbUSER4Other.Size = New System.Drawing.Size(68, 20)
        Me.qmbUSER4Other.TabIndex = 92
        Me.qmbUSER4Other.Text = "0.00"
        Me.qmbUSER4Other.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbUSER4Other.UnformattedValue = "0000000000"
        Me.qmbUSER4Other.WordWrap = False
        '
        'qmbSDINet
        '
        Me.qmbSDINet.AutoCompleteCustomSource = False
        Me.qmbSDINet.AutoCompleteMode = False
        Me.qmbSDINet.AutoCompleteSource = False
        Me.qmbSDINet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbSDINet.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbSDINet.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbSDINet.ChangeBackColorOnFocus = True
        Me.qmbSDINet.CharacterCasing = False
        Me.qmbSDINet.DisplayCommas = True
        Me.qmbSDINet.DisplayZeroWhenEmpty = True
        Me.qmbSDINet.Editable = True
        Me.qmbSDINet.FormattedValue = "0.00"
        Me.qmbSDINet.GridReturnUnformatted = False
        Me.qmbSDINet.HideSelection = False
        Me.qmbSDINet.Lines = False
        Me.qmbSDINet.Location = New System.Drawing.Point(541, 227)
        Me.qmbSDINet.MaxLength = 10
        Me.qmbSDINet.Name = "qmbSDINet"
        Me.qmbSDINet.ScrollBars = False
        Me.qmbSDINet.Size = New System.Drawing.Size(68, 20)
        Me.qmbSDINet.TabIndex = 66
        Me.qmbSDINet.Text = "0.00"
        Me.qmbSDINet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbSDINet.UnformattedValue = "0000000000"
        Me.qmbSDINet.WordWrap = False
        '
        'qmbUSER3Other
        '
        Me.qmbUSER3Other.AutoCompleteCustomSource = False
        Me.qmbUSER3Other.AutoCompleteMode = False
        Me.qmbUSER3Other.AutoCompleteSource = False
        Me.qmbUSER3Other.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbUSER3Other.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbUSER3Other.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbUSER3Other.ChangeBackColorOnFocus = True
        Me.qmbUSER3Other.CharacterCasing = False
        Me.qmbUSER3Other.DisplayCommas = True
        Me.qmbUSER3Other.DisplayZeroWhenEmpty = True
        Me.qmbUSER3Other.Editable = True
        Me.qmbUSER3Other.FormattedValue = "0.00"
        Me.qmbUSER3Other.GridReturnUnformatted = False
        Me.qmbUSER3Other.HideSelection = False
        Me.qmbUSER3Other.Lines = False
        Me.qmbUSER3Other.Location = New System.Drawing.Point(123, 346)
        Me.qmbUSER3Other.MaxLength = 10
        Me.qmbUSER3Other.Name = "qmbUSER3Other"
        Me.qmbUSER3Other.ScrollBars = False
        Me.qmbUSER3Other.Size = New System.Drawing.Size(68, 20)
        Me.qmbUSER3Other.TabIndex = 90
        Me.qmbUSER3Other.Text = "0.00"
        Me.qmbUSER3Other.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbUSER3Other.UnformattedValue = "0000000000"
        Me.qmbUSER3Other.WordWrap = False
        '
        'qmbMedicareNet
        '
        Me.qmbMedicareNet.AutoCompleteCustomSource = False
        Me.qmbMedicareNet.AutoCompleteMode = False
        Me.qmbMedicareNet.AutoCompleteSource = False
        Me.qmbMedicareNet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbMedicareNet.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbMedicareNet.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbMedicareNet.ChangeBackColorOnFocus = True
        Me.qmbMedicareNet.CharacterCasing = False
        Me.qmbMedicareNet.DisplayCommas = True
        Me.qmbMedicareNet.DisplayZeroWhenEmpty = True
        Me.qmbMedicareNet.Editable = True
        Me.qmbMedicareNet.FormattedValue = "0.00"
        Me.qmbMedicareNet.GridReturnUnformatted = False
        Me.qmbMedicareNet.HideSelection = False
        Me.qmbMedicareNet.Lines = False
        Me.qmbMedicareNet.Location = New System.Drawing.Point(326, 227)
        Me.qmbMedicareNet.MaxLength = 10
        Me.qmbMedicareNet.Name = "qmbMedicareNet"
        Me.qmbMedicareNet.ScrollBars = False
        Me.qmbMedicareNet.Size = New System.Drawing.Size(68, 20)
        Me.qmbMedicareNet.TabIndex = 63
        Me.qmbMedicareNet.Text = "0.00"
        Me.qmbMedicareNet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbMedicareNet.UnformattedValue = "0000000000"
        Me.qmbMedicareNet.WordWrap = False
        '
        'qmbPERSNet
        '
        Me.qmbPERSNet.AutoCompleteCustomSource = False
        Me.qmbPERSNet.AutoCompleteMode = False
        Me.qmbPERSNet.AutoCompleteSource = False
        Me.qmbPERSNet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbPERSNet.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbPERSNet.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbPERSNet.ChangeBackColorOnFocus = True
        Me.qmbPERSNet.CharacterCasing = False
        Me.qmbPERSNet.DisplayCommas = True
        Me.qmbPERSNet.DisplayZeroWhenEmpty = True
        Me.qmbPERSNet.Editable = True
        Me.qmbPERSNet.FormattedValue = "0.00"
        Me.qmbPERSNet.GridReturnUnformatted = False
        Me.qmbPERSNet.HideSelection = False
        Me.qmbPERSNet.Lines = False
        Me.qmbPERSNet.Location = New System.Drawing.Point(123, 227)
        Me.qmbPERSNet.MaxLength = 10
        Me.qmbPERSNet.Name = "qmbPERSNet"
        Me.qmbPERSNet.ScrollBars = False
        Me.qmbPERSNet.Size = New System.Drawing.Size(68, 20)
        Me.qmbPERSNet.TabIndex = 60
        Me.qmbPERSNet.Text = "0.00"
        Me.qmbPERSNet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbPERSNet.UnformattedValue = "0000000000"
        Me.qmbPERSNet.WordWrap = False
        '
        'qmbNTXGross
        '
        Me.qmbNTXGross.AutoCompleteCustomSource = False
        Me.qmbNTXGross.AutoCompleteMode = False
        Me.qmbNTXGross.AutoCompleteSource = False
        Me.qmbNTXGross.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbNTXGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbNTXGross.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbNTXGross.ChangeBackColorOnFocus = True
        Me.qmbNTXGross.CharacterCasing = False
        Me.qmbNTXGross.DisplayCommas = True
        Me.qmbNTXGross.DisplayZeroWhenEmpty = True
        Me.qmbNTXGross.Editable = False
        Me.qmbNTXGross.FormattedValue = "0.00"
        Me.qmbNTXGross.GridReturnUnformatted = False
        Me.qmbNTXGross.HideSelection = False
        Me.qmbNTXGross.Lines = False
        Me.qmbNTXGross.Location = New System.Drawing.Point(249, 68)
        Me.qmbNTXGross.MaxLength = 10
        Me.qmbNTXGross.Name = "qmbNTXGross"
        Me.qmbNTXGross.ReadOnly = True
        Me.qmbNTXGross.ScrollBars = False
        Me.qmbNTXGross.Size = New System.Drawing.Size(68, 20)
        Me.qmbNTXGross.TabIndex = 13
        Me.qmbNTXGross.TabStop = False
        Me.qmbNTXGross.Text = "0.00"
        Me.qmbNTXGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbNTXGross.UnformattedValue = "0000000000"
        Me.qmbNTXGross.WordWrap = False
        '
        'qmbUSER2Other
        '
        Me.qmbUSER2Other.AutoCompleteCustomSource = False
        Me.qmbUSER2Other.AutoCompleteMode = False
        Me.qmbUSER2Other.AutoCompleteSource = False
        Me.qmbUSER2Other.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbUSER2Other.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbUSER2Other.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbUSER2Other.ChangeBackColorOnFocus = True
        Me.qmbUSER2Other.CharacterCasing = False
        Me.qmbUSER2Other.DisplayCommas = True
        Me.qmbUSER2Other.DisplayZeroWhenEmpty = True
        Me.qmbUSER2Other.Editable = True
        Me.qmbUSER2Other.FormattedValue = "0.00"
        Me.qmbUSER2Other.GridReturnUnformatted = False
        Me.qmbUSER2Other.HideSelection = False
        Me.qmbUSER2Other.Lines = False
        Me.qmbUSER2Other.Location = New System.Drawing.Point(541, 326)
        Me.qmbUSER2Other.MaxLength = 10
        Me.qmbUSER2Other.Name = "qmbUSER2Other"
        Me.qmbUSER2Other.ScrollBars = False
        Me.qmbUSER2Other.Size = New System.Drawing.Size(68, 20)
        Me.qmbUSER2Other.TabIndex = 88
        Me.qmbUSER2Other.Text = "0.00"
        Me.qmbUSER2Other.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbUSER2Other.UnformattedValue = "0000000000"
        Me.qmbUSER2Other.WordWrap = False
        '
        'qmbTotalGross
        '
        Me.qmbTotalGross.AutoCompleteCustomSource = False
        Me.qmbTotalGross.AutoCompleteMode = False
        Me.qmbTotalGross.AutoCompleteSource = False
        Me.qmbTotalGross.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbTotalGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbTotalGross.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbTotalGross.ChangeBackColorOnFocus = True
        Me.qmbTotalGross.CharacterCasing = False
        Me.qmbTotalGross.DisplayCommas = True
        Me.qmbTotalGross.DisplayZeroWhenEmpty = True
        Me.qmbTotalGross.Editable = False
        Me.qmbTotalGross.FormattedValue = "0.00"
        Me.qmbTotalGross.GridReturnUnformatted = False
        Me.qmbTotalGross.HideSelection = False
        Me.qmbTotalGross.Lines = False
        Me.qmbTotalGross.Location = New System.Drawing.Point(436, 42)
        Me.qmbTotalGross.MaxLength = 10
        Me.qmbTotalGross.Name = "qmbTotalGross"
        Me.qmbTotalGross.ReadOnly = True
        Me.qmbTotalGross.ScrollBars = False
        Me.qmbTotalGross.Size = New System.Drawing.Size(68, 20)
        Me.qmbTotalGross.TabIndex = 10
        Me.qmbTotalGross.TabStop = False
        Me.qmbTotalGross.Text = "0.00"
        Me.qmbTotalGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbTotalGross.UnformattedValue = "0000000000"
        Me.qmbTotalGross.WordWrap = False
        '
        'qmbUSER1Other
        '
        Me.qmbUSER1Other.AutoCompleteCustomSource = False
        Me.qmbUSER1Other.AutoCompleteMode = False
        Me.qmbUSER1Other.AutoCompleteSource = False
        Me.qmbUSER1Other.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbUSER1Other.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbUSER1Other.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbUSER1Other.ChangeBackColorOnFocus = True
        Me.qmbUSER1Other.CharacterCasing = False
        Me.qmbUSER1Other.DisplayCommas = True
        Me.qmbUSER1Other.DisplayZeroWhenEmpty = True
        Me.qmbUSER1Other.Editable = True
        Me.qmbUSER1Other.FormattedValue = "0.00"
        Me.qmbUSER1Other.GridReturnUnformatted = False
        Me.qmbUSER1Other.HideSelection = False
        Me.qmbUSER1Other.Lines = False
        Me.qmbUSER1Other.Location = New System.Drawing.Point(326, 326)
        Me.qmbUSER1Other.MaxLength = 10
        Me.qmbUSER1Other.Name = "qmbUSER1Other"
        Me.qmbUSER1Other.ScrollBars = False
        Me.qmbUSER1Other.Size = New System.Drawing.Size(68, 20)
        Me.qmbUSER1Other.TabIndex = 86
        Me.qmbUSER1Other.Text = "0.00"
        Me.qmbUSER1Other.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbUSER1Other.UnformattedValue = "0000000000"
        Me.qmbUSER1Other.WordWrap = False
        '
        'qmbSTRSNet
        '
        Me.qmbSTRSNet.AutoCompleteCustomSource = False
        Me.qmbSTRSNet.AutoCompleteMode = False
        Me.qmbSTRSNet.AutoCompleteSource = False
        Me.qmbSTRSNet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbSTRSNet.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbSTRSNet.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbSTRSNet.ChangeBackColorOnFocus = True
        Me.qmbSTRSNet.CharacterCasing = False
        Me.qmbSTRSNet.DisplayCommas = True
        Me.qmbSTRSNet.DisplayZeroWhenEmpty = True
        Me.qmbSTRSNet.Editable = True
        Me.qmbSTRSNet.FormattedValue = "0.00"
        Me.qmbSTRSNet.GridReturnUnformatted = False
        Me.qmbSTRSNet.HideSelection = False
        Me.qmbSTRSNet.Lines = False
        Me.qmbSTRSNet.Location = New System.Drawing.Point(541, 207)
        Me.qmbSTRSNet.MaxLength = 10
        Me.qmbSTRSNet.Name = "qmbSTRSNet"
        Me.qmbSTRSNet.ScrollBars = False
        Me.qmbSTRSNet.Size = New System.Drawing.Size(68, 20)
        Me.qmbSTRSNet.TabIndex = 57
        Me.qmbSTRSNet.Text = "0.00"
        Me.qmbSTRSNet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbSTRSNet.UnformattedValue = "0000000000"
        Me.qmbSTRSNet.WordWrap = False
        '
        'qmbDeferredCompOther
        '
        Me.qmbDeferredCompOther.AutoCompleteCustomSource = False
        Me.qmbDeferredCompOther.AutoCompleteMode = False
        Me.qmbDeferredCompOther.AutoCompleteSource = False
        Me.qmbDeferredCompOther.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbDeferredCompOther.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbDeferredCompOther.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbDeferredCompOther.ChangeBackColorOnFocus = True
        Me.qmbDeferredCompOther.CharacterCasing = False
        Me.qmbDeferredCompOther.DisplayCommas = True
        Me.qmbDeferredCompOther.DisplayZeroWhenEmpty = True
        Me.qmbDeferredCompOther.Editable = True
        Me.qmbDeferredCompOther.FormattedValue = "0.00"
        Me.qmbDeferredCompOther.GridReturnUnformatted = False
        Me.qmbDeferredCompOther.HideSelection = False
        Me.qmbDeferredCompOther.Lines = False
        Me.qmbDeferredCompOther.Location = New System.Drawing.Point(123, 326)
        Me.qmbDeferredCompOther.MaxLength = 10
        Me.qmbDeferredCompOther.Name = "qmbDeferredCompOther"
        Me.qmbDeferredCompOther.ScrollBars = False
        Me.qmbDeferredCompOther.Size = New System.Drawing.Size(68, 20)
        Me.qmbDeferredCompOther.TabIndex = 84
        Me.qmbDeferredCompOther.Text = "0.00"
        Me.qmbDeferredCompOther.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbDeferredCompOther.UnformattedValue = "0000000000"
        Me.qmbDeferredCompOther.WordWrap = False
        '
        'qmbCountyTaxNet
        '
        Me.qmbCountyTaxNet.AutoCompleteCustomSource = False
        Me.qmbCountyTaxNet.AutoCompleteMode = False
        Me.qmbCountyTaxNet.AutoCompleteSource = False
        Me.qmbCountyTaxNet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbCountyTaxNet.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbCountyTaxNet.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbCountyTaxNet.ChangeBackColorOnFocus = True
        Me.qmbCountyTaxNet.CharacterCasing = False
        Me.qmbCountyTaxNet.DisplayCommas = True
        Me.qmbCountyTaxNet.DisplayZeroWhenEmpty = True
        Me.qmbCountyTaxNet.Editable = True
        Me.qmbCountyTaxNet.FormattedValue = "0.00"
        Me.qmbCountyTaxNet.GridReturnUnformatted = False
        Me.qmbCountyTaxNet.HideSelection = False
        Me.qmbCountyTaxNet.Lines = False
        Me.qmbCountyTaxNet.Location = New System.Drawing.Point(326, 207)
        Me.qmbCountyTaxNet.MaxLength = 10
        Me.qmbCountyTaxNet.Name = "qmbCountyTaxNet"
        Me.qmbCountyTaxNet.ScrollBars = False
        Me.qmbCountyTaxNet.Size = New System.Drawing.Size(68, 20)
        Me.qmbCountyTaxNet.TabIndex = 54
        Me.qmbCountyTaxNet.Text = "0.00"
        Me.qmbCountyTaxNet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbCountyTaxNet.UnformattedValue = "0000000000"
        Me.qmbCountyTaxNet.WordWrap = False
        '
        'qmbStateTaxNet
        '
        Me.qmbStateTaxNet.AutoCompleteCustomSource = False
        Me.qmbStateTaxNet.AutoCompleteMode = False
        Me.qmbStateTaxNet.AutoCompleteSource = False
        Me.qmbStateTaxNet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbStateTaxNet.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbStateTaxNet.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbStateTaxNet.ChangeBackColorOnFocus = True
        Me.qmbStateTaxNet.CharacterCasing = False
        Me.qmbStateTaxNet.DisplayCommas = True
        Me.qmbStateTaxNet.DisplayZeroWhenEmpty = True
        Me.qmbStateTaxNet.Editable = True
        Me.qmbStateTaxNet.FormattedValue = "0.00"
        Me.qmbStateTaxNet.GridReturnUnformatted = False
        Me.qmbStateTaxNet.HideSelection = False
        Me.qmbStateTaxNet.Lines = False
        Me.qmbStateTaxNet.Location = New System.Drawing.Point(123, 207)
        Me.qmbStateTaxNet.MaxLength = 10
        Me.qmbStateTaxNet.Name = "qmbStateTaxNet"
        Me.qmbStateTaxNet.ScrollBars = False
        Me.qmbStateTaxNet.Size = New System.Drawing.Size(68, 20)
        Me.qmbStateTaxNet.TabIndex = 51
        Me.qmbStateTaxNet.Text = "0.00"
        Me.qmbStateTaxNet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbStateTaxNet.UnformattedValue = "0000000000"
        Me.qmbStateTaxNet.WordWrap = False
        '
        'qmbExemptGross
        '
        Me.qmbExemptGross.AutoCompleteCustomSource = False
        Me.qmbExemptGross.AutoCompleteMode = False
        Me.qmbExemptGross.AutoCompleteSource = False
        Me.qmbExemptGross.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbExemptGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbExemptGross.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbExemptGross.ChangeBackColorOnFocus = True
        Me.qmbExemptGross.CharacterCasing = False
        Me.qmbExemptGross.DisplayCommas = True
        Me.qmbExemptGross.DisplayZeroWhenEmpty = True
        Me.qmbExemptGross.Editable = False
        Me.qmbExemptGross.FormattedValue = "0.00"
        Me.qmbExemptGross.GridReturnUnformatted = False
        Me.qmbExemptGross.HideSelection = False
        Me.qmbExemptGross.Lines = False
        Me.qmbExemptGross.Location = New System.Drawing.Point(249, 42)
        Me.qmbExemptGross.MaxLength = 10
        Me.qmbExemptGross.Name = "qmbExemptGross"
        Me.qmbExemptGross.ReadOnly = True
        Me.qmbExemptGross.ScrollBars = False
        Me.qmbExemptGross.Size = New System.Drawing.Size(68, 20)
        Me.qmbExemptGross.TabIndex = 8
        Me.qmbExemptGross.TabStop = False
        Me.qmbExemptGross.Text = "0.00"
        Me.qmbExemptGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbExemptGross.UnformattedValue = "0000000000"
        Me.qmbExemptGross.WordWrap = False
        '
        'qmbCetaGross
        '
        Me.qmbCetaGross.AutoCompleteCustomSource = False
        Me.qmbCetaGross.AutoCompleteMode = False
        Me.qmbCetaGross.AutoCompleteSource = False
        Me.qmbCetaGross.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbCetaGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbCetaGross.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbCetaGross.ChangeBackColorOnFocus = True
        Me.qmbCetaGross.CharacterCasing = False
        Me.qmbCetaGross.DisplayCommas = True
        Me.qmbCetaGross.DisplayZeroWhenEmpty = True
        Me.qmbCetaGross.Editable = False
        Me.qmbCetaGross.FormattedValue = "0.00"
        Me.qmbCetaGross.GridReturnUnformatted = False
        Me.qmbCetaGross.HideSelection = False
        Me.qmbCetaGross.Lines = False
        Me.qmbCetaGross.Location = New System.Drawing.Point(624, 22)
        Me.qmbCetaGross.MaxLength = 10
        Me.qmbCetaGross.Name = "qmbCetaGross"
        Me.qmbCetaGross.ReadOnly = True
        Me.qmbCetaGross.ScrollBars = False
        Me.qmbCetaGross.Size = New System.Drawing.Size(68, 20)
        Me.qmbCetaGross.TabIndex = 6
        Me.qmbCetaGross.TabStop = False
        Me.qmbCetaGross.Text = "0.00"
        Me.qmbCetaGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbCetaGross.UnformattedValue = "0000000000"
        Me.qmbCetaGross.WordWrap = False
        '
        'qmbFederalGross
        '
        Me.qmbFederalGross.AutoCompleteCustomSource = False
        Me.qmbFederalGross.AutoCompleteMode = False
        Me.qmbFederalGross.AutoCompleteSource = False
        Me.qmbFederalGross.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbFederalGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbFederalGross.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbFederalGross.ChangeBackColorOnFocus = True
        Me.qmbFederalGross.CharacterCasing = False
        Me.qmbFederalGross.DisplayCommas = True
        Me.qmbFederalGross.DisplayZeroWhenEmpty = True
        Me.qmbFederalGross.Editable = False
        Me.qmbFederalGross.FormattedValue = "0.00"
        Me.qmbFederalGross.GridReturnUnformatted = False
        Me.qmbFederalGross.HideSelection = False
        Me.qmbFederalGross.Lines = False
        Me.qmbFederalGross.Location = New System.Drawing.Point(436, 22)
        Me.qmbFederalGross.MaxLength = 10
        Me.qmbFederalGross.Name = "qmbFederalGross"
        Me.qmbFederalGross.ReadOnly = True
        Me.qmbFederalGross.ScrollBars = False
        Me.qmbFederalGross.Size = New System.Drawing.Size(68, 20)
        Me.qmbFederalGross.TabIndex = 4
        Me.qmbFederalGross.TabStop = False
        Me.qmbFederalGross.Text = "0.00"
        Me.qmbFederalGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbFederalGross.UnformattedValue = "0000000000"
        Me.qmbFederalGross.WordWrap = False
        '
        'qmbEmplrPaidPERSOther
        '
        Me.qmbEmplrPaidPERSOther.AutoCompleteCustomSource = False
        Me.qmbEmplrPaidPERSOther.AutoCompleteMode = False
        Me.qmbEmplrPaidPERSOther.AutoCompleteSource = False
        Me.qmbEmplrPaidPERSOther.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbEmplrPaidPERSOther.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbEmplrPaidPERSOther.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbEmplrPaidPERSOther.ChangeBackColorOnFocus = True
        Me.qmbEmplrPaidPERSOther.CharacterCasing = False
        Me.qmbEmplrPaidPERSOther.DisplayCommas = True
        Me.qmbEmplrPaidPERSOther.DisplayZeroWhenEmpty = True
        Me.qmbEmplrPaidPERSOther.Editable = True
        Me.qmbEmplrPaidPERSOther.FormattedValue = "0.00"
        Me.qmbEmplrPaidPERSOther.GridReturnUnformatted = False
        Me.qmbEmplrPaidPERSOther.HideSelection = False
        Me.qmbEmplrPaidPERSOther.Lines = False
        Me.qmbEmplrPaidPERSOther.Location = New System.Drawing.Point(541, 306)
        Me.qmbEmplrPaidPERSOther.MaxLength = 10
        Me.qmbEmplrPaidPERSOther.Name = "qmbEmplrPaidPERSOther"
        Me.qmbEmplrPaidPERSOther.ScrollBars = False
        Me.qmbEmplrPaidPERSOther.Size = New System.Drawing.Size(68, 20)
        Me.qmbEmplrPaidPERSOther.TabIndex = 82
        Me.qmbEmplrPaidPERSOther.Text = "0.00"
        Me.qmbEmplrPaidPERSOther.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbEmplrPaidPERSOther.UnformattedValue = "0000000000"
        Me.qmbEmplrPaidPERSOther.WordWrap = False
        '
        'qmbEmplrPaidSTRSOther
        '
        Me.qmbEmplrPaidSTRSOther.AutoCompleteCustomSource = False
        Me.qmbEmplrPaidSTRSOther.AutoCompleteMode = False
        Me.qmbEmplrPaidSTRSOther.AutoCompleteSource = False
        Me.qmbEmplrPaidSTRSOther.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbEmplrPaidSTRSOther.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbEmplrPaidSTRSOther.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbEmplrPaidSTRSOther.ChangeBackColorOnFocus = True
        Me.qmbEmplrPaidSTRSOther.CharacterCasing = False
        Me.qmbEmplrPaidSTRSOther.DisplayCommas = True
        Me.qmbEmplrPaidSTRSOther.DisplayZeroWhenEmpty = True
        Me.qmbEmplrPaidSTRSOther.Editable = True
        Me.qmbEmplrPaidSTRSOther.FormattedValue = "0.00"
        Me.qmbEmplrPaidSTRSOther.GridReturnUnformatted = False
        Me.qmbEmplrPaidSTRSOther.HideSelection = False
        Me.qmbEmplrPaidSTRSOther.Lines = False
        Me.qmbEmplrPaidSTRSOther.Location = New System.Drawing.Point(326, 306)
        Me.qmbEmplrPaidSTRSOther.MaxLength = 10
        Me.qmbEmplrPaidSTRSOther.Name = "qmbEmplrPaidSTRSOther"
        Me.qmbEmplrPaidSTRSOther.ScrollBars = False
        Me.qmbEmplrPaidSTRSOther.Size = New System.Drawing.Size(68, 20)
        Me.qmbEmplrPaidSTRSOther.TabIndex = 80
        Me.qmbEmplrPaidSTRSOther.Text = "0.00"
        Me.qmbEmplrPaidSTRSOther.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbEmplrPaidSTRSOther.UnformattedValue = "0000000000"
        Me.qmbEmplrPaidSTRSOther.WordWrap = False
        '
        'qmbOASDINet
        '
        Me.qmbOASDINet.AutoCompleteCustomSource = False
        Me.qmbOASDINet.AutoCompleteMode = False
        Me.qmbOASDINet.AutoCompleteSource = False
        Me.qmbOASDINet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbOASDINet.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbOASDINet.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbOASDINet.ChangeBackColorOnFocus = True
        Me.qmbOASDINet.CharacterCasing = False
        Me.qmbOASDINet.DisplayCommas = True
        Me.qmbOASDINet.DisplayZeroWhenEmpty = True
        Me.qmbOASDINet.Editable = True
        Me.qmbOASDINet.FormattedValue = "0.00"
        Me.qmbOASDINet.GridReturnUnformatted = False
        Me.qmbOASDINet.HideSelection = False
        Me.qmbOASDINet.Lines = False
        Me.qmbOASDINet.Location = New System.Drawing.Point(541, 187)
        Me.qmbOASDINet.MaxLength = 10
        Me.qmbOASDINet.Name = "qmbOASDINet"
        Me.qmbOASDINet.ScrollBars = False
        Me.qmbOASDINet.Size = New System.Drawing.Size(68, 20)
        Me.qmbOASDINet.TabIndex = 48
        Me.qmbOASDINet.Text = "0.00"
        Me.qmbOASDINet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbOASDINet.UnformattedValue = "0000000000"
        Me.qmbOASDINet.WordWrap = False
        '
        'qmbCARAllowanceOther
        '
        Me.qmbCARAllowanceOther.AutoCompleteCustomSource = False
        Me.qmbCARAllowanceOther.AutoCompleteMode = False
        Me.qmbCARAllowanceOther.AutoCompleteSource = False
        Me.qmbCARAllowanceOther.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbCARAllowanceOther.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbCARAllowanceOther.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbCARAllowanceOther.ChangeBackColorOnFocus = True
        Me.qmbCARAllowanceOther.CharacterCasing = False
        Me.qmbCARAllowanceOther.DisplayCommas = True
        Me.qmbCARAllowanceOther.DisplayZeroWhenEmpty = True
        Me.qmbCARAllowanceOther.Editable = False
        Me.qmbCARAllowanceOther.FormattedValue = "0.00"
        Me.qmbCARAllowanceOther.GridReturnUnformatted = False
        Me.qmbCARAllowanceOther.HideSelection = False
        Me.qmbCARAllowanceOther.Lines = False
        Me.qmbCARAllowanceOther.Location = New System.Drawing.Point(123, 306)
        Me.qmbCARAllowanceOther.MaxLength = 10
        Me.qmbCARAllowanceOther.Name = "qmbCARAllowanceOther"
        Me.qmbCARAllowanceOther.ReadOnly = True
        Me.qmbCARAllowanceOther.ScrollBars = False
        Me.qmbCARAllowanceOther.Size = New System.Drawing.Size(68, 20)
        Me.qmbCARAllowanceOther.TabIndex = 78
        Me.qmbCARAllowanceOther.TabStop = False
        Me.qmbCARAllowanceOther.Text = "0.00"
        Me.qmbCARAllowanceOther.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbCARAllowanceOther.UnformattedValue = "0000000000"
        Me.qmbCARAllowanceOther.WordWrap = False
        '
        'qmbAdvanceEICNet
        '
        Me.qmbAdvanceEICNet.AutoCompleteCustomSource = False
        Me.qmbAdvanceEICNet.AutoCompleteMode = False
        Me.qmbAdvanceEICNet.AutoCompleteSource = False
        Me.qmbAdvanceEICNet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbAdvanceEICNet.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbAdvanceEICNet.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbAdvanceEICNet.ChangeBackColorOnFocus = True
        Me.qmbAdvanceEICNet.CharacterCasing = False
        Me.qmbAdvanceEICNet.DisplayCommas = True
        Me.qmbAdvanceEICNet.DisplayZeroWhenEmpty = True
        Me.qmbAdvanceEICNet.Editable = True
        Me.qmbAdvanceEICNet.FormattedValue = "0.00"
        Me.qmbAdvanceEICNet.GridReturnUnformatted = False
        Me.qmbAdvanceEICNet.HideSelection = False
        Me.qmbAdvanceEICNet.Lines = False
        Me.qmbAdvanceEICNet.Location = New System.Drawing.Point(326, 187)
        Me.qmbAdvanceEICNet.MaxLength = 10
        Me.qmbAdvanceEICNet.Name = "qmbAdvanceEICNet"
        Me.qmbAdvanceEICNet.ScrollBars = False
        Me.qmbAdvanceEICNet.Size = New System.Drawing.Size(68, 20)
        Me.qmbAdvanceEICNet.TabIndex = 45
        Me.qmbAdvanceEICNet.Text = "0.00"
        Me.qmbAdvanceEICNet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbAdvanceEICNet.UnformattedValue = "0000000000"
        Me.qmbAdvanceEICNet.WordWrap = False
        '
        'qmbFederalTaxNet
        '
        Me.qmbFederalTaxNet.AutoCompleteCustomSource = False
        Me.qmbFederalTaxNet.AutoCompleteMode = False
        Me.qmbFederalTaxNet.AutoCompleteSource = False
        Me.qmbFederalTaxNet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbFederalTaxNet.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbFederalTaxNet.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qmbFederalTaxNet.ChangeBackColorOnFocus = True
        Me.qmbFederalTaxNet.CharacterCasing = False
        Me.qmbFederalTaxNet.DisplayCommas = True
        Me.qmbFederalTaxNet.DisplayZeroWhenEmpty = True
        Me.qmbFederalTaxNet.Editable = True
        Me.qmbFederalTaxNet.FormattedValue = "0.00"
        Me.qmbFederalTaxNet.GridReturnUnformatted = False
        Me.qmbFederalTaxNet.HideSelection = False
        Me.qmbFederalTaxNet.Lines = False
        Me.qmbFederalTaxNet.Location = New System.Drawing.Point(123, 187)
        Me.qmbFederalTaxNet.MaxLength = 10
        Me.qmbFederalTaxNet.Name = "qmbFederalTaxNet"
        Me.qmbFederalTaxNet.ScrollBars = False
        Me.qmbFederalTaxNet.Size = New System.Drawing.Size(68, 20)
        Me.qmbFederalTaxNet.TabIndex = 42
        Me.qmbFederalTaxNet.Text = "0.00"
        Me.qmbFederalTaxNet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbFederalTaxNet.UnformattedValue = "0000000000"
        Me.qmbFederalTaxNet.WordWrap = False
        '
        'qmbRegularGross
        '
        Me.qmbRegularGross.AutoCompleteCustomSource = False
        Me.qmbRegularGross.AutoCompleteMode = False
        Me.qmbRegularGross.AutoCompleteSource = False
        Me.qmbRegularGross.BackColor = System.Drawing.Color.LemonChiffon
        Me.qmbRegularGross.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qmbRegularGross.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qmbRegularGross.ChangeBackColorOnFocus = True
        Me.qmbRegularGross.CharacterCasing = False
        Me.qmbRegularGross.DisplayCommas = True
        Me.qmbRegularGross.DisplayZeroWhenEmpty = True
        Me.qmbRegularGross.Editable = False
        Me.qmbRegularGross.FormattedValue = "0.00"
        Me.qmbRegularGross.GridReturnUnformatted = False
        Me.qmbRegularGross.HideSelection = False
        Me.qmbRegularGross.Lines = False
        Me.qmbRegularGross.Location = New System.Drawing.Point(249, 22)
        Me.qmbRegularGross.MaxLength = 10
        Me.qmbRegularGross.Name = "qmbRegularGross"
        Me.qmbRegularGross.ReadOnly = True
        Me.qmbRegularGross.ScrollBars = False
        Me.qmbRegularGross.Size = New System.Drawing.Size(68, 20)
        Me.qmbRegularGross.TabIndex = 2
        Me.qmbRegularGross.TabStop = False
        Me.qmbRegularGross.Text = "0.00"
        Me.qmbRegularGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.qmbRegularGross.UnformattedValue = "0000000000"
        Me.qmbRegularGross.WordWrap = False
        '
        'qlSTRSGross
        '
        Me.qlSTRSGross.BorderColor = System.Drawing.Color.Blue
        Me.qlSTRSGross.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlSTRSGross.BorderWidth = 1.3!
        Me.qlSTRSGross.Location = New System.Drawing.Point(335, 137)
        Me.qlSTRSGross.Name = "qlSTRSGross"
        Me.qlSTRSGross.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlSTRSGross.Size = New System.Drawing.Size(95, 13)
        Me.qlSTRSGross.TabIndex = 35
        Me.qlSTRSGross.Text = "STRS:"
        Me.qlSTRSGross.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.qlSTRSGross.WillDrawBorder = True
        '
        'qlPERS_TS
        '
        Me.qlPERS_TS.BorderColor = System.Drawing.Color.Blue
        Me.qlPERS_TS.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlPERS_TS.BorderWidth = 1.3!
        Me.qlPERS_TS.Location = New System.Drawing.Point(335, 91)
        Me.qlPERS_TS.Name = "qlPERS_TS"
        Me.qlPERS_TS.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlPERS_TS.Size = New System.Drawing.Size(95, 13)
        Me.qlPERS_TS.TabIndex = 20
        Me.qlPERS_TS.Text = "PERS-TS:"
        Me.qlPERS_TS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.qlPERS_TS.WillDrawBorder = True
        '
        'qlRFU1
        '
        Me.qlRFU1.BorderColor = System.Drawing.Color.Blue
        Me.qlRFU1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlRFU1.BorderWidth = 1.3!
        Me.qlRFU1.Location = New System.Drawing.Point(440, 369)
        Me.qlRFU1.Name = "qlRFU1"
        Me.qlRFU1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlRFU1.Size = New System.Drawing.Size(95, 13)
        Me.qlRFU1.TabIndex = 99
        Me.qlRFU1.Text = "RFU-1:"
        Me.qlRFU1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.qlRFU1.WillDrawBorder = True
        '
        'TeltanorLabel9
        '
        Me.TeltanorLabel9.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel9.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel9.BorderWidth = 1.3!
        Me.TeltanorLabel9.Location = New System.Drawing.Point(335, 46)
        Me.TeltanorLabel9.Name = "TeltanorLabel9"
        Me.TeltanorLabel9.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel9.Size = New System.Drawing.Size(95, 13)
        Me.TeltanorLabel9.TabIndex = 9
        Me.TeltanorLabel9.Text = "Total:"
        Me.TeltanorLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TeltanorLabel9.WillDrawBorder = True
        '
        'qlRFU3
        '
        Me.qlRFU3.BorderColor = System.Drawing.Color.Blue
        Me.qlRFU3.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlRFU3.BorderWidth = 1.3!
        Me.qlRFU3.Location = New System.Drawing.Point(225, 389)
        Me.qlRFU3.Name = "qlRFU3"
        Me.qlRFU3.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlRFU3.Size = New System.Drawing.Size(95, 13)
        Me.qlRFU3.TabIndex = 103
        Me.qlRFU3.Text = "RFU-3:"
        Me.qlRFU3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.qlRFU3.WillDrawBorder = True
        '
        'TeltanorLabel46
        '
        Me.TeltanorLabel46.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel46.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel46.BorderWidth = 1.3!
        Me.TeltanorLabel46.Location = New System.Drawing.Point(440, 250)
        Me.TeltanorLabel46.Name = "TeltanorLabel46"
        Me.TeltanorLabel46.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel46.Size = New System.Drawing.Size(95, 13)
        Me.TeltanorLabel46.TabIndex = 74
        Me.TeltanorLabel46.Text = "Net Pay:"
        Me.TeltanorLabel46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TeltanorLabel46.WillDrawBorder = True
        '
        'TeltanorLabel64
        '
        Me.TeltanorLabel64.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel64.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel64.BorderWidth = 1.3!
        Me.TeltanorLabel64.Location = New System.Drawing.Point(225, 369)
        Me.TeltanorLabel64.Name = "TeltanorLabel64"
        Me.TeltanorLabel64.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel64.Size = New System.Drawing.Size(95, 13)
        Me.TeltanorLabel64.TabIndex = 97
        Me.TeltanorLabel64.Text = "Emplr Paid MEDI:"
        Me.TeltanorLabel64.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TeltanorLabel64.WillDrawBorder = True
        '
        'TeltanorLabel20
        '
        Me.TeltanorLabel20.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel20.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel20.BorderWidth = 1.3!
        Me.TeltanorLabel20.Location = New System.Drawing.Point(13, 137)
        Me.TeltanorLabel20.Name = "TeltanorLabel20"
        Me.TeltanorLabel20.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel20.Size = New System.Drawing.Size(95, 13)
        Me.TeltanorLabel20.TabIndex = 31
        Me.TeltanorLabel20.Text = "Tax Calc Type:"
        Me.TeltanorLabel20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TeltanorLabel20.WillDrawBorder = True
        '
        'TeltanorLabel38
        '
        Me.TeltanorLabel38.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel38.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel38.BorderWidth = 1.3!
        Me.TeltanorLabel38.Location = New System.Drawing.Point(225, 250)
        Me.TeltanorLabel38.Name = "TeltanorLabel38"
        Me.TeltanorLabel38.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel38.Size = New System.Drawing.Size(95, 13)
        Me.TeltanorLabel38.TabIndex = 71
        Me.TeltanorLabel38.Text = "Misc Deducts:"
        Me.TeltanorLabel38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TeltanorLabel38.WillDrawBorder = True
        '
        'TeltanorLabel45
        '
        Me.TeltanorLabel45.AutoSize = True
        Me.TeltanorLabel45.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel45.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel45.BorderWidth = 1.3!
        Me.TeltanorLabel45.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TeltanorLabel45.Location = New System.Drawing.Point(431, 247)
        Me.TeltanorLabel45.Name = "TeltanorLabel45"
        Me.TeltanorLabel45.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel45.Size = New System.Drawing.Size(15, 16)
        Me.TeltanorLabel45.TabIndex = 73
        Me.TeltanorLabel45.Text = "="
        Me.TeltanorLabel45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TeltanorLabel45.WillDrawBorder = True
        '
        'qlRFU2
        '
        Me.qlRFU2.BorderColor = System.Drawing.Color.Blue
        Me.qlRFU2.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlRFU2.BorderWidth = 1.3!
        Me.qlRFU2.Location = New System.Drawing.Point(22, 389)
        Me.qlRFU2.Name = "qlRFU2"
        Me.qlRFU2.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlRFU2.Size = New System.Drawing.Size(95, 13)
        Me.qlRFU2.TabIndex = 101
        Me.qlRFU2.Text = "RFU-2:"
        Me.qlRFU2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.qlRFU2.WillDrawBorder = True
        '
        'TeltanorLabel17
        '
        Me.TeltanorLabel17.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel17.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel17.BorderWidth = 1.3!
        Me.TeltanorLabel17.Location = New System.Drawing.Point(148, 137)
        Me.TeltanorLabel17.Name = "TeltanorLabel17"
        Me.TeltanorLabel17.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel17.Size = New System.Drawing.Size(95, 13)
        Me.TeltanorLabel17.TabIndex = 33
        Me.TeltanorLabel17.Text = "Tax Ann. Factor:"
        Me.TeltanorLabel17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TeltanorLabel17.WillDrawBorder = True
        '
        'TeltanorLabel61
        '
        Me.TeltanorLabel61.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel61.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel61.BorderWidth = 1.3!
        Me.TeltanorLabel61.Location = New System.Drawing.Point(3, 369)
        Me.TeltanorLabel61.Name = "TeltanorLabel61"
        Me.TeltanorLabel61.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel61.Size = New System.Drawing.Size(114, 13)
        Me.TeltanorLabel61.TabIndex = 95
        Me.TeltanorLabel61.Text = "Emplr Paid OASDI:"
        Me.TeltanorLabel61.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TeltanorLabel61.WillDrawBorder = True
        '
        'TeltanorLabel37
        '
        Me.TeltanorLabel37.AutoSize = True
        Me.TeltanorLabel37.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel37.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel37.BorderWidth = 1.3!
        Me.TeltanorLabel37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TeltanorLabel37.Location = New System.Drawing.Point(216, 247)
        Me.TeltanorLabel37.Name = "TeltanorLabel37"
        Me.TeltanorLabel37.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel37.Size = New System.Drawing.Size(12, 16)
        Me.TeltanorLabel37.TabIndex = 70
        Me.TeltanorLabel37.Text = "-"
    End Sub
End Class
