''' <summary>
''' Tab page indexes of frmWARPYH that carry account rows: the financial accounts (payroll) lines
''' and the voluntary deduction lines. They match currTab.
''' </summary>
Public Enum PrimaryTabs
    Payroll = 1
    VoluntaryDeductions = 2
End Enum
