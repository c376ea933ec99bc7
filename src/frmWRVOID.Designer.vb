<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmWRVOID
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWRVOID))
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbVerifyWarrants = New System.Windows.Forms.ToolStripButton()
        Me.tsbVoidWarrants = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbReset = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrintScreen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmVerifyWarrants = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TeltanorPanel1 = New TELTANORSystem.GUI.Controls.TELTANORPanel()
        Me.qtbWarrantFrom = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.TeltanorLabel1 = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtbWarrantTo = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qdtVoidDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmVoidWarrants = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmShowStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrBringToFront = New System.Windows.Forms.Timer(Me.components)
        Me.tsbClose = New System.Windows.Forms.ToolStripButton()
        Me.tsMain.SuspendLayout()
        Me.TeltanorPanel1.SuspendLayout()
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
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbVerifyWarrants, Me.tsbVoidWarrants, Me.ToolStripSeparator10, Me.tsbClose, Me.tsbReset, Me.ToolStripSeparator8, Me.tsbPrintScreen, Me.ToolStripSeparator5})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(695, 31)
        Me.tsMain.TabIndex = 2
        Me.tsMain.Text = "ToolStrip1"
        '
        'tsbVerifyWarrants
        '
        Me.tsbVerifyWarrants.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbVerifyWarrants.Image = CType(resources.GetObject("tsbVerifyWarrants.Image"), System.Drawing.Image)
        Me.tsbVerifyWarrants.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbVerifyWarrants.Name = "tsbVerifyWarrants"
        Me.tsbVerifyWarrants.Size = New System.Drawing.Size(28, 28)
        Me.tsbVerifyWarrants.Text = "ToolStripButton6"
        '
        'tsbVoidWarrants
        '
        Me.tsbVoidWarrants.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbVoidWarrants.Image = CType(resources.GetObject("tsbVoidWarrants.Image"), System.Drawing.Image)
        Me.tsbVoidWarrants.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbVoidWarrants.Name = "tsbVoidWarrants"
        Me.tsbVoidWarrants.Size = New System.Drawing.Size(28, 28)
        Me.tsbVoidWarrants.Text = "ToolStripButton1"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 31)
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
        'tsmReset
        '
        Me.tsmReset.Name = "tsmReset"
        Me.tsmReset.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.tsmReset.Size = New System.Drawing.Size(184, 22)
        Me.tsmReset.Text = "Clear screen"
        '
        'tsmPrintScreen
        '
        Me.tsmPrintScreen.Name = "tsmPrintScreen"
        Me.tsmPrintScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrintScreen.Size = New System.Drawing.Size(184, 22)
        Me.tsmPrintScreen.Text = "Print screen"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(229, 6)
        '
        'tsmVerifyWarrants
        '
        Me.tsmVerifyWarrants.Name = "tsmVerifyWarrants"
        Me.tsmVerifyWarrants.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.tsmVerifyWarrants.Size = New System.Drawing.Size(232, 22)
        Me.tsmVerifyWarrants.Text = "Verify Warrants"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(347, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 13)
        Me.Label1.TabIndex = 2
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
        Me.TeltanorPanel1.Controls.Add(Me.qtbWarrantFrom)
        Me.TeltanorPanel1.Controls.Add(Me.TeltanorLabel1)
        Me.TeltanorPanel1.Controls.Add(Me.qtbWarrantTo)
        Me.TeltanorPanel1.Controls.Add(Me.qdtVoidDate)
        Me.TeltanorPanel1.Controls.Add(Me.Label1)
        Me.TeltanorPanel1.Controls.Add(Me.Label2)
        Me.TeltanorPanel1.Curvature = 10
        Me.TeltanorPanel1.Location = New System.Drawing.Point(21, 87)
        Me.TeltanorPanel1.Name = "TeltanorPanel1"
        Me.TeltanorPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.TeltanorPanel1.Size = New System.Drawing.Size(651, 163)
        Me.TeltanorPanel1.TabIndex = 0
        '
        'qtbWarrantFrom
        '
        Me.qtbWarrantFrom.AllowNegativeNumbers = False
        Me.qtbWarrantFrom.AssociateLabel = Nothing
        Me.qtbWarrantFrom.AssociateLabelAutoSize = False
        Me.qtbWarrantFrom.AssociateLabelHighlightOnFocus = False
        Me.qtbWarrantFrom.AssociateLabelPadding = 0
        Me.qtbWarrantFrom.AssociateLabelPosition = Nothing
        Me.qtbWarrantFrom.AssociateLabelText = Nothing
        Me.qtbWarrantFrom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrantFrom.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrantFrom.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbWarrantFrom.ChangeBackColorOnFocus = True
        Me.qtbWarrantFrom.ContentSpec = Nothing
        Me.qtbWarrantFrom.Editable = True
        Me.qtbWarrantFrom.EnforceLowerCase = False
        Me.qtbWarrantFrom.EnforceNormalCase = False
        Me.qtbWarrantFrom.EnforceUpperCase = False
        Me.qtbWarrantFrom.HasAssociateLabel = False
        Me.qtbWarrantFrom.Location = New System.Drawing.Point(244, 31)
        Me.qtbWarrantFrom.MaxLength = 8
        Me.qtbWarrantFrom.MoneyPrecision = CType(2, Byte)
        Me.qtbWarrantFrom.Name = "qtbWarrantFrom"
        Me.qtbWarrantFrom.Size = New System.Drawing.Size(97, 20)
        Me.qtbWarrantFrom.TabIndex = 1
        '
        'TeltanorLabel1
        '
        Me.TeltanorLabel1.AutoSize = True
        Me.TeltanorLabel1.BackColor = System.Drawing.Color.Transparent
        Me.TeltanorLabel1.BorderColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TeltanorLabel1.BorderWidth = 1.3!
        Me.TeltanorLabel1.Location = New System.Drawing.Point(167, 34)
        Me.TeltanorLabel1.Name = "TeltanorLabel1"
        Me.TeltanorLabel1.OnFocusForeColor = System.Drawing.Color.Blue
        Me.TeltanorLabel1.Size = New System.Drawing.Size(74, 13)
        Me.TeltanorLabel1.TabIndex = 0
        Me.TeltanorLabel1.Text = "Warrant From:"
        Me.TeltanorLabel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TeltanorLabel1.WillDrawBorder = True
        '
        'qtbWarrantTo
        '
        Me.qtbWarrantTo.AllowNegativeNumbers = False
        Me.qtbWarrantTo.AssociateLabel = Nothing
        Me.qtbWarrantTo.AssociateLabelAutoSize = False
        Me.qtbWarrantTo.AssociateLabelHighlightOnFocus = False
        Me.qtbWarrantTo.AssociateLabelPadding = 0
        Me.qtbWarrantTo.AssociateLabelPosition = Nothing
        Me.qtbWarrantTo.AssociateLabelText = Nothing
        Me.qtbWarrantTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrantTo.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbWarrantTo.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbWarrantTo.ChangeBackColorOnFocus = True
        Me.qtbWarrantTo.ContentSpec = Nothing
        Me.qtbWarrantTo.Editable = True
        Me.qtbWarrantTo.EnforceLowerCase = False
        Me.qtbWarrantTo.EnforceNormalCase = False
        Me.qtbWarrantTo.EnforceUpperCase = False
        Me.qtbWarrantTo.HasAssociateLabel = False
        Me.qtbWarrantTo.Location = New System.Drawing.Point(375, 31)
        Me.qtbWarrantTo.MaxLength = 8
        Me.qtbWarrantTo.MoneyPrecision = CType(2, Byte)
        Me.qtbWarrantTo.Name = "qtbWarrantTo"
        Me.qtbWarrantTo.Size = New System.Drawing.Size(97, 20)
        Me.qtbWarrantTo.TabIndex = 3
        '
        'qdtVoidDate
        '
        Me.qdtVoidDate.AssociateLabel = Nothing
        Me.qdtVoidDate.AssociateLabelAutoSize = False
        Me.qdtVoidDate.AssociateLabelHighlightOnFocus = False
        Me.qdtVoidDate.AssociateLabelPadding = 0
        Me.qdtVoidDate.AssociateLabelPosition = Nothing
        Me.qdtVoidDate.AssociateLabelText = Nothing
        Me.qdtVoidDate.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdtVoidDate.CustomFormat = "MM/dd/yyyy"
        Me.qdtVoidDate.DateOnError = Nothing
        Me.qdtVoidDate.DateTimeFormat = CType(1, Byte)
        Me.qdtVoidDate.Editable = True
        Me.qdtVoidDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdtVoidDate.HasAssociateLabel = False
        Me.qdtVoidDate.Location = New System.Drawing.Point(244, 76)
        Me.qdtVoidDate.Name = "qdtVoidDate"
        Me.qdtVoidDate.Size = New System.Drawing.Size(88, 20)
        Me.qdtVoidDate.Style = Nothing
        Me.qdtVoidDate.TabIndex = 5
        Me.qdtVoidDate.TabStop = False
        Me.qdtVoidDate.Value = New Date(2008, 6, 30, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(184, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Void Date:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tsmOptions
        '
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmVoidWarrants, Me.tsmVerifyWarrants, Me.ToolStripSeparator9, Me.tsmReset, Me.ToolStripSeparator7, Me.tsmPrintScreen, Me.ToolStripSeparator6})
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Size = New System.Drawing.Size(56, 20)
        Me.tsmOptions.Text = "&Options"
        '
        'tsmVoidWarrants
        '
        Me.tsmVoidWarrants.Name = "tsmVoidWarrants"
        Me.tsmVoidWarrants.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.tsmVoidWarrants.Size = New System.Drawing.Size(232, 22)
        Me.tsmVoidWarrants.Text = "Void Warrants"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(229, 6)
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmClose.Size = New System.Drawing.Size(194, 22)
        Me.tsmClose.Text = "C&lose"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(191, 6)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmOptions})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(695, 24)
        Me.MenuStrip1.TabIndex = 1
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
        Me.tsmShowStatus.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.tsmShowStatus.Size = New System.Drawing.Size(194, 22)
        Me.tsmShowStatus.Text = "Show &status"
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
        'frmWRVOID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(695, 283)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.TeltanorPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "frmWRVOID"
        Me.Text = "Void Warrants (WRVOID)"
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.TeltanorPanel1.ResumeLayout(False)
        Me.TeltanorPanel1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents tsMain As ToolStrip
    Friend WithEvents tsbReset As ToolStripButton
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents tsbPrintScreen As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents tsbVerifyWarrants As ToolStripButton
    Friend WithEvents tsmReset As ToolStripMenuItem
    Friend WithEvents tsmPrintScreen As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents tsmVerifyWarrants As ToolStripMenuItem
    Friend WithEvents Label1 As Label
    Friend WithEvents TeltanorPanel1 As TELTANORSystem.GUI.Controls.TELTANORPanel
    Friend WithEvents qdtVoidDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents tsmOptions As ToolStripMenuItem
    Friend WithEvents tsmClose As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents tsmFile As ToolStripMenuItem
    Friend WithEvents tsmShowStatus As ToolStripMenuItem
    Friend WithEvents qtbWarrantFrom As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtbWarrantTo As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents tsbVoidWarrants As ToolStripButton
    Friend WithEvents tsmVoidWarrants As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents tmrBringToFront As Timer
    Friend WithEvents tsbClose As ToolStripButton
End Class
