<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucHandWarrantSearch
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        pnlSearchParms = New TELTANORSystem.GUI.Controls.TELTANORPanel()
        cmbStatus = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        txtWarrantTo = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Label7 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        qdtEndDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Label6 = New System.Windows.Forms.Label()
        cmbDistrict = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Label2 = New System.Windows.Forms.Label()
        qdtStartDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Label5 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        cmbFY = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        txtWarrantFrom = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Label3 = New System.Windows.Forms.Label()
        pnlSearchResults = New TELTANORSystem.GUI.Controls.TELTANORPanel()
        grdSearchResults = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        colWarrantNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colDistrict = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colYear = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colDatePaid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colFlag = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colCancelDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colVendor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colSSN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colReissueNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colProcessDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colProcessID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colProcessTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colRefType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colRefNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        pnlSearchParms.SuspendLayout()
        pnlSearchResults.SuspendLayout()
        CType(grdSearchResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        ' 
        ' pnlSearchParms
        ' 
        pnlSearchParms.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        pnlSearchParms.BackColor = System.Drawing.Color.DarkGray
        pnlSearchParms.BorderColor = System.Drawing.Color.Black
        pnlSearchParms.Controls.Add(cmbStatus)
        pnlSearchParms.Controls.Add(txtWarrantTo)
        pnlSearchParms.Controls.Add(Label7)
        pnlSearchParms.Controls.Add(Label1)
        pnlSearchParms.Controls.Add(qdtEndDate)
        pnlSearchParms.Controls.Add(Label6)
        pnlSearchParms.Controls.Add(cmbDistrict)
        pnlSearchParms.Controls.Add(Label2)
        pnlSearchParms.Controls.Add(qdtStartDate)
        pnlSearchParms.Controls.Add(Label5)
        pnlSearchParms.Controls.Add(Label4)
        pnlSearchParms.Controls.Add(cmbFY)
        pnlSearchParms.Controls.Add(txtWarrantFrom)
        pnlSearchParms.Controls.Add(Label3)
        pnlSearchParms.Curvature = 10
        pnlSearchParms.Location = New System.Drawing.Point(37, 22)
        pnlSearchParms.Name = "pnlSearchParms"
        pnlSearchParms.Padding = New System.Windows.Forms.Padding(10)
        pnlSearchParms.Size = New System.Drawing.Size(532, 177)
        pnlSearchParms.TabIndex = 0
        ' 
        ' cmbStatus
        ' 
        cmbStatus.AssociateLabel = Nothing
        cmbStatus.AssociateLabelAutoSize = False
        cmbStatus.AssociateLabelHighlightOnFocus = False
        cmbStatus.AssociateLabelPadding = 0
        cmbStatus.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.JUSTIFIED_TOP
        cmbStatus.AssociateLabelText = Nothing
        cmbStatus.BackColor = System.Drawing.Color.White
        cmbStatus.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbStatus.Editable = True
        cmbStatus.FormattingEnabled = True
        cmbStatus.GrowOnGotFocus = False
        cmbStatus.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NO_GROWTH
        cmbStatus.HasAssociateLabel = False
        cmbStatus.IsMasterFile = False
        cmbStatus.Location = New System.Drawing.Point(169, 138)
        cmbStatus.Name = "cmbStatus"
        cmbStatus.Size = New System.Drawing.Size(178, 21)
        cmbStatus.TabIndex = 6
        ' 
        ' txtWarrantTo
        ' 
        txtWarrantTo.AllowNegativeNumbers = False
        txtWarrantTo.AssociateLabel = Nothing
        txtWarrantTo.AssociateLabelAutoSize = False
        txtWarrantTo.AssociateLabelHighlightOnFocus = False
        txtWarrantTo.AssociateLabelPadding = 0
        txtWarrantTo.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.JUSTIFIED_TOP
        txtWarrantTo.AssociateLabelText = Nothing
        txtWarrantTo.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        txtWarrantTo.BackColorOnFocus = System.Drawing.Color.FromArgb(CByte(240), CByte(248), CByte(255))
        txtWarrantTo.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CByte(255), CByte(250), CByte(205))
        txtWarrantTo.ChangeBackColorOnFocus = True
        txtWarrantTo.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.CHAR_NUMERIC
        txtWarrantTo.Editable = True
        txtWarrantTo.EnforceLowerCase = False
        txtWarrantTo.EnforceNormalCase = False
        txtWarrantTo.EnforceUpperCase = False
        txtWarrantTo.Font = New System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtWarrantTo.HasAssociateLabel = False
        txtWarrantTo.Location = New System.Drawing.Point(264, 76)
        txtWarrantTo.MaxLength = 8
        txtWarrantTo.MoneyPrecision = 2
        txtWarrantTo.Name = "txtWarrantTo"
        txtWarrantTo.Size = New System.Drawing.Size(67, 21)
        txtWarrantTo.TabIndex = 3
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Location = New System.Drawing.Point(123, 141)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(40, 13)
        Label7.TabIndex = 13
        Label7.Text = "Status:"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(135, 20)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(28, 13)
        Label1.TabIndex = 1
        Label1.Text = "Dist:"
        ' 
        ' qdtEndDate
        ' 
        qdtEndDate.AssociateLabel = Nothing
        qdtEndDate.AssociateLabelAutoSize = False
        qdtEndDate.AssociateLabelHighlightOnFocus = False
        qdtEndDate.AssociateLabelPadding = 0
        qdtEndDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.JUSTIFIED_TOP
        qdtEndDate.AssociateLabelText = Nothing
        qdtEndDate.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        qdtEndDate.CustomFormat = "MM/dd/yyyy"
        qdtEndDate.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.DATE_DEFAULTS_TO_TODAY
        qdtEndDate.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.MMDDYYYY_DATE_FORMAT
        qdtEndDate.Editable = True
        qdtEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        qdtEndDate.HasAssociateLabel = False
        qdtEndDate.Location = New System.Drawing.Point(264, 107)
        qdtEndDate.Name = "qdtEndDate"
        qdtEndDate.Size = New System.Drawing.Size(83, 20)
        qdtEndDate.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.TELTANORDatePicker
        qdtEndDate.TabIndex = 5
        qdtEndDate.TabStop = False
        qdtEndDate.Value = New Date(2008, 6, 30, 0, 0, 0, 0)
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Location = New System.Drawing.Point(242, 111)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(16, 13)
        Label6.TabIndex = 11
        Label6.Text = "to"
        ' 
        ' cmbDistrict
        ' 
        cmbDistrict.AssociateLabel = Nothing
        cmbDistrict.AssociateLabelAutoSize = False
        cmbDistrict.AssociateLabelHighlightOnFocus = False
        cmbDistrict.AssociateLabelPadding = 0
        cmbDistrict.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.JUSTIFIED_TOP
        cmbDistrict.AssociateLabelText = Nothing
        cmbDistrict.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        cmbDistrict.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        cmbDistrict.BackColor = System.Drawing.Color.White
        cmbDistrict.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        cmbDistrict.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbDistrict.Editable = True
        cmbDistrict.FormattingEnabled = True
        cmbDistrict.GrowOnGotFocus = False
        cmbDistrict.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NO_GROWTH
        cmbDistrict.HasAssociateLabel = False
        cmbDistrict.IsMasterFile = False
        cmbDistrict.Location = New System.Drawing.Point(169, 17)
        cmbDistrict.Name = "cmbDistrict"
        cmbDistrict.Size = New System.Drawing.Size(91, 21)
        cmbDistrict.TabIndex = 0
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(131, 47)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(32, 13)
        Label2.TabIndex = 3
        Label2.Text = "Year:"
        ' 
        ' qdtStartDate
        ' 
        qdtStartDate.AssociateLabel = Nothing
        qdtStartDate.AssociateLabelAutoSize = False
        qdtStartDate.AssociateLabelHighlightOnFocus = False
        qdtStartDate.AssociateLabelPadding = 0
        qdtStartDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.JUSTIFIED_TOP
        qdtStartDate.AssociateLabelText = Nothing
        qdtStartDate.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        qdtStartDate.CustomFormat = "MM/dd/yyyy"
        qdtStartDate.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.DATE_DEFAULTS_TO_TODAY
        qdtStartDate.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.MMDDYYYY_DATE_FORMAT
        qdtStartDate.Editable = True
        qdtStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        qdtStartDate.HasAssociateLabel = False
        qdtStartDate.Location = New System.Drawing.Point(169, 107)
        qdtStartDate.Name = "qdtStartDate"
        qdtStartDate.Size = New System.Drawing.Size(83, 20)
        qdtStartDate.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.TELTANORDatePicker
        qdtStartDate.TabIndex = 4
        qdtStartDate.TabStop = False
        qdtStartDate.Value = New Date(2008, 6, 30, 0, 0, 0, 0)
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New System.Drawing.Point(84, 111)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(79, 13)
        Label5.TabIndex = 9
        Label5.Text = "Date paid from:"
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New System.Drawing.Point(242, 80)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(16, 13)
        Label4.TabIndex = 7
        Label4.Text = "to"
        ' 
        ' cmbFY
        ' 
        cmbFY.AssociateLabel = Nothing
        cmbFY.AssociateLabelAutoSize = False
        cmbFY.AssociateLabelHighlightOnFocus = False
        cmbFY.AssociateLabelPadding = 0
        cmbFY.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.JUSTIFIED_TOP
        cmbFY.AssociateLabelText = Nothing
        cmbFY.BackColor = System.Drawing.Color.White
        cmbFY.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        cmbFY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbFY.Editable = True
        cmbFY.FormattingEnabled = True
        cmbFY.GrowOnGotFocus = False
        cmbFY.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.NO_GROWTH
        cmbFY.HasAssociateLabel = False
        cmbFY.IsMasterFile = False
        cmbFY.Location = New System.Drawing.Point(169, 44)
        cmbFY.Name = "cmbFY"
        cmbFY.Size = New System.Drawing.Size(91, 21)
        cmbFY.TabIndex = 1
        ' 
        ' txtWarrantFrom
        ' 
        txtWarrantFrom.AllowNegativeNumbers = False
        txtWarrantFrom.AssociateLabel = Nothing
        txtWarrantFrom.AssociateLabelAutoSize = False
        txtWarrantFrom.AssociateLabelHighlightOnFocus = False
        txtWarrantFrom.AssociateLabelPadding = 0
        txtWarrantFrom.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.JUSTIFIED_TOP
        txtWarrantFrom.AssociateLabelText = Nothing
        txtWarrantFrom.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        txtWarrantFrom.BackColorOnFocus = System.Drawing.Color.FromArgb(CByte(240), CByte(248), CByte(255))
        txtWarrantFrom.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CByte(255), CByte(250), CByte(205))
        txtWarrantFrom.ChangeBackColorOnFocus = True
        txtWarrantFrom.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.CHAR_NUMERIC
        txtWarrantFrom.Editable = True
        txtWarrantFrom.EnforceLowerCase = False
        txtWarrantFrom.EnforceNormalCase = False
        txtWarrantFrom.EnforceUpperCase = False
        txtWarrantFrom.Font = New System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtWarrantFrom.HasAssociateLabel = False
        txtWarrantFrom.Location = New System.Drawing.Point(169, 76)
        txtWarrantFrom.MaxLength = 8
        txtWarrantFrom.MoneyPrecision = 2
        txtWarrantFrom.Name = "txtWarrantFrom"
        txtWarrantFrom.Size = New System.Drawing.Size(67, 21)
        txtWarrantFrom.TabIndex = 2
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(75, 80)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(88, 13)
        Label3.TabIndex = 5
        Label3.Text = "Warrant No from:"
        ' 
        ' pnlSearchResults
        ' 
        pnlSearchResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        pnlSearchResults.BackColor = System.Drawing.Color.DarkGray
        pnlSearchResults.BorderColor = System.Drawing.Color.Black
        pnlSearchResults.Controls.Add(grdSearchResults)
        pnlSearchResults.Curvature = 10
        pnlSearchResults.Location = New System.Drawing.Point(37, 205)
        pnlSearchResults.Name = "pnlSearchResults"
        pnlSearchResults.Padding = New System.Windows.Forms.Padding(10)
        pnlSearchResults.Size = New System.Drawing.Size(532, 308)
        pnlSearchResults.TabIndex = 1
        ' 
        ' grdSearchResults
        ' 
        grdSearchResults.AllowAddNew = False
        grdSearchResults.AllowUserToAddRows = False
        grdSearchResults.AllowUserToDeleteRows = False
        grdSearchResults.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(250), CByte(205))
        grdSearchResults.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        grdSearchResults.ChangeCellOnRightClick = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        grdSearchResults.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        grdSearchResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        grdSearchResults.Columns.AddRange({colWarrantNumber, colDistrict, colYear, colDatePaid, colStatus, colFlag, colCancelDate, colDescription, colVendor, colSSN, colName, colAmount, colReissueNo, colProcessDate, colProcessID, colProcessTime, colRefType, colRefNo})
        grdSearchResults.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.DontAdd
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        grdSearchResults.DefaultCellStyle = DataGridViewCellStyle3
        grdSearchResults.Dock = System.Windows.Forms.DockStyle.Fill
        grdSearchResults.Editable = False
        grdSearchResults.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        grdSearchResults.FileSaveLocation = ""
        grdSearchResults.GlobalGLDSYSDistrict = Nothing
        grdSearchResults.GridBold = False
        grdSearchResults.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        grdSearchResults.GrowingCombo = False
        grdSearchResults.HeaderBold = False
        grdSearchResults.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        grdSearchResults.ImportBypassRowsWithDuplicateData = False
        grdSearchResults.ImportColumns = 0
        grdSearchResults.ImportMaximumRows = 10000
        grdSearchResults.InterceptTabs = True
        grdSearchResults.JustCalculateNoOfPages = False
        grdSearchResults.Location = New System.Drawing.Point(10, 10)
        grdSearchResults.Name = "grdSearchResults"
        grdSearchResults.Persistence = False
        grdSearchResults.PresetNewAccountClassColumnWithWildCards = False
        grdSearchResults.RowHeight = 22
        grdSearchResults.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        grdSearchResults.Size = New System.Drawing.Size(512, 288)
        grdSearchResults.SmartCombo = False
        grdSearchResults.TabIndex = 3
        grdSearchResults.WordWrap = True
        ' 
        ' colWarrantNumber
        ' 
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        colWarrantNumber.DefaultCellStyle = DataGridViewCellStyle4
        colWarrantNumber.HeaderText = "Warrant No"
        colWarrantNumber.Name = "colWarrantNumber"
        colWarrantNumber.ReadOnly = True
        colWarrantNumber.Width = 65
        ' 
        ' colDistrict
        ' 
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        colDistrict.DefaultCellStyle = DataGridViewCellStyle5
        colDistrict.HeaderText = "District"
        colDistrict.Name = "colDistrict"
        colDistrict.ReadOnly = True
        colDistrict.Width = 48
        ' 
        ' colYear
        ' 
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        colYear.DefaultCellStyle = DataGridViewCellStyle6
        colYear.HeaderText = "Year"
        colYear.Name = "colYear"
        colYear.ReadOnly = True
        colYear.Width = 36
        ' 
        ' colDatePaid
        ' 
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        colDatePaid.DefaultCellStyle = DataGridViewCellStyle7
        colDatePaid.HeaderText = "Date Paid"
        colDatePaid.Name = "colDatePaid"
        colDatePaid.ReadOnly = True
        colDatePaid.Width = 70
        ' 
        ' colStatus
        ' 
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        colStatus.DefaultCellStyle = DataGridViewCellStyle8
        colStatus.HeaderText = "Status"
        colStatus.Name = "colStatus"
        colStatus.ReadOnly = True
        colStatus.Width = 41
        ' 
        ' colFlag
        ' 
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        colFlag.DefaultCellStyle = DataGridViewCellStyle9
        colFlag.HeaderText = "TF"
        colFlag.Name = "colFlag"
        colFlag.ReadOnly = True
        colFlag.Width = 30
        ' 
        ' colCancelDate
        ' 
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        colCancelDate.DefaultCellStyle = DataGridViewCellStyle10
        colCancelDate.HeaderText = "Action Date"
        colCancelDate.Name = "colCancelDate"
        colCancelDate.ReadOnly = True
        colCancelDate.Width = 70
        ' 
        ' colDescription
        ' 
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        colDescription.DefaultCellStyle = DataGridViewCellStyle11
        colDescription.HeaderText = "Action desc"
        colDescription.Name = "colDescription"
        colDescription.ReadOnly = True
        colDescription.Width = 200
        ' 
        ' colVendor
        ' 
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        colVendor.DefaultCellStyle = DataGridViewCellStyle12
        colVendor.HeaderText = "Vendor"
        colVendor.Name = "colVendor"
        colVendor.ReadOnly = True
        colVendor.Width = 57
        ' 
        ' colSSN
        ' 
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        colSSN.DefaultCellStyle = DataGridViewCellStyle13
        colSSN.HeaderText = "SSN"
        colSSN.Name = "colSSN"
        colSSN.ReadOnly = True
        colSSN.Visible = False
        colSSN.Width = 72
        ' 
        ' colName
        ' 
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        colName.DefaultCellStyle = DataGridViewCellStyle14
        colName.HeaderText = "Name"
        colName.Name = "colName"
        colName.ReadOnly = True
        colName.Width = 200
        ' 
        ' colAmount
        ' 
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        colAmount.DefaultCellStyle = DataGridViewCellStyle15
        colAmount.HeaderText = "Amount"
        colAmount.Name = "colAmount"
        colAmount.ReadOnly = True
        colAmount.Width = 70
        ' 
        ' colReissueNo
        ' 
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        colReissueNo.DefaultCellStyle = DataGridViewCellStyle16
        colReissueNo.HeaderText = "Reissue No"
        colReissueNo.Name = "colReissueNo"
        colReissueNo.ReadOnly = True
        colReissueNo.Width = 72
        ' 
        ' colProcessDate
        ' 
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        colProcessDate.DefaultCellStyle = DataGridViewCellStyle17
        colProcessDate.HeaderText = "Process Date"
        colProcessDate.Name = "colProcessDate"
        colProcessDate.ReadOnly = True
        ' 
        ' colProcessID
        ' 
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        colProcessID.DefaultCellStyle = DataGridViewCellStyle18
        colProcessID.HeaderText = "Process ID"
        colProcessID.Name = "colProcessID"
        colProcessID.ReadOnly = True
        colProcessID.Width = 60
        ' 
        ' colProcessTime
        ' 
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        colProcessTime.DefaultCellStyle = DataGridViewCellStyle19
        colProcessTime.HeaderText = "Process Time"
        colProcessTime.Name = "colProcessTime"
        colProcessTime.ReadOnly = True
        ' 
        ' colRefType
        ' 
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        colRefType.DefaultCellStyle = DataGridViewCellStyle20
        colRefType.HeaderText = "Ref Type"
        colRefType.Name = "colRefType"
        colRefType.ReadOnly = True
        colRefType.Width = 50
        ' 
        ' colRefNo
        ' 
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        colRefNo.DefaultCellStyle = DataGridViewCellStyle21
        colRefNo.HeaderText = "Ref No"
        colRefNo.Name = "colRefNo"
        colRefNo.ReadOnly = True
        colRefNo.Width = 45
        ' 
        ' ucHandWarrantSearch
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        BackColor = System.Drawing.Color.Silver
        Controls.Add(pnlSearchResults)
        Controls.Add(pnlSearchParms)
        DoubleBuffered = True
        Name = "ucHandWarrantSearch"
        Size = New System.Drawing.Size(621, 546)
        pnlSearchParms.ResumeLayout(False)
        pnlSearchParms.PerformLayout()
        pnlSearchResults.ResumeLayout(False)
        CType(grdSearchResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents pnlSearchParms As TELTANORSystem.GUI.Controls.TELTANORPanel
    Friend WithEvents pnlSearchResults As TELTANORSystem.GUI.Controls.TELTANORPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbDistrict As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents txtWarrantFrom As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cmbFY As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtWarrantTo As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents qdtEndDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents Label6 As Label
    Friend WithEvents qdtStartDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents cmbStatus As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents grdSearchResults As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents colWarrantNumber As DataGridViewTextBoxColumn
    Friend WithEvents colDistrict As DataGridViewTextBoxColumn
    Friend WithEvents colYear As DataGridViewTextBoxColumn
    Friend WithEvents colDatePaid As DataGridViewTextBoxColumn
    Friend WithEvents colStatus As DataGridViewTextBoxColumn
    Friend WithEvents colFlag As DataGridViewTextBoxColumn
    Friend WithEvents colCancelDate As DataGridViewTextBoxColumn
    Friend WithEvents colDescription As DataGridViewTextBoxColumn
    Friend WithEvents colVendor As DataGridViewTextBoxColumn
    Friend WithEvents colSSN As DataGridViewTextBoxColumn
    Friend WithEvents colName As DataGridViewTextBoxColumn
    Friend WithEvents colAmount As DataGridViewTextBoxColumn
    Friend WithEvents colReissueNo As DataGridViewTextBoxColumn
    Friend WithEvents colProcessDate As DataGridViewTextBoxColumn
    Friend WithEvents colProcessID As DataGridViewTextBoxColumn
    Friend WithEvents colProcessTime As DataGridViewTextBoxColumn
    Friend WithEvents colRefType As DataGridViewTextBoxColumn
    Friend WithEvents colRefNo As DataGridViewTextBoxColumn

End Class
