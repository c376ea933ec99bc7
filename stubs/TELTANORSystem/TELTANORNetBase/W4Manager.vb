' Stand-in for the vendor framework (TELTANORSystem): the look-up of the statutory-deduction (W-4 /
' state tax) profiles linked to a district and year, over the HR socket.
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>
    ''' Request HRE/STATDED 12/30, data district n2 + year n4; reply 03 with records of
    ''' STAT_DED_PROFILE_RECORD.SIZE (code a6 + name a30), 04 when there are none.
    ''' </summary>
    Public Module W4Manager

        Public Class STAT_DED_PROFILE_RECORD
            Public Const SIZE As Integer = 36
            Public StatDedProfileCode As String
            Public StatDedProfileName As String
        End Class

        ''' <summary>District and year whose linked profiles are wanted.</summary>
        Public Class STAT_DED_PROFILE_REQUEST_BUFFER
            Public District As String
            Public Year As String

            Public Sub New(district As String, year As String, p3 As Boolean, p4 As Object)
                Me.District = district
                Me.Year = year
            End Sub

            Public Overrides Function ToString() As String
                Return CoreRoutines.GetFixedLengthString(Trim(District), 2, "0") & CoreRoutines.GetFixedLengthString(Trim(Year), 4, "0")
            End Function
        End Class

        ''' <summary>The linked profiles; an empty array when there are none.</summary>
        Public Function GetLinkedStatDedProfiles(socket As TELTANORSocketProxy, request As STAT_DED_PROFILE_REQUEST_BUFFER, p3 As Object) As STAT_DED_PROFILE_RECORD()
            Dim task As New ServerTaskInfo("HRE", "STATDED", "GENERAL")
            Dim replies As List(Of String()) = socket.Exchange(task, New ServerCommandInfo(task, "12", "30", "00", "N", request.ToString()))
            Dim result As New List(Of STAT_DED_PROFILE_RECORD)
            For Each frame As String() In replies
                If frame(3) <> "03" Then Continue For
                For Each buffer As String In frame.Skip(7)
                    For pos As Integer = 0 To buffer.Length - STAT_DED_PROFILE_RECORD.SIZE Step STAT_DED_PROFILE_RECORD.SIZE
                        result.Add(New STAT_DED_PROFILE_RECORD With {.StatDedProfileCode = buffer.Substring(pos, 6), .StatDedProfileName = buffer.Substring(pos + 6, 30)})
                    Next
                Next
            Next
            Return result.ToArray()
        End Function

    End Module

End Namespace
