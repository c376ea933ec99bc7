' Stand-in for the vendor framework (TELTANORSystem): the look-up of the retirement reporting-period
' control record (RETSYS.M_TRANS_CTL) over the HR socket.
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.Databases.RETSYS

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>
    ''' GetRecords asks the server for the control record of SearchParms (request HRE/RETMTC 10/01,
    ''' data year a4 + month n2 + system a4; reply 03 = one M_TRANS_CTL record, 04 = none) and
    ''' raises NotifyGetRecordsDone when the answer is in.
    ''' </summary>
    Public Class MTransCtl

        Public Enum eRetirementSystem
            STRS = 0
            PERS = 1
        End Enum

        ''' <summary>Year (4 digits), month and retirement system to look up.</summary>
        Public Class MTransCtlSearchParms
            Public Year As String
            Public Month As String
            Public RetirementSystem As eRetirementSystem
        End Class

        Public Event NotifyGetRecordsDone()

        Public SearchParms As MTransCtlSearchParms
        Private _record As New M_TRANS_CTL()

        ''' <summary>The record found; an empty record (MtcStatus Nothing) when the period is not established.</summary>
        Public ReadOnly Property Requested_MTransCtl As M_TRANS_CTL
            Get
                Return _record
            End Get
        End Property

        Public Sub GetRecords(socket As TELTANORSocketProxy)
            Dim task As New ServerTaskInfo("HRE", "RETMTC", "GENERAL")
            Dim data As String = CoreRoutines.GetFixedLengthString(SearchParms.Year, 4, "0") &
                                 CoreRoutines.GetFixedLengthString(SearchParms.Month, 2, "0") &
                                 CoreRoutines.GetFixedLengthString(SearchParms.RetirementSystem.ToString(), 4, " ", True)
            Dim replies As List(Of String()) = socket.Exchange(task, New ServerCommandInfo(task, "10", "01", "00", "N", data))
            _record = New M_TRANS_CTL()
            If replies.Count > 0 AndAlso replies(replies.Count - 1)(3) = "03" AndAlso replies(replies.Count - 1).Length > 7 Then
                _record = _record.FromString(replies(replies.Count - 1)(7), socket.ServerDataType)
            End If
            RaiseEvent NotifyGetRecordsDone()
        End Sub

    End Class

End Namespace
