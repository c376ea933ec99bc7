' Turns command-line parameters into a report request, then either runs the matching report form
' as the application's main form or leaves a start-up name in EntryPoint for the caller. A return
' of True means the request was dealt with here (the report ran, or the under-construction message
' was shown). False tells the caller to carry on itself, either because parsing failed or because
' a start-up name was set.
Imports TELTANORSystem.TELTANORNetBase

Public Class ExternalReportRequestManager

	Inherits Object

    Private Shared theReportForm As IDataForm = Nothing

	Public Shared Function ProcessExternalReportRequest(ByVal parms() As String) As Boolean

        Application.DoEvents()
        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName,
                               "Resolving external report Request..",
                               80,
                               True,
                               False,
                               0)

        ' Cleared first so that only the known codes below leave a start-up name behind; every
        ' other path returns with it empty.
        EntryPoint.__CommandlineStartMFName = ""
		'Parse the parms:
		CurrReport = ReportRequest.Parse(parms)
		If CurrReport Is Nothing Then Return False
		' A request whose name is blank or whitespace is treated the same as one that failed to
		' parse.
		If String.IsNullOrEmpty(Trim(CurrReport.RepName)) Then Return False

        ' Nothing here means no report form matches the name, so the name is then checked against
        ' the start-up codes.
        theReportForm = ReportLauncher.GetReportForm(GetType(ExternalReportRequestManager), Nothing, CurrReport)
        If theReportForm Is Nothing Then

            Try
                ' Any error from closing the progress display is swallowed so the name check still
                ' runs.
                TELTANORGlobal.CloseProgress()
            Catch ex As Exception
                'just to show another class or module has mucked around with this prgress tracker!
            End Try

            ' For example, "RECUPD" is stored and False is returned for the caller to handle,
            ' while an unknown name such as "ABC123" shows the message and returns True.
            Select Case CurrReport.RepName
                Case "WARAPC", "WARAPH", "WARPYC", "WARPYH", "WRVOID", "WRSTOP", "WROUTL", "WARAPV", "WARPYV"
                    EntryPoint.__CommandlineStartMFName = CurrReport.RepName
                    Return False
                Case "RECUPD", "REC900"
                    EntryPoint.__CommandlineStartMFName = CurrReport.RepName
                    Return False
                Case Else
                    MsgBox("This report is under development", vbOKOnly + vbCritical, "Under construction")
                    Return True
            End Select


        Else 'the param and the data form type are valid



            TELTANORGlobal.RegisterTerminator(theReportForm)

            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName,
                                   "Launching Report..",
                                   95,
                                   True,
                                   False,
                                   0)

            ' Application.Run blocks until the form closes, so True is returned only after the
            ' report has finished; the cast needs the IDataForm to also be a Form.
            Application.Run(CType(theReportForm, Form))
            Return True

        End If

    End Function

    ''' <summary>
    ''' Replaced on every call, and set to Nothing when parsing fails.
    ''' </summary>
    Public Shared Property CurrReport As ReportRequest
        Get
            Return _currReport
        End Get
        Private Set(value As ReportRequest)
            _currReport = value
        End Set
    End Property

    Private Shared _isBusy As Boolean = False
    Private Shared _currReport As ReportRequest = Nothing

End Class
