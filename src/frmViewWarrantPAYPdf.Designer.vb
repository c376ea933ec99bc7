<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewWarrantPAYPdf
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmViewWarrantPAYPdf))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tmrCloseProgress = New System.Windows.Forms.Timer(Me.components)
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbGetList = New System.Windows.Forms.ToolStripButton()
        Me.tsbViewWarrant = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbReset = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmShowStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmGetList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmViewWarrant = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrSearchFocus = New System.Windows.Forms.Timer(Me.components)
        Me.qtbSSN = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel3 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.cboDistricts = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qgDocs = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.colWarrant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDocID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDocDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFileType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUpload = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colViewedCount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRemoteUserID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLastViewed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.qdpFrom = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Me.qdpTo = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Me.TeltanorLabel4 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel5 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.TeltanorLabel6 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtbWarrant = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.tmrShowMe = New System.Windows.Forms.Timer(Me.components)
        Me.tsMain.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.qgDocs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrCloseProgress
        '
        Me.tmrCloseProgress.Interval = 250
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbGetList, Me.tsbViewWarrant, Me.ToolStripSeparator6, Me.tsbClose, Me.ToolStripSeparator4, Me.tsbSearch, Me.ToolStripSeparator8, Me.tsbReset, Me.tsbPrintScreen})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(958, 31)
        Me.tsMain.TabIndex = 12
        Me.tsMain.Text = "ToolStrip1"
        '
        'tsbGetList
        '
        Me.tsbGetList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGetList.Image = CType(resources.GetObject("tsbGetList.Image"), System.Drawing.Image)
        Me.tsbGetList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGetList.Name = "tsbGetList"
        Me.tsbGetList.Size = New System.Drawing.Size(28, 28)
        Me.tsbGetList.Text = "ToolStripButton1"
        '
        'tsbViewWarrant
        '
        Me.tsbViewWarrant.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbViewWarrant.Image = CType(resources.GetObject("tsbViewWarrant.Image"), System.Drawing.Image)
        Me.tsbViewWarrant.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbViewWarrant.Name = "tsbViewWarrant"
        Me.tsbViewWarrant.Size = New System.Drawing.Size(28, 28)
        Me.tsbViewWarrant.Text = "ToolStripButton1"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 31)
        '
        'tsbClose
        '
        Me.tsbClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClose.Image = CType(resources.GetObject("tsbClose.Image"), System.Drawing.Image)
        Me.tsbClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClose.Name = "tsbClose"
        Me.tsbClose.Size = New System.Drawing.Size(28, 28)
        Me.tsbClose.Text = "ToolStripButton1"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'tsbSearch
        '
        Me.tsbSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSearch.Image = CType(resources.GetObject("tsbSearch.Image"), System.Drawing.Image)
        Me.tsbSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSearch.Name = "tsbSearch"
        Me.tsbSearch.Size = New System.Drawing.Size(28, 28)
        Me.tsbSearch.Text = "ToolStripButton1"
        Me.tsbSearch.Visible = False
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 31)
        Me.ToolStripSeparator8.Visible = False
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
        'tsbPrintScreen
        '
        Me.tsbPrintScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintScreen.Image = CType(resources.GetObject("tsbPrintScreen.Image"), System.Drawing.Image)
        Me.tsbPrintScreen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrintScreen.Name = "tsbPrintScreen"
        Me.tsbPrintScreen.Size = New System.Drawing.Size(28, 28)
        Me.tsbPrintScreen.Text = "ToolStripButton3"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmOptions})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(958, 24)
        Me.MenuStrip1.TabIndex = 11
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmShowStatus, Me.ToolStripSeparator1, Me.tsmClose})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(35, 20)
        Me.tsmFile.Text = "&File"
        '
        'tsmShowStatus
        '
        Me.tsmShowStatus.Name = "tsmShowStatus"
        Me.tsmShowStatus.ShortcutKeyDisplayString = "Ctrl+F12"
        Me.tsmShowStatus.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.tsmShowStatus.Size = New System.Drawing.Size(195, 22)
        Me.tsmShowStatus.Text = "&Show Status"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(192, 6)
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.ShortcutKeyDisplayString = "F12"
        Me.tsmClose.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmClose.Size = New System.Drawing.Size(195, 22)
        Me.tsmClose.Text = "&Close"
        '
        'tsmOptions
        '
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSearch, Me.tsmGetList, Me.tsmViewWarrant, Me.ToolStripSeparator3, Me.tsmReset, Me.tsmPrintScreen})
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Size = New System.Drawing.Size(56, 20)
        Me.tsmOptions.Text = "&Options"
        '
        'tsmSearch
        '
        Me.tsmSearch.Name = "tsmSearch"
        Me.tsmSearch.ShortcutKeyDisplayString = ""
        Me.tsmSearch.Size = New System.Drawing.Size(243, 22)
        Me.tsmSearch.Text = "Searc&h for Employee"
        Me.tsmSearch.Visible = False
        '
        'tsmGetList
        '
        Me.tsmGetList.Name = "tsmGetList"
        Me.tsmGetList.ShortcutKeyDisplayString = "F3"
        Me.tsmGetList.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.tsmGetList.Size = New System.Drawing.Size(243, 22)
        Me.tsmGetList.Text = "Get List of Warrants"
        '
        'tsmViewWarrant
        '
        Me.tsmViewWarrant.Name = "tsmViewWarrant"
        Me.tsmViewWarrant.ShortcutKeyDisplayString = "Ctrl+W"
        Me.tsmViewWarrant.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.tsmViewWarrant.Size = New System.Drawing.Size(243, 22)
        Me.tsmViewWarrant.Text = "View Warrant Document"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(240, 6)
        '
        'tsmReset
        '
        Me.tsmReset.Name = "tsmReset"
        Me.tsmReset.ShortcutKeyDisplayString = "Ctrl+R"
        Me.tsmReset.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.tsmReset.Size = New System.Drawing.Size(243, 22)
        Me.tsmReset.Text = "Cl&ear Screen"
        '
        'tsmPrintScreen
        '
        Me.tsmPrintScreen.Name = "tsmPrintScreen"
        Me.tsmPrintScreen.ShortcutKeyDisplayString = "F11"
        Me.tsmPrintScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrintScreen.Size = New System.Drawing.Size(243, 22)
        Me.tsmPrintScreen.Text = "&Print Screen"
        '
        'tmrSearchFocus
        '
        Me.tmrSearchFocus.Enabled = True
        Me.tmrSearchFocus.Interval = 1
        '
        'qtbSSN
        '
        Me.qtbSSN.AllowNegativeNumbers = False
        Me.qtbSSN.AssociateLabel = Nothing
        Me.qtbSSN.AssociateLabelAutoSize = False
        Me.qtbSSN.AssociateLabelHighlightOnFocus = False
        Me.qtbSSN.AssociateLabelPadding = 0
        Me.qtbSSN.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.AboveLabelFlushRight
        Me.qtbSSN.AssociateLabelText = Nothing
        Me.qtbSSN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbSSN.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbSSN.ChangeBackColorOnFocus = True
        Me.qtbSSN.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Integer
        Me.qtbSSN.Editable = True
        Me.qtbSSN.EnforceLowerCase = False
        Me.qtbSSN.EnforceNormalCase = False
        Me.qtbSSN.EnforceUpperCase = False
        Me.qtbSSN.HasAssociateLabel = False
        Me.qtbSSN.Location = New System.Drawing.Point(234, 120)
        Me.qtbSSN.MaxLength = 9
        Me.qtbSSN.MoneyPrecision = CType(2, Short)
        Me.qtbSSN.Name = "qtbSSN"
        Me.qtbSSN.Size = New System.Drawing.Size(95, 20)
        Me.qtbSSN.TabIndex = 5
        '
        'TeltanorLabel3
        '
        Me.TeltanorLabel3.AutoSize = True
        Me.TeltanorLabel3.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel3.BorderWidth = 1.3!
        Me.TeltanorLabel3.Location = New System.Drawing.Point(234, 101)
        Me.TeltanorLabel3.Name = "TeltanorLabel3"
        Me.TeltanorLabel3.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel3.Size = New System.Drawing.Size(78, 13)
        Me.TeltanorLabel3.TabIndex = 4
        Me.TeltanorLabel3.Text = "Employee SSN"
        Me.TeltanorLabel3.WillDrawBorder = True
        '
        'TeltanorLabel1
        '
        Me.TeltanorLabel1.AutoSize = True
        Me.TeltanorLabel1.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel1.BorderWidth = 1.3!
        Me.TeltanorLabel1.Location = New System.Drawing.Point(72, 101)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.Size = New System.Drawing.Size(39, 13)
        Me.TeltanorLabel1.TabIndex = 0
        Me.TeltanorLabel1.Text = "District"
        Me.TeltanorLabel1.WillDrawBorder = True
        '
        'cboDistricts
        '
        Me.cboDistricts.AssociateLabel = Nothing
        Me.cboDistricts.AssociateLabelAutoSize = False
        Me.cboDistricts.AssociateLabelHighlightOnFocus = False
        Me.cboDistricts.AssociateLabelPadding = 0
        Me.cboDistricts.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.AboveLabelFlushRight
        Me.cboDistricts.AssociateLabelText = Nothing
        Me.cboDistricts.BackColor = System.Drawing.Color.White
        Me.cboDistricts.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboDistricts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDistricts.Editable = True
        Me.cboDistricts.FormattingEnabled = True
        Me.cboDistricts.GrowOnGotFocus = False
        Me.cboDistricts.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cboDistricts.HasAssociateLabel = False
        Me.cboDistricts.IsMasterFile = False
        Me.cboDistricts.Location = New System.Drawing.Point(72, 120)
        Me.cboDistricts.Name = "cboDistricts"
        Me.cboDistricts.Size = New System.Drawing.Size(39, 21)
        Me.cboDistricts.TabIndex = 1
        '
        'qgDocs
        '
        Me.qgDocs.AllowAddNew = False
        Me.qgDocs.AllowUserToAddRows = False
        Me.qgDocs.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qgDocs.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.qgDocs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.qgDocs.ChangeCellOnRightClick = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgDocs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.qgDocs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.qgDocs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colWarrant, Me.colDocID, Me.colDocDate, Me.colDesc, Me.colFileType, Me.colUpload, Me.colViewedCount, Me.colRemoteUserID, Me.colLastViewed})
        Me.qgDocs.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.Empty
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgDocs.DefaultCellStyle = DataGridViewCellStyle4
        Me.qgDocs.Editable = False
        Me.qgDocs.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.qgDocs.FileSaveLocation = ""
        Me.qgDocs.GlobalGLDSYSDistrict = Nothing
        Me.qgDocs.GridBold = False
        Me.qgDocs.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgDocs.GrowingCombo = False
        Me.qgDocs.HeaderBold = False
        Me.qgDocs.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgDocs.ImportBypassRowsWithDuplicateData = False
        Me.qgDocs.ImportColumns = 0
        Me.qgDocs.ImportMaximumRows = 10000
        Me.qgDocs.InterceptTabs = True
        Me.qgDocs.JustCalculateNoOfPages = False
        Me.qgDocs.Location = New System.Drawing.Point(27, 187)
        Me.qgDocs.MultiSelect = False
        Me.qgDocs.Name = "qgDocs"
        Me.qgDocs.Persistence = False
        Me.qgDocs.PresetNewAccountClassColumnWithWildCards = False
        Me.qgDocs.ReadOnly = True
        Me.qgDocs.RowHeight = 22
        Me.qgDocs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.qgDocs.Size = New System.Drawing.Size(903, 316)
        Me.qgDocs.SmartCombo = False
        Me.qgDocs.TabIndex = 10
        Me.qgDocs.WordWrap = True
        '
        'colWarrant
        '
        Me.colWarrant.HeaderText = "Warrant #"
        Me.colWarrant.Name = "colWarrant"
        Me.colWarrant.ReadOnly = True
        '
        'colDocID
        '
        Me.colDocID.HeaderText = "Document ID"
        Me.colDocID.Name = "colDocID"
        Me.colDocID.ReadOnly = True
        '
        'colDocDate
        '
        Me.colDocDate.HeaderText = "Document Date"
        Me.colDocDate.Name = "colDocDate"
        Me.colDocDate.ReadOnly = True
        Me.colDocDate.Width = 120
        '
        'colDesc
        '
        Me.colDesc.HeaderText = "Description"
        Me.colDesc.Name = "colDesc"
        Me.colDesc.ReadOnly = True
        Me.colDesc.Width = 200
        '
        'colFileType
        '
        Me.colFileType.HeaderText = "File Type"
        Me.colFileType.Name = "colFileType"
        Me.colFileType.ReadOnly = True
        Me.colFileType.Width = 75
        '
        'colUpload
        '
        Me.colUpload.HeaderText = "Upload"
        Me.colUpload.Name = "colUpload"
        Me.colUpload.ReadOnly = True
        '
        'colViewedCount
        '
        Me.colViewedCount.HeaderText = "Viewed Count"
        Me.colViewedCount.Name = "colViewedCount"
        Me.colViewedCount.ReadOnly = True
        Me.colViewedCount.Width = 105
        '
        'colRemoteUserID
        '
        Me.colRemoteUserID.HeaderText = "Remote User ID"
        Me.colRemoteUserID.Name = "colRemoteUserID"
        Me.colRemoteUserID.ReadOnly = True
        Me.colRemoteUserID.Width = 110
        '
        'colLastViewed
        '
        Me.colLastViewed.HeaderText = "Last Viewed"
        Me.colLastViewed.Name = "colLastViewed"
        Me.colLastViewed.ReadOnly = True
        Me.colLastViewed.Width = 120
        '
        'qdpFrom
        '
        Me.qdpFrom.AssociateLabel = Nothing
        Me.qdpFrom.AssociateLabelAutoSize = False
        Me.qdpFrom.AssociateLabelHighlightOnFocus = False
        Me.qdpFrom.AssociateLabelPadding = 0
        Me.qdpFrom.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.AboveLabelFlushRight
        Me.qdpFrom.AssociateLabelText = Nothing
        Me.qdpFrom.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdpFrom.CustomFormat = "MM/dd/yyyy"
        Me.qdpFrom.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.NO_DATE
        Me.qdpFrom.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ShortDate
        Me.qdpFrom.Editable = True
        Me.qdpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdpFrom.HasAssociateLabel = False
        Me.qdpFrom.Location = New System.Drawing.Point(352, 119)
        Me.qdpFrom.Name = "qdpFrom"
        Me.qdpFrom.Size = New System.Drawing.Size(94, 20)
        Me.qdpFrom.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.Standard
        Me.qdpFrom.TabIndex = 7
        Me.qdpFrom.TabStop = False
        Me.qdpFrom.Value = New Date(2010, 2, 3, 0, 0, 0, 0)
        '
        'qdpTo
        '
        Me.qdpTo.AssociateLabel = Nothing
        Me.qdpTo.AssociateLabelAutoSize = False
        Me.qdpTo.AssociateLabelHighlightOnFocus = False
        Me.qdpTo.AssociateLabelPadding = 0
        Me.qdpTo.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.AboveLabelFlushRight
        Me.qdpTo.AssociateLabelText = Nothing
        Me.qdpTo.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdpTo.CustomFormat = "MM/dd/yyyy"
        Me.qdpTo.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.NO_DATE
        Me.qdpTo.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ShortDate
        Me.qdpTo.Editable = True
        Me.qdpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdpTo.HasAssociateLabel = False
        Me.qdpTo.Location = New System.Drawing.Point(470, 119)
        Me.qdpTo.Name = "qdpTo"
        Me.qdpTo.Size = New System.Drawing.Size(94, 20)
        Me.qdpTo.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.Standard
        Me.qdpTo.TabIndex = 9
        Me.qdpTo.TabStop = False
        Me.qdpTo.Value = New Date(2010, 2, 3, 0, 0, 0, 0)
        '
        'TeltanorLabel4
        '
        Me.TeltanorLabel4.AutoSize = True
        Me.TeltanorLabel4.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel4.BorderWidth = 1.3!
        Me.TeltanorLabel4.Location = New System.Drawing.Point(352, 101)
        Me.TeltanorLabel4.Name = "TeltanorLabel4"
        Me.TeltanorLabel4.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel4.Size = New System.Drawing.Size(30, 13)
        Me.TeltanorLabel4.TabIndex = 6
        Me.TeltanorLabel4.Text = "From"
        Me.TeltanorLabel4.WillDrawBorder = True
        '
        'TeltanorLabel5
        '
        Me.TeltanorLabel5.AutoSize = True
        Me.TeltanorLabel5.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel5.BorderWidth = 1.3!
        Me.TeltanorLabel5.Location = New System.Drawing.Point(470, 101)
        Me.TeltanorLabel5.Name = "TeltanorLabel5"
        Me.TeltanorLabel5.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel5.Size = New System.Drawing.Size(20, 13)
        Me.TeltanorLabel5.TabIndex = 8
        Me.TeltanorLabel5.Text = "To"
        Me.TeltanorLabel5.WillDrawBorder = True
        '
        'TeltanorLabel6
        '
        Me.TeltanorLabel6.AutoSize = True
        Me.TeltanorLabel6.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel6.BorderWidth = 1.3!
        Me.TeltanorLabel6.Location = New System.Drawing.Point(123, 101)
        Me.TeltanorLabel6.Name = "TeltanorLabel6"
        Me.TeltanorLabel6.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel6.Size = New System.Drawing.Size(55, 13)
        Me.TeltanorLabel6.TabIndex = 2
        Me.TeltanorLabel6.Text = "Warrant #"
        Me.TeltanorLabel6.WillDrawBorder = True
        '
        'qtbWarrant
        '
        Me.qtbWarrant.AllowNegativeNumbers = False
        Me.qtbWarrant.AssociateLabel = Nothing
        Me.qtbWarrant.AssociateLabelAutoSize = False
        Me.qtbWarrant.AssociateLabelHighlightOnFocus = False
        Me.qtbWarrant.AssociateLabelPadding = 0
        Me.qtbWarrant.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.AboveLabelFlushRight
        Me.qtbWarrant.AssociateLabelText = Nothing
        Me.qtbWarrant.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrant.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbWarrant.ChangeBackColorOnFocus = True
        Me.qtbWarrant.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Integer
        Me.qtbWarrant.Editable = True
        Me.qtbWarrant.EnforceLowerCase = False
        Me.qtbWarrant.EnforceNormalCase = False
        Me.qtbWarrant.EnforceUpperCase = False
        Me.qtbWarrant.HasAssociateLabel = False
        Me.qtbWarrant.Location = New System.Drawing.Point(123, 120)
        Me.qtbWarrant.MaxLength = 8
        Me.qtbWarrant.MoneyPrecision = CType(2, Short)
        Me.qtbWarrant.Name = "qtbWarrant"
        Me.qtbWarrant.Size = New System.Drawing.Size(95, 20)
        Me.qtbWarrant.TabIndex = 3
        '
        'frmViewWarrantPAYPdf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(958, 579)
        Me.Controls.Add(Me.qgDocs)
        Me.Controls.Add(Me.qdpTo)
        Me.Controls.Add(Me.qdpFrom)
        Me.Controls.Add(Me.qtbSSN)
        Me.Controls.Add(Me.qtbWarrant)
        Me.Controls.Add(Me.TeltanorLabel3)
        Me.Controls.Add(Me.TeltanorLabel1)
        Me.Controls.Add(Me.TeltanorLabel4)
        Me.Controls.Add(Me.TeltanorLabel6)
        Me.Controls.Add(Me.cboDistricts)
        Me.Controls.Add(Me.TeltanorLabel5)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "frmViewWarrantPAYPdf"
        Me.Text = "View PAY Warrant/DD On-line Image (WARPYV)"
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.qgDocs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tmrCloseProgress As System.Windows.Forms.Timer
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbViewWarrant As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbReset As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPrintScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmShowStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmViewWarrant As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrSearchFocus As System.Windows.Forms.Timer
    Friend WithEvents cboDistricts As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel3 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtbSSN As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qgDocs As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents tsbGetList As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmGetList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents qdpFrom As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents qdpTo As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents TeltanorLabel4 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel5 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel6 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtbWarrant As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents colWarrant As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDocID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDocDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFileType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUpload As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colViewedCount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRemoteUserID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLastViewed As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tmrShowMe As System.Windows.Forms.Timer
End Class
