Partial Class frmWARPYH
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    Friend WithEvents qmbMEDIGross As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbTaxGross As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbSTRSGross As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbOASDIGross As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbImputedGross As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbSDIGross As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbPERSTSGross As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbSTRSTSGross As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbTSAGross As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbNTXGross As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbTotalGross As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbExemptGross As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbCetaGross As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbFederalGross As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbRegularGross As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbNetPayNet As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbMiscDeductsNet As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbSurviveBenNet As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbSDINet As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbMedicareNet As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbPERSNet As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbSTRSNet As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbCountyTaxNet As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbStateTaxNet As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbOASDINet As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbAdvanceEICNet As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbFederalTaxNet As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents TeltanorLabel46 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel38 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel45 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel37 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel30 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qlSTRSNet As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel26 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel36 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel43 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel35 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel29 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel25 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel42 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel34 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel41 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel33 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qlPERSNet As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel40 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel24 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel32 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel39 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel31 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel27 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel23 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qlSep2 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qmbRFU1Other As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbRFU3Other As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbEmplrPaidMEDIOther As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
    Friend WithEvents qmbRFU2Other As TELTANORSystem.GUI.Controls.TELTANORMoneyTextBoxControl
#End Region


End Class
