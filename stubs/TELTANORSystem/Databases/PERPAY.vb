' Stand-in for the vendor framework (TELTANORSystem): the PERPAY (personnel/payroll) database record classes.
' Each class's RecordLayout lists its fixed-width fields as Name:Width (see RecordBase).

Namespace TELTANORSystem.Databases.PERPAY

    ''' <summary>
    ''' An employee's personnel record (DiSsn holds the district; Ssn, phone and area numbers are
    ''' numeric). 436 characters.
    ''' </summary>
    <RecordLayout("DiSsn:2Z Ssn:9 EmpNo:6 Appel:4 LastName:30 FirstName:30 MidInit:1 PrefName:30 Street:30 " &
        "City:20 State:2 ZipCode:10 RestrictAddr:1 AreaCode:3 PhoneNo:7 PhoneType:2 " &
        "RestrictPhone:1 WorkAreaCode:3 WorkPhoneNo:7 WorkPhoneExt:4 WorkPhoneType:2 " &
        "InetEmailHome:50 InetEmailWork:50 BirthDate:8 Sex:1 HireDate:8 RehireDate:8 " &
        "OrigHireDate:8 LongBaseDate:8 AnnBaseDate:8 SenDate:8 PrevSenDate:8 MiscDate:8 " &
        "EvalDueDate:8 FingerprintDate:8 FingerprintFlag:1 TermDate:8 TrNo:2 OkToPay:1 " &
        "EligibleForRehire:1 EmpType:2 Group:2 BuNo:2 RcNo:2 I9BStat:1 I9CStat:1 Ethnic:1 " &
        "RaceEthnic:2 Race:2*5 HispanicLatino:1 Handicapped:1 Fringe:1 Veteran:1 NoDependents:2 " &
        "LoyaltyOath:1")>
    Public Class PER_PAY
        Inherits RecordBase(Of PER_PAY)

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property DiSsn As String
        Public Property Ssn As Integer
        Public Property EmpNo As String
        Public Property Appel As String
        Public Property LastName As String
        Public Property FirstName As String
        Public Property MidInit As String
        Public Property PrefName As String
        Public Property Street As String
        Public Property City As String
        Public Property State As String
        Public Property ZipCode As String
        Public Property RestrictAddr As String
        Public Property AreaCode As Integer
        Public Property PhoneNo As Integer
        Public Property PhoneType As String
        Public Property RestrictPhone As String
        Public Property WorkAreaCode As Integer
        Public Property WorkPhoneNo As Integer
        Public Property WorkPhoneExt As String
        Public Property WorkPhoneType As String
        Public Property InetEmailHome As String
        Public Property InetEmailWork As String
        Public Property BirthDate As Date
        Public Property Sex As String
        Public Property HireDate As Date
        Public Property RehireDate As Date
        Public Property OrigHireDate As Date
        Public Property LongBaseDate As Date
        Public Property AnnBaseDate As Date
        Public Property SenDate As Date
        Public Property PrevSenDate As Date
        Public Property MiscDate As Date
        Public Property EvalDueDate As Date
        Public Property FingerprintDate As Date
        Public Property FingerprintFlag As String
        Public Property TermDate As Date
        Public Property TrNo As String
        Public Property OkToPay As String
        Public Property EligibleForRehire As String
        Public Property EmpType As String
        Public Property Group As String
        Public Property BuNo As String
        Public Property RcNo As String
        Public Property I9BStat As String
        Public Property I9CStat As String
        Public Property Ethnic As String
        Public Property RaceEthnic As String
        Public Property Race As String()
        Public Property HispanicLatino As String
        Public Property Handicapped As String
        Public Property Fringe As String
        Public Property Veteran As String
        Public Property NoDependents As String
        Public Property LoyaltyOath As String
    End Class

    ''' <summary>An employee's payroll master (PpmSsn 0 = not in payroll). 9 characters.</summary>
    <RecordLayout("PpmSsn:9")>
    Public Class M_PAYROLL_MASTER
        Inherits RecordBase(Of M_PAYROLL_MASTER)

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property PpmSsn As Integer
    End Class

    ''' <summary>
    ''' A pay type (the client fills it from the pay-type reply columns). 54 characters.
    ''' </summary>
    <RecordLayout("Code:4 Name:30 NameAbbr:8 AuditDate:8 AuditId:4")>
    Public Class M_PAY_TYPE
        Inherits RecordBase(Of M_PAY_TYPE)

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property Code As String
        Public Property Name As String
        Public Property NameAbbr As String
        Public Property AuditDate As Date
        Public Property AuditId As String
    End Class

    ''' <summary>
    ''' An employee's personnel extension: residential address, additional phone (Rffu = its type),
    ''' citizenship and languages. 86 characters.
    ''' </summary>
    <RecordLayout("AddtlAreaCode:3 AddtlPhoneNo:7 Rffu:2 Street:30 City:20 State:2 ZipCode:10 CitCountry:3 " &
        "LcLangCode:3*3")>
    Public Class M_EMP_PP_EX
        Inherits RecordBase(Of M_EMP_PP_EX)

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property AddtlAreaCode As Integer
        Public Property AddtlPhoneNo As Integer
        Public Property Rffu As String
        Public Property Street As String
        Public Property City As String
        Public Property State As String
        Public Property ZipCode As String
        Public Property CitCountry As String
        Public Property LcLangCode As String()
    End Class

    ''' <summary>
    ''' An employee's emergency data: immunization codes and their dates (Ssn leads so the record
    ''' never starts blank). 129 characters.
    ''' </summary>
    <RecordLayout("Ssn:9 ImmunizeCodes:4*10 ImmuDates:8*10")>
    Public Class M_EMP_EMER_DATA
        Inherits RecordBase(Of M_EMP_EMER_DATA)

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property Ssn As Integer
        Public Property ImmunizeCodes As String()
        Public Property ImmuDates As Date()
    End Class

    ''' <summary>A pay schedule of a district. 38 characters.</summary>
    <RecordLayout("MpsDiNo:2Z MpsClass:6 MpsPaySched:30")>
    Public Class M_PAY_SCHEDULE
        Inherits RecordBase(Of M_PAY_SCHEDULE)

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property MpsDiNo As String
        Public Property MpsClass As String
        Public Property MpsPaySched As String
    End Class

    ''' <summary>A pay code. 34 characters.</summary>
    <RecordLayout("Code:4 Name:30")>
    Public Class M_PAY_CODE
        Inherits RecordBase(Of M_PAY_CODE)

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property Code As String
        Public Property Name As String
    End Class

    ''' <summary>A pay location of a district (master file PERPAY.LOCATION). 36 characters.</summary>
    <RecordLayout("DiNo:2Z No:4Z Name:30")>
    Public Class LOCATION
        Inherits RecordBase(Of LOCATION)
        Implements TELTANORNetBase.IMasterfileRetriever

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property DiNo As String
        Public Property No As String
        Public Property Name As String
    End Class

    ''' <summary>A district (master file PERPAY.DISTRICT). 32 characters.</summary>
    <RecordLayout("No:2Z Name:30")>
    Public Class DISTRICT
        Inherits RecordBase(Of DISTRICT)
        Implements TELTANORNetBase.IMasterfileRetriever

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property No As String
        Public Property Name As String
    End Class

    ''' <summary>
    ''' A former name of an employee. ExtraData holds what follows the record in the reply (RECNO,
    ''' RFU). 134 characters.
    ''' </summary>
    <RecordLayout("AuditTime:8 LastName:30 FirstName:30 MidInit:1 NameType:1 DateLastUsed:8 Comment:40 " &
        "Source:4 AuditId:4 AuditDate:8")>
    Public Class D_EMP_NAME_HIST
        Inherits RecordBase(Of D_EMP_NAME_HIST)

        Public Sub New()
        End Sub

        Public Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Property AuditTime As Integer
        Public Property LastName As String
        Public Property FirstName As String
        Public Property MidInit As String
        Public Property NameType As String
        Public Property DateLastUsed As Date
        Public Property Comment As String
        Public Property Source As String
        Public Property AuditId As String
        Public Property AuditDate As Date
        Public Property ExtraData As New Dictionary(Of String, String)
    End Class

End Namespace
