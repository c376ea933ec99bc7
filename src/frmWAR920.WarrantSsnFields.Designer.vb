Partial Class frmWAR920
    Inherits VirtualReportForm

    Friend WithEvents qtbWarrant2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant9 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant6 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant10 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant3 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant7 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant11 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant4 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant8 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant12 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents QssLabel4 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qlSSN As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtbSSN1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN5 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN9 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN6 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN10 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN3 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN7 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN11 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN4 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN8 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN12 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optPrefix As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optRange As System.Windows.Forms.RadioButton
    Friend WithEvents qtbHistoryFilename As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qlRedeemedPostingDate As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qlHistoryFilename As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qdtRedeemedPostingDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Private WithEvents DateEdStart As System.Windows.Forms.MaskedTextBox
End Class
