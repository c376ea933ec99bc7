<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWAR303
    Inherits NORVELOR.VirtualReportForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWAR303))
        Me.TeltanorPanel1 = New TELTANORSystem.GUI.Controls.TELTANORPanel()
        Me.cmbWarrantType = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.qdtOutstanding = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmShowStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmViewJobScript = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmRetainParameters = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClearOnExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveReportPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRetrieveReportPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmUndoChanges = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPrintScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmSubmitJob = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.TeltanorPanel1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'TeltanorPanel1
        '
        Me.TeltanorPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TeltanorPanel1.BackColor = System.Drawing.Color.Silver
        Me.TeltanorPanel1.BorderColor = System.Drawing.Color.Black
        Me.TeltanorPanel1.Controls.Add(Me.cmbWarrantType)
        Me.TeltanorPanel1.Controls.Add(Me.qdtOutstanding)
        Me.TeltanorPanel1.Controls.Add(Me.Label3)
        Me.TeltanorPanel1.Controls.Add(Me.Label2)
        Me.TeltanorPanel1.Curvature = 10
        Me.TeltanorPanel1.Location = New System.Drawing.Point(23, 83)
        Me.TeltanorPanel1.Name = "TeltanorPanel1"
        Me.TeltanorPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.TeltanorPanel1.Size = New System.Drawing.Size(488, 246)
        Me.TeltanorPanel1.TabIndex = 2
        '
        'cmbWarrantType
        '
        Me.cmbWarrantType.AssociateLabel = Nothing
        Me.cmbWarrantType.AssociateLabelAutoSize = False
        Me.cmbWarrantType.AssociateLabelHighlightOnFocus = False
        Me.cmbWarrantType.AssociateLabelPadding = 0
        Me.cmbWarrantType.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.cmbWarrantType.AssociateLabelText = Nothing
        Me.cmbWarrantType.BackColor = System.Drawing.Color.White
        Me.cmbWarrantType.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.cmbWarrantType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWarrantType.Editable = True
        Me.cmbWarrantType.FormattingEnabled = True
        Me.cmbWarrantType.GrowOnGotFocus = False
        Me.cmbWarrantType.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.cmbWarrantType.HasAssociateLabel = False
        Me.cmbWarrantType.IsMasterFile = False
        Me.cmbWarrantType.Location = New System.Drawing.Point(229, 92)
        Me.cmbWarrantType.Name = "cmbWarrantType"
        Me.cmbWarrantType.Size = New System.Drawing.Size(65, 21)
        Me.cmbWarrantType.TabIndex = 7
        '
        'qdtOutstanding
        '
        Me.qdtOutstanding.AssociateLabel = Nothing
        Me.qdtOutstanding.AssociateLabelAutoSize = False
        Me.qdtOutstanding.AssociateLabelHighlightOnFocus = False
        Me.qdtOutstanding.AssociateLabelPadding = 0
        Me.qdtOutstanding.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qdtOutstanding.AssociateLabelText = Nothing
        Me.qdtOutstanding.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdtOutstanding.CustomFormat = "MM/dd/yyyy"
        Me.qdtOutstanding.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.None
        Me.qdtOutstanding.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.ddmmyyyy
        Me.qdtOutstanding.Editable = True
        Me.qdtOutstanding.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdtOutstanding.HasAssociateLabel = False
        Me.qdtOutstanding.Location = New System.Drawing.Point(229, 51)
        Me.qdtOutstanding.Name = "qdtOutstanding"
        Me.qdtOutstanding.Size = New System.Drawing.Size(83, 20)
        Me.qdtOutstanding.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.Unspecified
        Me.qdtOutstanding.TabIndex = 6
        Me.qdtOutstanding.TabStop = False
        Me.qdtOutstanding.Value = New Date(2008, 6, 30, 0, 0, 0, 0)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(152, 95)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Warrant type:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(127, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Outstanding as of: "
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmOptions})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(535, 24)
        Me.MenuStrip1.TabIndex = 4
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
        'tsmViewJobScript
        '
        Me.tsmViewJobScript.Name = "tsmViewJobScript"
        Me.tsmViewJobScript.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.tsmViewJobScript.Size = New System.Drawing.Size(194, 22)
        Me.tsmViewJobScript.Text = "&View job script"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(191, 6)
        '
        'tsmRetainParameters
        '
        Me.tsmRetainParameters.Name = "tsmRetainParameters"
        Me.tsmRetainParameters.Size = New System.Drawing.Size(194, 22)
        Me.tsmRetainParameters.Text = "Retain &parameters"
        '
        'tsmClearOnExit
        '
        Me.tsmClearOnExit.Name = "tsmClearOnExit"
        Me.tsmClearOnExit.Size = New System.Drawing.Size(194, 22)
        Me.tsmClearOnExit.Text = "Clear on e&xit"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(191, 6)
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmClose.Size = New System.Drawing.Size(194, 22)
        Me.tsmClose.Text = "C&lose"
        '
        'tsmOptions
        '
        Me.tsmOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSaveReportPreset, Me.tsmRetrieveReportPreset, Me.ToolStripSeparator3, Me.tsmUndoChanges, Me.tsmReset, Me.ToolStripSeparator7, Me.tsmPrintScreen, Me.ToolStripSeparator6, Me.tsmSubmitJob})
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Size = New System.Drawing.Size(56, 20)
        Me.tsmOptions.Text = "&Options"
        '
        'tsmSaveReportPreset
        '
        Me.tsmSaveReportPreset.Name = "tsmSaveReportPreset"
        Me.tsmSaveReportPreset.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.tsmSaveReportPreset.Size = New System.Drawing.Size(232, 22)
        Me.tsmSaveReportPreset.Text = "Save &report preset"
        '
        'tsmRetrieveReportPreset
        '
        Me.tsmRetrieveReportPreset.Name = "tsmRetrieveReportPreset"
        Me.tsmRetrieveReportPreset.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.tsmRetrieveReportPreset.Size = New System.Drawing.Size(232, 22)
        Me.tsmRetrieveReportPreset.Text = "Re&trieve report preset"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(229, 6)
        '
        'tsmUndoChanges
        '
        Me.tsmUndoChanges.Name = "tsmUndoChanges"
        Me.tsmUndoChanges.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.tsmUndoChanges.Size = New System.Drawing.Size(232, 22)
        Me.tsmUndoChanges.Text = "&Undo changes"
        '
        'tsmReset
        '
        Me.tsmReset.Name = "tsmReset"
        Me.tsmReset.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.tsmReset.Size = New System.Drawing.Size(232, 22)
        Me.tsmReset.Text = "Reset back to &defaults"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(229, 6)
        '
        'tsmPrintScreen
        '
        Me.tsmPrintScreen.Name = "tsmPrintScreen"
        Me.tsmPrintScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrintScreen.Size = New System.Drawing.Size(232, 22)
        Me.tsmPrintScreen.Text = "Print s&creen"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(229, 6)
        '
        'tsmSubmitJob
        '
        Me.tsmSubmitJob.Name = "tsmSubmitJob"
        Me.tsmSubmitJob.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsmSubmitJob.Size = New System.Drawing.Size(232, 22)
        Me.tsmSubmitJob.Text = "Submit &job"
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSaveReportPreset, Me.tsbRetrieveReportPreset, Me.ToolStripSeparator4, Me.tsbUndoChanges, Me.tsbReset, Me.ToolStripSeparator8, Me.tsbPrintScreen, Me.ToolStripSeparator5, Me.tsbSubmitJob})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(535, 31)
        Me.tsMain.TabIndex = 5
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
        'frmWAR303
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(535, 370)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.TeltanorPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmWAR303"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Request Outstanding Warrant Report (WAR303)"
        Me.TeltanorPanel1.ResumeLayout(False)
        Me.TeltanorPanel1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TeltanorPanel1 As TELTANORSystem.GUI.Controls.TELTANORPanel
    Friend WithEvents cmbWarrantType As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents qdtOutstanding As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmShowStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmViewJobScript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmRetainParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClearOnExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveReportPreset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRetrieveReportPreset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmPrintScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmUndoChanges As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSubmitJob As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSaveReportPreset As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbRetrieveReportPreset As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPrintScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbUndoChanges As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbReset As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbSubmitJob As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
End Class
