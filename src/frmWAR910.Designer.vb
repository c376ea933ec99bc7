Partial Class frmWAR910
    Inherits NORVELOR.VirtualReportForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWAR910))
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbSaveReportPreset = New System.Windows.Forms.ToolStripButton()
        Me.tsbRetrieveReportPreset = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbUndoChanges = New System.Windows.Forms.ToolStripButton()
        Me.tsbReset = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSubmitJob = New System.Windows.Forms.ToolStripButton()
        Me.tsmReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmUndoChanges = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveReportPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmRetrieveReportPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.qcbWarrantsToProcess = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.tsmSubmitJob = New System.Windows.Forms.ToolStripMenuItem()
        Me.qdtEndDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TeltanorPanel1 = New TELTANORSystem.GUI.Controls.TELTANORPanel()
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtbReportTitle = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.qtbWarrant2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel5 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlSSN = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtbWarrant1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbWarrant5 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbWarrant9 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbWarrant6 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbSSN1 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbWarrant10 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbSSN5 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbSSN2 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbSSN9 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbSSN6 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbSSN10 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbSSN3 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbSSN7 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbSSN11 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbWarrant3 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbSSN4 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbSSN8 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbSSN12 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbWarrant7 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbWarrant11 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbWarrant4 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbWarrant8 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbWarrant12 = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qlWarrantsToProcess = New System.Windows.Forms.Label()
        Me.qdtStartDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Me.qcbSortOption = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qlSortOption = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TeltanorLabel4 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtbDDRangeTo = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbDDRangeFrom = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbDDPrefix = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.optRange = New System.Windows.Forms.RadioButton()
        Me.optPrefix = New System.Windows.Forms.RadioButton()
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmRetainParameters = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmClearOnExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmViewJobScript = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmShowStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMain.SuspendLayout()
        Me.TeltanorPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(229, 6)
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSaveReportPreset, Me.tsbRetrieveReportPreset, Me.ToolStripSeparator4, Me.tsbUndoChanges, Me.tsbReset, Me.ToolStripSeparator8, Me.tsbPrintScreen, Me.ToolStripSeparator5, Me.tsbSubmitJob})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(695, 31)
        Me.tsMain.TabIndex = 13
        Me.tsMain.Text = "ToolStrip1"
        '
        'tsbSaveReportPreset
        '
        Me.tsbSaveReportPreset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSaveReportPreset.Image = CType(resources.GetObject("tsbSaveReportPreset.Image"), System.Drawing.Image)
        Me.tsbSaveReportPreset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSaveReportPreset.Name = "tsbSaveReportPreset"
        Me.tsbSaveReportPreset.Size = New System.Drawing.Size(28, 28)
        Me.tsbSaveReportPreset.Text = "ToolStripButton1"
        '
        'tsbRetrieveReportPreset
        '
        Me.tsbRetrieveReportPreset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRetrieveReportPreset.Image = CType(resources.GetObject("tsbRetrieveReportPreset.Image"), System.Drawing.Image)
        Me.tsbRetrieveReportPreset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRetrieveReportPreset.Name = "tsbRetrieveReportPreset"
        Me.tsbRetrieveReportPreset.Size = New System.Drawing.Size(28, 28)
        Me.tsbRetrieveReportPreset.Text = "ToolStripButton2"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'tsbUndoChanges
        '
        Me.tsbUndoChanges.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbUndoChanges.Image = CType(resources.GetObject("tsbUndoChanges.Image"), System.Drawing.Image)
        Me.tsbUndoChanges.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUndoChanges.Name = "tsbUndoChanges"
        Me.tsbUndoChanges.Size = New System.Drawing.Size(28, 28)
        Me.tsbUndoChanges.Text = "ToolStripButton4"
        '
        'tsbReset
        '
        Me.tsbReset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbReset.Image = CType(resources.GetObject("tsbReset.Image"), System.Drawing.Image)
        Me.tsbReset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbReset.Name = "tsbReset"
        Me.tsbReset.Size = New System.Drawing.Size(28, 28)
        Me.tsbReset.Text = "ToolStripButton5"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 31)
        '
        'tsbPrintScreen
        '
        Me.tsbPrintScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintScreen.Image = CType(resources.GetObject("tsbPrintScreen.Image"), System.Drawing.Image)
        Me.tsbPrintScreen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrintScreen.Name = "tsbPrintScreen"
        Me.tsbPrintScreen.Size = New System.Drawing.Size(28, 28)
        Me.tsbPrintScreen.Text = "ToolStripButton3"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
        '
        'tsbSubmitJob
        '
        Me.tsbSubmitJob.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSubmitJob.Image = CType(resources.GetObject("tsbSubmitJob.Image"), System.Drawing.Image)
        Me.tsbSubmitJob.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSubmitJob.Name = "tsbSubmitJob"
        Me.tsbSubmitJob.Size = New System.Drawing.Size(28, 28)
        Me.tsbSubmitJob.Text = "ToolStripButton6"
        '
        'tsmReset
        '
        Me.tsmReset.Name = "tsmReset"
        Me.tsmReset.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.tsmReset.Size = New System.Drawing.Size(232, 22)
        Me.tsmReset.Text = "Reset back to &defaults"
        '
        'tsmPrintScreen
        '
        Me.tsmPrintScreen.Name = "tsmPrintScreen"
        Me.tsmPrintScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrintScreen.Size = New System.Drawing.Size(232, 22)
        Me.tsmPrintScreen.Text = "Print s&creen"
        '
        'tsmUndoChanges
        '
        Me.tsmUndoChanges.Name = "tsmUndoChanges"
        Me.tsmUndoChanges.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.tsmUndoChanges.Size = New System.Drawing.Size(232, 22)
        Me.tsmUndoChanges.Text = "&Undo changes"
        '
        'tsmSaveReportPreset
        '
        Me.tsmSaveReportPreset.Name = "tsmSaveReportPreset"
        Me.tsmSaveReportPreset.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.tsmSaveReportPreset.Size = New System.Drawing.Size(232, 22)
        Me.tsmSaveReportPreset.Text = "Save &report preset"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(229, 6)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(229, 6)
        '
        'tsmRetrieveReportPreset
        '
        Me.tsmRetrieveReportPreset.Name = "tsmRetrieveReportPreset"
        Me.tsmRetrieveReportPreset.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.tsmRetrieveReportPreset.Size = New System.Drawing.Size(232, 22)
        Me.tsmRetrieveReportPreset.Text = "Re&trieve report preset"
        '
        'qcbWarrantsToProcess
        '
        Me.qcbWarrantsToProcess.AssociateLabel = Nothing
        Me.qcbWarrantsToProcess.AssociateLabelAutoSize = False
        Me.qcbWarrantsToProcess.AssociateLabelHighlightOnFocus = False
        Me.qcbWarrantsToProcess.AssociateLabelPadding = 0
        Me.qcbWarrantsToProcess.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qcbWarrantsToProcess.AssociateLabelText = Nothing
        Me.qcbWarrantsToProcess.BackColor = System.Drawing.Color.White
        Me.qcbWarrantsToProcess.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcbWarrantsToProcess.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcbWarrantsToProcess.Editable = True
        Me.qcbWarrantsToProcess.FormattingEnabled = True
        Me.qcbWarrantsToProcess.GrowOnGotFocus = False
        Me.qcbWarrantsToProcess.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcbWarrantsToProcess.HasAssociateLabel = False
        Me.qcbWarrantsToProcess.IsMasterFile = False
        Me.qcbWarrantsToProcess.Location = New System.Drawing.Point(263, 110)
        Me.qcbWarrantsToProcess.Name = "qcbWarrantsToProcess"
        Me.qcbWarrantsToProcess.Size = New System.Drawing.Size(349, 21)
        Me.qcbWarrantsToProcess.TabIndex = 9
        '
        'tsmSubmitJob
        '
        Me.tsmSubmitJob.Name = "tsmSubmitJob"
        Me.tsmSubmitJob.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsmSubmitJob.Size = New System.Drawing.Size(232, 22)
        Me.tsmSubmitJob.Text = "Submit &job"
        '
        'qdtEndDate
        '
        Me.qdtEndDate.AssociateLabel = Nothing
        Me.qdtEndDate.AssociateLabelAutoSize = False
        Me.qdtEndDate.AssociateLabelHighlightOnFocus = False
        Me.qdtEndDate.AssociateLabelPadding = 0
        Me.qdtEndDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qdtEndDate.AssociateLabelText = Nothing
        Me.qdtEndDate.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdtEndDate.CustomFormat = "MM/dd/yyyy"
        Me.qdtEndDate.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.Today
        Me.qdtEndDate.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ShortDate
        Me.qdtEndDate.Editable = True
        Me.qdtEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdtEndDate.HasAssociateLabel = False
        Me.qdtEndDate.Location = New System.Drawing.Point(394, 84)
        Me.qdtEndDate.Name = "qdtEndDate"
        Me.qdtEndDate.Size = New System.Drawing.Size(88, 20)
        Me.qdtEndDate.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.Standard
        Me.qdtEndDate.TabIndex = 7
        Me.qdtEndDate.TabStop = False
        Me.qdtEndDate.Value = New Date(2008, 6, 30, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(361, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "To:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TeltanorPanel1
        '
        Me.TeltanorPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TeltanorPanel1.BackColor = System.Drawing.Color.Silver
        Me.TeltanorPanel1.BorderColor = System.Drawing.Color.Black
        Me.TeltanorPanel1.Controls.Add(Me.TeltanorLabel1)
        Me.TeltanorPanel1.Controls.Add(Me.qtbReportTitle)
        Me.TeltanorPanel1.Controls.Add(Me.GroupBox2)
        Me.TeltanorPanel1.Controls.Add(Me.qcbWarrantsToProcess)
        Me.TeltanorPanel1.Controls.Add(Me.qlWarrantsToProcess)
        Me.TeltanorPanel1.Controls.Add(Me.qdtStartDate)
        Me.TeltanorPanel1.Controls.Add(Me.qcbSortOption)
        Me.TeltanorPanel1.Controls.Add(Me.qlSortOption)
        Me.TeltanorPanel1.Controls.Add(Me.Label1)
        Me.TeltanorPanel1.Controls.Add(Me.Label2)
        Me.TeltanorPanel1.Controls.Add(Me.qdtEndDate)
        Me.TeltanorPanel1.Controls.Add(Me.GroupBox1)
        Me.TeltanorPanel1.Curvature = 10
        Me.TeltanorPanel1.Location = New System.Drawing.Point(21, 87)
        Me.TeltanorPanel1.Name = "TeltanorPanel1"
        Me.TeltanorPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.TeltanorPanel1.Size = New System.Drawing.Size(651, 438)
        Me.TeltanorPanel1.TabIndex = 0
        '
        'TeltanorLabel1
        '
        Me.TeltanorLabel1.AutoSize = True
        Me.TeltanorLabel1.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel1.BorderWidth = CType(1.3!, Single)
        Me.TeltanorLabel1.Location = New System.Drawing.Point(199, 28)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.Size = New System.Drawing.Size(61, 13)
        Me.TeltanorLabel1.TabIndex = 0
        Me.TeltanorLabel1.Text = "Report title:"
        Me.TeltanorLabel1.WillDrawBorder = True
        '
        'qtbReportTitle
        '
        Me.qtbReportTitle.AllowNegativeNumbers = False
        Me.qtbReportTitle.AssociateLabel = Nothing
        Me.qtbReportTitle.AssociateLabelAutoSize = False
        Me.qtbReportTitle.AssociateLabelHighlightOnFocus = False
        Me.qtbReportTitle.AssociateLabelPadding = 0
        Me.qtbReportTitle.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbReportTitle.AssociateLabelText = Nothing
        Me.qtbReportTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbReportTitle.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbReportTitle.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbReportTitle.ChangeBackColorOnFocus = True
        Me.qtbReportTitle.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbReportTitle.Editable = True
        Me.qtbReportTitle.EnforceLowerCase = False
        Me.qtbReportTitle.EnforceNormalCase = False
        Me.qtbReportTitle.EnforceUpperCase = False
        Me.qtbReportTitle.HasAssociateLabel = False
        Me.qtbReportTitle.Location = New System.Drawing.Point(263, 25)
        Me.qtbReportTitle.MaxLength = 30
        Me.qtbReportTitle.MoneyPrecision = 2
        Me.qtbReportTitle.Name = "qtbReportTitle"
        Me.qtbReportTitle.Size = New System.Drawing.Size(228, 20)
        Me.qtbReportTitle.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.qtbWarrant2)
        Me.GroupBox2.Controls.Add(Me.TeltanorLabel5)
        Me.GroupBox2.Controls.Add(Me.qlSSN)
        Me.GroupBox2.Controls.Add(Me.qtbWarrant1)
        Me.GroupBox2.Controls.Add(Me.qtbWarrant5)
        Me.GroupBox2.Controls.Add(Me.qtbWarrant9)
        Me.GroupBox2.Controls.Add(Me.qtbWarrant6)
        Me.GroupBox2.Controls.Add(Me.qtbSSN1)
        Me.GroupBox2.Controls.Add(Me.qtbWarrant10)
        Me.GroupBox2.Controls.Add(Me.qtbSSN5)
        Me.GroupBox2.Controls.Add(Me.qtbSSN2)
        Me.GroupBox2.Controls.Add(Me.qtbSSN9)
        Me.GroupBox2.Controls.Add(Me.qtbSSN6)
        Me.GroupBox2.Controls.Add(Me.qtbSSN10)
        Me.GroupBox2.Controls.Add(Me.qtbSSN3)
        Me.GroupBox2.Controls.Add(Me.qtbSSN7)
        Me.GroupBox2.Controls.Add(Me.qtbSSN11)
        Me.GroupBox2.Controls.Add(Me.qtbWarrant3)
        Me.GroupBox2.Controls.Add(Me.qtbSSN4)
        Me.GroupBox2.Controls.Add(Me.qtbSSN8)
        Me.GroupBox2.Controls.Add(Me.qtbSSN12)
        Me.GroupBox2.Controls.Add(Me.qtbWarrant7)
        Me.GroupBox2.Controls.Add(Me.qtbWarrant11)
        Me.GroupBox2.Controls.Add(Me.qtbWarrant4)
        Me.GroupBox2.Controls.Add(Me.qtbWarrant8)
        Me.GroupBox2.Controls.Add(Me.qtbWarrant12)
        Me.GroupBox2.Location = New System.Drawing.Point(73, 239)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(539, 190)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select these warrants and/or SSNs:"
        '
        'qtbWarrant2
        '
        Me.qtbWarrant2.AllowNegativeNumbers = False
        Me.qtbWarrant2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbWarrant2.AssociateLabel = Nothing
        Me.qtbWarrant2.AssociateLabelAutoSize = False
        Me.qtbWarrant2.AssociateLabelHighlightOnFocus = False
        Me.qtbWarrant2.AssociateLabelPadding = 0
        Me.qtbWarrant2.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbWarrant2.AssociateLabelText = Nothing
        Me.qtbWarrant2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant2.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant2.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbWarrant2.ChangeBackColorOnFocus = True
        Me.qtbWarrant2.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbWarrant2.Editable = True
        Me.qtbWarrant2.EnforceLowerCase = False
        Me.qtbWarrant2.EnforceNormalCase = False
        Me.qtbWarrant2.EnforceUpperCase = False
        Me.qtbWarrant2.HasAssociateLabel = False
        Me.qtbWarrant2.Location = New System.Drawing.Point(190, 20)
        Me.qtbWarrant2.MaxLength = 8
        Me.qtbWarrant2.MoneyPrecision = 2
        Me.qtbWarrant2.Name = "qtbWarrant2"
        Me.qtbWarrant2.Size = New System.Drawing.Size(94, 20)
        Me.qtbWarrant2.TabIndex = 2
        '
        'TeltanorLabel5
        '
        Me.TeltanorLabel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TeltanorLabel5.AutoSize = True
        Me.TeltanorLabel5.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel5.BorderWidth = CType(1.3!, Single)
        Me.TeltanorLabel5.Location = New System.Drawing.Point(26, 23)
        Me.TeltanorLabel5.Name = "TeltanorLabel5"
        Me.TeltanorLabel5.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.Size = New System.Drawing.Size(48, 13)
        Me.TeltanorLabel5.TabIndex = 0
        Me.TeltanorLabel5.Text = "Warrant:"
        Me.TeltanorLabel5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TeltanorLabel5.WillDrawBorder = True
        '
        'qlSSN
        '
        Me.qlSSN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qlSSN.AutoSize = True
        Me.qlSSN.BorderColor = System.Drawing.Color.Blue
        Me.qlSSN.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlSSN.BorderWidth = CType(1.3!, Single)
        Me.qlSSN.Location = New System.Drawing.Point(42, 111)
        Me.qlSSN.Name = "qlSSN"
        Me.qlSSN.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlSSN.Size = New System.Drawing.Size(32, 13)
        Me.qlSSN.TabIndex = 13
        Me.qlSSN.Text = "SSN:"
        Me.qlSSN.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.qlSSN.WillDrawBorder = True
        '
        'qtbWarrant1
        '
        Me.qtbWarrant1.AllowNegativeNumbers = False
        Me.qtbWarrant1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbWarrant1.AssociateLabel = Nothing
        Me.qtbWarrant1.AssociateLabelAutoSize = False
        Me.qtbWarrant1.AssociateLabelHighlightOnFocus = False
        Me.qtbWarrant1.AssociateLabelPadding = 0
        Me.qtbWarrant1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbWarrant1.AssociateLabelText = Nothing
        Me.qtbWarrant1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant1.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant1.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbWarrant1.ChangeBackColorOnFocus = True
        Me.qtbWarrant1.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbWarrant1.Editable = True
        Me.qtbWarrant1.EnforceLowerCase = False
        Me.qtbWarrant1.EnforceNormalCase = False
        Me.qtbWarrant1.EnforceUpperCase = False
        Me.qtbWarrant1.HasAssociateLabel = False
        Me.qtbWarrant1.Location = New System.Drawing.Point(80, 20)
        Me.qtbWarrant1.MaxLength = 8
        Me.qtbWarrant1.MoneyPrecision = 2
        Me.qtbWarrant1.Name = "qtbWarrant1"
        Me.qtbWarrant1.Size = New System.Drawing.Size(94, 20)
        Me.qtbWarrant1.TabIndex = 1
        '
        'qtbWarrant5
        '
        Me.qtbWarrant5.AllowNegativeNumbers = False
        Me.qtbWarrant5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbWarrant5.AssociateLabel = Nothing
        Me.qtbWarrant5.AssociateLabelAutoSize = False
        Me.qtbWarrant5.AssociateLabelHighlightOnFocus = False
        Me.qtbWarrant5.AssociateLabelPadding = 0
        Me.qtbWarrant5.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbWarrant5.AssociateLabelText = Nothing
        Me.qtbWarrant5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant5.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant5.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbWarrant5.ChangeBackColorOnFocus = True
        Me.qtbWarrant5.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbWarrant5.Editable = True
        Me.qtbWarrant5.EnforceLowerCase = False
        Me.qtbWarrant5.EnforceNormalCase = False
        Me.qtbWarrant5.EnforceUpperCase = False
        Me.qtbWarrant5.HasAssociateLabel = False
        Me.qtbWarrant5.Location = New System.Drawing.Point(80, 46)
        Me.qtbWarrant5.MaxLength = 8
        Me.qtbWarrant5.MoneyPrecision = 2
        Me.qtbWarrant5.Name = "qtbWarrant5"
        Me.qtbWarrant5.Size = New System.Drawing.Size(94, 20)
        Me.qtbWarrant5.TabIndex = 5
        '
        'qtbWarrant9
        '
        Me.qtbWarrant9.AllowNegativeNumbers = False
        Me.qtbWarrant9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbWarrant9.AssociateLabel = Nothing
        Me.qtbWarrant9.AssociateLabelAutoSize = False
        Me.qtbWarrant9.AssociateLabelHighlightOnFocus = False
        Me.qtbWarrant9.AssociateLabelPadding = 0
        Me.qtbWarrant9.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbWarrant9.AssociateLabelText = Nothing
        Me.qtbWarrant9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant9.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant9.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbWarrant9.ChangeBackColorOnFocus = True
        Me.qtbWarrant9.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbWarrant9.Editable = True
        Me.qtbWarrant9.EnforceLowerCase = False
        Me.qtbWarrant9.EnforceNormalCase = False
        Me.qtbWarrant9.EnforceUpperCase = False
        Me.qtbWarrant9.HasAssociateLabel = False
        Me.qtbWarrant9.Location = New System.Drawing.Point(80, 72)
        Me.qtbWarrant9.MaxLength = 8
        Me.qtbWarrant9.MoneyPrecision = 2
        Me.qtbWarrant9.Name = "qtbWarrant9"
        Me.qtbWarrant9.Size = New System.Drawing.Size(94, 20)
        Me.qtbWarrant9.TabIndex = 9
        '
        'qtbWarrant6
        '
        Me.qtbWarrant6.AllowNegativeNumbers = False
        Me.qtbWarrant6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbWarrant6.AssociateLabel = Nothing
        Me.qtbWarrant6.AssociateLabelAutoSize = False
        Me.qtbWarrant6.AssociateLabelHighlightOnFocus = False
        Me.qtbWarrant6.AssociateLabelPadding = 0
        Me.qtbWarrant6.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbWarrant6.AssociateLabelText = Nothing
        Me.qtbWarrant6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant6.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant6.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbWarrant6.ChangeBackColorOnFocus = True
        Me.qtbWarrant6.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbWarrant6.Editable = True
        Me.qtbWarrant6.EnforceLowerCase = False
        Me.qtbWarrant6.EnforceNormalCase = False
        Me.qtbWarrant6.EnforceUpperCase = False
        Me.qtbWarrant6.HasAssociateLabel = False
        Me.qtbWarrant6.Location = New System.Drawing.Point(190, 46)
        Me.qtbWarrant6.MaxLength = 8
        Me.qtbWarrant6.MoneyPrecision = 2
        Me.qtbWarrant6.Name = "qtbWarrant6"
        Me.qtbWarrant6.Size = New System.Drawing.Size(94, 20)
        Me.qtbWarrant6.TabIndex = 6
        '
        'qtbSSN1
        '
        Me.qtbSSN1.AllowNegativeNumbers = False
        Me.qtbSSN1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbSSN1.AssociateLabel = Nothing
        Me.qtbSSN1.AssociateLabelAutoSize = False
        Me.qtbSSN1.AssociateLabelHighlightOnFocus = False
        Me.qtbSSN1.AssociateLabelPadding = 0
        Me.qtbSSN1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbSSN1.AssociateLabelText = Nothing
        Me.qtbSSN1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN1.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN1.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbSSN1.ChangeBackColorOnFocus = True
        Me.qtbSSN1.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbSSN1.Editable = True
        Me.qtbSSN1.EnforceLowerCase = False
        Me.qtbSSN1.EnforceNormalCase = False
        Me.qtbSSN1.EnforceUpperCase = False
        Me.qtbSSN1.HasAssociateLabel = False
        Me.qtbSSN1.Location = New System.Drawing.Point(80, 108)
        Me.qtbSSN1.MaxLength = 11
        Me.qtbSSN1.MoneyPrecision = 2
        Me.qtbSSN1.Name = "qtbSSN1"
        Me.qtbSSN1.Size = New System.Drawing.Size(94, 20)
        Me.qtbSSN1.TabIndex = 14
        '
        'qtbWarrant10
        '
        Me.qtbWarrant10.AllowNegativeNumbers = False
        Me.qtbWarrant10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbWarrant10.AssociateLabel = Nothing
        Me.qtbWarrant10.AssociateLabelAutoSize = False
        Me.qtbWarrant10.AssociateLabelHighlightOnFocus = False
        Me.qtbWarrant10.AssociateLabelPadding = 0
        Me.qtbWarrant10.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbWarrant10.AssociateLabelText = Nothing
        Me.qtbWarrant10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant10.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant10.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbWarrant10.ChangeBackColorOnFocus = True
        Me.qtbWarrant10.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbWarrant10.Editable = True
        Me.qtbWarrant10.EnforceLowerCase = False
        Me.qtbWarrant10.EnforceNormalCase = False
        Me.qtbWarrant10.EnforceUpperCase = False
        Me.qtbWarrant10.HasAssociateLabel = False
        Me.qtbWarrant10.Location = New System.Drawing.Point(190, 72)
        Me.qtbWarrant10.MaxLength = 8
        Me.qtbWarrant10.MoneyPrecision = 2
        Me.qtbWarrant10.Name = "qtbWarrant10"
        Me.qtbWarrant10.Size = New System.Drawing.Size(94, 20)
        Me.qtbWarrant10.TabIndex = 10
        '
        'qtbSSN5
        '
        Me.qtbSSN5.AllowNegativeNumbers = False
        Me.qtbSSN5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbSSN5.AssociateLabel = Nothing
        Me.qtbSSN5.AssociateLabelAutoSize = False
        Me.qtbSSN5.AssociateLabelHighlightOnFocus = False
        Me.qtbSSN5.AssociateLabelPadding = 0
        Me.qtbSSN5.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbSSN5.AssociateLabelText = Nothing
        Me.qtbSSN5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN5.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN5.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbSSN5.ChangeBackColorOnFocus = True
        Me.qtbSSN5.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbSSN5.Editable = True
        Me.qtbSSN5.EnforceLowerCase = False
        Me.qtbSSN5.EnforceNormalCase = False
        Me.qtbSSN5.EnforceUpperCase = False
        Me.qtbSSN5.HasAssociateLabel = False
        Me.qtbSSN5.Location = New System.Drawing.Point(80, 134)
        Me.qtbSSN5.MaxLength = 11
        Me.qtbSSN5.MoneyPrecision = 2
        Me.qtbSSN5.Name = "qtbSSN5"
        Me.qtbSSN5.Size = New System.Drawing.Size(94, 20)
        Me.qtbSSN5.TabIndex = 18
        '
        'qtbSSN2
        '
        Me.qtbSSN2.AllowNegativeNumbers = False
        Me.qtbSSN2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbSSN2.AssociateLabel = Nothing
        Me.qtbSSN2.AssociateLabelAutoSize = False
        Me.qtbSSN2.AssociateLabelHighlightOnFocus = False
        Me.qtbSSN2.AssociateLabelPadding = 0
        Me.qtbSSN2.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbSSN2.AssociateLabelText = Nothing
        Me.qtbSSN2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN2.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN2.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbSSN2.ChangeBackColorOnFocus = True
        Me.qtbSSN2.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbSSN2.Editable = True
        Me.qtbSSN2.EnforceLowerCase = False
        Me.qtbSSN2.EnforceNormalCase = False
        Me.qtbSSN2.EnforceUpperCase = False
        Me.qtbSSN2.HasAssociateLabel = False
        Me.qtbSSN2.Location = New System.Drawing.Point(190, 108)
        Me.qtbSSN2.MaxLength = 11
        Me.qtbSSN2.MoneyPrecision = 2
        Me.qtbSSN2.Name = "qtbSSN2"
        Me.qtbSSN2.Size = New System.Drawing.Size(94, 20)
        Me.qtbSSN2.TabIndex = 15
        '
        'qtbSSN9
        '
        Me.qtbSSN9.AllowNegativeNumbers = False
        Me.qtbSSN9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbSSN9.AssociateLabel = Nothing
        Me.qtbSSN9.AssociateLabelAutoSize = False
        Me.qtbSSN9.AssociateLabelHighlightOnFocus = False
        Me.qtbSSN9.AssociateLabelPadding = 0
        Me.qtbSSN9.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbSSN9.AssociateLabelText = Nothing
        Me.qtbSSN9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN9.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN9.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbSSN9.ChangeBackColorOnFocus = True
        Me.qtbSSN9.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbSSN9.Editable = True
        Me.qtbSSN9.EnforceLowerCase = False
        Me.qtbSSN9.EnforceNormalCase = False
        Me.qtbSSN9.EnforceUpperCase = False
        Me.qtbSSN9.HasAssociateLabel = False
        Me.qtbSSN9.Location = New System.Drawing.Point(80, 159)
        Me.qtbSSN9.MaxLength = 11
        Me.qtbSSN9.MoneyPrecision = 2
        Me.qtbSSN9.Name = "qtbSSN9"
        Me.qtbSSN9.Size = New System.Drawing.Size(94, 20)
        Me.qtbSSN9.TabIndex = 22
        '
        'qtbSSN6
        '
        Me.qtbSSN6.AllowNegativeNumbers = False
        Me.qtbSSN6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbSSN6.AssociateLabel = Nothing
        Me.qtbSSN6.AssociateLabelAutoSize = False
        Me.qtbSSN6.AssociateLabelHighlightOnFocus = False
        Me.qtbSSN6.AssociateLabelPadding = 0
        Me.qtbSSN6.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbSSN6.AssociateLabelText = Nothing
        Me.qtbSSN6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN6.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN6.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbSSN6.ChangeBackColorOnFocus = True
        Me.qtbSSN6.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbSSN6.Editable = True
        Me.qtbSSN6.EnforceLowerCase = False
        Me.qtbSSN6.EnforceNormalCase = False
        Me.qtbSSN6.EnforceUpperCase = False
        Me.qtbSSN6.HasAssociateLabel = False
        Me.qtbSSN6.Location = New System.Drawing.Point(190, 134)
        Me.qtbSSN6.MaxLength = 11
        Me.qtbSSN6.MoneyPrecision = 2
        Me.qtbSSN6.Name = "qtbSSN6"
        Me.qtbSSN6.Size = New System.Drawing.Size(94, 20)
        Me.qtbSSN6.TabIndex = 19
        '
        'qtbSSN10
        '
        Me.qtbSSN10.AllowNegativeNumbers = False
        Me.qtbSSN10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbSSN10.AssociateLabel = Nothing
        Me.qtbSSN10.AssociateLabelAutoSize = False
        Me.qtbSSN10.AssociateLabelHighlightOnFocus = False
        Me.qtbSSN10.AssociateLabelPadding = 0
        Me.qtbSSN10.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbSSN10.AssociateLabelText = Nothing
        Me.qtbSSN10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN10.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN10.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbSSN10.ChangeBackColorOnFocus = True
        Me.qtbSSN10.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbSSN10.Editable = True
        Me.qtbSSN10.EnforceLowerCase = False
        Me.qtbSSN10.EnforceNormalCase = False
        Me.qtbSSN10.EnforceUpperCase = False
        Me.qtbSSN10.HasAssociateLabel = False
        Me.qtbSSN10.Location = New System.Drawing.Point(190, 159)
        Me.qtbSSN10.MaxLength = 11
        Me.qtbSSN10.MoneyPrecision = 2
        Me.qtbSSN10.Name = "qtbSSN10"
        Me.qtbSSN10.Size = New System.Drawing.Size(94, 20)
        Me.qtbSSN10.TabIndex = 23
        '
        'qtbSSN3
        '
        Me.qtbSSN3.AllowNegativeNumbers = False
        Me.qtbSSN3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbSSN3.AssociateLabel = Nothing
        Me.qtbSSN3.AssociateLabelAutoSize = False
        Me.qtbSSN3.AssociateLabelHighlightOnFocus = False
        Me.qtbSSN3.AssociateLabelPadding = 0
        Me.qtbSSN3.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbSSN3.AssociateLabelText = Nothing
        Me.qtbSSN3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN3.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN3.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbSSN3.ChangeBackColorOnFocus = True
        Me.qtbSSN3.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbSSN3.Editable = True
        Me.qtbSSN3.EnforceLowerCase = False
        Me.qtbSSN3.EnforceNormalCase = False
        Me.qtbSSN3.EnforceUpperCase = False
        Me.qtbSSN3.HasAssociateLabel = False
        Me.qtbSSN3.Location = New System.Drawing.Point(300, 108)
        Me.qtbSSN3.MaxLength = 11
        Me.qtbSSN3.MoneyPrecision = 2
        Me.qtbSSN3.Name = "qtbSSN3"
        Me.qtbSSN3.Size = New System.Drawing.Size(94, 20)
        Me.qtbSSN3.TabIndex = 16
        '
        'qtbSSN7
        '
        Me.qtbSSN7.AllowNegativeNumbers = False
        Me.qtbSSN7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbSSN7.AssociateLabel = Nothing
        Me.qtbSSN7.AssociateLabelAutoSize = False
        Me.qtbSSN7.AssociateLabelHighlightOnFocus = False
        Me.qtbSSN7.AssociateLabelPadding = 0
        Me.qtbSSN7.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbSSN7.AssociateLabelText = Nothing
        Me.qtbSSN7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN7.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN7.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbSSN7.ChangeBackColorOnFocus = True
        Me.qtbSSN7.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbSSN7.Editable = True
        Me.qtbSSN7.EnforceLowerCase = False
        Me.qtbSSN7.EnforceNormalCase = False
        Me.qtbSSN7.EnforceUpperCase = False
        Me.qtbSSN7.HasAssociateLabel = False
        Me.qtbSSN7.Location = New System.Drawing.Point(300, 134)
        Me.qtbSSN7.MaxLength = 11
        Me.qtbSSN7.MoneyPrecision = 2
        Me.qtbSSN7.Name = "qtbSSN7"
        Me.qtbSSN7.Size = New System.Drawing.Size(94, 20)
        Me.qtbSSN7.TabIndex = 20
        '
        'qtbSSN11
        '
        Me.qtbSSN11.AllowNegativeNumbers = False
        Me.qtbSSN11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbSSN11.AssociateLabel = Nothing
        Me.qtbSSN11.AssociateLabelAutoSize = False
        Me.qtbSSN11.AssociateLabelHighlightOnFocus = False
        Me.qtbSSN11.AssociateLabelPadding = 0
        Me.qtbSSN11.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbSSN11.AssociateLabelText = Nothing
        Me.qtbSSN11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN11.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN11.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbSSN11.ChangeBackColorOnFocus = True
        Me.qtbSSN11.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbSSN11.Editable = True
        Me.qtbSSN11.EnforceLowerCase = False
        Me.qtbSSN11.EnforceNormalCase = False
        Me.qtbSSN11.EnforceUpperCase = False
        Me.qtbSSN11.HasAssociateLabel = False
        Me.qtbSSN11.Location = New System.Drawing.Point(300, 159)
        Me.qtbSSN11.MaxLength = 11
        Me.qtbSSN11.MoneyPrecision = 2
        Me.qtbSSN11.Name = "qtbSSN11"
        Me.qtbSSN11.Size = New System.Drawing.Size(94, 20)
        Me.qtbSSN11.TabIndex = 24
        '
        'qtbWarrant3
        '
        Me.qtbWarrant3.AllowNegativeNumbers = False
        Me.qtbWarrant3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbWarrant3.AssociateLabel = Nothing
        Me.qtbWarrant3.AssociateLabelAutoSize = False
        Me.qtbWarrant3.AssociateLabelHighlightOnFocus = False
        Me.qtbWarrant3.AssociateLabelPadding = 0
        Me.qtbWarrant3.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbWarrant3.AssociateLabelText = Nothing
        Me.qtbWarrant3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant3.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant3.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbWarrant3.ChangeBackColorOnFocus = True
        Me.qtbWarrant3.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbWarrant3.Editable = True
        Me.qtbWarrant3.EnforceLowerCase = False
        Me.qtbWarrant3.EnforceNormalCase = False
        Me.qtbWarrant3.EnforceUpperCase = False
        Me.qtbWarrant3.HasAssociateLabel = False
        Me.qtbWarrant3.Location = New System.Drawing.Point(300, 20)
        Me.qtbWarrant3.MaxLength = 8
        Me.qtbWarrant3.MoneyPrecision = 2
        Me.qtbWarrant3.Name = "qtbWarrant3"
        Me.qtbWarrant3.Size = New System.Drawing.Size(94, 20)
        Me.qtbWarrant3.TabIndex = 3
        '
        'qtbSSN4
        '
        Me.qtbSSN4.AllowNegativeNumbers = False
        Me.qtbSSN4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbSSN4.AssociateLabel = Nothing
        Me.qtbSSN4.AssociateLabelAutoSize = False
        Me.qtbSSN4.AssociateLabelHighlightOnFocus = False
        Me.qtbSSN4.AssociateLabelPadding = 0
        Me.qtbSSN4.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbSSN4.AssociateLabelText = Nothing
        Me.qtbSSN4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN4.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN4.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbSSN4.ChangeBackColorOnFocus = True
        Me.qtbSSN4.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbSSN4.Editable = True
        Me.qtbSSN4.EnforceLowerCase = False
        Me.qtbSSN4.EnforceNormalCase = False
        Me.qtbSSN4.EnforceUpperCase = False
        Me.qtbSSN4.HasAssociateLabel = False
        Me.qtbSSN4.Location = New System.Drawing.Point(410, 108)
        Me.qtbSSN4.MaxLength = 11
        Me.qtbSSN4.MoneyPrecision = 2
        Me.qtbSSN4.Name = "qtbSSN4"
        Me.qtbSSN4.Size = New System.Drawing.Size(94, 20)
        Me.qtbSSN4.TabIndex = 17
        '
        'qtbSSN8
        '
        Me.qtbSSN8.AllowNegativeNumbers = False
        Me.qtbSSN8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbSSN8.AssociateLabel = Nothing
        Me.qtbSSN8.AssociateLabelAutoSize = False
        Me.qtbSSN8.AssociateLabelHighlightOnFocus = False
        Me.qtbSSN8.AssociateLabelPadding = 0
        Me.qtbSSN8.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbSSN8.AssociateLabelText = Nothing
        Me.qtbSSN8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN8.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN8.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbSSN8.ChangeBackColorOnFocus = True
        Me.qtbSSN8.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbSSN8.Editable = True
        Me.qtbSSN8.EnforceLowerCase = False
        Me.qtbSSN8.EnforceNormalCase = False
        Me.qtbSSN8.EnforceUpperCase = False
        Me.qtbSSN8.HasAssociateLabel = False
        Me.qtbSSN8.Location = New System.Drawing.Point(410, 134)
        Me.qtbSSN8.MaxLength = 11
        Me.qtbSSN8.MoneyPrecision = 2
        Me.qtbSSN8.Name = "qtbSSN8"
        Me.qtbSSN8.Size = New System.Drawing.Size(94, 20)
        Me.qtbSSN8.TabIndex = 21
        '
        'qtbSSN12
        '
        Me.qtbSSN12.AllowNegativeNumbers = False
        Me.qtbSSN12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbSSN12.AssociateLabel = Nothing
        Me.qtbSSN12.AssociateLabelAutoSize = False
        Me.qtbSSN12.AssociateLabelHighlightOnFocus = False
        Me.qtbSSN12.AssociateLabelPadding = 0
        Me.qtbSSN12.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbSSN12.AssociateLabelText = Nothing
        Me.qtbSSN12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN12.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN12.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbSSN12.ChangeBackColorOnFocus = True
        Me.qtbSSN12.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbSSN12.Editable = True
        Me.qtbSSN12.EnforceLowerCase = False
        Me.qtbSSN12.EnforceNormalCase = False
        Me.qtbSSN12.EnforceUpperCase = False
        Me.qtbSSN12.HasAssociateLabel = False
        Me.qtbSSN12.Location = New System.Drawing.Point(410, 159)
        Me.qtbSSN12.MaxLength = 11
        Me.qtbSSN12.MoneyPrecision = 2
        Me.qtbSSN12.Name = "qtbSSN12"
        Me.qtbSSN12.Size = New System.Drawing.Size(94, 20)
        Me.qtbSSN12.TabIndex = 25
        '
        'qtbWarrant7
        '
        Me.qtbWarrant7.AllowNegativeNumbers = False
        Me.qtbWarrant7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbWarrant7.AssociateLabel = Nothing
        Me.qtbWarrant7.AssociateLabelAutoSize = False
        Me.qtbWarrant7.AssociateLabelHighlightOnFocus = False
        Me.qtbWarrant7.AssociateLabelPadding = 0
        Me.qtbWarrant7.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbWarrant7.AssociateLabelText = Nothing
        Me.qtbWarrant7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant7.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant7.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbWarrant7.ChangeBackColorOnFocus = True
        Me.qtbWarrant7.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbWarrant7.Editable = True
        Me.qtbWarrant7.EnforceLowerCase = False
        Me.qtbWarrant7.EnforceNormalCase = False
        Me.qtbWarrant7.EnforceUpperCase = False
        Me.qtbWarrant7.HasAssociateLabel = False
        Me.qtbWarrant7.Location = New System.Drawing.Point(300, 46)
        Me.qtbWarrant7.MaxLength = 8
        Me.qtbWarrant7.MoneyPrecision = 2
        Me.qtbWarrant7.Name = "qtbWarrant7"
        Me.qtbWarrant7.Size = New System.Drawing.Size(94, 20)
        Me.qtbWarrant7.TabIndex = 7
        '
        'qtbWarrant11
        '
        Me.qtbWarrant11.AllowNegativeNumbers = False
        Me.qtbWarrant11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbWarrant11.AssociateLabel = Nothing
        Me.qtbWarrant11.AssociateLabelAutoSize = False
        Me.qtbWarrant11.AssociateLabelHighlightOnFocus = False
        Me.qtbWarrant11.AssociateLabelPadding = 0
        Me.qtbWarrant11.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbWarrant11.AssociateLabelText = Nothing
        Me.qtbWarrant11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant11.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant11.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbWarrant11.ChangeBackColorOnFocus = True
        Me.qtbWarrant11.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbWarrant11.Editable = True
        Me.qtbWarrant11.EnforceLowerCase = False
        Me.qtbWarrant11.EnforceNormalCase = False
        Me.qtbWarrant11.EnforceUpperCase = False
        Me.qtbWarrant11.HasAssociateLabel = False
        Me.qtbWarrant11.Location = New System.Drawing.Point(300, 72)
        Me.qtbWarrant11.MaxLength = 8
        Me.qtbWarrant11.MoneyPrecision = 2
        Me.qtbWarrant11.Name = "qtbWarrant11"
        Me.qtbWarrant11.Size = New System.Drawing.Size(94, 20)
        Me.qtbWarrant11.TabIndex = 11
        '
        'qtbWarrant4
        '
        Me.qtbWarrant4.AllowNegativeNumbers = False
        Me.qtbWarrant4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbWarrant4.AssociateLabel = Nothing
        Me.qtbWarrant4.AssociateLabelAutoSize = False
        Me.qtbWarrant4.AssociateLabelHighlightOnFocus = False
        Me.qtbWarrant4.AssociateLabelPadding = 0
        Me.qtbWarrant4.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbWarrant4.AssociateLabelText = Nothing
        Me.qtbWarrant4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant4.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant4.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbWarrant4.ChangeBackColorOnFocus = True
        Me.qtbWarrant4.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbWarrant4.Editable = True
        Me.qtbWarrant4.EnforceLowerCase = False
        Me.qtbWarrant4.EnforceNormalCase = False
        Me.qtbWarrant4.EnforceUpperCase = False
        Me.qtbWarrant4.HasAssociateLabel = False
        Me.qtbWarrant4.Location = New System.Drawing.Point(410, 20)
        Me.qtbWarrant4.MaxLength = 8
        Me.qtbWarrant4.MoneyPrecision = 2
        Me.qtbWarrant4.Name = "qtbWarrant4"
        Me.qtbWarrant4.Size = New System.Drawing.Size(94, 20)
        Me.qtbWarrant4.TabIndex = 4
        '
        'qtbWarrant8
        '
        Me.qtbWarrant8.AllowNegativeNumbers = False
        Me.qtbWarrant8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbWarrant8.AssociateLabel = Nothing
        Me.qtbWarrant8.AssociateLabelAutoSize = False
        Me.qtbWarrant8.AssociateLabelHighlightOnFocus = False
        Me.qtbWarrant8.AssociateLabelPadding = 0
        Me.qtbWarrant8.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbWarrant8.AssociateLabelText = Nothing
        Me.qtbWarrant8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant8.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant8.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbWarrant8.ChangeBackColorOnFocus = True
        Me.qtbWarrant8.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbWarrant8.Editable = True
        Me.qtbWarrant8.EnforceLowerCase = False
        Me.qtbWarrant8.EnforceNormalCase = False
        Me.qtbWarrant8.EnforceUpperCase = False
        Me.qtbWarrant8.HasAssociateLabel = False
        Me.qtbWarrant8.Location = New System.Drawing.Point(410, 46)
        Me.qtbWarrant8.MaxLength = 8
        Me.qtbWarrant8.MoneyPrecision = 2
        Me.qtbWarrant8.Name = "qtbWarrant8"
        Me.qtbWarrant8.Size = New System.Drawing.Size(94, 20)
        Me.qtbWarrant8.TabIndex = 8
        '
        'qtbWarrant12
        '
        Me.qtbWarrant12.AllowNegativeNumbers = False
        Me.qtbWarrant12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbWarrant12.AssociateLabel = Nothing
        Me.qtbWarrant12.AssociateLabelAutoSize = False
        Me.qtbWarrant12.AssociateLabelHighlightOnFocus = False
        Me.qtbWarrant12.AssociateLabelPadding = 0
        Me.qtbWarrant12.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbWarrant12.AssociateLabelText = Nothing
        Me.qtbWarrant12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant12.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant12.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbWarrant12.ChangeBackColorOnFocus = True
        Me.qtbWarrant12.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbWarrant12.Editable = True
        Me.qtbWarrant12.EnforceLowerCase = False
        Me.qtbWarrant12.EnforceNormalCase = False
        Me.qtbWarrant12.EnforceUpperCase = False
        Me.qtbWarrant12.HasAssociateLabel = False
        Me.qtbWarrant12.Location = New System.Drawing.Point(410, 72)
        Me.qtbWarrant12.MaxLength = 8
        Me.qtbWarrant12.MoneyPrecision = 2
        Me.qtbWarrant12.Name = "qtbWarrant12"
        Me.qtbWarrant12.Size = New System.Drawing.Size(94, 20)
        Me.qtbWarrant12.TabIndex = 12
        '
        'qlWarrantsToProcess
        '
        Me.qlWarrantsToProcess.AutoSize = True
        Me.qlWarrantsToProcess.Location = New System.Drawing.Point(155, 113)
        Me.qlWarrantsToProcess.Name = "qlWarrantsToProcess"
        Me.qlWarrantsToProcess.Size = New System.Drawing.Size(105, 13)
        Me.qlWarrantsToProcess.TabIndex = 8
        Me.qlWarrantsToProcess.Text = "Warrants to process:"
        Me.qlWarrantsToProcess.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'qdtStartDate
        '
        Me.qdtStartDate.AssociateLabel = Nothing
        Me.qdtStartDate.AssociateLabelAutoSize = False
        Me.qdtStartDate.AssociateLabelHighlightOnFocus = False
        Me.qdtStartDate.AssociateLabelPadding = 0
        Me.qdtStartDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qdtStartDate.AssociateLabelText = Nothing
        Me.qdtStartDate.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdtStartDate.CustomFormat = "MM/dd/yyyy"
        Me.qdtStartDate.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.Today
        Me.qdtStartDate.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ShortDate
        Me.qdtStartDate.Editable = True
        Me.qdtStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdtStartDate.HasAssociateLabel = False
        Me.qdtStartDate.Location = New System.Drawing.Point(263, 84)
        Me.qdtStartDate.Name = "qdtStartDate"
        Me.qdtStartDate.Size = New System.Drawing.Size(88, 20)
        Me.qdtStartDate.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.Standard
        Me.qdtStartDate.TabIndex = 5
        Me.qdtStartDate.TabStop = False
        Me.qdtStartDate.Value = New Date(2008, 6, 30, 0, 0, 0, 0)
        '
        'qcbSortOption
        '
        Me.qcbSortOption.AssociateLabel = Nothing
        Me.qcbSortOption.AssociateLabelAutoSize = False
        Me.qcbSortOption.AssociateLabelHighlightOnFocus = False
        Me.qcbSortOption.AssociateLabelPadding = 0
        Me.qcbSortOption.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qcbSortOption.AssociateLabelText = Nothing
        Me.qcbSortOption.BackColor = System.Drawing.Color.White
        Me.qcbSortOption.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcbSortOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcbSortOption.Editable = True
        Me.qcbSortOption.FormattingEnabled = True
        Me.qcbSortOption.GrowOnGotFocus = False
        Me.qcbSortOption.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcbSortOption.HasAssociateLabel = False
        Me.qcbSortOption.IsMasterFile = False
        Me.qcbSortOption.Location = New System.Drawing.Point(263, 51)
        Me.qcbSortOption.Name = "qcbSortOption"
        Me.qcbSortOption.Size = New System.Drawing.Size(115, 21)
        Me.qcbSortOption.TabIndex = 3
        '
        'qlSortOption
        '
        Me.qlSortOption.AutoSize = True
        Me.qlSortOption.Location = New System.Drawing.Point(199, 54)
        Me.qlSortOption.Name = "qlSortOption"
        Me.qlSortOption.Size = New System.Drawing.Size(61, 13)
        Me.qlSortOption.TabIndex = 2
        Me.qlSortOption.Text = "Sort option:"
        Me.qlSortOption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(196, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Issued from:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TeltanorLabel4)
        Me.GroupBox1.Controls.Add(Me.qtbDDRangeTo)
        Me.GroupBox1.Controls.Add(Me.qtbDDRangeFrom)
        Me.GroupBox1.Controls.Add(Me.qtbDDPrefix)
        Me.GroupBox1.Controls.Add(Me.optRange)
        Me.GroupBox1.Controls.Add(Me.optPrefix)
        Me.GroupBox1.Location = New System.Drawing.Point(118, 147)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(362, 74)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Direct Deposit prefix or Warrant range:"
        '
        'TeltanorLabel4
        '
        Me.TeltanorLabel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TeltanorLabel4.AutoSize = True
        Me.TeltanorLabel4.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel4.BorderWidth = CType(1.3!, Single)
        Me.TeltanorLabel4.Location = New System.Drawing.Point(241, 48)
        Me.TeltanorLabel4.Name = "TeltanorLabel4"
        Me.TeltanorLabel4.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.Size = New System.Drawing.Size(10, 13)
        Me.TeltanorLabel4.TabIndex = 4
        Me.TeltanorLabel4.Text = "-"
        Me.TeltanorLabel4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TeltanorLabel4.WillDrawBorder = True
        '
        'qtbDDRangeTo
        '
        Me.qtbDDRangeTo.AllowNegativeNumbers = False
        Me.qtbDDRangeTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbDDRangeTo.AssociateLabel = Nothing
        Me.qtbDDRangeTo.AssociateLabelAutoSize = False
        Me.qtbDDRangeTo.AssociateLabelHighlightOnFocus = False
        Me.qtbDDRangeTo.AssociateLabelPadding = 0
        Me.qtbDDRangeTo.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbDDRangeTo.AssociateLabelText = Nothing
        Me.qtbDDRangeTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbDDRangeTo.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbDDRangeTo.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbDDRangeTo.ChangeBackColorOnFocus = True
        Me.qtbDDRangeTo.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbDDRangeTo.Editable = True
        Me.qtbDDRangeTo.EnforceLowerCase = False
        Me.qtbDDRangeTo.EnforceNormalCase = False
        Me.qtbDDRangeTo.EnforceUpperCase = False
        Me.qtbDDRangeTo.HasAssociateLabel = False
        Me.qtbDDRangeTo.Location = New System.Drawing.Point(255, 45)
        Me.qtbDDRangeTo.MaxLength = 8
        Me.qtbDDRangeTo.MoneyPrecision = 2
        Me.qtbDDRangeTo.Name = "qtbDDRangeTo"
        Me.qtbDDRangeTo.Size = New System.Drawing.Size(94, 20)
        Me.qtbDDRangeTo.TabIndex = 5
        '
        'qtbDDRangeFrom
        '
        Me.qtbDDRangeFrom.AllowNegativeNumbers = False
        Me.qtbDDRangeFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbDDRangeFrom.AssociateLabel = Nothing
        Me.qtbDDRangeFrom.AssociateLabelAutoSize = False
        Me.qtbDDRangeFrom.AssociateLabelHighlightOnFocus = False
        Me.qtbDDRangeFrom.AssociateLabelPadding = 0
        Me.qtbDDRangeFrom.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbDDRangeFrom.AssociateLabelText = Nothing
        Me.qtbDDRangeFrom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbDDRangeFrom.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbDDRangeFrom.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbDDRangeFrom.ChangeBackColorOnFocus = True
        Me.qtbDDRangeFrom.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbDDRangeFrom.Editable = True
        Me.qtbDDRangeFrom.EnforceLowerCase = False
        Me.qtbDDRangeFrom.EnforceNormalCase = False
        Me.qtbDDRangeFrom.EnforceUpperCase = False
        Me.qtbDDRangeFrom.HasAssociateLabel = False
        Me.qtbDDRangeFrom.Location = New System.Drawing.Point(145, 45)
        Me.qtbDDRangeFrom.MaxLength = 8
        Me.qtbDDRangeFrom.MoneyPrecision = 2
        Me.qtbDDRangeFrom.Name = "qtbDDRangeFrom"
        Me.qtbDDRangeFrom.Size = New System.Drawing.Size(94, 20)
        Me.qtbDDRangeFrom.TabIndex = 3
        '
        'qtbDDPrefix
        '
        Me.qtbDDPrefix.AllowNegativeNumbers = False
        Me.qtbDDPrefix.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qtbDDPrefix.AssociateLabel = Nothing
        Me.qtbDDPrefix.AssociateLabelAutoSize = False
        Me.qtbDDPrefix.AssociateLabelHighlightOnFocus = False
        Me.qtbDDPrefix.AssociateLabelPadding = 0
        Me.qtbDDPrefix.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.LeftTopAlign
        Me.qtbDDPrefix.AssociateLabelText = Nothing
        Me.qtbDDPrefix.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbDDPrefix.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbDDPrefix.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbDDPrefix.ChangeBackColorOnFocus = True
        Me.qtbDDPrefix.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.None
        Me.qtbDDPrefix.Editable = True
        Me.qtbDDPrefix.EnforceLowerCase = False
        Me.qtbDDPrefix.EnforceNormalCase = False
        Me.qtbDDPrefix.EnforceUpperCase = False
        Me.qtbDDPrefix.HasAssociateLabel = False
        Me.qtbDDPrefix.Location = New System.Drawing.Point(145, 19)
        Me.qtbDDPrefix.MaxLength = 2
        Me.qtbDDPrefix.MoneyPrecision = 2
        Me.qtbDDPrefix.Name = "qtbDDPrefix"
        Me.qtbDDPrefix.Size = New System.Drawing.Size(22, 20)
        Me.qtbDDPrefix.TabIndex = 2
        '
        'optRange
        '
        Me.optRange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optRange.AutoSize = True
        Me.optRange.Location = New System.Drawing.Point(19, 46)
        Me.optRange.Name = "optRange"
        Me.optRange.Size = New System.Drawing.Size(96, 17)
        Me.optRange.TabIndex = 1
        Me.optRange.TabStop = True
        Me.optRange.Text = "&Warrant range:"
        Me.optRange.UseVisualStyleBackColor = True
        '
        'optPrefix
        '
        Me.optPrefix.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optPrefix.AutoSize = True
        Me.optPrefix.Checked = True
        Me.optPrefix.Location = New System.Drawing.Point(19, 20)
        Me.optPrefix.Name = "optPrefix"
        Me.optPrefix.Size = New System.Drawing.Size(123, 17)
        Me.optPrefix.TabIndex = 0
        Me.optPrefix.TabStop = True
        Me.optPrefix.Text = "&Direct Deposit prefix:"
        Me.optPrefix.UseVisualStyleBackColor = True
        '
        'tsmOptions
        '
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSaveReportPreset, Me.tsmRetrieveReportPreset, Me.ToolStripSeparator3, Me.tsmUndoChanges, Me.tsmReset, Me.ToolStripSeparator7, Me.tsmPrintScreen, Me.ToolStripSeparator6, Me.tsmSubmitJob})
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Size = New System.Drawing.Size(56, 20)
        Me.tsmOptions.Text = "&Options"
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmClose.Size = New System.Drawing.Size(194, 22)
        Me.tsmClose.Text = "C&lose"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(191, 6)
        '
        'tsmRetainParameters
        '
        Me.tsmRetainParameters.Name = "tsmRetainParameters"
        Me.tsmRetainParameters.Size = New System.Drawing.Size(194, 22)
        Me.tsmRetainParameters.Text = "Retain &parameters"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(191, 6)
        '
        'tsmClearOnExit
        '
        Me.tsmClearOnExit.Name = "tsmClearOnExit"
        Me.tsmClearOnExit.Size = New System.Drawing.Size(194, 22)
        Me.tsmClearOnExit.Text = "Clear on e&xit"
        '
        'tsmViewJobScript
        '
        Me.tsmViewJobScript.Name = "tsmViewJobScript"
        Me.tsmViewJobScript.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.tsmViewJobScript.Size = New System.Drawing.Size(194, 22)
        Me.tsmViewJobScript.Text = "&View job script"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmOptions})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(695, 24)
        Me.MenuStrip1.TabIndex = 12
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmShowStatus, Me.tsmViewJobScript, Me.ToolStripSeparator1, Me.tsmRetainParameters, Me.tsmClearOnExit, Me.ToolStripSeparator2, Me.tsmClose})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(35, 20)
        Me.tsmFile.Text = "&File"
        '
        'tsmShowStatus
        '
        Me.tsmShowStatus.Name = "tsmShowStatus"
        Me.tsmShowStatus.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.tsmShowStatus.Size = New System.Drawing.Size(194, 22)
        Me.tsmShowStatus.Text = "Show &status"
        '
        'frmWAR910
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(695, 558)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.TeltanorPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "frmWAR910"
        Me.Text = "Request PAY Warrant Accounting Report (WAR910)"
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.TeltanorPanel1.ResumeLayout(False)
        Me.TeltanorPanel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
