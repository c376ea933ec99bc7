<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmpSearch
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
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmpSearch))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmShowStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSearchBySSN = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSearchByExternalRef = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSearchByName = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSelectHighlighted = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmReturn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmGridOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.grpResults = New System.Windows.Forms.GroupBox()
        Me.grdResults = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHistoryName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPreferredName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDistrict = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colG = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSite = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLG = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTerminated = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWorkPhone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grpSelectEmployee = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cmbRecentlyViewed1 = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboDistricts = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.lblExtRefCaption = New System.Windows.Forms.Label()
        Me.lblSSNCaption = New System.Windows.Forms.Label()
        Me.chkTerminated = New System.Windows.Forms.CheckBox()
        Me.tabSearch = New System.Windows.Forms.TabControl()
        Me.tpSSN = New System.Windows.Forms.TabPage()
        Me.mskSSN = New System.Windows.Forms.MaskedTextBox()
        Me.tpExtRef = New System.Windows.Forms.TabPage()
        Me.txtExtRef = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.tpName = New System.Windows.Forms.TabPage()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsdSearch = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmSSN = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmExtRef = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmName = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbReturn = New System.Windows.Forms.ToolStripButton()
        Me.tsbSearch = New System.Windows.Forms.ToolStripButton()
        Me.tsbSelect = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbGridOutput = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbFirst = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrevious = New System.Windows.Forms.ToolStripButton()
        Me.tsbNext = New System.Windows.Forms.ToolStripButton()
        Me.tsbLast = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.grpResults.SuspendLayout()
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSelectEmployee.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tabSearch.SuspendLayout()
        Me.tpSSN.SuspendLayout()
        Me.tpExtRef.SuspendLayout()
        Me.tpName.SuspendLayout()
        Me.tsMain.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuOptions, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(679, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmShowStatus, Me.ToolStripMenuItem1, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "&File"
        '
        'tsmShowStatus
        '
        Me.tsmShowStatus.Name = "tsmShowStatus"
        Me.tsmShowStatus.ShortcutKeyDisplayString = "Ctrl+F12"
        Me.tsmShowStatus.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.tsmShowStatus.Size = New System.Drawing.Size(195, 22)
        Me.tsmShowStatus.Text = "Show Status"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(192, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.ShortcutKeyDisplayString = "F12"
        Me.mnuExit.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.mnuExit.Size = New System.Drawing.Size(195, 22)
        Me.mnuExit.Text = "Exit"
        '
        'mnuOptions
        '
        Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSearchBySSN, Me.tsmSearchByExternalRef, Me.tsmSearchByName, Me.ToolStripSeparator5, Me.tsmSearch, Me.tsmSelectHighlighted, Me.tsmReturn, Me.ToolStripSeparator9, Me.tsmFirst, Me.tsmPrevious, Me.tsmNext, Me.tsmLast, Me.ToolStripSeparator2, Me.tsmGridOutput, Me.tsmPrintScreen, Me.ToolStripMenuItem2})
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(56, 20)
        Me.mnuOptions.Text = "&Options"
        '
        'tsmSearchBySSN
        '
        Me.tsmSearchBySSN.Name = "tsmSearchBySSN"
        Me.tsmSearchBySSN.ShortcutKeyDisplayString = "Ctrl+Alt+S"
        Me.tsmSearchBySSN.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsmSearchBySSN.Size = New System.Drawing.Size(255, 22)
        Me.tsmSearchBySSN.Text = "Search by SSN"
        '
        'tsmSearchByExternalRef
        '
        Me.tsmSearchByExternalRef.Name = "tsmSearchByExternalRef"
        Me.tsmSearchByExternalRef.ShortcutKeyDisplayString = "Ctrl+Alt+E"
        Me.tsmSearchByExternalRef.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.tsmSearchByExternalRef.Size = New System.Drawing.Size(255, 22)
        Me.tsmSearchByExternalRef.Text = "Search by External Ref"
        '
        'tsmSearchByName
        '
        Me.tsmSearchByName.Name = "tsmSearchByName"
        Me.tsmSearchByName.ShortcutKeyDisplayString = "Ctrl+Alt+N"
        Me.tsmSearchByName.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.tsmSearchByName.Size = New System.Drawing.Size(255, 22)
        Me.tsmSearchByName.Text = "Search by Name"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(252, 6)
        '
        'tsmSearch
        '
        Me.tsmSearch.Name = "tsmSearch"
        Me.tsmSearch.ShortcutKeyDisplayString = "F3"
        Me.tsmSearch.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.tsmSearch.Size = New System.Drawing.Size(255, 22)
        Me.tsmSearch.Text = "Search"
        '
        'tsmSelectHighlighted
        '
        Me.tsmSelectHighlighted.Name = "tsmSelectHighlighted"
        Me.tsmSelectHighlighted.ShortcutKeyDisplayString = "F4"
        Me.tsmSelectHighlighted.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.tsmSelectHighlighted.Size = New System.Drawing.Size(255, 22)
        Me.tsmSelectHighlighted.Text = "Select Highlighted"
        '
        'tsmReturn
        '
        Me.tsmReturn.Name = "tsmReturn"
        Me.tsmReturn.ShortcutKeyDisplayString = "F2"
        Me.tsmReturn.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.tsmReturn.Size = New System.Drawing.Size(255, 22)
        Me.tsmReturn.Text = "Return Selected Employee"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(252, 6)
        '
        'tsmFirst
        '
        Me.tsmFirst.Name = "tsmFirst"
        Me.tsmFirst.ShortcutKeyDisplayString = "F5"
        Me.tsmFirst.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.tsmFirst.Size = New System.Drawing.Size(255, 22)
        Me.tsmFirst.Text = "First employee"
        '
        'tsmPrevious
        '
        Me.tsmPrevious.Name = "tsmPrevious"
        Me.tsmPrevious.ShortcutKeyDisplayString = "Shift+F5"
        Me.tsmPrevious.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.tsmPrevious.Size = New System.Drawing.Size(255, 22)
        Me.tsmPrevious.Text = "Previous employee"
        '
        'tsmNext
        '
        Me.tsmNext.Name = "tsmNext"
        Me.tsmNext.ShortcutKeyDisplayString = "Shift+F6"
        Me.tsmNext.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.tsmNext.Size = New System.Drawing.Size(255, 22)
        Me.tsmNext.Text = "Next employee"
        '
        'tsmLast
        '
        Me.tsmLast.Name = "tsmLast"
        Me.tsmLast.ShortcutKeyDisplayString = "F6"
        Me.tsmLast.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.tsmLast.Size = New System.Drawing.Size(255, 22)
        Me.tsmLast.Text = "Last employee"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(252, 6)
        '
        'tsmGridOutput
        '
        Me.tsmGridOutput.Name = "tsmGridOutput"
        Me.tsmGridOutput.ShortcutKeyDisplayString = "Shift+F11"
        Me.tsmGridOutput.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.tsmGridOutput.Size = New System.Drawing.Size(255, 22)
        Me.tsmGridOutput.Text = "Grid Output"
        '
        'tsmPrintScreen
        '
        Me.tsmPrintScreen.Name = "tsmPrintScreen"
        Me.tsmPrintScreen.ShortcutKeyDisplayString = "F11"
        Me.tsmPrintScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrintScreen.Size = New System.Drawing.Size(255, 22)
        Me.tsmPrintScreen.Text = "Print Screen"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(252, 6)
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(40, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'tsmAbout
        '
        Me.tsmAbout.Name = "tsmAbout"
        Me.tsmAbout.ShortcutKeyDisplayString = "Shift+F12"
        Me.tsmAbout.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.tsmAbout.Size = New System.Drawing.Size(169, 22)
        Me.tsmAbout.Text = "About"
        '
        'grpResults
        '
        Me.grpResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpResults.Controls.Add(Me.grdResults)
        Me.grpResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpResults.Location = New System.Drawing.Point(12, 227)
        Me.grpResults.Name = "grpResults"
        Me.grpResults.Size = New System.Drawing.Size(651, 368)
        Me.grpResults.TabIndex = 59
        Me.grpResults.TabStop = False
        Me.grpResults.Text = "Search Results [Double-Click or Press F4 to select the highlighted employee]"
        '
        'grdResults
        '
        Me.grdResults.AllowAddNew = False
        Me.grdResults.AllowUserToAddRows = False
        Me.grdResults.AllowUserToDeleteRows = False
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.grdResults.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
        Me.grdResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdResults.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdResults.ChangeCellOnRightClick = False
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdResults.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.grdResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdResults.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.colHistoryName, Me.colPreferredName, Me.colDistrict, Me.DataGridViewTextBoxColumn2, Me.colG, Me.colTY, Me.colSite, Me.colBU, Me.colRC, Me.colLG, Me.colTerminated, Me.colWorkPhone})
        Me.grdResults.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.SimpleGrid
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdResults.DefaultCellStyle = DataGridViewCellStyle15
        Me.grdResults.Editable = False
        Me.grdResults.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdResults.FileSaveLocation = Nothing
        Me.grdResults.GlobalGLDSYSDistrict = Nothing
        Me.grdResults.GridBold = False
        Me.grdResults.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdResults.GrowingCombo = False
        Me.grdResults.HeaderBold = False
        Me.grdResults.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdResults.ImportBypassRowsWithDuplicateData = False
        Me.grdResults.ImportColumns = 0
        Me.grdResults.ImportMaximumRows = 10000
        Me.grdResults.InterceptTabs = True
        Me.grdResults.JustCalculateNoOfPages = False
        Me.grdResults.Location = New System.Drawing.Point(21, 19)
        Me.grdResults.Name = "grdResults"
        Me.grdResults.Persistence = False
        Me.grdResults.PresetNewAccountClassColumnWithWildCards = False
        Me.grdResults.RowHeadersWidth = 25
        Me.grdResults.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdResults.RowHeight = 22
        Me.grdResults.Size = New System.Drawing.Size(613, 324)
        Me.grdResults.SmartCombo = False
        Me.grdResults.TabIndex = 0
        Me.grdResults.WordWrap = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 10
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 150
        '
        'colHistoryName
        '
        Me.colHistoryName.HeaderText = "History Name"
        Me.colHistoryName.Name = "colHistoryName"
        Me.colHistoryName.ReadOnly = True
        Me.colHistoryName.Visible = False
        '
        'colPreferredName
        '
        Me.colPreferredName.HeaderText = "Preferred Name"
        Me.colPreferredName.Name = "colPreferredName"
        Me.colPreferredName.ReadOnly = True
        Me.colPreferredName.Visible = False
        '
        'colDistrict
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colDistrict.DefaultCellStyle = DataGridViewCellStyle16
        Me.colDistrict.HeaderText = "Dist"
        Me.colDistrict.Name = "colDistrict"
        Me.colDistrict.Visible = False
        Me.colDistrict.Width = 35
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 85
        '
        'colG
        '
        Me.colG.HeaderText = "G"
        Me.colG.MaxInputLength = 6
        Me.colG.Name = "colG"
        Me.colG.ReadOnly = True
        Me.colG.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colG.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colG.Width = 30
        '
        'colTY
        '
        Me.colTY.HeaderText = "Ty"
        Me.colTY.MaxInputLength = 2
        Me.colTY.Name = "colTY"
        Me.colTY.Width = 35
        '
        'colSite
        '
        Me.colSite.HeaderText = "Site"
        Me.colSite.MaxInputLength = 4
        Me.colSite.Name = "colSite"
        Me.colSite.Width = 50
        '
        'colBU
        '
        Me.colBU.HeaderText = "BU"
        Me.colBU.MaxInputLength = 2
        Me.colBU.Name = "colBU"
        Me.colBU.Width = 35
        '
        'colRC
        '
        Me.colRC.HeaderText = "RC"
        Me.colRC.MaxInputLength = 2
        Me.colRC.Name = "colRC"
        Me.colRC.Width = 35
        '
        'colLG
        '
        Me.colLG.HeaderText = "LG"
        Me.colLG.MaxInputLength = 2
        Me.colLG.Name = "colLG"
        Me.colLG.Width = 35
        '
        'colTerminated
        '
        Me.colTerminated.HeaderText = "Terminated"
        Me.colTerminated.MaxInputLength = 10
        Me.colTerminated.Name = "colTerminated"
        '
        'colWorkPhone
        '
        Me.colWorkPhone.HeaderText = "Work Phone"
        Me.colWorkPhone.Name = "colWorkPhone"
        Me.colWorkPhone.Width = 130
        '
        'grpSelectEmployee
        '
        Me.grpSelectEmployee.BackColor = System.Drawing.SystemColors.Control
        Me.grpSelectEmployee.Controls.Add(Me.GroupBox4)
        Me.grpSelectEmployee.Controls.Add(Me.Label1)
        Me.grpSelectEmployee.Controls.Add(Me.cboDistricts)
        Me.grpSelectEmployee.Controls.Add(Me.lblExtRefCaption)
        Me.grpSelectEmployee.Controls.Add(Me.lblSSNCaption)
        Me.grpSelectEmployee.Controls.Add(Me.chkTerminated)
        Me.grpSelectEmployee.Controls.Add(Me.tabSearch)
        Me.grpSelectEmployee.Location = New System.Drawing.Point(12, 87)
        Me.grpSelectEmployee.Name = "grpSelectEmployee"
        Me.grpSelectEmployee.Size = New System.Drawing.Size(488, 124)
        Me.grpSelectEmployee.TabIndex = 58
        Me.grpSelectEmployee.TabStop = False
        Me.grpSelectEmployee.Text = "Search Panel"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmbRecentlyViewed1)
        Me.GroupBox4.Location = New System.Drawing.Point(226, 43)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(248, 44)
        Me.GroupBox4.TabIndex = 6
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Selected Employee/List"
        '
        'cmbRecentlyViewed1
        '
        Me.cmbRecentlyViewed1.AssociateLabel = Nothing
        Me.cmbRecentlyViewed1.AssociateLabelAutoSize = False
        Me.cmbRecentlyViewed1.AssociateLabelHighlightOnFocus = False
        Me.cmbRecentlyViewed1.AssociateLabelPadding = 0
        Me.cmbRecentlyViewed1.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.DefaultPosition
        Me.cmbRecentlyViewed1.AssociateLabelText = Nothing
        Me.cmbRecentlyViewed1.BackColor = System.Drawing.Color.White
        Me.cmbRecentlyViewed1.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbRecentlyViewed1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRecentlyViewed1.Editable = True
        Me.cmbRecentlyViewed1.FormattingEnabled = True
        Me.cmbRecentlyViewed1.GrowOnGotFocus = False
        Me.cmbRecentlyViewed1.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbRecentlyViewed1.HasAssociateLabel = False
        Me.cmbRecentlyViewed1.IsMasterFile = False
        Me.cmbRecentlyViewed1.Location = New System.Drawing.Point(6, 17)
        Me.cmbRecentlyViewed1.Name = "cmbRecentlyViewed1"
        Me.cmbRecentlyViewed1.Size = New System.Drawing.Size(228, 21)
        Me.cmbRecentlyViewed1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(223, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "District :"
        '
        'cboDistricts
        '
        Me.cboDistricts.AssociateLabel = Nothing
        Me.cboDistricts.AssociateLabelAutoSize = False
        Me.cboDistricts.AssociateLabelHighlightOnFocus = False
        Me.cboDistricts.AssociateLabelPadding = 0
        Me.cboDistricts.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.DefaultPosition
        Me.cboDistricts.AssociateLabelText = Nothing
        Me.cboDistricts.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboDistricts.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDistricts.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cboDistricts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDistricts.Editable = True
        Me.cboDistricts.FormattingEnabled = True
        Me.cboDistricts.GrowOnGotFocus = False
        Me.cboDistricts.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cboDistricts.HasAssociateLabel = False
        Me.cboDistricts.IsMasterFile = False
        Me.cboDistricts.Items.AddRange(New Object() {"80"})
        Me.cboDistricts.Location = New System.Drawing.Point(274, 16)
        Me.cboDistricts.Name = "cboDistricts"
        Me.cboDistricts.Size = New System.Drawing.Size(54, 21)
        Me.cboDistricts.Sorted = True
        Me.cboDistricts.TabIndex = 4
        '
        'lblExtRefCaption
        '
        Me.lblExtRefCaption.AutoSize = True
        Me.lblExtRefCaption.Location = New System.Drawing.Point(271, 104)
        Me.lblExtRefCaption.Name = "lblExtRefCaption"
        Me.lblExtRefCaption.Size = New System.Drawing.Size(58, 13)
        Me.lblExtRefCaption.TabIndex = 0
        Me.lblExtRefCaption.Text = "Ext Ref # :"
        '
        'lblSSNCaption
        '
        Me.lblSSNCaption.AutoSize = True
        Me.lblSSNCaption.Location = New System.Drawing.Point(33, 101)
        Me.lblSSNCaption.Name = "lblSSNCaption"
        Me.lblSSNCaption.Size = New System.Drawing.Size(35, 13)
        Me.lblSSNCaption.TabIndex = 7
        Me.lblSSNCaption.Text = "SSN :"
        '
        'chkTerminated
        '
        Me.chkTerminated.AutoSize = True
        Me.chkTerminated.Location = New System.Drawing.Point(357, 18)
        Me.chkTerminated.Name = "chkTerminated"
        Me.chkTerminated.Size = New System.Drawing.Size(117, 17)
        Me.chkTerminated.TabIndex = 5
        Me.chkTerminated.Text = "Include Terminated"
        Me.chkTerminated.UseVisualStyleBackColor = True
        '
        'tabSearch
        '
        Me.tabSearch.Controls.Add(Me.tpSSN)
        Me.tabSearch.Controls.Add(Me.tpExtRef)
        Me.tabSearch.Controls.Add(Me.tpName)
        Me.tabSearch.Location = New System.Drawing.Point(21, 19)
        Me.tabSearch.Name = "tabSearch"
        Me.tabSearch.SelectedIndex = 0
        Me.tabSearch.Size = New System.Drawing.Size(196, 70)
        Me.tabSearch.TabIndex = 2
        '
        'tpSSN
        '
        Me.tpSSN.Controls.Add(Me.mskSSN)
        Me.tpSSN.Location = New System.Drawing.Point(4, 22)
        Me.tpSSN.Name = "tpSSN"
        Me.tpSSN.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSSN.Size = New System.Drawing.Size(188, 44)
        Me.tpSSN.TabIndex = 0
        Me.tpSSN.Text = "By SSN"
        Me.tpSSN.UseVisualStyleBackColor = True
        '
        'mskSSN
        '
        Me.mskSSN.Location = New System.Drawing.Point(11, 10)
        Me.mskSSN.Mask = "000-00-0000"
        Me.mskSSN.Name = "mskSSN"
        Me.mskSSN.Size = New System.Drawing.Size(74, 20)
        Me.mskSSN.TabIndex = 0
        '
        'tpExtRef
        '
        Me.tpExtRef.Controls.Add(Me.txtExtRef)
        Me.tpExtRef.Location = New System.Drawing.Point(4, 22)
        Me.tpExtRef.Name = "tpExtRef"
        Me.tpExtRef.Padding = New System.Windows.Forms.Padding(3)
        Me.tpExtRef.Size = New System.Drawing.Size(188, 44)
        Me.tpExtRef.TabIndex = 1
        Me.tpExtRef.Text = "By Ext Ref"
        Me.tpExtRef.UseVisualStyleBackColor = True
        '
        'txtExtRef
        '
        Me.txtExtRef.AllowNegativeNumbers = False
        Me.txtExtRef.AssociateLabel = Nothing
        Me.txtExtRef.AssociateLabelAutoSize = False
        Me.txtExtRef.AssociateLabelHighlightOnFocus = False
        Me.txtExtRef.AssociateLabelPadding = 0
        Me.txtExtRef.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.DefaultPosition
        Me.txtExtRef.AssociateLabelText = Nothing
        Me.txtExtRef.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtExtRef.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtExtRef.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.txtExtRef.ChangeBackColorOnFocus = True
        Me.txtExtRef.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Number
        Me.txtExtRef.Editable = True
        Me.txtExtRef.EnforceLowerCase = False
        Me.txtExtRef.EnforceNormalCase = False
        Me.txtExtRef.EnforceUpperCase = False
        Me.txtExtRef.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExtRef.HasAssociateLabel = False
        Me.txtExtRef.Location = New System.Drawing.Point(10, 10)
        Me.txtExtRef.MaxLength = 6
        Me.txtExtRef.MoneyPrecision = 2
        Me.txtExtRef.Name = "txtExtRef"
        Me.txtExtRef.Size = New System.Drawing.Size(50, 21)
        Me.txtExtRef.TabIndex = 0
        '
        'tpName
        '
        Me.tpName.Controls.Add(Me.txtName)
        Me.tpName.Location = New System.Drawing.Point(4, 22)
        Me.tpName.Name = "tpName"
        Me.tpName.Size = New System.Drawing.Size(188, 44)
        Me.tpName.TabIndex = 2
        Me.tpName.Text = "By Name"
        Me.tpName.UseVisualStyleBackColor = True
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(11, 11)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(155, 20)
        Me.txtName.TabIndex = 0
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsdSearch, Me.ToolStripSeparator1, Me.tsbReturn, Me.tsbSearch, Me.tsbSelect, Me.ToolStripSeparator10, Me.tsbExit, Me.ToolStripSeparator6, Me.tsbGridOutput, Me.tsbPrintScreen, Me.ToolStripSeparator3, Me.tsbFirst, Me.tsbPrevious, Me.tsbNext, Me.tsbLast, Me.ToolStripSeparator4})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(679, 31)
        Me.tsMain.TabIndex = 60
        Me.tsMain.Text = "ToolStrip1"
        '
        'tsdSearch
        '
        Me.tsdSearch.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSSN, Me.tsmExtRef, Me.tsmName})
        Me.tsdSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsdSearch.Name = "tsdSearch"
        Me.tsdSearch.Size = New System.Drawing.Size(53, 28)
        Me.tsdSearch.Text = "Search"
        '
        'tsmSSN
        '
        Me.tsmSSN.Name = "tsmSSN"
        Me.tsmSSN.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsmSSN.Size = New System.Drawing.Size(195, 22)
        Me.tsmSSN.Text = "By SSN"
        '
        'tsmExtRef
        '
        Me.tsmExtRef.Name = "tsmExtRef"
        Me.tsmExtRef.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.tsmExtRef.Size = New System.Drawing.Size(195, 22)
        Me.tsmExtRef.Text = "By Ext Ref"
        '
        'tsmName
        '
        Me.tsmName.Name = "tsmName"
        Me.tsmName.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.tsmName.Size = New System.Drawing.Size(195, 22)
        Me.tsmName.Text = "By Name"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'tsbReturn
        '
        Me.tsbReturn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbReturn.Image = CType(resources.GetObject("tsbReturn.Image"), System.Drawing.Image)
        Me.tsbReturn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbReturn.Name = "tsbReturn"
        Me.tsbReturn.Size = New System.Drawing.Size(28, 28)
        Me.tsbReturn.Text = "ToolStripButton1"
        '
        'tsbSearch
        '
        Me.tsbSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSearch.Image = CType(resources.GetObject("tsbSearch.Image"), System.Drawing.Image)
        Me.tsbSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSearch.Name = "tsbSearch"
        Me.tsbSearch.Size = New System.Drawing.Size(28, 28)
        Me.tsbSearch.Text = "ToolStripButton1"
        '
        'tsbSelect
        '
        Me.tsbSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSelect.Image = CType(resources.GetObject("tsbSelect.Image"), System.Drawing.Image)
        Me.tsbSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSelect.Name = "tsbSelect"
        Me.tsbSelect.Size = New System.Drawing.Size(28, 28)
        Me.tsbSelect.Text = "ToolStripButton1"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 31)
        '
        'tsbExit
        '
        Me.tsbExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbExit.Image = CType(resources.GetObject("tsbExit.Image"), System.Drawing.Image)
        Me.tsbExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExit.Name = "tsbExit"
        Me.tsbExit.Size = New System.Drawing.Size(28, 28)
        Me.tsbExit.Text = "ToolStripButton1"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 31)
        '
        'tsbGridOutput
        '
        Me.tsbGridOutput.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbGridOutput.Image = CType(resources.GetObject("tsbGridOutput.Image"), System.Drawing.Image)
        Me.tsbGridOutput.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGridOutput.Name = "tsbGridOutput"
        Me.tsbGridOutput.Size = New System.Drawing.Size(28, 28)
        Me.tsbGridOutput.Text = "ToolStripButton1"
        '
        'tsbPrintScreen
        '
        Me.tsbPrintScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintScreen.Image = CType(resources.GetObject("tsbPrintScreen.Image"), System.Drawing.Image)
        Me.tsbPrintScreen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrintScreen.Name = "tsbPrintScreen"
        Me.tsbPrintScreen.Size = New System.Drawing.Size(28, 28)
        Me.tsbPrintScreen.ToolTipText = "Print Screen [F11]"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'tsbFirst
        '
        Me.tsbFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFirst.Image = CType(resources.GetObject("tsbFirst.Image"), System.Drawing.Image)
        Me.tsbFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFirst.Name = "tsbFirst"
        Me.tsbFirst.Size = New System.Drawing.Size(28, 28)
        Me.tsbFirst.Text = "ToolStripButton1"
        '
        'tsbPrevious
        '
        Me.tsbPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrevious.Image = CType(resources.GetObject("tsbPrevious.Image"), System.Drawing.Image)
        Me.tsbPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrevious.Name = "tsbPrevious"
        Me.tsbPrevious.Size = New System.Drawing.Size(28, 28)
        Me.tsbPrevious.Text = "ToolStripButton1"
        '
        'tsbNext
        '
        Me.tsbNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbNext.Image = CType(resources.GetObject("tsbNext.Image"), System.Drawing.Image)
        Me.tsbNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbNext.Name = "tsbNext"
        Me.tsbNext.Size = New System.Drawing.Size(28, 28)
        Me.tsbNext.Text = "ToolStripButton1"
        '
        'tsbLast
        '
        Me.tsbLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbLast.Image = CType(resources.GetObject("tsbLast.Image"), System.Drawing.Image)
        Me.tsbLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLast.Name = "tsbLast"
        Me.tsbLast.Size = New System.Drawing.Size(28, 28)
        Me.tsbLast.Text = "ToolStripButton1"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmEmpSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(679, 630)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.grpResults)
        Me.Controls.Add(Me.grpSelectEmployee)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmEmpSearch"
        Me.Text = "frmEmpSearch"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.grpResults.ResumeLayout(False)
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSelectEmployee.ResumeLayout(False)
        Me.grpSelectEmployee.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.tabSearch.ResumeLayout(False)
        Me.tpSSN.ResumeLayout(False)
        Me.tpSSN.PerformLayout()
        Me.tpExtRef.ResumeLayout(False)
        Me.tpExtRef.PerformLayout()
        Me.tpName.ResumeLayout(False)
        Me.tpName.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSearchBySSN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSearchByExternalRef As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSearchByName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSelectHighlighted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmGridOutput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmShowStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grpResults As System.Windows.Forms.GroupBox
    Friend WithEvents grdResults As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHistoryName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPreferredName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDistrict As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colG As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSite As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLG As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTerminated As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWorkPhone As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grpSelectEmployee As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbRecentlyViewed1 As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboDistricts As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents lblExtRefCaption As System.Windows.Forms.Label
    Friend WithEvents lblSSNCaption As System.Windows.Forms.Label
    Friend WithEvents chkTerminated As System.Windows.Forms.CheckBox
    Friend WithEvents tabSearch As System.Windows.Forms.TabControl
    Friend WithEvents tpSSN As System.Windows.Forms.TabPage
    Friend WithEvents mskSSN As System.Windows.Forms.MaskedTextBox
    Friend WithEvents tpExtRef As System.Windows.Forms.TabPage
    Friend WithEvents txtExtRef As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents tpName As System.Windows.Forms.TabPage
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsdSearch As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmSSN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmExtRef As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPrintScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents tsmReturn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbReturn As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSelect As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbGridOutput As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmFirst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrevious As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
End Class
