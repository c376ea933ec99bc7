Partial Class frmWARPYH
    Inherits System.Windows.Forms.Form


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWARPYH))
        Me.pnlUpper = New TELTANORSystem.GUI.Controls.TELTANORPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.qacAccount = New TELTANORSystem.GUI.Controls.TELTANORAccountClass()
        Me.qdpDatePaid = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Me.cboPayLocation = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.txtReason = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.mskSSN = New System.Windows.Forms.MaskedTextBox()
        Me.Label11 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qdpPeriodEnd = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Me.cmbDistrict = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.Label5 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.Label16 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.txtEffYr = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtEffQtr = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.txtWarrantNo = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.Label18 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.Label13 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlDistrictName = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.Label3 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlEmpName = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.Label17 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlWarrantAvailable = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.Label10 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.Label6 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbSaveAndReturn = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveAndStay = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbClear = New System.Windows.Forms.ToolStripButton()
        Me.tsbClearAccounts = New System.Windows.Forms.ToolStripButton()
        Me.tsbClearSelectedTab = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbAddAccountRow = New System.Windows.Forms.ToolStripButton()
        Me.tsbRemoveSelectedAccountRow = New System.Windows.Forms.ToolStripButton()
        Me.tsbUpdateSelectedAccountRow = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbRecalculate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton()
        Me.tsbGridOutput = New System.Windows.Forms.ToolStripButton()
        Me.tsbStopAccountLookup = New System.Windows.Forms.ToolStripButton()
        Me.msMain = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmShowStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveAndReturn = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveAndStay = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClearAccounts = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClearSelectedTab = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmAddAccountRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRemoveSelectedAccountRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmUpdateSelectedAccountRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmRecalculate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmGridOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpRetirementInformation = New System.Windows.Forms.TabPage()
        Me.qchkCalculateRetirement = New TELTANORSystem.GUI.Controls.TELTANORCheckBox()
        Me.qchkCreateRetirementRecords = New TELTANORSystem.GUI.Controls.TELTANORCheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtDefaultReportingYear = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbPERSServicePeriod = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.Label27 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.Label24 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.Label25 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlReportingPeriodStatus = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.Label22 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.Label26 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qdpSTRSServicePeriodEnd = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Me.txtDefaultReportingMonth = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qdpSTRSServicePeriodBegin = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Me.tpFinancialAccounts = New System.Windows.Forms.TabPage()
        Me.btnAddSamplesFA = New System.Windows.Forms.Button()
        Me.btnUpdateSelectedRow = New System.Windows.Forms.Button()
        Me.qlTabIndex0 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtbTwin = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbWSch = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbSvcEnd = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbSvcBegin = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbRptMo = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbRptYr = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbCC = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbPC = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtbAC = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qcbRT = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qcbPSch = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qcbSUI = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qcbStDed = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qcbPayType = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qmbRetBase = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbExtGross = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbUnits = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbRate = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.TeltanorLabel71 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel76 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlPSch = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlSUI = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlStDed = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel12 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlPayType = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel57 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel75 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel74 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel58 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel72 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel70 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel69 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel68 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel67 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel53 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qacFinancialAccounts = New TELTANORSystem.GUI.Controls.TELTANORAccountClass()
        Me.btnRemoveEntry = New System.Windows.Forms.Button()
        Me.btnAddEntry = New System.Windows.Forms.Button()
        Me.qmbExtGrossTotal = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qgFinancialAccounts = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.colAcctClass = New TELTANORSystem.GUI.Controls.TELTANORAccountClassColumn()
        Me.colRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUnits = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colExtGross = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStDed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSUI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPSch = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRetBase = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRptYr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRptMo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSvcBegin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSvcEnd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWSch = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTwin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsFinancialAccounts = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmFAEditRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmFADeleteRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeltanorLabel52 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel13 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.tpVoluntaryDeductions = New System.Windows.Forms.TabPage()
        Me.btnAddSamplesVD = New System.Windows.Forms.Button()
        Me.btnUpdateSelectedRowVD = New System.Windows.Forms.Button()
        Me.qcbSubjVD = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qgSubjectivityCodes = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.colSCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSExplanation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.qcbVolDed = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qgVDSelected = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.colVDCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVDName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVDAbbr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVDEEAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVDERAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVDS1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsVolDeds = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmVDEditRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmVDDeleteRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRemoveEntryVD = New System.Windows.Forms.Button()
        Me.btnAddEntryVD = New System.Windows.Forms.Button()
        Me.qmbERTotal = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbEETotal = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbER1 = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbEE1 = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.Label8 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.Label7 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.Label4 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.Label1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.Label23 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.tpPayAmounts = New System.Windows.Forms.TabPage()
        Me.qcbTaxAnnFactor = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qcbTaxCalcType = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qlSep2 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qmbPERSGross = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbMEDIGross = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbTaxGross = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbSTRSGross = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbOASDIGross = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbImputedGross = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbSDIGross = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbPERSTSGross = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbRFU1Other = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbRFU3Other = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbEmplrPaidMEDIOther = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbNetPayNet = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbRFU2Other = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbEmplrPaidOASDIOther = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbMiscDeductsNet = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbSurviveBenNet = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbSTRSTSGross = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbUSER5Other = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbTSAGross = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbUSER4Other = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbSDINet = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbUSER3Other = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbMedicareNet = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbPERSNet = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbNTXGross = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbUSER2Other = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbTotalGross = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbUSER1Other = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbSTRSNet = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbDeferredCompOther = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbCountyTaxNet = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbStateTaxNet = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbExemptGross = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbCetaGross = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbFederalGross = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbEmplrPaidPERSOther = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbEmplrPaidSTRSOther = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbOASDINet = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbCARAllowanceOther = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbAdvanceEICNet = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbFederalTaxNet = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qmbRegularGross = New TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl()
        Me.qlSTRSGross = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlPERS_TS = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlRFU1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel9 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlRFU3 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel46 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel64 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel20 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel38 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel45 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlRFU2 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel17 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel61 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel37 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlUSER2 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel30 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlSTRSNet = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlUSER1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel26 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel36 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel43 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlSTRS_TS = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel56 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel35 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel29 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel25 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel8 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlSep1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlPERSGross = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel16 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel11 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel7 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel15 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel10 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlUSER5 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel6 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel42 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlUSER4 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel19 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel34 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel41 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel14 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlUSER3 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel33 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlEmplrPaidPERS = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlPERSNet = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel40 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlEmplrPaidSTRS = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel24 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel32 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel39 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel3 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel22 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlAsteriskComment = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel31 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel27 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel23 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel5 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel49 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel48 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel4 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel2 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrCloseProgress = New System.Windows.Forms.Timer(Me.components)
        Me.TeltanorLabel18 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.pnlUpper.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.msMain.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpRetirementInformation.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tpFinancialAccounts.SuspendLayout()
        CType(Me.qgFinancialAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsFinancialAccounts.SuspendLayout()
        Me.tpVoluntaryDeductions.SuspendLayout()
        CType(Me.qgSubjectivityCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.qgVDSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsVolDeds.SuspendLayout()
        Me.tpPayAmounts.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlUpper
        '
        Me.pnlUpper.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlUpper.BackColor = System.Drawing.SystemColors.Control
        Me.pnlUpper.BorderColor = System.Drawing.Color.Black
        Me.pnlUpper.Controls.Add(Me.Panel1)
        Me.pnlUpper.Controls.Add(Me.qdpDatePaid)
        Me.pnlUpper.Controls.Add(Me.cboPayLocation)
        Me.pnlUpper.Controls.Add(Me.txtReason)
        Me.pnlUpper.Controls.Add(Me.mskSSN)
        Me.pnlUpper.Controls.Add(Me.Label11)
        Me.pnlUpper.Controls.Add(Me.qdpPeriodEnd)
        Me.pnlUpper.Controls.Add(Me.cmbDistrict)
        Me.pnlUpper.Controls.Add(Me.Label5)
        Me.pnlUpper.Controls.Add(Me.Label16)
        Me.pnlUpper.Controls.Add(Me.txtEffYr)
        Me.pnlUpper.Controls.Add(Me.txtEffQtr)
        Me.pnlUpper.Controls.Add(Me.txtWarrantNo)
        Me.pnlUpper.Controls.Add(Me.Label18)
        Me.pnlUpper.Controls.Add(Me.Label13)
        Me.pnlUpper.Controls.Add(Me.qlDistrictName)
        Me.pnlUpper.Controls.Add(Me.Label3)
        Me.pnlUpper.Controls.Add(Me.qlEmpName)
        Me.pnlUpper.Controls.Add(Me.Label17)
        Me.pnlUpper.Controls.Add(Me.qlWarrantAvailable)
        Me.pnlUpper.Controls.Add(Me.Label10)
        Me.pnlUpper.Controls.Add(Me.Label6)
        Me.pnlUpper.Curvature = 10
        Me.pnlUpper.Location = New System.Drawing.Point(12, 90)
        Me.pnlUpper.Name = "pnlUpper"
        Me.pnlUpper.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlUpper.Size = New System.Drawing.Size(945, 136)
        Me.pnlUpper.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.qacAccount)
        Me.Panel1.Location = New System.Drawing.Point(628, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(129, 63)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Visible = False
        '
        'qacAccount
        '
        Me.qacAccount.AcctTitle = ""
        Me.qacAccount.AllowDropList = False
        Me.qacAccount.AllowLookUp = False
        Me.qacAccount.AllowPseudo = True
        Me.qacAccount.AllowQuestionMark = False
        Me.qacAccount.AllowQuestionMarksHistory = False
        Me.qacAccount.AssociateLabelAutoSize = False
        Me.qacAccount.AssociateLabelHighlightOnFocus = True
        Me.qacAccount.AssociateLabelPadding = 5
        Me.qacAccount.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qacAccount.AssociateLabelText = "Set Fields"
        Me.qacAccount.BackColor = System.Drawing.Color.White
        Me.qacAccount.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qacAccount.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qacAccount.ChangeBackColorOnFocus = True
        Me.qacAccount.ClipText = ""
        Me.qacAccount.DataName = "Account"
        Me.qacAccount.Editable = True
        Me.qacAccount.FldCount = 0
        Me.qacAccount.FldPresetAllFields = ""
        Me.qacAccount.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.qacAccount.FormattedText = ""
        Me.qacAccount.FormattingEnabled = True
        Me.qacAccount.GrowOnGotFocus = False
        Me.qacAccount.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qacAccount.HasAssociateLabel = True
        Me.qacAccount.IsMasterFile = False
        Me.qacAccount.Location = New System.Drawing.Point(3, 32)
        Me.qacAccount.Name = "qacAccount"
        Me.qacAccount.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.qacAccount.PseudoMode = False
        Me.qacAccount.SelLength = 0
        Me.qacAccount.SelStart = 0
        Me.qacAccount.Size = New System.Drawing.Size(119, 22)
        Me.qacAccount.TabIndex = 0
        '
        'qdpDatePaid
        '
        Me.qdpDatePaid.AssociateLabel = Nothing
        Me.qdpDatePaid.AssociateLabelAutoSize = False
        Me.qdpDatePaid.AssociateLabelHighlightOnFocus = False
        Me.qdpDatePaid.AssociateLabelPadding = 0
        Me.qdpDatePaid.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qdpDatePaid.AssociateLabelText = Nothing
        Me.qdpDatePaid.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdpDatePaid.CustomFormat = "MM/dd/yyyy"
        Me.qdpDatePaid.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.Now
        Me.qdpDatePaid.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.MMddYYYY_A
        Me.qdpDatePaid.Editable = True
        Me.qdpDatePaid.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdpDatePaid.HasAssociateLabel = False
        Me.qdpDatePaid.Location = New System.Drawing.Point(101, 100)
        Me.qdpDatePaid.Name = "qdpDatePaid"
        Me.qdpDatePaid.Size = New System.Drawing.Size(94, 20)
        Me.qdpDatePaid.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.DateWithoutTime
        Me.qdpDatePaid.TabIndex = 12
        Me.qdpDatePaid.TabStop = False
        Me.qdpDatePaid.Value = New Date(2010, 3, 10, 0, 0, 0, 0)
        '
        'cboPayLocation
        '
        Me.cboPayLocation.AssociateLabel = Nothing
        Me.cboPayLocation.AssociateLabelAutoSize = False
        Me.cboPayLocation.AssociateLabelHighlightOnFocus = False
        Me.cboPayLocation.AssociateLabelPadding = 0
        Me.cboPayLocation.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.cboPayLocation.AssociateLabelText = Nothing
        Me.cboPayLocation.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboPayLocation.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboPayLocation.BackColor = System.Drawing.Color.White
        Me.cboPayLocation.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboPayLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayLocation.Editable = True
        Me.cboPayLocation.FormattingEnabled = True
        Me.cboPayLocation.GrowOnGotFocus = False
        Me.cboPayLocation.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cboPayLocation.HasAssociateLabel = False
        Me.cboPayLocation.IsMasterFile = False
        Me.cboPayLocation.Location = New System.Drawing.Point(462, 68)
        Me.cboPayLocation.Name = "cboPayLocation"
        Me.cboPayLocation.Size = New System.Drawing.Size(260, 21)
        Me.cboPayLocation.TabIndex = 16
        '
        'txtReason
        '
        Me.txtReason.AllowNegativeNumbers = False
        Me.txtReason.AssociateLabel = Nothing
        Me.txtReason.AssociateLabelAutoSize = False
        Me.txtReason.AssociateLabelHighlightOnFocus = False
        Me.txtReason.AssociateLabelPadding = 0
        Me.txtReason.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtReason.AssociateLabelText = Nothing
        Me.txtReason.BackColor = System.Drawing.Color.White
        Me.txtReason.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtReason.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtReason.ChangeBackColorOnFocus = True
        Me.txtReason.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Filter_None
        Me.txtReason.Editable = True
        Me.txtReason.EnforceLowerCase = False
        Me.txtReason.EnforceNormalCase = False
        Me.txtReason.EnforceUpperCase = False
        Me.txtReason.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReason.HasAssociateLabel = False
        Me.txtReason.Location = New System.Drawing.Point(101, 69)
        Me.txtReason.MaxLength = 30
        Me.txtReason.MoneyPrecision = 2
        Me.txtReason.Name = "txtReason"
        Me.txtReason.Size = New System.Drawing.Size(264, 21)
        Me.txtReason.TabIndex = 10
        '
        'mskSSN
        '
        Me.mskSSN.AllowPromptAsInput = False
        Me.mskSSN.AsciiOnly = True
        Me.mskSSN.Location = New System.Drawing.Point(297, 40)
        Me.mskSSN.Mask = "000-00-0000"
        Me.mskSSN.Name = "mskSSN"
        Me.mskSSN.Size = New System.Drawing.Size(68, 20)
        Me.mskSSN.TabIndex = 7
        Me.mskSSN.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'Label11
        '
        Me.Label11.BorderColor = System.Drawing.Color.Blue
        Me.Label11.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label11.BorderWidth = 1.3!
        Me.Label11.Location = New System.Drawing.Point(4, 73)
        Me.Label11.Name = "Label11"
        Me.Label11.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label11.Size = New System.Drawing.Size(95, 13)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Reason:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label11.WillDrawBorder = True
        '
        'qdpPeriodEnd
        '
        Me.qdpPeriodEnd.AssociateLabel = Nothing
        Me.qdpPeriodEnd.AssociateLabelAutoSize = False
        Me.qdpPeriodEnd.AssociateLabelHighlightOnFocus = False
        Me.qdpPeriodEnd.AssociateLabelPadding = 0
        Me.qdpPeriodEnd.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qdpPeriodEnd.AssociateLabelText = Nothing
        Me.qdpPeriodEnd.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdpPeriodEnd.CustomFormat = "MM/dd/yyyy"
        Me.qdpPeriodEnd.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.Now
        Me.qdpPeriodEnd.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.MMddYYYY_A
        Me.qdpPeriodEnd.Editable = True
        Me.qdpPeriodEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdpPeriodEnd.HasAssociateLabel = False
        Me.qdpPeriodEnd.Location = New System.Drawing.Point(271, 100)
        Me.qdpPeriodEnd.Name = "qdpPeriodEnd"
        Me.qdpPeriodEnd.Size = New System.Drawing.Size(94, 20)
        Me.qdpPeriodEnd.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.DateWithoutTime
        Me.qdpPeriodEnd.TabIndex = 14
        Me.qdpPeriodEnd.TabStop = False
        Me.qdpPeriodEnd.Value = New Date(2010, 3, 10, 0, 0, 0, 0)
        '
        'cmbDistrict
        '
        Me.cmbDistrict.AssociateLabel = Nothing
        Me.cmbDistrict.AssociateLabelAutoSize = False
        Me.cmbDistrict.AssociateLabelHighlightOnFocus = False
        Me.cmbDistrict.AssociateLabelPadding = 0
        Me.cmbDistrict.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.cmbDistrict.AssociateLabelText = Nothing
        Me.cmbDistrict.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbDistrict.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbDistrict.BackColor = System.Drawing.Color.White
        Me.cmbDistrict.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbDistrict.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDistrict.Editable = True
        Me.cmbDistrict.FormattingEnabled = True
        Me.cmbDistrict.GrowOnGotFocus = False
        Me.cmbDistrict.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbDistrict.HasAssociateLabel = False
        Me.cmbDistrict.IsMasterFile = False
        Me.cmbDistrict.Location = New System.Drawing.Point(101, 9)
        Me.cmbDistrict.Name = "cmbDistrict"
        Me.cmbDistrict.Size = New System.Drawing.Size(45, 21)
        Me.cmbDistrict.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.BorderColor = System.Drawing.Color.Blue
        Me.Label5.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label5.BorderWidth = 1.3!
        Me.Label5.Location = New System.Drawing.Point(4, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label5.Size = New System.Drawing.Size(95, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Date Paid:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.WillDrawBorder = True
        '
        'Label16
        '
        Me.Label16.BorderColor = System.Drawing.Color.Blue
        Me.Label16.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label16.BorderWidth = 1.3!
        Me.Label16.Location = New System.Drawing.Point(371, 104)
        Me.Label16.Name = "Label16"
        Me.Label16.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label16.Size = New System.Drawing.Size(87, 13)
        Me.Label16.TabIndex = 17
        Me.Label16.Text = "Effective Yr/Qtr:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label16.WillDrawBorder = True
        '
        'txtEffYr
        '
        Me.txtEffYr.AllowNegativeNumbers = False
        Me.txtEffYr.AssociateLabel = Nothing
        Me.txtEffYr.AssociateLabelAutoSize = False
        Me.txtEffYr.AssociateLabelHighlightOnFocus = False
        Me.txtEffYr.AssociateLabelPadding = 0
        Me.txtEffYr.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtEffYr.AssociateLabelText = Nothing
        Me.txtEffYr.BackColor = System.Drawing.Color.White
        Me.txtEffYr.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEffYr.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtEffYr.ChangeBackColorOnFocus = True
        Me.txtEffYr.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Filter_None
        Me.txtEffYr.Editable = True
        Me.txtEffYr.EnforceLowerCase = False
        Me.txtEffYr.EnforceNormalCase = False
        Me.txtEffYr.EnforceUpperCase = True
        Me.txtEffYr.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEffYr.HasAssociateLabel = False
        Me.txtEffYr.Location = New System.Drawing.Point(462, 99)
        Me.txtEffYr.MaxLength = 2
        Me.txtEffYr.MoneyPrecision = 2
        Me.txtEffYr.Name = "txtEffYr"
        Me.txtEffYr.Size = New System.Drawing.Size(22, 21)
        Me.txtEffYr.TabIndex = 18
        '
        'txtEffQtr
        '
        Me.txtEffQtr.AllowNegativeNumbers = False
        Me.txtEffQtr.AssociateLabel = Nothing
        Me.txtEffQtr.AssociateLabelAutoSize = False
        Me.txtEffQtr.AssociateLabelHighlightOnFocus = False
        Me.txtEffQtr.AssociateLabelPadding = 0
        Me.txtEffQtr.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtEffQtr.AssociateLabelText = Nothing
        Me.txtEffQtr.BackColor = System.Drawing.Color.White
        Me.txtEffQtr.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEffQtr.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtEffQtr.ChangeBackColorOnFocus = True
        Me.txtEffQtr.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Filter_None
        Me.txtEffQtr.Editable = True
        Me.txtEffQtr.EnforceLowerCase = False
        Me.txtEffQtr.EnforceNormalCase = False
        Me.txtEffQtr.EnforceUpperCase = True
        Me.txtEffQtr.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEffQtr.HasAssociateLabel = False
        Me.txtEffQtr.Location = New System.Drawing.Point(504, 99)
        Me.txtEffQtr.MaxLength = 1
        Me.txtEffQtr.MoneyPrecision = 2
        Me.txtEffQtr.Name = "txtEffQtr"
        Me.txtEffQtr.Size = New System.Drawing.Size(18, 21)
        Me.txtEffQtr.TabIndex = 20
        '
        'txtWarrantNo
        '
        Me.txtWarrantNo.AllowNegativeNumbers = False
        Me.txtWarrantNo.AssociateLabel = Nothing
        Me.txtWarrantNo.AssociateLabelAutoSize = False
        Me.txtWarrantNo.AssociateLabelHighlightOnFocus = False
        Me.txtWarrantNo.AssociateLabelPadding = 0
        Me.txtWarrantNo.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.txtWarrantNo.AssociateLabelText = Nothing
        Me.txtWarrantNo.BackColor = System.Drawing.Color.White
        Me.txtWarrantNo.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtWarrantNo.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtWarrantNo.ChangeBackColorOnFocus = True
        Me.txtWarrantNo.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Numeric_Only
        Me.txtWarrantNo.Editable = True
        Me.txtWarrantNo.EnforceLowerCase = False
        Me.txtWarrantNo.EnforceNormalCase = False
        Me.txtWarrantNo.EnforceUpperCase = False
        Me.txtWarrantNo.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWarrantNo.HasAssociateLabel = False
        Me.txtWarrantNo.Location = New System.Drawing.Point(101, 39)
        Me.txtWarrantNo.MaxLength = 8
        Me.txtWarrantNo.MoneyPrecision = 2
        Me.txtWarrantNo.Name = "txtWarrantNo"
        Me.txtWarrantNo.Size = New System.Drawing.Size(67, 21)
        Me.txtWarrantNo.TabIndex = 5
        '
        'Label18
        '
        Me.Label18.BorderColor = System.Drawing.Color.Blue
        Me.Label18.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label18.BorderWidth = 1.3!
        Me.Label18.Location = New System.Drawing.Point(376, 73)
        Me.Label18.Name = "Label18"
        Me.Label18.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label18.Size = New System.Drawing.Size(82, 13)
        Me.Label18.TabIndex = 15
        Me.Label18.Text = "Pay Location:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label18.WillDrawBorder = True
        '
        'Label13
        '
        Me.Label13.BorderColor = System.Drawing.Color.Blue
        Me.Label13.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label13.BorderWidth = 1.3!
        Me.Label13.Location = New System.Drawing.Point(4, 12)
        Me.Label13.Name = "Label13"
        Me.Label13.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label13.Size = New System.Drawing.Size(95, 13)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "District:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label13.WillDrawBorder = True
        '
        'qlDistrictName
        '
        Me.qlDistrictName.AutoSize = True
        Me.qlDistrictName.BorderColor = System.Drawing.Color.Blue
        Me.qlDistrictName.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlDistrictName.BorderWidth = 1.3!
        Me.qlDistrictName.Location = New System.Drawing.Point(152, 12)
        Me.qlDistrictName.Name = "qlDistrictName"
        Me.qlDistrictName.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlDistrictName.Size = New System.Drawing.Size(70, 13)
        Me.qlDistrictName.TabIndex = 3
        Me.qlDistrictName.Text = "District Name"
        Me.qlDistrictName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.qlDistrictName.WillDrawBorder = True
        '
        'Label3
        '
        Me.Label3.BorderColor = System.Drawing.Color.Blue
        Me.Label3.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label3.BorderWidth = 1.3!
        Me.Label3.Location = New System.Drawing.Point(4, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label3.Size = New System.Drawing.Size(95, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Warrant number:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.WillDrawBorder = True
        '
        'qlEmpName
        '
        Me.qlEmpName.AutoSize = True
        Me.qlEmpName.BorderColor = System.Drawing.Color.Blue
        Me.qlEmpName.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlEmpName.BorderWidth = 1.3!
        Me.qlEmpName.Location = New System.Drawing.Point(371, 43)
        Me.qlEmpName.Name = "qlEmpName"
        Me.qlEmpName.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlEmpName.Size = New System.Drawing.Size(84, 13)
        Me.qlEmpName.TabIndex = 8
        Me.qlEmpName.Text = "Employee Name"
        Me.qlEmpName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.qlEmpName.WillDrawBorder = True
        '
        'Label17
        '
        Me.Label17.BorderColor = System.Drawing.Color.Blue
        Me.Label17.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label17.BorderWidth = 1.3!
        Me.Label17.Location = New System.Drawing.Point(489, 104)
        Me.Label17.Name = "Label17"
        Me.Label17.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label17.Size = New System.Drawing.Size(9, 13)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "/"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label17.WillDrawBorder = True
        '
        'qlWarrantAvailable
        '
        Me.qlWarrantAvailable.AutoSize = True
        Me.qlWarrantAvailable.BorderColor = System.Drawing.Color.Blue
        Me.qlWarrantAvailable.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlWarrantAvailable.BorderWidth = 1.3!
        Me.qlWarrantAvailable.Location = New System.Drawing.Point(171, 43)
        Me.qlWarrantAvailable.Name = "qlWarrantAvailable"
        Me.qlWarrantAvailable.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlWarrantAvailable.Size = New System.Drawing.Size(0, 13)
        Me.qlWarrantAvailable.TabIndex = 8
        Me.qlWarrantAvailable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.qlWarrantAvailable.WillDrawBorder = True
        '
        'Label10
        '
        Me.Label10.BorderColor = System.Drawing.Color.Blue
        Me.Label10.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label10.BorderWidth = 1.3!
        Me.Label10.Location = New System.Drawing.Point(192, 104)
        Me.Label10.Name = "Label10"
        Me.Label10.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label10.Size = New System.Drawing.Size(73, 13)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Period End:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.WillDrawBorder = True
        '
        'Label6
        '
        Me.Label6.BorderColor = System.Drawing.Color.Blue
        Me.Label6.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Label6.BorderWidth = 1.3!
        Me.Label6.Location = New System.Drawing.Point(195, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.OnFocusForeColor = System.Drawing.Color.Blue
        Me.Label6.Size = New System.Drawing.Size(96, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "SSN/Name:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label6.WillDrawBorder = True
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSaveAndReturn, Me.tsbSaveAndStay, Me.ToolStripSeparator1, Me.tsbAdd, Me.ToolStripSeparator5, Me.tsbExit, Me.ToolStripSeparator3, Me.tsbClear, Me.tsbClearAccounts, Me.tsbClearSelectedTab, Me.ToolStripSeparator9, Me.tsbAddAccountRow, Me.tsbRemoveSelectedAccountRow, Me.tsbUpdateSelectedAccountRow, Me.ToolStripSeparator11, Me.tsbRecalculate, Me.ToolStripSeparator10, Me.tsbPrintScreen, Me.tsbGridOutput, Me.tsbStopAccountLookup})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(969, 31)
        Me.tsMain.TabIndex = 3
        Me.tsMain.Text = "ToolStrip1"
        '
        'tsbSaveAndReturn
        '
        Me.tsbSaveAndReturn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSaveAndReturn.Image = CType(resources.GetObject("tsbSaveAndReturn.Image"), System.Drawing.Image)
        Me.tsbSaveAndReturn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSaveAndReturn.Name = "tsbSaveAndReturn"
        Me.tsbSaveAndReturn.Size = New System.Drawing.Size(28, 28)
        Me.tsbSaveAndReturn.Text = "ToolStripButton1"
        '
        'tsbSaveAndStay
        '
        Me.tsbSaveAndStay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSaveAndStay.Image = CType(resources.GetObject("tsbSaveAndStay.Image"), System.Drawing.Image)
        Me.tsbSaveAndStay.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSaveAndStay.Name = "tsbSaveAndStay"
        Me.tsbSaveAndStay.Size = New System.Drawing.Size(28, 28)
        Me.tsbSaveAndStay.Text = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'tsbAdd
        '
        Me.tsbAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAdd.Image = CType(resources.GetObject("tsbAdd.Image"), System.Drawing.Image)
        Me.tsbAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAdd.Name = "tsbAdd"
        Me.tsbAdd.Size = New System.Drawing.Size(28, 28)
        Me.tsbAdd.Text = "ToolStripButton1"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
        '
        'tsbExit
        '
        Me.tsbExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbExit.Image = CType(resources.GetObject("tsbExit.Image"), System.Drawing.Image)
        Me.tsbExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExit.Name = "tsbExit"
        Me.tsbExit.Size = New System.Drawing.Size(28, 28)
        Me.tsbExit.ToolTipText = "Close this form [F12]"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'tsbClear
        '
        Me.tsbClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClear.Image = CType(resources.GetObject("tsbClear.Image"), System.Drawing.Image)
        Me.tsbClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClear.Name = "tsbClear"
        Me.tsbClear.Size = New System.Drawing.Size(28, 28)
        Me.tsbClear.Text = "ToolStripButton1"
        '
        'tsbClearAccounts
        '
        Me.tsbClearAccounts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClearAccounts.Image = CType(resources.GetObject("tsbClearAccounts.Image"), System.Drawing.Image)
        Me.tsbClearAccounts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClearAccounts.Name = "tsbClearAccounts"
        Me.tsbClearAccounts.Size = New System.Drawing.Size(28, 28)
        Me.tsbClearAccounts.Text = "Clear Accounts"
        '
        'tsbClearSelectedTab
        '
        Me.tsbClearSelectedTab.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClearSelectedTab.Image = CType(resources.GetObject("tsbClearSelectedTab.Image"), System.Drawing.Image)
        Me.tsbClearSelectedTab.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClearSelectedTab.Name = "tsbClearSelectedTab"
        Me.tsbClearSelectedTab.Size = New System.Drawing.Size(28, 28)
        Me.tsbClearSelectedTab.Text = "ToolStripButton1"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 31)
        '
        'tsbAddAccountRow
        '
        Me.tsbAddAccountRow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAddAccountRow.Image = CType(resources.GetObject("tsbAddAccountRow.Image"), System.Drawing.Image)
        Me.tsbAddAccountRow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddAccountRow.Name = "tsbAddAccountRow"
        Me.tsbAddAccountRow.Size = New System.Drawing.Size(28, 28)
        Me.tsbAddAccountRow.Text = "ToolStripButton1"
        '
        'tsbRemoveSelectedAccountRow
        '
        Me.tsbRemoveSelectedAccountRow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRemoveSelectedAccountRow.Image = CType(resources.GetObject("tsbRemoveSelectedAccountRow.Image"), System.Drawing.Image)
        Me.tsbRemoveSelectedAccountRow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRemoveSelectedAccountRow.Name = "tsbRemoveSelectedAccountRow"
        Me.tsbRemoveSelectedAccountRow.Size = New System.Drawing.Size(28, 28)
        Me.tsbRemoveSelectedAccountRow.Text = "Remove Selected Account Row"
        '
        'tsbUpdateSelectedAccountRow
        '
        Me.tsbUpdateSelectedAccountRow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbUpdateSelectedAccountRow.Image = CType(resources.GetObject("tsbUpdateSelectedAccountRow.Image"), System.Drawing.Image)
        Me.tsbUpdateSelectedAccountRow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUpdateSelectedAccountRow.Name = "tsbUpdateSelectedAccountRow"
        Me.tsbUpdateSelectedAccountRow.Size = New System.Drawing.Size(28, 28)
        Me.tsbUpdateSelectedAccountRow.Text = "ToolStripButton1"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 31)
        '
        'tsbRecalculate
        '
        Me.tsbRecalculate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRecalculate.Image = CType(resources.GetObject("tsbRecalculate.Image"), System.Drawing.Image)
        Me.tsbRecalculate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRecalculate.Name = "tsbRecalculate"
        Me.tsbRecalculate.Size = New System.Drawing.Size(28, 28)
        Me.tsbRecalculate.Text = "ToolStripButton1"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 31)
        '
        'tsbPrintScreen
        '
        Me.tsbPrintScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintScreen.Image = CType(resources.GetObject("tsbPrintScreen.Image"), System.Drawing.Image)
        Me.tsbPrintScreen.ImageTransparentColor = System.Drawing.Color.Magenta

        Call InitializeComponentPart2()
        Call InitializeComponentPart3()
        Call InitializeComponentPart4()
        Call InitializeComponentPart5()
        Call InitializeComponentPart6()

    End Sub

End Class
