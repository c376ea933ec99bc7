Partial Class frmWAR920
    Inherits VirtualReportForm

    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSaveReportPreset As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbRetrieveReportPreset As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbUndoChanges As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbReset As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPrintScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbSubmitJob As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmUndoChanges As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveReportPreset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmRetrieveReportPreset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents qcbWarrantsToProcess As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents tsmSubmitJob As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents qdtEndDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TeltanorPanel1 As TELTANORSystem.GUI.Controls.TELTANORPanel
    Friend WithEvents qlWarrantsToProcess As System.Windows.Forms.Label
    Friend WithEvents qdtStartDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tsmOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmRetainParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmClearOnExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmViewJobScript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmShowStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeltanorLabel1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtbReportTitle As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qcbSortOption As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents qlSortOption As System.Windows.Forms.Label
    Friend WithEvents qtbDDPrefix As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel5 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtbDDRangeFrom As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbDDRangeTo As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant5 As TELTANORSystem.GUI.Controls.TELTANORTextBox

End Class
