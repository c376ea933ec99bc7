Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Partial Public Class Employee
    Inherits Person
    Implements IComparer(Of Person), ICloneable

#Region "Constructor"
    ''' <summary>
    ''' Constructor for Hire Separate
    ''' </summary>
    ''' <param name="Dist">The district </param>
    ''' <param name="SSN">The SSN of the employee</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal Dist As String, ByVal SSN As String)
        ' The district goes straight into the backing field that the District property reads and
        ' writes, so it is readable at once through District and DI0SSNKey.
        _District = Dist

        Me.SSN = SSN

    End Sub

#End Region

#Region "Properties"
    ''' <summary>
    ''' Key built from the district, a literal "0" and the SSN, in that order. The district is first
    ''' passed through GetFixedLengthString with length 2 and fill character '0'.
    ''' </summary>
    Public ReadOnly Property DI0SSNKey() As String
        Get
            ' Any exception raised while the key is built, whether by the district formatting or
            ' by the concatenation, makes the getter return Nothing instead of throwing. Callers
            ' must therefore handle a Nothing key.
            Try
                Return GetFixedLengthString(_District, 2, "0"C, False) & "0" & SSN
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    Public Property ElligibleForRehire() As String
        Get
            Return _ElligibleForRehire
        End Get
        Set(ByVal value As String)
            _ElligibleForRehire = value
        End Set
    End Property


    Public Property OKtoPay() As String
        Get
            Return _OKtoPay
        End Get
        Set(ByVal value As String)
            _OKtoPay = value
        End Set
    End Property


    Public Property PEmerData() As TELTANORSystem.Databases.PERPAY.M_EMP_EMER_DATA
        Get
            Return _PPEmerData
        End Get
        Set(ByVal value As TELTANORSystem.Databases.PERPAY.M_EMP_EMER_DATA)
            _PPEmerData = value
        End Set
    End Property

    Public Property PPEXData() As TELTANORSystem.Databases.PERPAY.M_EMP_PP_EX
        Get
            Return _PPExData
        End Get
        Set(ByVal value As TELTANORSystem.Databases.PERPAY.M_EMP_PP_EX)
            _PPExData = value
        End Set
    End Property

    Public Property PPPerpayData() As TELTANORSystem.Databases.PERPAY.PER_PAY
        Get
            Return _PPPerpayData
        End Get
        Set(ByVal value As TELTANORSystem.Databases.PERPAY.PER_PAY)
            _PPPerpayData = value
        End Set
    End Property

    ''' <summary>
    ''' Shared, so one value serves every Employee instance. Setting it from one caller changes what
    ''' all other code reading it sees until it is set again.
    ''' </summary>
    Public Shared Property SuppressProgressForEmpData() As Boolean
        Get
            Return _SuppressProgressForEmpData
        End Get
        Set(ByVal value As Boolean)
            _SuppressProgressForEmpData = value
        End Set
    End Property

    ''' <summary>
    ''' Shared like SuppressProgressForEmpData. It is kept apart from that flag, so each can be
    ''' turned on or off without touching the other.
    ''' </summary>
    Public Shared Property SuppressProgressForEmpSearch() As Boolean
        Get
            Return _SuppressProgressForEmpSearch
        End Get
        Set(ByVal value As Boolean)
            _SuppressProgressForEmpSearch = value
        End Set
    End Property


    Public Property KeyCommentsString() As String
        Get
            Return _KeyCommentsString
        End Get
        Set(ByVal value As String)
            _KeyCommentsString = value
        End Set
    End Property

    Public Property HasNameHistory() As Boolean
        Get
            Return _HasNameHistory
        End Get
        Set(ByVal value As Boolean)
            _HasNameHistory = value
        End Set
    End Property
    Public Property StateResi() As String
        Get
            Return _StateResi
        End Get
        Set(ByVal value As String)
            _StateResi = value
        End Set
    End Property

    ''' <summary>
    ''' Friend limits this to code in the same assembly. The array reference itself is returned and
    ''' stored, so changes made to its elements through it show up on this employee.
    ''' </summary>
    Friend Property NameHist() As EMPLOYEE_NAME_HISTORY()
        Get
            Return _NameHist
        End Get
        Set(ByVal value As EMPLOYEE_NAME_HISTORY())
            _NameHist = value
        End Set
    End Property
    Public Property StateMail() As String
        Get
            Return _StateMail
        End Get
        Set(ByVal value As String)
            _StateMail = value
        End Set
    End Property

    Public Property RehireDate() As Date
        Get
            Return _RehireDate
        End Get
        Set(ByVal value As Date)
            _RehireDate = value
        End Set
    End Property

    Public Property OrigDate() As Date
        Get
            Return _OrigDate
        End Get
        Set(ByVal value As Date)
            _OrigDate = value
        End Set
    End Property

    Public Property LongBaseDate() As Date
        Get
            Return _LongBaseDate
        End Get
        Set(ByVal value As Date)
            _LongBaseDate = value
        End Set
    End Property

    Public Property AnnBaseDate() As Date
        Get
            Return _AnnBaseDate
        End Get
        Set(ByVal value As Date)
            _AnnBaseDate = value
        End Set
    End Property

    Public Property TBExDate() As Date
        Get
            Return _TBExDate
        End Get
        Set(ByVal value As Date)
            _TBExDate = value
        End Set
    End Property

    Public Property EVDueDate() As Date
        Get
            Return _EVDueDate
        End Get
        Set(ByVal value As Date)
            _EVDueDate = value
        End Set
    End Property

    Public Property FingerPrintDate() As Date
        Get
            Return _FingerPrintDate
        End Get
        Set(ByVal value As Date)
            _FingerPrintDate = value
        End Set
    End Property

    Public Property FingerPrintFlag() As String
        Get
            Return _FingerPrintFlag
        End Get
        Set(ByVal value As String)
            _FingerPrintFlag = value
        End Set
    End Property

    Public Property SeniorityDate() As Date
        Get
            Return _SeniorityDate
        End Get
        Set(ByVal value As Date)
            _SeniorityDate = value
        End Set
    End Property

    Public Property PSeniorityDate() As Date
        Get
            Return _PSeniorityDate
        End Get
        Set(ByVal value As Date)
            _PSeniorityDate = value
        End Set
    End Property

    Public Property MiscDate() As Date
        Get
            Return _MiscDate
        End Get
        Set(ByVal value As Date)
            _MiscDate = value
        End Set
    End Property

    Public Property Group() As String
        Get
            Return _Group
        End Get
        Set(ByVal value As String)
            _Group = value
        End Set
    End Property

    Public Property I9_1() As String
        Get
            Return _I9_1
        End Get
        Set(ByVal value As String)
            _I9_1 = value
        End Set
    End Property

    Public Property I9_2() As String
        Get
            Return _I9_2
        End Get
        Set(ByVal value As String)
            _I9_2 = value
        End Set
    End Property

    Public Property Ethnicity() As String
        Get
            Return _Ethnicity
        End Get
        Set(ByVal value As String)
            _Ethnicity = value
        End Set
    End Property

    Public Property RaceEthnic() As String
        Get
            Return _RaceEthnic
        End Get
        Set(ByVal value As String)
            _RaceEthnic = value
        End Set
    End Property

    ''' <summary>
    ''' The array reference is handed out and taken in as is. A caller who changes an element of the
    ''' returned array changes this employee's Race.
    ''' </summary>
    Public Property Race() As String()
        Get
            Return _Race
        End Get
        Set(ByVal value As String())
            _Race = value
        End Set
    End Property

    ''' <summary>
    ''' Hispanic or Latino
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property HispanicLatino() As Boolean
        Get
            Return _HispanicLatino
        End Get
        Set(ByVal value As Boolean)
            _HispanicLatino = value
        End Set
    End Property
    Public Property Lang_1() As String
        Get
            Return _Lang_1
        End Get
        Set(ByVal value As String)
            _Lang_1 = value
        End Set
    End Property

    Public Property Lang_2() As String
        Get
            Return _lang_2
        End Get
        Set(ByVal value As String)
            _lang_2 = value
        End Set
    End Property
    Public Property Lang_3() As String
        Get
            Return _Lang_3
        End Get
        Set(ByVal value As String)
            _Lang_3 = value
        End Set
    End Property

    Public Property Citizenship() As String
        Get
            Return _Citizenship
        End Get
        Set(ByVal value As String)
            _Citizenship = value
        End Set
    End Property

    Public Property Disabled() As Boolean
        Get
            Return _Disabled
        End Get
        Set(ByVal value As Boolean)
            _Disabled = value
        End Set
    End Property

    Public Property Fringe() As Boolean
        Get
            Return _Fringe
        End Get
        Set(ByVal value As Boolean)
            _Fringe = value
        End Set
    End Property

    Public Property Veteran() As Boolean
        Get
            Return _Veteran
        End Get
        Set(ByVal value As Boolean)
            _Veteran = value
        End Set
    End Property

    Public Property NoOfDependants() As Integer
        Get
            Return _NoOfDependants
        End Get
        Set(ByVal value As Integer)
            _NoOfDependants = value
        End Set
    End Property

    Public Property Loyalty() As Boolean
        Get
            Return _Loyalty
        End Get
        Set(ByVal value As Boolean)
            _Loyalty = value
        End Set
    End Property


    Public Property RestrictPhone() As Boolean
        Get
            Return _RestrictPhone
        End Get
        Set(ByVal value As Boolean)
            _RestrictPhone = value
        End Set
    End Property

    Public Property RestrictAddress() As Boolean
        Get
            Return _RestrictAddress
        End Get
        Set(ByVal value As Boolean)
            _RestrictAddress = value
        End Set
    End Property

    ''' <summary>
    ''' These component-model attributes affect only how designers and property grids show the
    ''' property: it is listed under "Advanced", stays browsable, and carries the given description.
    ''' They do not change its runtime behaviour.
    ''' </summary>
    <System.ComponentModel.Category("Advanced")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Reserved for future Use")> _
    <System.ComponentModel.DesignOnly(False)> _
    Public Property RFU() As String
        Get
            Return _RFU
        End Get
        Set(ByVal value As String)
            _RFU = value
        End Set
    End Property
    Public Property LeaveGroup() As String
        Get
            Return _LeaveGroup
        End Get
        Set(ByVal value As String)
            _LeaveGroup = value
        End Set
    End Property

    Public Property ReportCode() As String
        Get
            Return _ReportCode
        End Get
        Set(ByVal value As String)
            _ReportCode = value
        End Set
    End Property

    Public Property BargainingUnit() As String
        Get
            Return _BargainingUnit
        End Get
        Set(ByVal value As String)
            _BargainingUnit = value
        End Set
    End Property

    Public Property WorkPhone() As PHONEINFO
        Get
            Return _WorkPhone
        End Get
        Set(ByVal value As PHONEINFO)
            _WorkPhone = value
        End Set
    End Property

    Public Property OtherPhone() As PHONEINFO
        Get
            Return _OtherPhone
        End Get
        Set(ByVal value As PHONEINFO)
            _OtherPhone = value
        End Set
    End Property

    Public Property WorkLocation() As String
        Get
            Return _WorkLocation
        End Get
        Set(ByVal value As String)
            _WorkLocation = value
        End Set
    End Property

    Public Property TerminationReason() As String
        Get
            Return _TerminationReason
        End Get
        Set(ByVal value As String)
            _TerminationReason = value
        End Set
    End Property

    Public Property TerminationDate() As Date
        Get
            Return _TerminationDate
        End Get
        Set(ByVal value As Date)
            _TerminationDate = value
        End Set
    End Property

    Public Property EmployeeType() As String
        Get
            Return _EmployeeType
        End Get
        Set(ByVal value As String)
            _EmployeeType = value
        End Set
    End Property
    Public Property HLastName() As String
        Get
            Return _HLastName
        End Get
        Set(ByVal value As String)
            _HLastName = value
        End Set
    End Property
    Public Property HMiddleName() As String
        Get
            Return _HMiddleName
        End Get
        Set(ByVal value As String)
            _HMiddleName = value
        End Set
    End Property
    Public Property HFirstName() As String
        Get
            Return _HFirstName
        End Get
        Set(ByVal value As String)
            _HFirstName = value
        End Set
    End Property
    Public Property PreferredName() As String
        Get
            Return _PreferredName
        End Get
        Set(ByVal value As String)
            _PreferredName = value
        End Set
    End Property

    ''' <summary>
    ''' A single Char with no default set here, so it starts as the Char default value until
    ''' assigned.
    ''' </summary>
    Public Property Filler() As Char
        Get
            Return _Filler
        End Get
        Set(ByVal value As Char)
            _Filler = value
        End Set
    End Property

    Public Property District() As String
        Get
            Return _District
        End Get
        Set(ByVal value As String)
            _District = value
        End Set
    End Property

    Public Property HireDate() As Date
        Get
            Return _HireDate
        End Get
        Set(ByVal value As Date)
            _HireDate = value
            Dim tester As New Person


        End Set
    End Property

    Public Property ExternalRefNumber() As String
        Get
            Return _externalRefNumber
        End Get
        Set(ByVal value As String)
            _externalRefNumber = value
        End Set
    End Property

