' Stand-in for the vendor framework (TELTANORSystem): the GLDSYS (finance) database record classes.
' Each class's RecordLayout lists its fixed-width fields as Name:Width (see RecordBase).

Namespace TELTANORSystem.Databases.GLDSYS

    ''' <summary>
    ''' A warrant (APY or PAY; regular, hand-written or voided); the client sets No zero-filled. 179
    ''' characters.
    ''' </summary>
    <RecordLayout("No:8Z DiNo:2Z YrNo:2Z Status:1 Flag:1 DatePaid:8 DateStamp:8 Desc:30 VeNo:6Z Ssn:10Z " &
        "Name:30 Amount:13 ReissueNo:8 RefType:2 RefNo:6 RefDi:2 RefYr:2 ProcessDate:8 " &
        "ProcessId:4 ProcessTime:8 AuditDate:8 AuditId:4 AuditTime:8")>
    Public Class WARRANT
        Inherits RecordBase(Of WARRANT)

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property No As String
        Public Property DiNo As String
        Public Property YrNo As String
        Public Property Status As String
        Public Property Flag As String
        Public Property DatePaid As Date
        Public Property DateStamp As Date
        Public Property Desc As String
        Public Property VeNo As String
        Public Property Ssn As String
        Public Property Name As String
        Public Property Amount As Double
        Public Property ReissueNo As String
        Public Property RefType As String
        Public Property RefNo As String
        Public Property RefDi As String
        Public Property RefYr As String
        Public Property ProcessDate As Date
        Public Property ProcessId As String
        Public Property ProcessTime As Integer
        Public Property AuditDate As Date
        Public Property AuditId As String
        Public Property AuditTime As Integer
        Public Property IsDirty As Boolean
    End Class

    ''' <summary>
    ''' A district in a fiscal year with its account-class format (AcField* are the 16 account-class
    ''' fields; AcFieldStart is 1-based, ObjectLoc the 1-based number of the object field). 252
    ''' characters.
    ''' </summary>
    <RecordLayout("No:2Z YrNo:2Z GlDiNo:2Z Name:30 AcctTitle:50 AcctclassLen:2 AcNoFields:2 ObjectLoc:2 " &
        "AcFieldId:4*16 AcFieldLen:2*16 AcFieldStart:2*16 AcFieldDelim:1*16 AcFieldType:1*16")>
    Public Class DISTRICT
        Inherits RecordBase(Of DISTRICT)

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property No As String
        Public Property YrNo As String
        Public Property GlDiNo As String
        Public Property Name As String
        Public Property AcctTitle As String
        Public Property AcctclassLen As Integer
        Public Property AcNoFields As Integer
        Public Property ObjectLoc As Integer
        Public Property AcFieldId As String()
        Public Property AcFieldLen As Integer()
        Public Property AcFieldStart As Integer()
        Public Property AcFieldDelim As String()
        Public Property AcFieldType As String()
    End Class

    ''' <summary>An account line of a PAY warrant. 88 characters.</summary>
    <RecordLayout("Amount:13 Acctclass:50 LiabFlag:1 DatePaid:8 ActualDatePaid:8 DateUsed:8")>
    Public Class PAY_ACCOUNTS
        Inherits RecordBase(Of PAY_ACCOUNTS)

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property Amount As Double
        Public Property Acctclass As String
        Public Property LiabFlag As String
        Public Property DatePaid As Date
        Public Property ActualDatePaid As Date
        Public Property DateUsed As Date
    End Class

    ''' <summary>
    ''' An account line of an APY warrant (InvNo also carries a hand warrant's line description).
    ''' 112 characters.
    ''' </summary>
    <RecordLayout("Amount:13 RefType:2 RefNo:6 Acctclass:50 InvNo:30 DatePaid:8 LiabFlag:1 UtFlag:1 " &
        "Aa1099Flag:1")>
    Public Class APY_ACCOUNTS
        Inherits RecordBase(Of APY_ACCOUNTS)

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property Amount As Double
        Public Property RefType As String
        Public Property RefNo As String
        Public Property Acctclass As String
        Public Property InvNo As String
        Public Property DatePaid As Date
        Public Property LiabFlag As String
        Public Property UtFlag As String
        Public Property Aa1099Flag As String
    End Class

    ''' <summary>
    ''' The remit address of a warrant; VeAddrNo "00" = the vendor's main remit address. 122
    ''' characters.
    ''' </summary>
    <RecordLayout("VeAddrNo:2Z VeAddr1:30 VeAddr2:30 VeAddr3:30 VeCity:18 VeState:2 VeZip:10")>
    Public Class D_WARRANT_ADDR
        Inherits RecordBase(Of D_WARRANT_ADDR)

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property VeAddrNo As String
        Public Property VeAddr1 As String
        Public Property VeAddr2 As String
        Public Property VeAddr3 As String
        Public Property VeCity As String
        Public Property VeState As String
        Public Property VeZip As String
    End Class

    ''' <summary>
    ''' A vendor of a district: address, remit address, hold-message flag (Y or a digit) and use-tax
    ''' rates (percent) with their object/sub-object codes. 355 characters.
    ''' </summary>
    <RecordLayout("No:6Z Name:30 Addr1:30 Addr2:30 Addr3:30 City:18 State:2 Zip:10 Rname:30 Raddr1:30 " &
        "Raddr2:30 Raddr3:30 Rcity:18 Rstate:2 Rzip:10 MsgFlag:1 UTaxRate:8.4*2 UTOb1:8 UTSo1:8 " &
        "UTOb2:8 UTSo2:8")>
    Public Class VENDOR
        Inherits RecordBase(Of VENDOR)

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property No As String
        Public Property Name As String
        Public Property Addr1 As String
        Public Property Addr2 As String
        Public Property Addr3 As String
        Public Property City As String
        Public Property State As String
        Public Property Zip As String
        Public Property Rname As String
        Public Property Raddr1 As String
        Public Property Raddr2 As String
        Public Property Raddr3 As String
        Public Property Rcity As String
        Public Property Rstate As String
        Public Property Rzip As String
        Public Property MsgFlag As String
        Public Property UTaxRate As Double()
        Public Property UTOb1 As String
        Public Property UTSo1 As String
        Public Property UTOb2 As String
        Public Property UTSo2 As String
    End Class

    ''' <summary>
    ''' The option data of a program (WARAPH, WARPYH, PXENCM ...) for a district. 88 characters.
    ''' </summary>
    <RecordLayout("DiNo:2Z ProgramName:6 Data:80")>
    Public Class PROGRAM_OPTION
        Inherits RecordBase(Of PROGRAM_OPTION)

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property DiNo As String
        Public Property ProgramName As String
        Public Property Data As String
    End Class

    ''' <summary>The use-tax liability object and sub-object. 16 characters.</summary>
    <RecordLayout("UtLiabOb:8Z UtLiabSo:8Z")>
    Public Class CSSF_OPTION
        Inherits RecordBase(Of CSSF_OPTION)

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property UtLiabOb As String
        Public Property UtLiabSo As String
    End Class

    ''' <summary>An APY detail line with its use tax (rate in percent). 51 characters.</summary>
    <RecordLayout("ApdtAmount:13 ApdtUAmount:13 ApdtUFlag:1 ApdtUTrate:8.4 ApdtUOb4:8Z ApdtUOb2:8Z")>
    Public Class D_AP_DETAIL
        Inherits RecordBase(Of D_AP_DETAIL)

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property ApdtAmount As Double
        Public Property ApdtUAmount As Double
        Public Property ApdtUFlag As String
        Public Property ApdtUTrate As Double
        Public Property ApdtUOb4 As String
        Public Property ApdtUOb2 As String
    End Class

    ''' <summary>An account-class field (matched to DISTRICT.AcFieldId). 40 characters.</summary>
    <RecordLayout("FieldId:4 FieldMnemonic:6 FieldName:30")>
    Public Class M_FIELD_MASTER
        Inherits RecordBase(Of M_FIELD_MASTER)
        Implements TELTANORNetBase.IMasterfileRetriever

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property FieldId As String
        Public Property FieldMnemonic As String
        Public Property FieldName As String
    End Class

End Namespace
