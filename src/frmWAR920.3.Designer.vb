Partial Class frmWAR920
    Inherits VirtualReportForm

    Friend WithEvents qtbWarrant2 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbWarrant9 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbWarrant6 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbWarrant10 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbWarrant3 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbWarrant7 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbWarrant11 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbWarrant4 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbWarrant8 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbWarrant12 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents QssLabel4 As QSSSystem.GUI.Controls.QSSLabel
    Friend WithEvents qlSSN As QSSSystem.GUI.Controls.QSSLabel
    Friend WithEvents qtbSSN1 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbSSN5 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbSSN2 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbSSN9 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbSSN6 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbSSN10 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbSSN3 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbSSN7 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbSSN11 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbSSN4 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbSSN8 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qtbSSN12 As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optPrefix As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optRange As System.Windows.Forms.RadioButton
    Friend WithEvents qtbHistoryFilename As QSSSystem.GUI.Controls.QSSTextBox
    Friend WithEvents qlRedeemedPostingDate As QSSSystem.GUI.Controls.QSSLabel
    Friend WithEvents qlHistoryFilename As QSSSystem.GUI.Controls.QSSLabel
    Friend WithEvents qdtRedeemedPostingDate As QSSSystem.GUI.Controls.QSSDateTimePicker
    Private WithEvents DateEdStart As System.Windows.Forms.MaskedTextBox
End Class
