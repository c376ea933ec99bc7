''' <summary>
''' Contract for report request parameters, requiring their ToString text.
''' </summary>
Public Interface IReportRequestParms
    Function ToString() As String
End Interface
