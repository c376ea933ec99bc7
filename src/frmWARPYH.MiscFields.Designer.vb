Partial Class frmWARPYH
    Inherits System.Windows.Forms.Form

    Friend WithEvents qtbTwin As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWSch As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSvcEnd As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSvcBegin As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbRptMo As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel76 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel75 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel74 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel72 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents btnRemoveEntryVD As System.Windows.Forms.Button
    Friend WithEvents btnAddEntryVD As System.Windows.Forms.Button
    Friend WithEvents qgVDSelected As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents qcbVolDed As TELTANORSystem.GUI.Controls.TELTANORComboBox

    Friend WithEvents qmbRetBase As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qcbRT As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents TeltanorLabel71 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents cmsFinancialAccounts As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmFAEditRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFADeleteRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tsbStopAccountLookup As System.Windows.Forms.ToolStripButton
    Friend WithEvents qlTabIndex0 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qchkCalculateRetirement As TELTANORSystem.GUI.Controls.TELTANORCheckBox
    Friend WithEvents qchkCreateRetirementRecords As TELTANORSystem.GUI.Controls.TELTANORCheckBox
    Friend WithEvents TeltanorLabel58 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qmbExtGross As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents TeltanorLabel12 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel13 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents tsbUpdateSelectedAccountRow As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmUpdateSelectedAccountRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnUpdateSelectedRow As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mskSSN As System.Windows.Forms.MaskedTextBox
    Friend WithEvents tmrCloseProgress As System.Windows.Forms.Timer
    Friend WithEvents qlReportingPeriodStatus As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qgSubjectivityCodes As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents qcbSubjVD As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents btnUpdateSelectedRowVD As System.Windows.Forms.Button
    Friend WithEvents cmsVolDeds As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmVDEditRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmVDDeleteRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents qcbTaxCalcType As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
End Class