#End Region

#Region "Supporting functions"

    ''' <summary>
    ''' Maps the flag to its one-character code: ActiveOnly gives a single space and TerminatedOnly
    ''' gives "O". Every other value, Both and any undefined enum value included, falls through to
    ''' "I". StringToTermFlag reverses these three codes.
    ''' </summary>
    Protected Friend Shared Function TermFlagToString(ByVal TF As EMP_TERM_FLAG) As String
        If TF = EMP_TERM_FLAG.ActiveOnly Then
            Return Space(1)
        ElseIf TF = EMP_TERM_FLAG.TerminatedOnly Then
            Return "O"
        Else
            Return "I"
        End If
    End Function

    ''' <summary>
    ''' Reverses TermFlagToString for exactly " ", "O" and "I". Any other text leaves retVal at the
    ''' enum's zero value, whichever member that is. This covers "", Nothing, lower-case "o" and a
    ''' two-space string.
    ''' </summary>
    Protected Friend Shared Function StringToTermFlag(ByVal TFS As String) As EMP_TERM_FLAG
        Dim retVal As EMP_TERM_FLAG
        ' Comparison uses VB string equality, so Nothing compares equal to "" but not to a single
        ' space. An unset code therefore does not come out as ActiveOnly.
        If TFS = Space(1) Then
            retVal = EMP_TERM_FLAG.ActiveOnly
        ElseIf TFS = "O" Then
            retVal = EMP_TERM_FLAG.TerminatedOnly
        ElseIf TFS = "I" Then
            retVal = EMP_TERM_FLAG.Both
        End If
        Return retVal
    End Function

    ''' <summary>
    ''' Two employees are equal when their SSNs match; no other field is compared. An obj that is
    ''' not an Employee (Nothing, or a plain Person) gives False. RecentlyViewedEmployeesManager
    ''' relies on this SSN-only identity.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim retVal As Boolean
        Dim other As Employee = TryCast(obj, Employee)
        ' VB string "=" treats Nothing and "" as equal, so an employee with no SSN equals another
        ' whose SSN is Nothing or empty.
        If other IsNot Nothing AndAlso other.SSN = SSN Then
            retVal = True
        End If
        Return retVal
    End Function

    ''' <summary>
    ''' Orders persons by SSN with VB string comparison, so ordering is character by character, not
    ''' numeric. For example, x.SSN "123" against y.SSN "45" gives -1 because "1" sorts before "4".
    ''' Equal-length digit strings therefore sort numerically. The method reads only its arguments,
    ''' never this instance. An x or y of Nothing throws NullReferenceException when its SSN is
    ''' read.
    ''' </summary>
    Public Function Compare(ByVal x As Person, ByVal y As Person) As Integer Implements IComparer(Of Person).Compare
        If x.SSN < y.SSN Then
            Return -1
        ElseIf x.SSN = y.SSN Then
            Return 0
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Builds a new Employee through the two-argument constructor and copies only the fields listed
    ''' here: identity, name, DOB, gender, both addresses, hire date and external reference. Every
    ''' other property of the clone keeps its default. That includes phones, the other dates, the
    ''' PERPAY records, flags and name history.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim newEmp As New Employee(District, SSN) With {.DOB = DOB, .FirstName = FirstName, .Gender = Gender, .LastName = LastName}
        newEmp.MailAddress = MailAddress
        newEmp.MiddleName = MiddleName
        newEmp.ResidentialAddress = ResidentialAddress
        ' Going through the HireDate setter, not the field, runs the same setter code that normal
        ' assignment runs.
        newEmp.HireDate = HireDate
        newEmp.ExternalRefNumber = ExternalRefNumber
        Return newEmp
    End Function

    ''' <summary>
    ''' The Is checks test references, so this operator does not call itself. Because either
    ''' argument being Nothing returns False, even Nothing = Nothing is False here. For two
    ''' non-Nothing employees the result agrees with Equals.
    ''' </summary>
    Public Shared Operator =(ByVal emp1 As Employee, ByVal emp2 As Employee) As Boolean
        If emp1 Is Nothing Then Return False
        If emp2 Is Nothing Then Return False
        Return emp1.SSN = emp2.SSN
    End Operator

    ''' <summary>
    ''' Defined as the negation of "=", so the two operators always give opposite results. As a
    ''' consequence, two Nothing references count as unequal (True here).
    ''' </summary>
    Public Shared Operator <>(ByVal emp1 As Employee, ByVal emp2 As Employee) As Boolean
        Return Not (emp1 = emp2)
    End Operator
#End Region


End Class
