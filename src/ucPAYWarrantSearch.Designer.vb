<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPAYWarrantSearch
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
      Me.components = New System.ComponentModel.Container()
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
      Me.pnlSearchParms = New TELTANORSystem.GUI.Controls.TELTANORPanel()
      Me.Label6 = New System.Windows.Forms.Label()
      Me.cmbStatus = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
      Me.txtEmployeeID = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
      Me.btnEmpSearch = New System.Windows.Forms.Button()
      Me.txtWarrantTo = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
      Me.Label7 = New System.Windows.Forms.Label()
      Me.Label8 = New System.Windows.Forms.Label()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.qdtEndDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
      Me.cmbDistrict = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
      Me.Label2 = New System.Windows.Forms.Label()
      Me.qdtStartDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
      Me.Label5 = New System.Windows.Forms.Label()
      Me.Label4 = New System.Windows.Forms.Label()
      Me.cmbFY = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
      Me.txtWarrantFrom = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
      Me.Label3 = New System.Windows.Forms.Label()
      Me.pnlSearchResults = New TELTANORSystem.GUI.Controls.TELTANORPanel()
      Me.grdSearchResults = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
      Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
      Me.colWarrantNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colDistrict = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colYear = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colDatePaid = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colPerEnd = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colFlag = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colCancelDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colVendor = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colSSN = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colComment = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colReissueNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colProcessDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colProcessID = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colProcessTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colRefType = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.colRefNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
      Me.pnlSearchParms.SuspendLayout()
      Me.pnlSearchResults.SuspendLayout()
      CType(Me.grdSearchResults, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'pnlSearchParms
      '
      Me.pnlSearchParms.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.pnlSearchParms.BackColor = System.Drawing.Color.DarkGray
      Me.pnlSearchParms.BorderColor = System.Drawing.Color.Black
      Me.pnlSearchParms.Controls.Add(Me.Label6)
      Me.pnlSearchParms.Controls.Add(Me.cmbStatus)
      Me.pnlSearchParms.Controls.Add(Me.txtEmployeeID)
      Me.pnlSearchParms.Controls.Add(Me.btnEmpSearch)
      Me.pnlSearchParms.Controls.Add(Me.txtWarrantTo)
      Me.pnlSearchParms.Controls.Add(Me.Label7)
      Me.pnlSearchParms.Controls.Add(Me.Label8)
      Me.pnlSearchParms.Controls.Add(Me.Label1)
      Me.pnlSearchParms.Controls.Add(Me.qdtEndDate)
      Me.pnlSearchParms.Controls.Add(Me.cmbDistrict)
      Me.pnlSearchParms.Controls.Add(Me.Label2)
      Me.pnlSearchParms.Controls.Add(Me.qdtStartDate)
      Me.pnlSearchParms.Controls.Add(Me.Label5)
      Me.pnlSearchParms.Controls.Add(Me.Label4)
      Me.pnlSearchParms.Controls.Add(Me.cmbFY)
      Me.pnlSearchParms.Controls.Add(Me.txtWarrantFrom)
      Me.pnlSearchParms.Controls.Add(Me.Label3)
      Me.pnlSearchParms.Curvature = 10
      Me.pnlSearchParms.Location = New System.Drawing.Point(37, 22)
      Me.pnlSearchParms.Name = "pnlSearchParms"
      Me.pnlSearchParms.Padding = New System.Windows.Forms.Padding(10)
      Me.pnlSearchParms.Size = New System.Drawing.Size(532, 239)
      Me.pnlSearchParms.TabIndex = 0
      '
      'Label6
      '
      Me.Label6.AutoSize = True
      Me.Label6.Location = New System.Drawing.Point(259, 111)
      Me.Label6.Name = "Label6"
      Me.Label6.Size = New System.Drawing.Size(16, 13)
      Me.Label6.TabIndex = 11
      Me.Label6.Text = "to"
      Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'cmbStatus
      '
      Me.cmbStatus.AssociateLabel = Nothing
      Me.cmbStatus.AssociateLabelAutoSize = False
      Me.cmbStatus.AssociateLabelHighlightOnFocus = False
      Me.cmbStatus.AssociateLabelPadding = 0
      Me.cmbStatus.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
      Me.cmbStatus.AssociateLabelText = Nothing
      Me.cmbStatus.BackColor = System.Drawing.Color.White
      Me.cmbStatus.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
      Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.cmbStatus.Editable = True
      Me.cmbStatus.FormattingEnabled = True
      Me.cmbStatus.GrowOnGotFocus = False
      Me.cmbStatus.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
      Me.cmbStatus.HasAssociateLabel = False
      Me.cmbStatus.IsMasterFile = False
      Me.cmbStatus.Location = New System.Drawing.Point(169, 138)
      Me.cmbStatus.Name = "cmbStatus"
      Me.cmbStatus.Size = New System.Drawing.Size(178, 21)
      Me.cmbStatus.TabIndex = 6
      '
      'txtEmployeeID
      '
      Me.txtEmployeeID.AllowNegativeNumbers = False
      Me.txtEmployeeID.AssociateLabel = Nothing
      Me.txtEmployeeID.AssociateLabelAutoSize = False
      Me.txtEmployeeID.AssociateLabelHighlightOnFocus = False
      Me.txtEmployeeID.AssociateLabelPadding = 0
      Me.txtEmployeeID.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
      Me.txtEmployeeID.AssociateLabelText = Nothing
      Me.txtEmployeeID.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
      Me.txtEmployeeID.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
      Me.txtEmployeeID.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
      Me.txtEmployeeID.ChangeBackColorOnFocus = True
      Me.txtEmployeeID.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.AlphaNumeric
      Me.txtEmployeeID.Editable = True
      Me.txtEmployeeID.EnforceLowerCase = False
      Me.txtEmployeeID.EnforceNormalCase = False
      Me.txtEmployeeID.EnforceUpperCase = False
      Me.txtEmployeeID.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtEmployeeID.HasAssociateLabel = False
      Me.txtEmployeeID.Location = New System.Drawing.Point(169, 174)
      Me.txtEmployeeID.MaxLength = 9
      Me.txtEmployeeID.MoneyPrecision = 2
      Me.txtEmployeeID.Name = "txtEmployeeID"
      Me.txtEmployeeID.Size = New System.Drawing.Size(89, 21)
      Me.txtEmployeeID.TabIndex = 7
      '
      'btnEmpSearch
      '
      Me.btnEmpSearch.Location = New System.Drawing.Point(264, 168)
      Me.btnEmpSearch.Name = "btnEmpSearch"
      Me.btnEmpSearch.Size = New System.Drawing.Size(33, 33)
      Me.btnEmpSearch.TabIndex = 8
      Me.ToolTip1.SetToolTip(Me.btnEmpSearch, "Search for Employee")
      Me.btnEmpSearch.UseVisualStyleBackColor = True
      '
      'txtWarrantTo
      '
      Me.txtWarrantTo.AllowNegativeNumbers = False
      Me.txtWarrantTo.AssociateLabel = Nothing
      Me.txtWarrantTo.AssociateLabelAutoSize = False
      Me.txtWarrantTo.AssociateLabelHighlightOnFocus = False
      Me.txtWarrantTo.AssociateLabelPadding = 0
      Me.txtWarrantTo.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
      Me.txtWarrantTo.AssociateLabelText = Nothing
      Me.txtWarrantTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
      Me.txtWarrantTo.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
      Me.txtWarrantTo.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
      Me.txtWarrantTo.ChangeBackColorOnFocus = True
      Me.txtWarrantTo.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.AlphaNumeric
      Me.txtWarrantTo.Editable = True
      Me.txtWarrantTo.EnforceLowerCase = False
      Me.txtWarrantTo.EnforceNormalCase = False
      Me.txtWarrantTo.EnforceUpperCase = False
      Me.txtWarrantTo.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtWarrantTo.HasAssociateLabel = False
      Me.txtWarrantTo.Location = New System.Drawing.Point(264, 76)
      Me.txtWarrantTo.MaxLength = 8
      Me.txtWarrantTo.MoneyPrecision = 2
      Me.txtWarrantTo.Name = "txtWarrantTo"
      Me.txtWarrantTo.Size = New System.Drawing.Size(67, 21)
      Me.txtWarrantTo.TabIndex = 3
      '
      'Label7
      '
      Me.Label7.Location = New System.Drawing.Point(65, 141)
      Me.Label7.Name = "Label7"
      Me.Label7.Size = New System.Drawing.Size(100, 13)
      Me.Label7.TabIndex = 13
      Me.Label7.Text = "Status:"
      Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'Label8
      '
      Me.Label8.Location = New System.Drawing.Point(47, 178)
      Me.Label8.Name = "Label8"
      Me.Label8.Size = New System.Drawing.Size(118, 13)
      Me.Label8.TabIndex = 0
      Me.Label8.Text = "SSN:"
      Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'Label1
      '
      Me.Label1.Location = New System.Drawing.Point(65, 20)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(100, 13)
      Me.Label1.TabIndex = 1
      Me.Label1.Text = "Dist:"
      Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'qdtEndDate
      '
      Me.qdtEndDate.AssociateLabel = Nothing
      Me.qdtEndDate.AssociateLabelAutoSize = False
      Me.qdtEndDate.AssociateLabelHighlightOnFocus = False
      Me.qdtEndDate.AssociateLabelPadding = 0
      Me.qdtEndDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
      Me.qdtEndDate.AssociateLabelText = Nothing
      Me.qdtEndDate.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
      Me.qdtEndDate.CustomFormat = "MM/dd/yyyy"
      Me.qdtEndDate.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.None
      Me.qdtEndDate.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.mm_dd_yyyy
      Me.qdtEndDate.Editable = True
      Me.qdtEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
      Me.qdtEndDate.HasAssociateLabel = False
      Me.qdtEndDate.Location = New System.Drawing.Point(281, 107)
      Me.qdtEndDate.Name = "qdtEndDate"
      Me.qdtEndDate.Size = New System.Drawing.Size(86, 20)
      Me.qdtEndDate.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.OneHanded
      Me.qdtEndDate.TabIndex = 5
      Me.qdtEndDate.TabStop = False
      Me.qdtEndDate.Value = New Date(2008, 6, 30, 0, 0, 0, 0)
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
      Me.cmbDistrict.Location = New System.Drawing.Point(169, 17)
      Me.cmbDistrict.Name = "cmbDistrict"
      Me.cmbDistrict.Size = New System.Drawing.Size(91, 21)
      Me.cmbDistrict.TabIndex = 0
      '
      'Label2
      '
      Me.Label2.Location = New System.Drawing.Point(65, 47)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(100, 13)
      Me.Label2.TabIndex = 3
      Me.Label2.Text = "Year:"
      Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'qdtStartDate
      '
      Me.qdtStartDate.AssociateLabel = Nothing
      Me.qdtStartDate.AssociateLabelAutoSize = False
      Me.qdtStartDate.AssociateLabelHighlightOnFocus = False
      Me.qdtStartDate.AssociateLabelPadding = 0
      Me.qdtStartDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
      Me.qdtStartDate.AssociateLabelText = Nothing
      Me.qdtStartDate.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
      Me.qdtStartDate.CustomFormat = "MM/dd/yyyy"
      Me.qdtStartDate.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.None
      Me.qdtStartDate.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.mm_dd_yyyy
      Me.qdtStartDate.Editable = True
      Me.qdtStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
      Me.qdtStartDate.HasAssociateLabel = False
      Me.qdtStartDate.Location = New System.Drawing.Point(169, 107)
      Me.qdtStartDate.Name = "qdtStartDate"
      Me.qdtStartDate.Size = New System.Drawing.Size(86, 20)
      Me.qdtStartDate.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.OneHanded
      Me.qdtStartDate.TabIndex = 4
      Me.qdtStartDate.TabStop = False
      Me.qdtStartDate.Value = New Date(2008, 6, 30, 0, 0, 0, 0)
      '
      'Label5
      '
      Me.Label5.Location = New System.Drawing.Point(65, 111)
      Me.Label5.Name = "Label5"
      Me.Label5.Size = New System.Drawing.Size(100, 13)
      Me.Label5.TabIndex = 9
      Me.Label5.Text = "Date paid from:"
      Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'Label4
      '
      Me.Label4.AutoSize = True
      Me.Label4.Location = New System.Drawing.Point(242, 80)
      Me.Label4.Name = "Label4"
      Me.Label4.Size = New System.Drawing.Size(16, 13)
      Me.Label4.TabIndex = 7
      Me.Label4.Text = "to"
      Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'cmbFY
      '
      Me.cmbFY.AssociateLabel = Nothing
      Me.cmbFY.AssociateLabelAutoSize = False
      Me.cmbFY.AssociateLabelHighlightOnFocus = False
      Me.cmbFY.AssociateLabelPadding = 0
      Me.cmbFY.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
      Me.cmbFY.AssociateLabelText = Nothing
      Me.cmbFY.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
      Me.cmbFY.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
      Me.cmbFY.BackColor = System.Drawing.Color.White
      Me.cmbFY.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
      Me.cmbFY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.cmbFY.Editable = True
      Me.cmbFY.FormattingEnabled = True
      Me.cmbFY.GrowOnGotFocus = False
      Me.cmbFY.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
      Me.cmbFY.HasAssociateLabel = False
      Me.cmbFY.IsMasterFile = False
      Me.cmbFY.Location = New System.Drawing.Point(169, 44)
      Me.cmbFY.Name = "cmbFY"
      Me.cmbFY.Size = New System.Drawing.Size(91, 21)
      Me.cmbFY.TabIndex = 1
      '
      'txtWarrantFrom
      '
      Me.txtWarrantFrom.AllowNegativeNumbers = False
      Me.txtWarrantFrom.AssociateLabel = Nothing
      Me.txtWarrantFrom.AssociateLabelAutoSize = False
      Me.txtWarrantFrom.AssociateLabelHighlightOnFocus = False
      Me.txtWarrantFrom.AssociateLabelPadding = 0
      Me.txtWarrantFrom.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
      Me.txtWarrantFrom.AssociateLabelText = Nothing
      Me.txtWarrantFrom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
      Me.txtWarrantFrom.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
      Me.txtWarrantFrom.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
      Me.txtWarrantFrom.ChangeBackColorOnFocus = True
      Me.txtWarrantFrom.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.AlphaNumeric
      Me.txtWarrantFrom.Editable = True
      Me.txtWarrantFrom.EnforceLowerCase = False
      Me.txtWarrantFrom.EnforceNormalCase = False
      Me.txtWarrantFrom.EnforceUpperCase = False
      Me.txtWarrantFrom.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtWarrantFrom.HasAssociateLabel = False
      Me.txtWarrantFrom.Location = New System.Drawing.Point(169, 76)
      Me.txtWarrantFrom.MaxLength = 8
      Me.txtWarrantFrom.MoneyPrecision = 2
      Me.txtWarrantFrom.Name = "txtWarrantFrom"
      Me.txtWarrantFrom.Size = New System.Drawing.Size(67, 21)
      Me.txtWarrantFrom.TabIndex = 2
      '
      'Label3
      '
      Me.Label3.Location = New System.Drawing.Point(65, 80)
      Me.Label3.Name = "Label3"
      Me.Label3.Size = New System.Drawing.Size(100, 13)
      Me.Label3.TabIndex = 5
      Me.Label3.Text = "Warrant No from:"
      Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'pnlSearchResults
      '
      Me.pnlSearchResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.pnlSearchResults.BackColor = System.Drawing.Color.DarkGray
      Me.pnlSearchResults.BorderColor = System.Drawing.Color.Black
      Me.pnlSearchResults.Controls.Add(Me.grdSearchResults)
      Me.pnlSearchResults.Curvature = 10
      Me.pnlSearchResults.Location = New System.Drawing.Point(37, 267)
      Me.pnlSearchResults.Name = "pnlSearchResults"
      Me.pnlSearchResults.Padding = New System.Windows.Forms.Padding(10)
      Me.pnlSearchResults.Size = New System.Drawing.Size(532, 246)
      Me.pnlSearchResults.TabIndex = 1
      '
      'grdSearchResults
      '
      Me.grdSearchResults.AllowAddNew = False
      Me.grdSearchResults.AllowUserToAddRows = False
      Me.grdSearchResults.AllowUserToDeleteRows = False
      Me.grdSearchResults.AllowUserToOrderColumns = True
      DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
      Me.grdSearchResults.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
      Me.grdSearchResults.ChangeCellOnRightClick = False
      DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
      DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
      DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
      DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
      DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
      DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
      Me.grdSearchResults.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
      Me.grdSearchResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
      Me.grdSearchResults.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colWarrantNumber, Me.colDistrict, Me.colYear, Me.colDatePaid, Me.colPerEnd, Me.colStatus, Me.colFlag, Me.colCancelDate, Me.colVendor, Me.colSSN, Me.colName, Me.colAmount, Me.colComment, Me.colDescription, Me.colReissueNo, Me.colProcessDate, Me.colProcessID, Me.colProcessTime, Me.colRefType, Me.colRefNo})
      Me.grdSearchResults.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.TextBox
      DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
      DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
      DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
      DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
      DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
      DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
      Me.grdSearchResults.DefaultCellStyle = DataGridViewCellStyle3
      Me.grdSearchResults.Dock = System.Windows.Forms.DockStyle.Fill
      Me.grdSearchResults.Editable = False
      Me.grdSearchResults.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
      Me.grdSearchResults.FileSaveLocation = ""
      Me.grdSearchResults.GlobalGLDSYSDistrict = Nothing
      Me.grdSearchResults.GridBold = False
      Me.grdSearchResults.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.grdSearchResults.GrowingCombo = False
      Me.grdSearchResults.HeaderBold = False
      Me.grdSearchResults.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.grdSearchResults.ImportBypassRowsWithDuplicateData = False
      Me.grdSearchResults.ImportColumns = Nothing
      Me.grdSearchResults.ImportMaximumRows = 10000
      Me.grdSearchResults.InterceptTabs = True
      Me.grdSearchResults.JustCalculateNoOfPages = False
      Me.grdSearchResults.Location = New System.Drawing.Point(10, 10)
      Me.grdSearchResults.Name = "grdSearchResults"
      Me.grdSearchResults.Persistence = False
      Me.grdSearchResults.PresetNewAccountClassColumnWithWildCards = False
      Me.grdSearchResults.RowHeight = 22
      Me.grdSearchResults.Size = New System.Drawing.Size(512, 226)
      Me.grdSearchResults.SmartCombo = False
      Me.grdSearchResults.TabIndex = 3
      Me.grdSearchResults.WordWrap = True
      '
      'colWarrantNumber
      '
      DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      Me.colWarrantNumber.DefaultCellStyle = DataGridViewCellStyle4
      Me.colWarrantNumber.HeaderText = "PAY Warrant No"
      Me.colWarrantNumber.Name = "colWarrantNumber"
      Me.colWarrantNumber.ReadOnly = True
      Me.colWarrantNumber.Width = 85
      '
      'colDistrict
      '
      DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      Me.colDistrict.DefaultCellStyle = DataGridViewCellStyle5
      Me.colDistrict.HeaderText = "District"
      Me.colDistrict.Name = "colDistrict"
      Me.colDistrict.ReadOnly = True
      Me.colDistrict.Width = 48
      '
      'colYear
      '
      DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      Me.colYear.DefaultCellStyle = DataGridViewCellStyle6
      Me.colYear.HeaderText = "Year"
      Me.colYear.Name = "colYear"
      Me.colYear.ReadOnly = True
      Me.colYear.Width = 36
      '
      'colDatePaid
      '
      DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      Me.colDatePaid.DefaultCellStyle = DataGridViewCellStyle7
      Me.colDatePaid.HeaderText = "Date Paid"
      Me.colDatePaid.Name = "colDatePaid"
      Me.colDatePaid.ReadOnly = True
      Me.colDatePaid.Width = 70
      '
      'colPerEnd
      '
      Me.colPerEnd.HeaderText = "Period End"
      Me.colPerEnd.Name = "colPerEnd"
      Me.colPerEnd.ReadOnly = True
      Me.colPerEnd.Width = 70
      '
      'colStatus
      '
      DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      Me.colStatus.DefaultCellStyle = DataGridViewCellStyle8
      Me.colStatus.HeaderText = "Status"
      Me.colStatus.Name = "colStatus"
      Me.colStatus.ReadOnly = True
      Me.colStatus.Width = 41
      '
      'colFlag
      '
      DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      Me.colFlag.DefaultCellStyle = DataGridViewCellStyle9
      Me.colFlag.HeaderText = "TF"
      Me.colFlag.Name = "colFlag"
      Me.colFlag.ReadOnly = True
      Me.colFlag.Width = 30
      '
      'colCancelDate
      '
      DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      Me.colCancelDate.DefaultCellStyle = DataGridViewCellStyle10
      Me.colCancelDate.HeaderText = "Action Date"
      Me.colCancelDate.Name = "colCancelDate"
      Me.colCancelDate.ReadOnly = True
      Me.colCancelDate.Width = 70
      '
      'colVendor
      '
      DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      Me.colVendor.DefaultCellStyle = DataGridViewCellStyle11
      Me.colVendor.HeaderText = "Vendor"
      Me.colVendor.Name = "colVendor"
      Me.colVendor.ReadOnly = True
      Me.colVendor.Width = 57
      '
      'colSSN
      '
      DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      Me.colSSN.DefaultCellStyle = DataGridViewCellStyle12
      Me.colSSN.HeaderText = "SSN"
      Me.colSSN.Name = "colSSN"
      Me.colSSN.ReadOnly = True
      Me.colSSN.Width = 72
      '
      'colName
      '
      DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
      Me.colName.DefaultCellStyle = DataGridViewCellStyle13
      Me.colName.HeaderText = "Name"
      Me.colName.Name = "colName"
      Me.colName.ReadOnly = True
      Me.colName.Width = 200
      '
      'colAmount
      '
      DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
      Me.colAmount.DefaultCellStyle = DataGridViewCellStyle14
      Me.colAmount.HeaderText = "Amount"
      Me.colAmount.Name = "colAmount"
      Me.colAmount.ReadOnly = True
      Me.colAmount.Width = 70
      '
      'colComment
      '
      Me.colComment.HeaderText = "Comment"
      Me.colComment.Name = "colComment"
      Me.colComment.ReadOnly = True
      Me.colComment.Width = 200
      '
      'colDescription
      '
      DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
      Me.colDescription.DefaultCellStyle = DataGridViewCellStyle15
      Me.colDescription.HeaderText = "Action desc"
      Me.colDescription.Name = "colDescription"
      Me.colDescription.ReadOnly = True
      Me.colDescription.Width = 200
      '
      'colReissueNo
      '
      DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      Me.colReissueNo.DefaultCellStyle = DataGridViewCellStyle16
      Me.colReissueNo.HeaderText = "Reissue No"
      Me.colReissueNo.Name = "colReissueNo"
      Me.colReissueNo.ReadOnly = True
      Me.colReissueNo.Width = 72
      '
      'colProcessDate
      '
      DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      Me.colProcessDate.DefaultCellStyle = DataGridViewCellStyle17
      Me.colProcessDate.HeaderText = "Process Date"
      Me.colProcessDate.Name = "colProcessDate"
      Me.colProcessDate.ReadOnly = True
      '
      'colProcessID
      '
      DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      Me.colProcessID.DefaultCellStyle = DataGridViewCellStyle18
      Me.colProcessID.HeaderText = "Process ID"
      Me.colProcessID.Name = "colProcessID"
      Me.colProcessID.ReadOnly = True
      Me.colProcessID.Width = 60
      '
      'colProcessTime
      '
      DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      Me.colProcessTime.DefaultCellStyle = DataGridViewCellStyle19
      Me.colProcessTime.HeaderText = "Process Time"
      Me.colProcessTime.Name = "colProcessTime"
      Me.colProcessTime.ReadOnly = True
      '
      'colRefType
      '
      DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      Me.colRefType.DefaultCellStyle = DataGridViewCellStyle20
      Me.colRefType.HeaderText = "Ref Type"
      Me.colRefType.Name = "colRefType"
      Me.colRefType.ReadOnly = True
      Me.colRefType.Width = 50
      '
      'colRefNo
      '
      DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      Me.colRefNo.DefaultCellStyle = DataGridViewCellStyle21
      Me.colRefNo.HeaderText = "Ref No"
      Me.colRefNo.Name = "colRefNo"
      Me.colRefNo.ReadOnly = True
      Me.colRefNo.Width = 45
      '
      'ucPAYWarrantSearch
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.Color.Silver
      Me.Controls.Add(Me.pnlSearchResults)
      Me.Controls.Add(Me.pnlSearchParms)
      Me.DoubleBuffered = True
      Me.Name = "ucPAYWarrantSearch"
      Me.Size = New System.Drawing.Size(621, 546)
      Me.pnlSearchParms.ResumeLayout(False)
      Me.pnlSearchParms.PerformLayout()
      Me.pnlSearchResults.ResumeLayout(False)
      CType(Me.grdSearchResults, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

   End Sub
   Friend WithEvents pnlSearchParms As TELTANORSystem.GUI.Controls.TELTANORPanel
   Friend WithEvents pnlSearchResults As TELTANORSystem.GUI.Controls.TELTANORPanel
   Friend WithEvents Label1 As System.Windows.Forms.Label
   Friend WithEvents cmbDistrict As TELTANORSystem.GUI.Controls.TELTANORComboBox
   Friend WithEvents txtWarrantFrom As TELTANORSystem.GUI.Controls.TELTANORTextBox
   Friend WithEvents Label3 As System.Windows.Forms.Label
   Friend WithEvents cmbFY As TELTANORSystem.GUI.Controls.TELTANORComboBox
   Friend WithEvents Label2 As System.Windows.Forms.Label
   Friend WithEvents txtWarrantTo As TELTANORSystem.GUI.Controls.TELTANORTextBox
   Friend WithEvents Label4 As System.Windows.Forms.Label
   Friend WithEvents Label5 As System.Windows.Forms.Label
   Friend WithEvents qdtEndDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
   Friend WithEvents Label6 As System.Windows.Forms.Label
   Friend WithEvents qdtStartDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
   Friend WithEvents cmbStatus As TELTANORSystem.GUI.Controls.TELTANORComboBox
   Friend WithEvents Label7 As System.Windows.Forms.Label
   Friend WithEvents grdSearchResults As TELTANORSystem.GUI.Controls.TELTANORGridNET
   Friend WithEvents txtEmployeeID As TELTANORSystem.GUI.Controls.TELTANORTextBox
   Friend WithEvents Label8 As System.Windows.Forms.Label
   Friend WithEvents btnEmpSearch As System.Windows.Forms.Button
   Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
   Friend WithEvents colWarrantNumber As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colDistrict As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colYear As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colDatePaid As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colPerEnd As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colStatus As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colFlag As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colCancelDate As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colVendor As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colSSN As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colAmount As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colComment As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colDescription As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colReissueNo As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colProcessDate As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colProcessID As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colProcessTime As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colRefType As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents colRefNo As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
