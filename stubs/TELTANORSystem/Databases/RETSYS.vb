' Stand-in for the vendor framework (TELTANORSystem): the RETSYS (retirement) database record class.
' Its RecordLayout lists its fixed-width fields as Name:Width (see RecordBase).

Namespace TELTANORSystem.Databases.RETSYS

    ''' <summary>
    ''' The reporting-period control of a retirement system for a year and month (MtcStatus O open,
    ''' C closed, R reopened). 11 characters.
    ''' </summary>
    <RecordLayout("MtcYear:4 MtcMonth:2 MtcSystem:4 MtcStatus:1")>
    Public Class M_TRANS_CTL
        Inherits RecordBase(Of M_TRANS_CTL)

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property MtcYear As Integer
        Public Property MtcMonth As Integer
        Public Property MtcSystem As String
        Public Property MtcStatus As String
    End Class

End Namespace
