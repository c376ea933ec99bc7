Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.Databases
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
<Serializable()> _
Partial Public Class Employee
    Inherits Person
    'class for Employee data

#Region "Private Members"
    ''' <summary>
    ''' _externalRefNumber and _District are the only instance fields in this region without
    ''' NonSerialized, so they are the only ones from this part of the class that BinaryFormatter
    ''' writes to the .emp files. Every other field comes back from DeserializeEmployee holding its
    ''' type's default value. That includes the PERPAY record fields further down, because binary
    ''' deserialization runs neither constructors nor field initializers.
    ''' </summary>
    Private _externalRefNumber As String
    <NonSerialized()> Private _HireDate As Date
    Private _District As String
    ''' <summary>
    ''' Filler passes between Employee and EMP_DATA through FromStructure and ToStructure.
    ''' EMP_DATA.FromString fills it from the third character of a server record.
    ''' </summary>
    <NonSerialized()> Private _Filler As Char
    ''' <summary>
    ''' The preferred name and the three H-prefixed name parts come only from EMP_DATA, through
    ''' FromStructure. The PerPay fill in ProcessGetEmployee sets PreferredName but none of the
    ''' H-prefixed names.
    ''' </summary>
    <NonSerialized()> Private _PreferredName As String
    <NonSerialized()> Private _HFirstName As String
    <NonSerialized()> Private _HMiddleName As String
    <NonSerialized()> Private _HLastName As String
    <NonSerialized()> Private _EmployeeType As String
    <NonSerialized()> Private _OKtoPay As String
    <NonSerialized()> Private _ElligibleForRehire As String
    ''' <summary>
    ''' TerminationDate keeps the default Date value when no date is known. GetTerminationString
    ''' tests for exactly that value to decide whether to print anything.
    ''' </summary>
    <NonSerialized()> Private _TerminationDate As Date
    <NonSerialized()> Private _TerminationReason As String
    <NonSerialized()> Private _WorkLocation As String
    ''' <summary>
    ''' In ProcessGetEmployee the work phone is built from the PerPay work area code, number,
    ''' extension and type. The other phone is built from the PPEX additional area code and number,
    ''' with its type taken from _PPEX.Rffu.
    ''' </summary>
    <NonSerialized()> Private _WorkPhone As PHONEINFO
    <NonSerialized()> Private _OtherPhone As PHONEINFO
    <NonSerialized()> Private _BargainingUnit As String
    <NonSerialized()> Private _ReportCode As String
    <NonSerialized()> Private _LeaveGroup As String
    <NonSerialized()> Private _RFU As String
    ''' <summary>
    ''' Both restrict flags become True only when the PerPay text upper-cases to exactly "Y". Blank,
    ''' Nothing or any other letter leaves them False.
    ''' </summary>
    <NonSerialized()> Private _RestrictAddress As Boolean
    <NonSerialized()> Private _RestrictPhone As Boolean
    <NonSerialized()> Private _RehireDate As Date
    <NonSerialized()> Private _OrigDate As Date
    <NonSerialized()> Private _LongBaseDate As Date
    <NonSerialized()> Private _AnnBaseDate As Date
    ''' <summary>
    ''' TBExDate is not copied from any PerPay field. ProcessGetEmployee looks for the first
    ''' immunization code containing "TB" in the emergency-data record and uses the date at the same
    ''' index. It is left at the default Date when no code matches.
    ''' </summary>
    <NonSerialized()> Private _TBExDate As Date
    <NonSerialized()> Private _EVDueDate As Date
    <NonSerialized()> Private _FingerPrintDate As Date
    <NonSerialized()> Private _FingerPrintFlag As String
    <NonSerialized()> Private _SeniorityDate As Date
    <NonSerialized()> Private _PSeniorityDate As Date
    <NonSerialized()> Private _MiscDate As Date
    <NonSerialized()> Private _Group As String
    <NonSerialized()> Private _I9_1 As String
    <NonSerialized()> Private _I9_2 As String
    <NonSerialized()> Private _Ethnicity As String
    <NonSerialized()> Private _RaceEthnic As String
    ''' <summary>
    ''' _Race is an array assigned directly from _PerPay.Race, while the single-value Ethnicity and
    ''' RaceEthnic codes sit beside it as plain strings.
    ''' </summary>
    <NonSerialized()> Private _Race() As String
    ''' <summary>
    ''' HispanicLatino, Disabled, Fringe, Veteran and Loyalty are each converted from PerPay text
    ''' through HPYesNoToBoolean rather than compared to a literal the way the restrict flags are.
    ''' </summary>
    <NonSerialized()> Private _HispanicLatino As Boolean
    <NonSerialized()> Private _Lang_1 As String
    <NonSerialized()> Private _lang_2 As String
    <NonSerialized()> Private _Lang_3 As String
    <NonSerialized()> Private _Citizenship As String
    <NonSerialized()> Private _Disabled As Boolean
    <NonSerialized()> Private _Fringe As Boolean
    <NonSerialized()> Private _Veteran As Boolean
    ''' <summary>
    ''' NoOfDependants is parsed from the PerPay text through SafeString2Integer rather than CInt.
    ''' </summary>
    <NonSerialized()> Private _NoOfDependants As Integer
    <NonSerialized()> Private _Loyalty As Boolean
    <NonSerialized()> Private _StateMail As String
    <NonSerialized()> Private _StateResi As String
    ''' <summary>
    ''' GetEmployee sets HasNameHistory from the count returned by the command 12 option 01 reply.
    ''' GetEmpDemographic always leaves it False, because it never requests that count.
    ''' </summary>
    <NonSerialized()> Private _HasNameHistory As Boolean
    <NonSerialized()> Private _NameHist As EMPLOYEE_NAME_HISTORY()
    <NonSerialized()> Private _KeyCommentsString As String
    ''' <summary>
    ''' These three hold the PerPay, PPEX and emergency-data records kept with the employee. They
    ''' start as empty records built from Nothing. ProcessGetEmployee hands the shared _PerPay,
    ''' _PPEX and _PEmerData to the PPPerpayData, PPEXData and PEmerData members during its fill
    ''' step.
    ''' </summary>
    <NonSerialized()> Private _PPPerpayData As New PERPAY.PER_PAY(Nothing)
    <NonSerialized()> Private _PPExData As New PERPAY.M_EMP_PP_EX(Nothing)
    <NonSerialized()> Private _PPEmerData As New PERPAY.M_EMP_EMER_DATA(Nothing)

#Region "Protected Static"
    'this is to store the returned search results
    Private Shared _SearchResults() As EMP_DATA
    ''' <summary>
    ''' Each request type has its own shared result slot. The socket callback writes the slot, and
    ''' the waiting method returns it after its loop ends. Because the slots, flags and socket are
    ''' shared, a second call of the same kind made while the first is still pumping messages writes
    ''' into the same slot.
    ''' </summary>
    Private Shared _GetEmployeesInListResults() As EMP_DATA
    Private Shared _GetEmployeeListResult() As EMPLOYEE_LIST
    Private Shared _GetEmployeeResult As Employee
    Private Shared _GetEmployeeNameHistoryResult() As EMPLOYEE_NAME_HISTORY
    Private Shared _GetEmployeeKeyCommentsResult As String
    Private Shared _ValidateEmployeeForAddResult As Boolean
    Private Shared _ValidateEmployeeForAddErrInfo As String
    ''' <summary>
    ''' _DEmpNameHist stages the parsed server-side name history records.
    ''' ProcessGetEmployeeNameHistory then converts them into _GetEmployeeNameHistoryResult.
    ''' </summary>
    Private Shared _DEmpNameHist() As PERPAY.D_EMP_NAME_HIST
    'the server socket to use
    Private Shared _SearchSocket As TELTANORSocketProxy
    'a switch used to monitor processing
    Private Shared _IsSearching As Boolean
    ''' <summary>
    ''' _IsSearching and _IsProcessing are the flags the request methods spin on with
    ''' Application.DoEvents. A response handler clears them when its work is done, and
    ''' HandleTimeout clears them all so that no wait loop can run forever.
    ''' </summary>
    Private Shared _IsProcessing As Boolean
    ''' <summary>
    ''' The _WaitingFor flags mark which step of the GetEmployee chain is outstanding. Each handler
    ''' branch sets the next step's flag before clearing its own, so GetEmployee's wait loops, which
    ''' it runs in the same order, never all see False between two steps.
    ''' </summary>
    Private Shared _WaitingForPerPay As Boolean
    Private Shared _WaitingForPayrollMaster As Boolean
    Private Shared _WaitingForNameHist As Boolean
    Private Shared _WaitingForPPEX As Boolean
    Private Shared _WaitingForPEmerData As Boolean
    Private Shared _WaitingForHasNameHistory As Boolean
    ' Switch to hide/display progress box for GetEmpData
    Private Shared _SuppressProgressForEmpSearch As Boolean
    'Switch to hide/display progress box for GetEmpData
    Private Shared _SuppressProgressForEmpData As Boolean
    'length of the empdata record returned from HRMEM
    Private Const EMP_BUFFER_LENGTH As Integer = 292
#End Region 'Protected Static

#End Region 'Private Members

#Region "Classes&Structures"
    'EMPDATA structure was UDT_EMPDATA
    'EMPDATA =  261 bytes
    Protected Friend Structure EMP_DATA
        Implements IComparable(Of EMP_DATA)

        ''' <summary>
        ''' EMP_DATA holds one fixed-column employee record as text. FromString fills it from a
        ''' server record, FromStructure and ToStructure map it to and from Employee, and CompareTo
        ''' lets Array.Sort order a result list by displayed name.
        ''' </summary>
        Public District As String
        Public Filler As Char   'A char value of 0x0 usually means space
        Public SSN As String
        Public ExtRef As String
        Public Title As String
        Public FName As String
        Public MName As String
        Public LName As String
        Public PName As String
        Public HFName As String
        Public HMName As String
        Public HLName As String
        Public EmpType As String
        Public TermFlag As String
        Public TermDate As Date 'NOTE: In Hire Separate code, this is "TermDate" in the database
        Public TermReason As String
        Public Gender As GENDERINFO
        Public WorkLocation As String
        Public WorkPhone As PHONEINFO
        Public BargainingUnit As String
        Public ReportCode As String
        Public LeaveGroup As String
        Public RFU As String

        ''' <summary>
        ''' Mid takes 1-based positions and returns a shorter or empty string instead of throwing
        ''' when the record runs out. The TermDate line uses a 0-based Substring, which throws on a
        ''' record shorter than 239 characters. The empty Catch then returns the structure with only
        ''' the fields assigned before that point.
        ''' </summary>
        Public Shared Function FromString(ByVal stringData As String) As EMP_DATA
            Dim eData As New EMP_DATA
            Try
                'Convert the string into our employee data struct
                eData.District = Mid(stringData, 1, 2)
                eData.Filler = Mid(stringData, 3, 1)
                eData.SSN = Mid(stringData, 4, 9)
                eData.ExtRef = Mid(stringData, 13, 6)
                ' District takes columns 1-2, Filler 3, SSN 4-12 and ExtRef 13-18. Seven
                ' 30-character name fields then run from 19 to 228: last, first, middle and
                ' preferred, followed by the H-prefixed last, first and middle. For example, the
                ' fourth name field starts at 19 + 3 × 30 = 109.
                eData.LName = Mid(stringData, 19, 30)
                eData.FName = Mid(stringData, 49, 30)
                eData.MName = Mid(stringData, 79, 30)
                eData.PName = Mid(stringData, 109, 30)
                eData.HLName = Mid(stringData, 139, 30)
                eData.HFName = Mid(stringData, 169, 30)
                eData.HMName = Mid(stringData, 199, 30)

                eData.EmpType = Mid(stringData, 229, 2)
                eData.TermFlag = Mid(stringData, 231, 1)
                ' Substring start 231 is 0-based, which is 1-based column 232. TermDate therefore
                ' covers columns 232-239, right after the one-character TermFlag at column 231 and
                ' right before TermReason at column 240.
                eData.TermDate = DateFromYrMoDyStr(stringData.Substring(231, 8))

                eData.TermReason = Mid(stringData, 240, 2)
                eData.Gender = StringToGenderInfo(Mid(stringData, 242, 1))
                ' The work phone is three slices: 247-249 (3 characters), 250-256 (7) and 257-260
                ' (4). WorkLocation is read next from 243-246, between the gender byte and the
                ' phone. Column 261 is skipped before the three 2-character codes at 262-267.
                eData.WorkPhone = StringToPhoneInfo(Mid(stringData, 247, 3), Mid(stringData, 250, 7), Mid(stringData, 257, 4))
                eData.WorkLocation = Mid(stringData, 243, 4)
                eData.BargainingUnit = Mid(stringData, 262, 2)
                eData.ReportCode = Mid(stringData, 264, 2)
                ' Nothing after column 267 is read, and neither RFU nor Title is assigned here,
                ' although SplitRecords cuts search results into EMP_BUFFER_LENGTH-character
                ' pieces.
                eData.LeaveGroup = Mid(stringData, 266, 2)

            Catch ex As Exception
            End Try
            ' The structure is returned even when the Try was cut short, so callers cannot tell a
            ' complete record from a partial one.
            Return eData
        End Function
        ''' <summary>
        ''' Ordering goes through the displayed name "Last, First M" compared with String.Compare,
        ''' which is culture-sensitive. Array.Sort on search and list results therefore sorts by
        ''' last name first, then first name, then middle initial.
        ''' </summary>
        Public Function CompareTo(ByVal other As EMP_DATA) As Integer Implements IComparable(Of EMP_DATA).CompareTo
            Dim myName As String = getDisplayedName()
            Dim otherName As String = other.getDisplayedName()
            Return String.Compare(myName, otherName)
        End Function
        ''' <summary>
        ''' The name is built as trimmed last name, a comma and a space, trimmed first name, then a
        ''' space and the first character of the untrimmed middle name. For example, LName "LAST
        ''' ", FName "FIRST " and MName "MIDDLE" give "LAST, FIRST M".
        ''' </summary>
        Private Function getDisplayedName() As String
            Dim nameBuff As New System.Text.StringBuilder
            nameBuff.Append(Trim(LName))
            nameBuff.Append(",")
            nameBuff.Append(Space(1))
            nameBuff.Append(Trim(FName))
            If (Trim(MName) IsNot Nothing) Then
                nameBuff.Append(Space(1))
                nameBuff.Append(Trim(MName.Substring(0, 1)))
            End If
            Return nameBuff.ToString()
        End Function

    End Structure

    'EMP_SEARCH_CAT was UDT_EMP_SEARCH_CAT
    Protected Friend Enum EMP_SEARCH_CATEGORY
        ''' <summary>
        ''' The category values run from 0 to 3. EMPLOYEE_SEARCH_SPEC converts them to and from text
        ''' with SearchCategoryToString and StringToSearchCategory, and fromString reads that text
        ''' from two characters at offset 3.
        ''' </summary>
        SearchByExternalReference = 0
        SearchBySSN = SearchByExternalReference + 1
        SearchByLastName = SearchBySSN + 1
        SearchByFirstName = SearchByLastName + 1
    End Enum

    'EMP_SEARCH_COVERAGE was EMP_COVERAGEFLAG_ENUM
    Protected Friend Enum EMP_SEARCH_COVERAGE
        ''' <summary>
        ''' Coverage values run from 0 to 2 and travel as the single character at offset 46 of the
        ''' search buffer.
        ''' </summary>
        Applicants = 0
        Employees = Applicants + 1
        Both = Employees + 1
    End Enum
    'EMP_SEARCH_TYPE was EMP_SEARCH_TYPE_ENUM
    Protected Friend Enum EMP_SEARCH_TYPE
        ''' <summary>
        ''' Simple makes EMPLOYEE_SEARCH_SPEC.ToString stop after the header fields. Advanced
        ''' appends the full set of criteria.
        ''' </summary>
        Simple = 0
        Advanced = Simple + 1
    End Enum
    'EMP_TERM_FLAG was UDT_EMP_TERM_FLAG
    Protected Friend Enum EMP_TERM_FLAG
        ''' <summary>
        ''' The term flag travels as the single character at offset 45 of the search buffer.
        ''' </summary>
        ActiveOnly = 0
        TerminatedOnly = ActiveOnly + 1
        Both = TerminatedOnly + 1
    End Enum
    'Equates for the tabs
    Private Shared CMD00 As String = "00"
    ''' <summary>
    ''' The CMD, OPT and STATUS fields are two-digit text codes. They are compared by value against
    ''' MH.strCmd, strOption and strStatus in the handlers' Select Case blocks. Because only the
    ''' value counts, CMD04, OPT04 and a literal "04" all match the same header text.
    ''' </summary>
    Private Shared CMD01 As String = "01"
    Private Shared CMD02 As String = "02"
    Private Shared CMD03 As String = "03"
    Private Shared CMD04 As String = "04"
    Private Shared CMD05 As String = "05"
    Private Shared CMD06 As String = "06"
    Private Shared CMD07 As String = "07"
    Private Shared CMD08 As String = "08"
    Private Shared CMD09 As String = "09"
    Private Shared CMD10 As String = "10"
    Private Shared CMD11 As String = "11"
    Private Shared CMD12 As String = "12"
    Private Shared CMD13 As String = "13"
    Private Shared CMD14 As String = "14"
    Private Shared CMD15 As String = "15"
    Private Shared CMD16 As String = "16"
    Private Shared CMD17 As String = "17"
    Private Shared CMD18 As String = "18"
    Private Shared CMD19 As String = "19"
    Private Shared CMD20 As String = "20"
    Private Shared CMD21 As String = "21"
    Private Shared CMD22 As String = "22"
    Private Shared CMD23 As String = "23"
    Private Shared CMD24 As String = "24"
    Private Shared CMD25 As String = "25"
    Private Shared CMD26 As String = "26"
    Private Shared CMD27 As String = "27"
    Private Shared CMD28 As String = "28"
    Private Shared CMD29 As String = "29"
    Private Shared CMD30 As String = "30"
    Private Shared CMD31 As String = "31"
    Private Shared CMD32 As String = "32"
    Private Shared CMD33 As String = "33"
    Private Shared CMD34 As String = "34"
    Private Shared CMD35 As String = "35"
    Private Shared CMD36 As String = "36"
    Private Shared CMD37 As String = "37"
    Private Shared CMD38 As String = "38"
    Private Shared CMD39 As String = "39"
    Private Shared CMD40 As String = "40"
    Private Shared CMD41 As String = "41"
    Private Shared CMD42 As String = "42"
    Private Shared CMD43 As String = "43"
    Private Shared CMD44 As String = "44"
    Private Shared CMD45 As String = "45"
    Private Shared CMD46 As String = "46"
    Private Shared CMD47 As String = "47"
    Private Shared CMD48 As String = "48"
    Private Shared CMD49 As String = "49"
    Private Shared CMD50 As String = "50"
    Private Shared CMD51 As String = "51"
    Private Shared CMD52 As String = "52"
    Private Shared CMD53 As String = "53"
    Private Shared CMD54 As String = "54"
    Private Shared CMD55 As String = "55"
    Private Shared CMD56 As String = "56"
    Private Shared CMD57 As String = "57"
    Private Shared CMD58 As String = "58"
    Private Shared CMD59 As String = "59"
    Private Shared CMD60 As String = "60"
    Private Shared CMD61 As String = "61"
    Private Shared CMD62 As String = "62"
    Private Shared CMD63 As String = "63"
    Private Shared CMD64 As String = "64"
    Private Shared CMD65 As String = "65"
    Private Shared CMD66 As String = "66"
    Private Shared CMD67 As String = "67"
    Private Shared CMD68 As String = "68"
    Private Shared CMD69 As String = "69"
    Private Shared CMD70 As String = "70"
    Private Shared CMD71 As String = "71"
    Private Shared CMD72 As String = "72"
    Private Shared CMD73 As String = "73"
    Private Shared CMD74 As String = "74"
    Private Shared CMD75 As String = "75"
    Private Shared CMD76 As String = "76"
    Private Shared CMD77 As String = "77"
    Private Shared CMD78 As String = "78"
    Private Shared CMD79 As String = "79"
    Private Shared CMD80 As String = "80"
    Private Shared CMD81 As String = "81"
    Private Shared CMD82 As String = "82"
    Private Shared CMD83 As String = "83"
    Private Shared CMD84 As String = "84"
    Private Shared CMD85 As String = "85"
    Private Shared CMD86 As String = "86"
    Private Shared CMD87 As String = "87"
    Private Shared CMD88 As String = "88"
    Private Shared CMD89 As String = "89"
    Private Shared CMD90 As String = "90"
    Private Shared CMD91 As String = "91"
    Private Shared CMD92 As String = "92"
    Private Shared CMD93 As String = "93"
    Private Shared CMD94 As String = "94"
    Private Shared CMD95 As String = "95"
    Private Shared CMD96 As String = "96"
    Private Shared CMD97 As String = "97"
    Private Shared CMD98 As String = "98"
    Private Shared CMD99 As String = "99"

    ''' <summary>
    ''' The OPT codes select the second level of each handler's Select Case on MH.strOption. Going
    ''' by the status messages, in the GetEmployee chain OPT01 carries PerPay, OPT30 payroll master,
    ''' OPT03 PPEx and OPT04 emergency data.
    ''' </summary>
    Private Shared OPT00 As String = "00"
    Private Shared OPT01 As String = "01"
    Private Shared OPT02 As String = "02"
    Private Shared OPT03 As String = "03"
    Private Shared OPT04 As String = "04"
    Private Shared OPT05 As String = "05"
    Private Shared OPT06 As String = "06"
    Private Shared OPT07 As String = "07"
    Private Shared OPT08 As String = "08"
    Private Shared OPT09 As String = "09"
    Private Shared OPT10 As String = "10"
    Private Shared OPT11 As String = "11"
    Private Shared OPT12 As String = "12"
    Private Shared OPT13 As String = "13"
    Private Shared OPT14 As String = "14"
    Private Shared OPT15 As String = "15"
    Private Shared OPT16 As String = "16"
    Private Shared OPT17 As String = "17"
    Private Shared OPT18 As String = "18"
    Private Shared OPT19 As String = "19"
    Private Shared OPT20 As String = "20"
    Private Shared OPT21 As String = "21"
    Private Shared OPT22 As String = "22"
    Private Shared OPT23 As String = "23"
    Private Shared OPT24 As String = "24"
    Private Shared OPT25 As String = "25"
    Private Shared OPT26 As String = "26"
    Private Shared OPT27 As String = "27"
    Private Shared OPT28 As String = "28"
    Private Shared OPT29 As String = "29"
    Private Shared OPT30 As String = "30"
    Private Shared OPT31 As String = "31"
    Private Shared OPT32 As String = "32"
    Private Shared OPT33 As String = "33"
    Private Shared OPT34 As String = "34"
    Private Shared OPT35 As String = "35"
    Private Shared OPT36 As String = "36"
    Private Shared OPT37 As String = "37"
    Private Shared OPT38 As String = "38"
    Private Shared OPT39 As String = "39"
    Private Shared OPT40 As String = "40"
    Private Shared OPT41 As String = "41"
    Private Shared OPT42 As String = "42"
    Private Shared OPT43 As String = "43"
    Private Shared OPT44 As String = "44"
    Private Shared OPT45 As String = "45"
    Private Shared OPT46 As String = "46"
    Private Shared OPT47 As String = "47"
    Private Shared OPT48 As String = "48"
    Private Shared OPT49 As String = "49"
    Private Shared OPT50 As String = "50"
    Private Shared OPT51 As String = "51"
    Private Shared OPT52 As String = "52"
    Private Shared OPT53 As String = "53"
    Private Shared OPT54 As String = "54"
    Private Shared OPT55 As String = "55"
    Private Shared OPT56 As String = "56"
    Private Shared OPT57 As String = "57"
    Private Shared OPT58 As String = "58"
    Private Shared OPT59 As String = "59"
    Private Shared OPT60 As String = "60"
    Private Shared OPT61 As String = "61"
    Private Shared OPT62 As String = "62"
    Private Shared OPT63 As String = "63"
    Private Shared OPT64 As String = "64"
    Private Shared OPT65 As String = "65"
    Private Shared OPT66 As String = "66"
    Private Shared OPT67 As String = "67"
    Private Shared OPT68 As String = "68"
    Private Shared OPT69 As String = "69"
    Private Shared OPT70 As String = "70"
    Private Shared OPT71 As String = "71"
    Private Shared OPT72 As String = "72"
    Private Shared OPT73 As String = "73"
    Private Shared OPT74 As String = "74"
    Private Shared OPT75 As String = "75"
    Private Shared OPT76 As String = "76"
    Private Shared OPT77 As String = "77"
    Private Shared OPT78 As String = "78"
    Private Shared OPT79 As String = "79"
    Private Shared OPT80 As String = "80"
    Private Shared OPT81 As String = "81"
    Private Shared OPT82 As String = "82"
    Private Shared OPT83 As String = "83"
    Private Shared OPT84 As String = "84"
    Private Shared OPT85 As String = "85"
    Private Shared OPT86 As String = "86"
    Private Shared OPT87 As String = "87"
    Private Shared OPT88 As String = "88"
    Private Shared OPT89 As String = "89"
    Private Shared OPT90 As String = "90"
    Private Shared OPT91 As String = "91"
    Private Shared OPT92 As String = "92"
    Private Shared OPT93 As String = "93"
    Private Shared OPT94 As String = "94"
    Private Shared OPT95 As String = "95"
    Private Shared OPT96 As String = "96"
    Private Shared OPT97 As String = "97"
    Private Shared OPT98 As String = "98"
    Private Shared OPT99 As String = "99"

    ''' <summary>
    ''' The handlers treat STATUS03 as records returned and STATUS04 as no records. Only the
    ''' duplicate-check handler also accepts STATUS02. A status with no matching Case leaves the
    ''' waiting flags as they were.
    ''' </summary>
    Private Shared STATUS00 As String = "00"
    Private Shared STATUS01 As String = "01"
    Private Shared STATUS02 As String = "02"
    Private Shared STATUS03 As String = "03"
    Private Shared STATUS04 As String = "04"
    Private Shared STATUS05 As String = "05"
    Private Shared STATUS06 As String = "06"

    ''' <summary>
    ''' This serializable structure is the client form of one PERPAY.D_EMP_NAME_HIST record.
    ''' ProcessGetEmployeeNameHistory fills it, taking RecordNumber and RFU from the text that
    ''' follows each server record.
    ''' </summary>
    <Serializable()> _
    Public Structure EMPLOYEE_NAME_HISTORY
        Implements IComparable(Of EMPLOYEE_NAME_HISTORY)

        Public LastName As String
        Public FirstName As String
        Public MidInit As String
        Public Type As String
        Public LastUsed As Date
        Public Comment As String
        Public Source As String
        Public AuditID As String
        Public AuditDate As Date
        Public AuditTime As Integer
        Public RecordNumber As String
        Public RFU As String

        ''' <summary>
        ''' The comparison is reversed on LastUsed. The newer date returns -1, so Array.Sort puts
        ''' the most recently used name first. Equal dates compare as 0, and Array.Sort does not
        ''' keep the input order of equal entries.
        ''' </summary>
        Public Function CompareTo(other As EMPLOYEE_NAME_HISTORY) As Integer Implements IComparable(Of EMPLOYEE_NAME_HISTORY).CompareTo
            If Me.LastUsed = other.LastUsed Then
                Return 0
            ElseIf Me.LastUsed < other.LastUsed Then
                Return 1
            ElseIf Me.LastUsed > other.LastUsed Then
                Return -1
            End If
            Return 0
        End Function

    End Structure

    'EMP_SEARCH_SPEC was UDT_EMP_SEARCH_SPEC
    Protected Friend Structure EMPLOYEE_SEARCH_SPEC
        ''' <summary>
        ''' Every criterion is held as text with a fixed width in the wire buffer. Dates take 10
        ''' characters, month-day values 5, and codes 1 to 6. Search sends the spec as the single
        ''' string that ToString produces.
        ''' </summary>
        Public SearchType As EMP_SEARCH_TYPE
        Public District As String
        Public SearchCategory As EMP_SEARCH_CATEGORY
        Public Value As String
        Public TermFlag As EMP_TERM_FLAG
        Public SearchCoverage As EMP_SEARCH_COVERAGE
        Public FiscalYear As String
        'Start EMPSEARCH
        Public Gender As GENDERINFO
        Public EmpType As String
        Public WorkLocation As String
        Public HireDateStart As String
        Public HireDateEnd As String
        Public RehireDateStart As String
        Public RehireDateEnd As String
        Public OrigDateStart As String
        Public OrigDateEnd As String
        Public BirthDateStart As String
        Public BirthDateEnd As String
        Public BirthDateMDStart As String
        Public BirthDateMDEnd As String
        Public LongBaseDateStart As String
        Public LongBaseDateEnd As String
        Public LongBaseDateMDStart As String
        Public LongBaseDateMDEnd As String
        Public AnniversaryBaseDateStart As String
        Public AnniversaryBaseDateEnd As String
        Public AnniversaryBaseDateMDStart As String
        Public AnniversaryBaseDateMDEnd As String
        Public TBExpirationDateStart As String
        Public TBExpirationDateEnd As String
        Public EvalDueDateStart As String
        Public EvalDueDateEnd As String
        Public SeniorityDateStart As String
        Public SeniorityDateEnd As String
        Public PSenirotyDateStart As String
        Public PSeniorityDateEnd As String
        Public MiscDateStart As String
        Public MiscDateEnd As String
        Public JobCode As String
        Public JobCategory As String
        Public PayLocation As String
        Public RetirementSystem As String
        Public PayCode As String
        Public ControlGroup As String
        Public ReportCode As String
        Public BargainingUnit As String
        Public FingerPrintDateStart As String
        Public FingerPrintDateEnd As String
        Public EthnicCode As String
        Public BankTRType As String
        Public EmplStreetAddress As String
        Public EmplCity As String
        Public EmplState As String
        Public EmplZip As String
        Public EmplHomeAreaCode As String
        Public EmplPhoneNumber As String
        Public EmplWorkAreaCode As String
        Public EmplWorkPhoneNumber As String
        Public EmplWorkExtension As String
        Public LastCheckDateStart As String
        Public LastCheckDateEnd As String
        Public TaxAuthorityStatusCode_1 As String
        Public TaxAuthorityExemptionStartCode_1 As String
        Public TaxAuthorityExemptionEndCode_1 As String
        Public taxAuthorityExemptionExempCode_1 As String
        Public TaxAuthorityStatusCode_2 As String
        Public TaxAuthorityExemptionStartCode_2 As String
        Public TaxAuthorityExemptionEndCode_2 As String
        Public taxAuthorityExemptionExempCode_2 As String
        Public TaxAuthorityStatusCode_3 As String
        Public TaxAuthorityExemptionStartCode_3 As String
        Public TaxAuthorityExemptionEndCode_3 As String
        Public taxAuthorityExemptionExempCode_3 As String
        Public TaxAuthorityStatusCode_4 As String
        Public TaxAuthorityExemptionStartCode_4 As String
        Public TaxAuthorityExemptionEndCode_4 As String
        Public taxAuthorityExemptionExempCode_4 As String
        Public TaxAuthorityStatusCode_5 As String
        Public TaxAuthorityExemptionStartCode_5 As String
        Public TaxAuthorityExemptionEndCode_5 As String
        Public taxAuthorityExemptionExempCode_5 As String
        Public LeaveGroup As String
        Public DistrictFilter As String
        Public TerminationDateStart As String
        Public TerminationDateEnd As String
        Public TerminationReasonCode As String
        Public BankABANumber As String
        Public RFU As String

        'NOTE: Total length of the buffer is now 540....
        Public Shared ReadOnly BUFFERSIZE As Integer = 540

        ''' <summary>
        ''' Only a string exactly BUFFERSIZE (540) characters long is parsed. Nothing, empty or any
        ''' other length returns the default spec, with every string field Nothing and every enum at
        ''' 0. Offsets are 0-based, and each field starts where the previous one ended; for example,
        ''' Value covers 5-44 and TermFlag sits at 45.
        ''' </summary>
        Public Shared Function fromString(ByVal theString As String) As EMPLOYEE_SEARCH_SPEC
            Dim spec As New EMPLOYEE_SEARCH_SPEC
            If theString Is Nothing Then Return spec
            If String.IsNullOrEmpty(theString) Then Return spec
            If theString.Length <> BUFFERSIZE Then Return spec
            ' The header is type 1, district 2, category 2, value 40, term flag 1, coverage 1 and
            ' fiscal year 2, filling the first 49 characters. That is the same part ToString
            ' writes for a Simple search.
            spec.SearchType = StringToSearchType(theString.Substring(0, 1))
            spec.District = theString.Substring(1, 2)
            spec.SearchCategory = StringToSearchCategory(theString.Substring(3, 2))
            spec.Value = theString.Substring(5, 40)
            spec.TermFlag = StringToTermFlag(theString.Substring(45, 1))
            spec.SearchCoverage = StringToSearchCoverage(theString.Substring(46, 1))
            spec.FiscalYear = theString.Substring(47, 2)
            spec.Gender = StringToGenderInfo(theString.Substring(49, 1))
            spec.EmpType = theString.Substring(50, 2)
            spec.WorkLocation = theString.Substring(52, 4)
            ' The date ranges come in start/end pairs of 10 characters. Hire starts at 56 and end
            ' at 66, so each pair advances the offset by 20.
            spec.HireDateStart = theString.Substring(56, 10)
            spec.HireDateEnd = theString.Substring(66, 10)
            spec.RehireDateStart = theString.Substring(76, 10)
            spec.RehireDateEnd = theString.Substring(86, 10)
            spec.OrigDateStart = theString.Substring(96, 10)
            spec.OrigDateEnd = theString.Substring(106, 10)
            spec.BirthDateStart = theString.Substring(116, 10)
            spec.BirthDateEnd = theString.Substring(126, 10)
            ' The month-day bounds are 5 characters each and sit between the full date pairs. For
            ' example, the birth pair covers 116-135 and the month-day pair 136-145.
            spec.BirthDateMDStart = theString.Substring(136, 5)
            spec.BirthDateMDEnd = theString.Substring(141, 5)
            spec.LongBaseDateStart = theString.Substring(146, 10)
            spec.LongBaseDateEnd = theString.Substring(156, 10)
            spec.LongBaseDateMDStart = theString.Substring(166, 5)
            spec.LongBaseDateMDEnd = theString.Substring(171, 5)
            spec.AnniversaryBaseDateStart = theString.Substring(176, 10)
            spec.AnniversaryBaseDateEnd = theString.Substring(186, 10)
            spec.AnniversaryBaseDateMDStart = theString.Substring(196, 5)
            spec.AnniversaryBaseDateMDEnd = theString.Substring(201, 5)
            spec.TBExpirationDateStart = theString.Substring(206, 10)
            spec.TBExpirationDateEnd = theString.Substring(216, 10)
            spec.EvalDueDateStart = theString.Substring(226, 10)
            spec.EvalDueDateEnd = theString.Substring(236, 10)
            spec.SeniorityDateStart = theString.Substring(246, 10)
            spec.SeniorityDateEnd = theString.Substring(256, 10)
            spec.PSenirotyDateStart = theString.Substring(266, 10)
            spec.PSeniorityDateEnd = theString.Substring(276, 10)
            spec.MiscDateStart = theString.Substring(286, 10)
            spec.MiscDateEnd = theString.Substring(296, 10)
            spec.JobCode = theString.Substring(306, 6)
            spec.JobCategory = theString.Substring(312, 4)
            spec.PayLocation = theString.Substring(316, 4)
            spec.RetirementSystem = theString.Substring(320, 2)
            spec.PayCode = theString.Substring(322, 2)
            spec.ControlGroup = theString.Substring(324, 4)
            spec.ReportCode = theString.Substring(328, 2)
            spec.BargainingUnit = theString.Substring(330, 2)
            spec.FingerPrintDateStart = theString.Substring(332, 10)
            spec.FingerPrintDateEnd = theString.Substring(342, 10)
            spec.EthnicCode = theString.Substring(352, 2)
            spec.BankTRType = theString.Substring(354, 2)
            ' The address block holds street 30, city 18, state 2 and ZIP 10. Home area code 3 and
            ' number 7 follow, then work area code 3, number 7 and extension 4, ending at offset
            ' 440.
            spec.EmplStreetAddress = theString.Substring(356, 30)
            spec.EmplCity = theString.Substring(386, 18)
            spec.EmplState = theString.Substring(404, 2)
            spec.EmplZip = theString.Substring(406, 10)
            spec.EmplHomeAreaCode = theString.Substring(416, 3)
            spec.EmplPhoneNumber = theString.Substring(419, 7)
            spec.EmplWorkAreaCode = theString.Substring(426, 3)
            spec.EmplWorkPhoneNumber = theString.Substring(429, 7)
            spec.EmplWorkExtension = theString.Substring(436, 4)
            spec.LastCheckDateStart = theString.Substring(440, 10)
            spec.LastCheckDateEnd = theString.Substring(450, 10)
            ' There are five tax-authority groups of 6 characters each: status 1, start 2, end 2
            ' and exemption 1. They cover 460-489, so group n starts at 460 + 6 × (n − 1); group 2
            ' starts at 466.
            spec.TaxAuthorityStatusCode_1 = theString.Substring(460, 1)
            spec.TaxAuthorityExemptionStartCode_1 = theString.Substring(461, 2)
            spec.TaxAuthorityExemptionEndCode_1 = theString.Substring(463, 2)
            spec.taxAuthorityExemptionExempCode_1 = theString.Substring(465, 1)
            spec.TaxAuthorityStatusCode_2 = theString.Substring(466, 1)
            spec.TaxAuthorityExemptionStartCode_2 = theString.Substring(467, 2)
            spec.TaxAuthorityExemptionEndCode_2 = theString.Substring(469, 2)
            spec.taxAuthorityExemptionExempCode_2 = theString.Substring(471, 1)
            spec.TaxAuthorityStatusCode_3 = theString.Substring(472, 1)
            spec.TaxAuthorityExemptionStartCode_3 = theString.Substring(473, 2)
            spec.TaxAuthorityExemptionEndCode_3 = theString.Substring(475, 2)
            spec.taxAuthorityExemptionExempCode_3 = theString.Substring(477, 1)
            spec.TaxAuthorityStatusCode_4 = theString.Substring(478, 1)
            spec.TaxAuthorityExemptionStartCode_4 = theString.Substring(479, 2)
            spec.TaxAuthorityExemptionEndCode_4 = theString.Substring(481, 2)
            spec.taxAuthorityExemptionExempCode_4 = theString.Substring(483, 1)
            spec.TaxAuthorityStatusCode_5 = theString.Substring(484, 1)
            spec.TaxAuthorityExemptionStartCode_5 = theString.Substring(485, 2)
            spec.TaxAuthorityExemptionEndCode_5 = theString.Substring(487, 2)
            spec.taxAuthorityExemptionExempCode_5 = theString.Substring(489, 1)
            spec.LeaveGroup = theString.Substring(490, 2)
            spec.DistrictFilter = theString.Substring(492, 1)
            spec.TerminationDateStart = theString.Substring(493, 10)
            spec.TerminationDateEnd = theString.Substring(503, 10)
            spec.TerminationReasonCode = theString.Substring(513, 2)
            spec.BankABANumber = theString.Substring(515, 10)
            ' RFU takes everything from offset 525. For the 540-character input this method
            ' accepts, that is 15 characters, the width ToString pads RFU to.
            spec.RFU = theString.Substring(525)
            Return spec
        End Function

        ''' <summary>
        ''' Fields are written in the same order and at the same widths that fromString reads them.
        ''' District and FiscalYear are appended as they stand, so they must already be two
        ''' characters long for every later field to land at its offset.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim buff As New System.Text.StringBuilder
            With buff
                'Simple/Advanced
                .Append(SearchTypeToString(SearchType))
                'district
                .Append(District)
                'search category
                .Append(SearchCategoryToString(SearchCategory))
                'search value
                .Append(GetFixedLengthString(Value, 40, Space(1), True))
                'TermFlag
                .Append(TermFlagToString(TermFlag))
                'SearchCoverage
                .Append(SearchCoverageToString(SearchCoverage))
                'Fiscal Year
                .Append(FiscalYear)
                ' A Simple search sends only the header, which is 49 characters when each part has
                ' its expected width. fromString accepts only the full 540-character form, so it
                ' returns a default spec for a Simple string.
                If SearchType = EMP_SEARCH_TYPE.Simple Then
                    Return buff.ToString()
                End If
                ' From here on each Advanced field is written through GetFixedLengthString at the
                ' width fromString reads. The last one, RFU at 15 characters, ends at 525 + 15 =
                ' 540 = BUFFERSIZE.
                .Append(GetFixedLengthString(GenderInfoToString(Gender), 1, Space(1), True))
                .Append(GetFixedLengthString(EmpType, 2, Space(1), True))
                .Append(GetFixedLengthString(WorkLocation, 4, Space(1), True))
                .Append(GetFixedLengthString(HireDateStart, 10, Space(1), True))
                .Append(GetFixedLengthString(HireDateEnd, 10, Space(1), True))
                .Append(GetFixedLengthString(RehireDateStart, 10, Space(1), True))
                .Append(GetFixedLengthString(RehireDateEnd, 10, Space(1), True))
                .Append(GetFixedLengthString(OrigDateStart, 10, Space(1), True))
                .Append(GetFixedLengthString(OrigDateEnd, 10, Space(1), True))
                .Append(GetFixedLengthString(BirthDateStart, 10, Space(1), True))
                .Append(GetFixedLengthString(BirthDateEnd, 10, Space(1), True))
                .Append(GetFixedLengthString(BirthDateMDStart, 5, Space(1), True))
                .Append(GetFixedLengthString(BirthDateMDEnd, 5, Space(1), True))
                .Append(GetFixedLengthString(LongBaseDateStart, 10, Space(1), True))
                .Append(GetFixedLengthString(LongBaseDateEnd, 10, Space(1), True))
                .Append(GetFixedLengthString(LongBaseDateMDStart, 5, Space(1), True))
                .Append(GetFixedLengthString(LongBaseDateMDEnd, 5, Space(1), True))
                .Append(GetFixedLengthString(AnniversaryBaseDateStart, 10, Space(1), True))
                .Append(GetFixedLengthString(AnniversaryBaseDateEnd, 10, Space(1), True))
                .Append(GetFixedLengthString(AnniversaryBaseDateMDStart, 5, Space(1), True))
                .Append(GetFixedLengthString(AnniversaryBaseDateMDEnd, 5, Space(1), True))
                .Append(GetFixedLengthString(TBExpirationDateStart, 10, Space(1), True))
                .Append(GetFixedLengthString(TBExpirationDateEnd, 10, Space(1), True))
                .Append(GetFixedLengthString(EvalDueDateStart, 10, Space(1), True))
                .Append(GetFixedLengthString(EvalDueDateEnd, 10, Space(1), True))
                .Append(GetFixedLengthString(SeniorityDateStart, 10, Space(1), True))
                .Append(GetFixedLengthString(SeniorityDateEnd, 10, Space(1), True))
                .Append(GetFixedLengthString(PSenirotyDateStart, 10, Space(1), True))
                .Append(GetFixedLengthString(PSeniorityDateEnd, 10, Space(1), True))
                .Append(GetFixedLengthString(MiscDateStart, 10, Space(1), True))
                .Append(GetFixedLengthString(MiscDateEnd, 10, Space(1), True))
                .Append(GetFixedLengthString(JobCode, 6, Space(1), True))
                .Append(GetFixedLengthString(JobCategory, 4, Space(1), True))
                .Append(GetFixedLengthString(PayLocation, 4, Space(1), True))
                .Append(GetFixedLengthString(RetirementSystem, 2, Space(1), True))
                .Append(GetFixedLengthString(PayCode, 2, Space(1), True))
                .Append(GetFixedLengthString(ControlGroup, 4, Space(1), True))
                .Append(GetFixedLengthString(ReportCode, 2, Space(1), True))
                .Append(GetFixedLengthString(BargainingUnit, 2, Space(1), True))
                .Append(GetFixedLengthString(FingerPrintDateStart, 10, Space(1), True))
                .Append(GetFixedLengthString(FingerPrintDateEnd, 10, Space(1), True))
                .Append(GetFixedLengthString(EthnicCode, 2, Space(1), True))
                .Append(GetFixedLengthString(BankTRType, 2, Space(1), True))
                .Append(GetFixedLengthString(EmplStreetAddress, 30, Space(1), True))
                .Append(GetFixedLengthString(EmplCity, 18, Space(1), True))
                .Append(GetFixedLengthString(EmplState, 2, Space(1), True))
                .Append(GetFixedLengthString(EmplZip, 10, Space(1), True))
                .Append(GetFixedLengthString(EmplHomeAreaCode, 3, Space(1), True))
                .Append(GetFixedLengthString(EmplPhoneNumber, 7, Space(1), True))
                .Append(GetFixedLengthString(EmplWorkAreaCode, 3, Space(1), True))
                .Append(GetFixedLengthString(EmplWorkPhoneNumber, 7, Space(1), True))
                .Append(GetFixedLengthString(EmplWorkExtension, 4, Space(1), True))
                .Append(GetFixedLengthString(LastCheckDateStart, 10, Space(1), True))
                .Append(GetFixedLengthString(LastCheckDateEnd, 10, Space(1), True))
                .Append(GetFixedLengthString(TaxAuthorityStatusCode_1, 1, Space(1), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_1, 2, Space(1), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_1, 2, Space(1), True))
                .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_1, 1, Space(1), True))
                .Append(GetFixedLengthString(TaxAuthorityStatusCode_2, 1, Space(1), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_2, 2, Space(1), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_2, 2, Space(1), True))
                .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_2, 1, Space(1), True))
                .Append(GetFixedLengthString(TaxAuthorityStatusCode_3, 1, Space(1), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_3, 2, Space(1), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_3, 2, Space(1), True))
                .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_3, 1, Space(1), True))
                .Append(GetFixedLengthString(TaxAuthorityStatusCode_4, 1, Space(1), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_4, 2, Space(1), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_4, 2, Space(1), True))
                .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_4, 1, Space(1), True))
                .Append(GetFixedLengthString(TaxAuthorityStatusCode_5, 1, Space(1), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_5, 2, Space(1), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_5, 2, Space(1), True))
                .Append(GetFixedLengthString(taxAuthorityExemptionExempCode_5, 1, Space(1), True))
                .Append(GetFixedLengthString(LeaveGroup, 2, Space(1), True))
                .Append(GetFixedLengthString(DistrictFilter, 1, Space(1), True))
                .Append(GetFixedLengthString(TerminationDateStart, 10, Space(1), True))
                .Append(GetFixedLengthString(TerminationDateEnd, 10, Space(1), True))
                .Append(GetFixedLengthString(TerminationReasonCode, 2, Space(1), True))
                .Append(GetFixedLengthString(BankABANumber, 10, Space(1), True))
                .Append(GetFixedLengthString(RFU, 15, Space(1), True))
                Return buff.ToString()
            End With
        End Function
    End Structure

    ''' <summary>
    ''' This is the request body for ValidateEmployeeForAdd, which sends its ToString output as the
    ''' message of command 11 option 03.
    ''' </summary>
    Protected Friend Structure EMPLOYEE_DUPLICATE_CHECK_BUFFER
        Public DI0SSN As String
        Public LastName As String
        Public FirstName As String
        Public MiddleInitial As String
        Public DOB As Date
        Private RFU As String
        Public Shared ReadOnly BUFFERSIZE As Integer = 104
        ''' <summary>
        ''' The buffer is 12 + 20 + 12 + 2 characters of key and name fields, the birth date, and 50
        ''' of RFU. 104 − 46 − 50 leaves 8 characters for the date. A field that is Nothing becomes
        ''' spaces of its full width. An overlong value is cut to width, and the cut value is
        ''' written back into the field itself.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim theData As New System.Text.StringBuilder(EMPLOYEE_DUPLICATE_CHECK_BUFFER.BUFFERSIZE)

            With theData
                If Me.DI0SSN Is Nothing Then
                    .Append(Space(12))
                Else
                    If Me.DI0SSN.Length > 12 Then Me.DI0SSN = Me.DI0SSN.Substring(0, 12)
                    .Append(GetFixedLengthString(Me.DI0SSN, 12, Space(1), True))
                End If
                If Me.LastName Is Nothing Then
                    .Append(Space(20))
                Else
                    If Me.LastName.Length > 20 Then Me.LastName = Me.LastName.Substring(0, 20)
                    .Append(GetFixedLengthString(Me.LastName, 20, Space(1), True))
                End If
                If Me.FirstName Is Nothing Then
                    .Append(Space(12))
                Else
                    If Me.FirstName.Length > 12 Then Me.FirstName = Me.FirstName.Substring(0, 12)
                    .Append(GetFixedLengthString(Me.FirstName, 12, Space(1), True))
                End If
                If Me.MiddleInitial Is Nothing Then
                    .Append(Space(2))
                Else
                    If Me.MiddleInitial.Length > 2 Then Me.MiddleInitial = Me.MiddleInitial.Substring(0, 2)
                    .Append(GetFixedLengthString(Me.MiddleInitial, 2, Space(1), True))
                End If
                ' Going by the BUFFERSIZE arithmetic, the date string must be 8 characters for the
                ' trailing RFU to end the buffer at 104.
                .Append(getCCYYMMDDStringFromDate(Me.DOB))
                .Append(GetFixedLengthString(Me.RFU, 50, Space(1), True))
            End With
            Return theData.ToString()
        End Function

    End Structure
    ''' <summary>
    ''' Each EMPLOYEE_LIST is one 80-character entry returned by GetEmployeeList. Its date, time and
    ''' record count are kept as raw text rather than parsed.
    ''' </summary>
    Public Structure EMPLOYEE_LIST

        Public ListFileName As String
        Public ListDefinitionFileName As String
        Public Description As String
        Public ListType As String
        Public DateListCreated As String
        Public TimeListCreated As String
        Public TotalNoOfRecords As String
        Public RFU As String

        Public Shared ReadOnly BUFFERSIZE As Integer = 80

        ''' <summary>
        ''' Nothing, empty or anything shorter than 80 characters yields an empty entry, and
        ''' characters past 80 are ignored. The layout is name 8, definition name 8, description 30,
        ''' type 2, date 8, time 8, count 9 and RFU 7, totalling 80.
        ''' </summary>
        Public Shared Function FromString(ByVal theString As String) As EMPLOYEE_LIST
            Dim _EMPLOYEE_LIST As New EMPLOYEE_LIST
            If String.IsNullOrEmpty(theString) Then Return _EMPLOYEE_LIST
            If theString.Length < BUFFERSIZE Then Return _EMPLOYEE_LIST
            Try
                _EMPLOYEE_LIST.ListFileName = theString.Substring(0, 8)
                _EMPLOYEE_LIST.ListDefinitionFileName = theString.Substring(8, 8)
                _EMPLOYEE_LIST.Description = theString.Substring(16, 30)
                _EMPLOYEE_LIST.ListType = theString.Substring(46, 2)
                _EMPLOYEE_LIST.DateListCreated = theString.Substring(48, 8)
                _EMPLOYEE_LIST.TimeListCreated = theString.Substring(56, 8)
                _EMPLOYEE_LIST.TotalNoOfRecords = theString.Substring(64, 9)
                _EMPLOYEE_LIST.RFU = theString.Substring(73, 7)
            Catch ex As Exception
            End Try
            Return _EMPLOYEE_LIST
        End Function
    End Structure
#End Region 'Classes&Structures

#Region "Methods"

    ''' <summary>
    ''' The result is an empty string while TerminationDate still equals the default Date value.
    ''' Otherwise it is "Terminated: " followed by the date in the current culture's short format.
    ''' </summary>
    Friend Shared Function GetTerminationString(ByVal theEmp As Employee) As String
        Dim termStr As New System.Text.StringBuilder
        If theEmp.TerminationDate <> ("1/1/0001") Then
            With termStr
                .Append("Terminated: ")
                .Append(theEmp.TerminationDate.ToShortDateString())
            End With
        End If
        Return termStr.ToString()
    End Function
    ''' <summary>
    ''' This overload returns Nothing for a Nothing employee. It appends the full trimmed middle
    ''' name, where the EMP_DATA overload appends only the first character.
    ''' </summary>
    Friend Shared Function getDisplayedName(ByVal emp As Employee) As String
        If emp Is Nothing Then Return Nothing
        Dim nameBuff As New System.Text.StringBuilder
        nameBuff.Append(Trim(emp.LastName))
        nameBuff.Append(",")
        nameBuff.Append(Space(1))
        nameBuff.Append(Trim(emp.FirstName))
        If Trim(emp.MiddleName) IsNot Nothing Then
            nameBuff.Append(Space(1))
            nameBuff.Append(Trim(emp.MiddleName))
        End If
        Return nameBuff.ToString()
    End Function
    ''' <summary>
    ''' EMP_DATA is a structure and cannot be Nothing, so a Nothing SSN is what marks an unfilled
    ''' record here. EmployeeSorterByName relies on this overload for its ordering.
    ''' </summary>
    Friend Shared Function getDisplayedName(ByVal emp As EMP_DATA) As String
        If emp.SSN Is Nothing Then Return Nothing
        Dim nameBuff As New System.Text.StringBuilder
        nameBuff.Append(Trim(emp.LName))
        nameBuff.Append(",")
        nameBuff.Append(Space(1))
        nameBuff.Append(Trim(emp.FName))
        If Trim(emp.MName) IsNot Nothing Then
            nameBuff.Append(Space(1))
            nameBuff.Append(Mid(Trim(emp.MName), 1, 1))
        End If
        Return nameBuff.ToString()
    End Function

    ''' <summary>
    ''' The method sends the duplicate-check buffer as command 11 option 03 to HRPPMN and blocks,
    ''' pumping messages, until the reply handler or HandleTimeout clears _IsSearching. It returns
    ''' True when the server accepts the record. On rejection it returns False and passes the
    ''' server's text back through opErrInfo.
    ''' </summary>
    Friend Shared Function ValidateEmployeeForAdd(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As EMPLOYEE_DUPLICATE_CHECK_BUFFER, ByRef opErrInfo As String) As Boolean

        Dim sndBuff As String = parms.ToString()

        ' Caching is off because the handler reads only the message header and strInfo, never
        ' _HRSCB.Records. It listens on NotifyProcessCommand rather than NotifyReceiveComplete.
        _HRSCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _HRSCB.ResetRecords()
        _HRSCB.SuppressStatus = False
        AddHandler _HRSCB.NotifyProcessCommand, AddressOf ValidateEmployeeForAddProcessCommand
        AddHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

        ' The result and error text are reset before sending. A timeout therefore returns False
        ' with Nothing as the error info, rather than the previous call's outcome.
        _IsSearching = True
        _ValidateEmployeeForAddResult = False
        _ValidateEmployeeForAddErrInfo = Nothing

        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        SearchSocket.SendCommand(New ServerCommandInfo(SearchSocket.TaskInfo, "11", "03", "00", "N", sndBuff))
        'Wait for search to return
        While _IsSearching
            ' The loop ends only when _IsSearching is cleared: by status 02, 03 or 04 in the
            ' handler, or by HandleTimeout. Any other status keeps it waiting.
            Application.DoEvents()
        End While

        ' Each handler is removed in its own Try, so a failure removing one does not skip removing
        ' the other.
        Try
            RemoveHandler _HRSCB.NotifyProcessCommand, AddressOf ValidateEmployeeForAddProcessCommand
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try

        opErrInfo = _ValidateEmployeeForAddErrInfo
        Return _ValidateEmployeeForAddResult

    End Function
    ''' <summary>
    ''' Inside command 11 option 03, statuses 02 and 03 both accept the record and 04 rejects it
    ''' with strInfo as the reason. The "03" and "04" literals match the same header text as
    ''' STATUS03 and STATUS04.
    ''' </summary>
    Private Shared Sub ValidateEmployeeForAddProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        'check if the command is HRMEM command
        Select Case MH.strCmd
            'Command 11 was SM_DUP_CHECK_COMMAND
            Case "11"
                'check if the option is 03
                Select Case MH.strOption
                    'Option 03 was SM_DUP_CHECK_VALIDATION
                    Case "03"
                        Select Case MH.strStatus
                            Case Is = STATUS02
                                _ValidateEmployeeForAddResult = True
                                _IsSearching = False
                            Case "03"
                                _ValidateEmployeeForAddResult = True
                                _IsSearching = False
                            Case "04"
                                _ValidateEmployeeForAddResult = False
                                _ValidateEmployeeForAddErrInfo = strInfo
                                _IsSearching = False
                        End Select
                End Select
        End Select

    End Sub

    'Convert from the server based structure to the client based structure
    Friend Shared Function FromStructure(ByVal struct As EMP_DATA) As Employee
        ' District and SSN go through the constructor. The middle name is copied into both
        ' MiddleName and MiddleInitial, so MiddleInitial holds the whole 30-column text. Title is
        ' not copied.
        Return New Employee(struct.District, struct.SSN) With {  _
            .FirstName = struct.FName, _
            .MiddleName = struct.MName, _
            .MiddleInitial = struct.MName, _
            .LastName = struct.LName, _
            .BargainingUnit = struct.BargainingUnit, _
            .EmployeeType = struct.EmpType, _
            .ExternalRefNumber = struct.ExtRef, _
            .Filler = struct.Filler, _
            .Gender = struct.Gender, _
            .HFirstName = struct.HFName, _
            .HMiddleName = struct.HMName, _
            .HLastName = struct.HLName, _
            .LeaveGroup = struct.LeaveGroup, _
            .PreferredName = struct.PName, _
            .ReportCode = struct.ReportCode, _
            .RFU = struct.RFU, _
            .TerminationDate = struct.TermDate, _
            .TerminationReason = struct.TermReason, _
            .WorkLocation = struct.WorkLocation, _
            .WorkPhone = struct.WorkPhone _
        }
    End Function

    'Convert from the client based structure to the server based structure
    Friend Shared Function ToStructure(ByVal emp As Employee) As EMP_DATA
        ' This is the reverse of FromStructure. MName is taken from MiddleName, so MiddleInitial
        ' and Title do not reach the structure. A round trip through both methods keeps only the
        ' fields listed in them.
        Return New EMP_DATA() With { _
            .BargainingUnit = emp.BargainingUnit, _
            .District = emp.District, _
            .EmpType = emp.EmployeeType, _
            .ExtRef = emp.ExternalRefNumber, _
            .Filler = emp.Filler, _
            .FName = emp.FirstName, _
            .Gender = emp.Gender, _
            .HFName = emp.HFirstName, _
            .HLName = emp.HLastName, _
            .HMName = emp.HMiddleName, _
            .LeaveGroup = emp.LeaveGroup, _
            .LName = emp.LastName, _
            .MName = emp.MiddleName, _
            .PName = emp.PreferredName, _
            .ReportCode = emp.ReportCode, _
            .RFU = emp.RFU, _
            .SSN = emp.SSN, _
            .TermDate = emp.TerminationDate, _
            .TermReason = emp.TerminationReason, _
            .WorkLocation = emp.WorkLocation, _
            .WorkPhone = emp.WorkPhone _
            }
    End Function

    'Serialize 1 Employee object to a file
    Private Shared _BFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
    ''' <summary>
    ''' The folder path is built once, when the class's shared fields initialize. It ends with a
    ''' backslash, so a key and ".emp" can be appended directly. If the folder does not exist,
    ''' File.Create throws and SerializeEmployee returns False.
    ''' </summary>
    Private Shared _SerializationFolder As String = TELTANORPathDataQCCUser + "\Data\"

    'Builds the full path of an employee file and returns Nothing if it would leave the data folder
    Private Shared Function GetEmployeeFileName(ByVal empSSN As String) As String
        ' Both paths pass through GetFullPath, so any "." or ".." segments in the key are resolved
        ' before the prefix check. A key such as "..\x" resolves outside the folder and yields
        ' Nothing. Characters that GetFullPath rejects make it throw, and each caller catches
        ' that.
        Dim baseFolder As String = System.IO.Path.GetFullPath(_SerializationFolder)
        Dim fileName As String = System.IO.Path.GetFullPath(_SerializationFolder + empSSN + ".emp")
        If Not fileName.StartsWith(baseFolder, StringComparison.OrdinalIgnoreCase) Then Return Nothing
        Return fileName
    End Function

    ''' <summary>
    ''' Each employee is written to its own file named after its SSN, and File.Create replaces any
    ''' existing file with that name. The result is False for a Nothing employee, a Nothing SSN, a
    ''' refused path, a failed create or a failed serialize.
    ''' </summary>
    Public Shared Function SerializeEmployee(ByVal oneEmployee As Employee) As Boolean
        If oneEmployee Is Nothing Then Return False
        If oneEmployee.SSN Is Nothing Then Return False

        Dim oFS As System.IO.FileStream = Nothing
        Try
            Dim sFileName As String = GetEmployeeFileName(oneEmployee.SSN)
            If sFileName Is Nothing Then Return False
            oFS = System.IO.File.Create(sFileName)
        Catch ex As Exception
            Return False
        End Try

        Try
            _BFormatter.Serialize(oFS, oneEmployee)
        Catch ex As Exception
            Return False
        Finally
            ' The stream is closed in Finally, so the file handle is released whether or not
            ' Serialize succeeded.
            oFS.Close()
        End Try

        Return True
    End Function

    'Serialize Array of Employees to files
    Public Shared Function SerializeEmployee(ByVal anArrayofEmployees() As Employee) As Boolean
        ' Every element is attempted even after a failure. The result is False if any element was
        ' Nothing or failed to save. An empty array returns True.
        If anArrayofEmployees Is Nothing Then Return False
        Dim isError As Boolean = False
        For Each anEmp As Employee In anArrayofEmployees
            If anEmp Is Nothing Then
                isError = True
            Else
                If Not SerializeEmployee(anEmp) Then isError = True
            End If
        Next
        Return Not (isError)
    End Function

    'Deserialize Employee file
    Public Shared Function DeserializeEmployee(ByVal empSSN As String) As Employee
        ' The result is Nothing for a refused path, a missing file, a file that cannot be opened,
        ' or content that does not deserialize. A successful result carries only the fields that
        ' are not marked NonSerialized.
        Dim sFileName As String = Nothing
        Dim myFS As System.IO.FileStream = Nothing
        Dim retVal As Employee = Nothing

        Try
            sFileName = GetEmployeeFileName(empSSN)
        Catch ex As Exception
            Return Nothing
        End Try

        If sFileName Is Nothing OrElse System.IO.File.Exists(sFileName) = False Then
            retVal = Nothing
        Else
            Try
                myFS = New System.IO.FileStream(sFileName, System.IO.FileMode.Open)
            Catch ex As Exception
                Return Nothing
            End Try
            'Read file in disk to memory
            Try
                ' Deserialize returns Object, and the assignment converts it to Employee inside
                ' the Try. A file holding some other type therefore also ends in the Catch and
                ' returns Nothing.
                retVal = _BFormatter.Deserialize(myFS)
            Catch ex As Exception
                retVal = Nothing
            Finally
                myFS.Close()
            End Try
        End If

        Return retVal
    End Function

    'Array Deserialization
    Public Shared Function DeserializeEmployee(ByVal empSSNs() As String) As Employee()
        ' The result has one slot per input key, in the same order, with Nothing wherever that key
        ' failed. A Nothing input returns Nothing. An empty array gives UBound of -1, and ReDim to
        ' -1 yields an empty result.
        Dim retVal() As Employee = Nothing
        If empSSNs Is Nothing Then Return Nothing
        ReDim retVal(UBound(empSSNs))
        Dim iCounter As Integer = 0
        For Each asSSN As String In empSSNs
            retVal(iCounter) = DeserializeEmployee(asSSN)
            iCounter += 1
        Next
        Return retVal
    End Function

    'Delete Employee Serialization
    Public Shared Sub DeleteEmployeeSerialization(ByVal empSSN As String)
        ' Every error is swallowed. File.Delete does not throw for a file that does not exist, so
        ' deleting an employee that was never saved is a no-op.
        If empSSN Is Nothing Then Return  'there is no need to handle if setting an empssn that is not serialized to nothing..
        Try
            Dim sFileName As String = GetEmployeeFileName(empSSN)
            If sFileName IsNot Nothing Then
                System.IO.File.Delete(sFileName)
            End If
        Catch ex As Exception

        End Try
    End Sub
    'Delete Array of Employee Serialization
    Public Shared Sub DeleteEmployeeSerialization(ByVal empSSNs() As String)
        ' Nothing entries are skipped. Every other key goes through the single-key overload, which
        ' ignores its own failures.
        If empSSNs Is Nothing Then Return
        For Each ssnValue As String In empSSNs
            If ssnValue Is Nothing Then Continue For 'Check for null ssn values
            DeleteEmployeeSerialization(ssnValue)
        Next
    End Sub
    'Delete All Employee Serialization in the folder
    Public Shared Sub DeleteAllEmployeeSerialization()
        ' Only files whose extension is ".emp", compared case-insensitively, are deleted. The
        ' first exception, such as a missing folder or a locked file, ends the loop silently and
        ' leaves the remaining files in place.
        Try
            Dim dirInfo As New System.IO.DirectoryInfo(_SerializationFolder)
            Dim dirFiles() As System.IO.FileInfo = dirInfo.GetFiles()
            For Each oneFile As System.IO.FileInfo In dirFiles
                If String.Equals(oneFile.Extension, ".emp", StringComparison.OrdinalIgnoreCase) Then
                    oneFile.Delete()
                End If

            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The key is sent unchanged as the message of command 04 option 51 to HRPPMN. The method waits
    ''' for ProcessGetEmployeeNameHistory to clear _IsProcessing, then returns the converted array,
    ''' which is Nothing when the server reports no history.
    ''' </summary>
    Public Shared Function GetEmployeeNameHistory(ByRef SearchSocket As TELTANORSocketProxy, ByVal key As String) As EMPLOYEE_NAME_HISTORY()
        Dim Spec As String = key
        'Register to stop servering
        _HRSCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        'Reset the records and status before every search. This action ensure that the
        'caller should receive last server response only.
        _HRSCB.ResetRecords()
        'Disable all updates to the status
        _HRSCB.SuppressStatus = False
        'Update the status with the caller
        _mainForm.DisplayStatus("Registering Callback Delegate..")
        'Update progress with the caller
        If Not SuppressProgressForEmpData Then
            ' The progress values climb across the request: 36 while registering, 49 after
            ' sending, and 55 when the handler reports what arrived.
            ShowProgress(ApplicationFriendlyName, "Registering Callback Delegate", 36)
        End If
        'Add callback delegate
        AddHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeNameHistory
        'Register to handle a server timeout
        AddHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        'Assign search socket
        _SearchSocket = SearchSocket
        'Set the system and task that will accept the command
        _SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        'Send Command to host (command tuned to prepare the table and dispaly the first screen)
        Dim CmdInfo As ServerCommandInfo = New ServerCommandInfo(_SearchSocket.TaskInfo, CMD04, OPT51, OPT00, "N", Spec)
        'Flag that we are waiting for server response
        _IsProcessing = True
        ' The command is stored in CommandInfo before sending. That is the same socket state the
        ' GetEmployee chain later reads back to repeat the key.
        With _SearchSocket
            .CommandInfo = CmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        'Update progress with the caller
        If Not SuppressProgressForEmpData Then
            ShowProgress(ApplicationFriendlyName, "Query sent to server. Waiting for reply..", 49)
        End If
        'Update status with the caller
        _mainForm.DisplayStatus("Query sent to server. Waiting for reply..")

        'Wait unti the search return
        While _IsProcessing
            ' DoEvents keeps window messages and socket notifications flowing on this thread.
            ' Without it the handler that clears _IsProcessing would never get the chance to run.
            Application.DoEvents()
        End While

        Try
            'Unregister the timeout handler
            RemoveHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        'Update status with the caller
        _mainForm.DisplayStatus(Nothing)
        ' The result is whatever the handler left in the shared slot. It is read after the wait
        ' loop, once the handler has finished writing it.
        Return _GetEmployeeNameHistoryResult

    End Function
    ''' <summary>
    ''' The handler acts only on command 04, option 51. It unregisters itself only on status 03 or
    ''' 04. Once inside option 51, it clears _IsProcessing whatever the status, which ends
    ''' GetEmployeeNameHistory's wait.
    ''' </summary>
    Private Shared Sub ProcessGetEmployeeNameHistory(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim records() As String = Nothing
        Dim bHasHistory As Boolean = False
        Select Case MH.strCmd
            Case CMD04
                Select Case MH.strOption
                    'OPT51 was BYTE_VALUE_65
                    Case OPT51
                        Select Case MH.strStatus
                            Case STATUS03 ' received records
                                'Unregister the callback handler
                                RemoveHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeNameHistory
                                'Unregister the timeout handler
                                RemoveHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
                                'Get the returned records
                                records = _HRSCB.Records
                                ' With records cached, a first record of Nothing is how an empty
                                ' reply shows up. It is treated the same as status 04.
                                If records(LBound(records)) Is Nothing Then  'no data returned by the server
                                    'Update status with the caller
                                    _mainForm.DisplayStatus("No Emp History records found")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "No Emp History records found", 55)
                                    End If
                                    bHasHistory = False
                                    ReDim _DEmpNameHist(0)
                                Else
                                    'Update status with the caller
                                    _mainForm.DisplayStatus("Emp History records received")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "Emp History records received", 55)
                                    End If
                                    bHasHistory = True
                                    'Get the returned record size for the specified structure
                                    Dim defSize As Integer = PERPAY.D_EMP_NAME_HIST.GetSize(_MySocketProxy.ServerDataType)
                                    Dim tmpList As String()
                                    'Spltit the records form a chunck to a list of records based on type
                                    tmpList = modGlobal.SplitRecords(records, 163)
                                    'Allocate memory to return records
                                    ReDim _DEmpNameHist(UBound(tmpList))
                                    Dim i As Integer = 0
                                    For Each aRecord As String In tmpList
                                        ' A fresh record is built before FromString is called on
                                        ' it, so the call always has an instance to run against.
                                        _DEmpNameHist(i) = New PERPAY.D_EMP_NAME_HIST(Nothing)
                                        'Parse PerPay record
                                        _DEmpNameHist(i) = _DEmpNameHist(i).FromString(tmpList(i).Substring(0, defSize), _MySocketProxy.ServerDataType)
                                        'Reset
                                        _DEmpNameHist(i).ExtraData.Clear()
                                        'Add extra (ERROR attrib and RFU attrib)
                                        _DEmpNameHist(i).ExtraData.Add("RECNO", tmpList(i).Substring(defSize, 9))
                                        ' Only the exact trimmed text "MPE" selects the
                                        ' 20-character RFU. Any other data type reads 6
                                        ' characters.
                                        If _MySocketProxy.ServerDataType.Trim() = "MPE" Then
                                            _DEmpNameHist(i).ExtraData.Add("RFU", tmpList(i).Substring((defSize + 9), 20))
                                        Else
                                            _DEmpNameHist(i).ExtraData.Add("RFU", tmpList(i).Substring((defSize + 9), 6))
                                        End If
                                        i += 1
                                    Next
                                End If

                            Case Is = STATUS04 ' no records
                                'Unregister the callback handler
                                RemoveHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeNameHistory
                                'Unregister the timeout handler
                                RemoveHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
                                'Update status with the caller
                                _mainForm.DisplayStatus("No Emp History records found")
                                If Not SuppressProgressForEmpData Then
                                    ShowProgress(ApplicationFriendlyName, "No Emp History records found", 55)
                                End If
                                bHasHistory = False
                                ReDim _DEmpNameHist(0)
                        End Select

                        'No longer need to store any extra PerPay data not converted from removed data
                        If bHasHistory Then
                            ' The conversion runs only when history arrived. It walks
                            ' _DEmpNameHist in order and writes each entry into the matching index
                            ' of the result.
                            Dim i As Integer = 0
                            'Convert from server structure to user structure
                            If _DEmpNameHist IsNot Nothing Then
                                ' The result array is sized to the staging array, so the two line
                                ' up one to one.
                                ReDim _GetEmployeeNameHistoryResult(UBound(_DEmpNameHist))
                                For Each asDPerPay As PERPAY.D_EMP_NAME_HIST In _DEmpNameHist
                                    With _GetEmployeeNameHistoryResult(i)
                                        .LastName = asDPerPay.LastName
                                        .FirstName = asDPerPay.FirstName
                                        .MidInit = asDPerPay.MidInit
                                        .Type = asDPerPay.NameType
                                        .LastUsed = asDPerPay.DateLastUsed
                                        .Comment = asDPerPay.Comment
                                        .Source = asDPerPay.Source
                                        .AuditID = asDPerPay.AuditId
                                        .AuditDate = asDPerPay.AuditDate
                                        .AuditTime = asDPerPay.AuditTime
                                        .RecordNumber = CType(asDPerPay.ExtraData.Item("RECNO"), String)
                                        .RFU = CType(asDPerPay.ExtraData.Item("RFU"), String)
                                    End With
                                    i += 1
                                Next
                            End If

                        Else
                            ' An empty status 03 reply and a status 04 both end here, giving
                            ' Nothing rather than an empty array.
                            _GetEmployeeNameHistoryResult = Nothing
                        End If

                        'Set flag to false so it will stop the loop in GetEmployeeNameHistory
                        _IsProcessing = False
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' The key is sent as command 12 option 02 to HRPPMN, following the same register, send and
    ''' wait pattern as GetEmployeeNameHistory. The method returns the first record text unchanged,
    ''' or Nothing when there is none.
    ''' </summary>
    Public Shared Function GetEmployeeKeyComments(ByRef SearchSocket As TELTANORSocketProxy, ByVal key As String) As String
        Dim Spec As String = key
        'Register to stop servering
        _HRSCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        'Reset the records and status before every search. This action ensure that the
        'caller should receive last server response only.
        _HRSCB.ResetRecords()
        'Disable all updates to the status
        _HRSCB.SuppressStatus = False
        'Update the status with the caller
        _mainForm.DisplayStatus("Registering Callback Delegate..")
        'Update progress with the caller
        If Not SuppressProgressForEmpData Then
            ShowProgress(ApplicationFriendlyName, "Registering Callback Delegate", 36)
        End If
        'Add callback delegate
        AddHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeKeyComments
        'Register to handle a server timeout
        AddHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        'Assign search socket
        _SearchSocket = SearchSocket
        'Set the system and task that will accept the command
        _SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        'Send Command to host (command tuned to prepare the table and dispaly the first screen)
        Dim CmdInfo As ServerCommandInfo = New ServerCommandInfo(_SearchSocket.TaskInfo, CMD12, OPT02, OPT00, "N", Spec)
        'Flag that we are waiting for server response
        _IsProcessing = True
        With _SearchSocket
            .CommandInfo = CmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        'Update progress with the caller
        If Not SuppressProgressForEmpData Then
            ShowProgress(ApplicationFriendlyName, "Query sent to server. Waiting for reply..", 49)
        End If
        'Update status with the caller
        _mainForm.DisplayStatus("Query sent to server. Waiting for reply..")

        'Wait unti the search return
        While _IsProcessing
            Application.DoEvents()
        End While

        Try
            'Unregister the timeout handler
            RemoveHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        'Update status with the caller
        _mainForm.DisplayStatus(Nothing)
        Return _GetEmployeeKeyCommentsResult

    End Function
    ''' <summary>
    ''' The handler acts only on command 12, option 02. It unregisters itself on status 03 or 04,
    ''' and clears _IsProcessing for any status under that option.
    ''' </summary>
    Private Shared Sub ProcessGetEmployeeKeyComments(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim records() As String = Nothing
        Select Case MH.strCmd
            Case CMD12
                Select Case MH.strOption
                    Case OPT02
                        Select Case MH.strStatus
                            Case Is = STATUS03 ' received records
                                'Unregister the callback handler
                                RemoveHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeKeyComments
                                'Unregister the timeout handler
                                RemoveHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
                                'Get the returned records
                                records = _HRSCB.Records
                                If records(LBound(records)) Is Nothing Then  'no data returned by the server
                                    'Update status with the caller
                                    _mainForm.DisplayStatus("No Key comments found")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "No Key comments found", 55)
                                    End If
                                    _GetEmployeeKeyCommentsResult = Nothing
                                Else
                                    'Update status with the caller
                                    _mainForm.DisplayStatus("Key comments received")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "Key comments received", 55)
                                    End If
                                    ' Only the first cached record is returned, as the raw string
                                    ' with no splitting or trimming.
                                    _GetEmployeeKeyCommentsResult = records(LBound(records))
                                End If

                            Case Is = STATUS04 ' no records
                                'Unregister the callback handler
                                RemoveHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeKeyComments
                                'Unregister the timeout handler
                                RemoveHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
                                'Update status with the caller
                                _mainForm.DisplayStatus("No Key comments found")
                                If Not SuppressProgressForEmpData Then
                                    ShowProgress(ApplicationFriendlyName, "No Key comments found", 55)
                                End If
                                _GetEmployeeKeyCommentsResult = Nothing
                        End Select
                        'Set flag to false so it will stop the loop in GetEmployeeKeyComments
                        _IsProcessing = False
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' HandleTimeout removes every receive handler it knows about, each in its own Try, then clears
    ''' all wait flags so every blocked request method can return. GetEmpDemographic and GetEmployee
    ''' remove their own receive handlers once their wait loops end.
    ''' </summary>
    Private Shared Sub HandleTimeout(ByVal sender As Object)
        Try
            RemoveHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessEmployeeSearch
        Catch ex As Exception

        End Try
        Try
            RemoveHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try
        Try
            RemoveHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeList
        Catch ex As Exception

        End Try
        Try
            RemoveHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeesInList
        Catch ex As Exception

        End Try
        Try
            RemoveHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeNameHistory
        Catch ex As Exception

        End Try
        Try
            RemoveHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeKeyComments
        Catch ex As Exception

        End Try
        ' Clearing the whole chain, including _IsProcessing, lets GetEmployee fall through its
        ' sequence of wait loops at once. It then returns whatever _GetEmployeeResult holds.
        _WaitingForPerPay = False
        _WaitingForPayrollMaster = False
        _WaitingForNameHist = False
        _WaitingForPPEX = False
        _WaitingForPEmerData = False
        _WaitingForHasNameHistory = False
        _IsSearching = False
        _IsProcessing = False
        _mainForm.DisplayStatus("Server timed out")
        Try
            ' The progress window is closed unless it was suppressed for employee data, so a
            ' timeout does not leave it showing.
            If Not SuppressProgressForEmpData Then CloseProgress()
        Catch ex As Exception

        End Try
    End Sub

    'Connect to the back end to obtain a list of employees
    Protected Friend Shared Function GetEmployeeList(ByRef SearchSocket As TELTANORSocketProxy, ByVal theDistrict As String, ByVal theUserID As String) As EMPLOYEE_LIST()
        'Format the data to be sent to the server

        Dim defBuff As New System.Text.StringBuilder(60)
        ' The spec is the district, the trimmed user ID padded to 8 characters, and 50 spaces.
        ' With a 2-character district that makes 60 characters, the StringBuilder's starting
        ' capacity.
        defBuff.Append(theDistrict)
        defBuff.Append(GetFixedLengthString(Trim(theUserID), 8, Space(1), True))
        defBuff.Append(Space(50))
        Dim spec As String = defBuff.ToString()

        'Set Caching Type: To Record Only
        _HRSCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        'Reset the records and status before every search. This action ensure that the
        'caller should receive last server response only.
        _HRSCB.ResetRecords()
        'Disable all updates to the status
        _HRSCB.SuppressStatus = False
        'Add callback delegate
        AddHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeList
        'Register to handle a server timeout
        AddHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        'Flag that we are searching
        'Flag that we are waiting for server response
        _IsSearching = True
        'Send the command to the server
        _GetEmployeeListResult = Nothing
        'Set the system and task that will accept the command
        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRELSX", "GENERAL")
        'Send Command to host (command tuned to prepare the table and dispaly the first screen)
        SearchSocket.SendCommand(New ServerCommandInfo(SearchSocket.TaskInfo, "03", "01", "00", "N", spec))

        'Wait for search to return
        While _IsSearching
            ' The handler sets _IsProcessing to True before clearing _IsSearching. Once this first
            ' loop ends, the second loop is sure to see the handler's work as still running until
            ' it finishes.
            Application.DoEvents()
        End While
        While _IsProcessing
            Application.DoEvents()
        End While
        ' The result is Nothing when the reply had no data or the request timed out, because
        ' _GetEmployeeListResult was cleared before sending.
        Return _GetEmployeeListResult
    End Function
    ''' <summary>
    ''' The handler runs on the first receive-complete notification without checking the command or
    ''' status. It removes itself at once, so later notifications do not reach it.
    ''' </summary>
    Private Shared Sub ProcessGetEmployeeList(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        'Unregister myself from the notification event
        RemoveHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeeList
        'Unregister the timeout handler
        RemoveHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        'Flag that we are processing
        _IsProcessing = True
        'no longer searching.
        _IsSearching = False
        Dim strRecords() As String = _HRSCB.Records
        If strRecords(LBound(strRecords)) Is Nothing Then
            _IsProcessing = False
            Exit Sub
        End If
        'Redim the records
        Dim tmpList As String()
        ' Entries are cut into EMPLOYEE_LIST.BUFFERSIZE (80) character slices, and each slice is
        ' parsed by EMPLOYEE_LIST.FromString.
        tmpList = modGlobal.SplitRecords(strRecords, EMPLOYEE_LIST.BUFFERSIZE)
        Application.DoEvents()
        ReDim _GetEmployeeListResult(0)

        For i As Integer = LBound(tmpList) To UBound(tmpList)

            ' The array grows by one element per slice with ReDim Preserve. For n slices it ends
            ' with indexes 0 to n − 1.
            ReDim Preserve _GetEmployeeListResult(i)
            Application.DoEvents()
            _GetEmployeeListResult(i) = EMPLOYEE_LIST.FromString(tmpList(i))
        Next
        'Flag that we are no longer processing. This will exit the wait loop in GetEmployeeList

        _IsProcessing = False
    End Sub

    'Connect to the back end and obtain a list of employess in a given list
    Protected Friend Shared Function GetEmployeesInList(ByRef SearchSocket As TELTANORSocketProxy, ByVal theDistrict As String, ByVal theListDataFile As String) As EMP_DATA()
        'Format the data to be sent to the server

        Dim defBuff As New System.Text.StringBuilder(60)
        ' The spec has the same shape as in GetEmployeeList, but the 8 characters after the
        ' district hold the list data file name instead of the user ID. It goes out as command 03
        ' option 05.
        defBuff.Append(theDistrict)
        defBuff.Append(GetFixedLengthString(Trim(theListDataFile), 8, Space(1), True))
        defBuff.Append(Space(50))
        Dim spec As String = defBuff.ToString()
        'Set Caching Type: To Record Only
        _HRSCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        'Reset the records and status before every search. This action ensure that the
        'caller should receive last server response only.
        _HRSCB.ResetRecords()
        'Disable all updates to the status
        _HRSCB.SuppressStatus = False
        'Add callback delegate
        AddHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeesInList
        'Register to handle a server timeout
        AddHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        'Flag that we are searching
        'Flag that we are waiting for server response
        _IsSearching = True
        'Send the command to the server
        _GetEmployeesInListResults = Nothing
        'Set the system and task that will accept the command
        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRELSX", "GENERAL")
        'Send Command to host (command tuned to prepare the table and dispaly the first screen)
        SearchSocket.SendCommand(New ServerCommandInfo(SearchSocket.TaskInfo, "03", "05", "00", "N", spec))

        'Wait for search to return
        While _IsSearching
            Application.DoEvents()
        End While
        While _IsProcessing
            Application.DoEvents()
        End While
        Return _GetEmployeesInListResults
    End Function

    Private Shared Sub ProcessGetEmployeesInList(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        'Unregister myself from the notification event
        RemoveHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessGetEmployeesInList
        'Unregister the timeout handler
        RemoveHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        'Flag that we are processing
        _IsProcessing = True
        'no longer searching.
        _IsSearching = False
        Dim strRecords() As String = _HRSCB.Records
        If strRecords(LBound(strRecords)) Is Nothing Then
            _IsProcessing = False
            Exit Sub
        End If
        'Redim the records
        Dim tmpList As String()
        ' Employees arrive as fixed EMP_BUFFER_LENGTH (292) character slices, and each one is
        ' parsed by EMP_DATA.FromString.
        tmpList = modGlobal.SplitRecords(strRecords, EMP_BUFFER_LENGTH)
        Application.DoEvents()
        ReDim _GetEmployeesInListResults(0)

        For i As Integer = LBound(tmpList) To UBound(tmpList)

            ReDim Preserve _GetEmployeesInListResults(i)
            Application.DoEvents()
            _GetEmployeesInListResults(i) = EMP_DATA.FromString(tmpList(i))
        Next
        ' The list is sorted through EMP_DATA.CompareTo, so the caller gets it ordered by
        ' displayed name, not in server order.
        Array.Sort(_GetEmployeesInListResults)
        'Flag that we are no longer processing. This will exit the wait loop in GetEmployeesInList
        _IsProcessing = False
    End Sub

    'This sub is used to handle return records from the search operation. It is intended to
    'be used as a event handler for the NotifyProgress event and assumed records are in ascii
    'format sperated by the constant symbole DL+UR  (CHR(&H90&) & CHR(&H91&))
    Private Shared Sub ProcessEmployeeSearch(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        'Unregister myself from the notification event
        RemoveHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessEmployeeSearch
        'Flag that we are processing
        _IsProcessing = True
        'no longer searching.
        _IsSearching = False
        ' This handler does not remove the timeout handler. Search removes it after both of its
        ' wait loops have ended.
        Dim records() As String
        records = _HRSCB.Records
        If records(LBound(records)) Is Nothing Then
            _mainForm.DisplayStatus("No records found")
            If Not _SuppressProgressForEmpSearch Then
                ShowProgress(ApplicationFriendlyName, "No records found", 56)
            End If
            _IsProcessing = False
            Exit Sub
        End If
        'Split the records base on preset size for Send HRMEM"

        Dim tmpList As String()
        ' SplitRecords cuts the cached text into EMP_BUFFER_LENGTH (292) character pieces. The
        ' count of pieces is the count of employees reported below.
        tmpList = modGlobal.SplitRecords(records, EMP_BUFFER_LENGTH)
        'Redim the records
        Application.DoEvents()
        _mainForm.DisplayStatus(CStr((UBound(tmpList) + 1)) + " records received. Starting processing..")
        If Not _SuppressProgressForEmpSearch Then
            ShowProgress(ApplicationFriendlyName, CStr((UBound(tmpList) + 1)) + " records received. Processing records..", 56)
        End If
        ReDim _SearchResults(0)
        For i As Integer = LBound(tmpList) To UBound(tmpList)
            ReDim Preserve _SearchResults(i)
            Application.DoEvents()
            _mainForm.DisplayStatus("Processing " + CStr(i + 1) + " of " + CStr(UBound(tmpList) + 1) + " records")
            If Not _SuppressProgressForEmpSearch Then
                ' The progress percentage is (i + 1) / count × 100 rounded to an Integer. With 4
                ' records the bar moves through 25, 50, 75 and 100.
                ShowProgress(ApplicationFriendlyName, "Processing " + CStr(i + 1) + " of " + CStr(UBound(tmpList) + 1) + " records", CInt(((i + 1) / (UBound(tmpList) + 1)) * 100.0), True, False)
            End If
            _SearchResults(i) = EMP_DATA.FromString(tmpList(i))
        Next
        ' Sorting uses EMP_DATA.CompareTo, ordering results by "Last, First M".
        Array.Sort(_SearchResults)
        _mainForm.DisplayStatus("Completed processing. Returning to caller")
        If Not _SuppressProgressForEmpSearch Then
            ShowProgress(ApplicationFriendlyName, "Processing complete. Returning to caller..", 76)
        End If
        'Flag that we are no longer processing. This will exit the wait loop in Search
        _IsProcessing = False

    End Sub

    'search employee and return an array of the found employee
    'List of employee
    Protected Friend Shared Function [Search](ByRef SearchSocket As TELTANORSocketProxy, ByVal Spec As EMPLOYEE_SEARCH_SPEC) As EMP_DATA()
        ' The spec is serialized once up front. The callback and timeout handlers are registered
        ' before the command is sent, so a fast reply is not missed.
        Dim sSpec As String = Spec.ToString()
        'Register to stop servering
        _HRSCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        'Reset the records and status before every search. This action ensure that the
        'caller should receive last server response only.
        _HRSCB.ResetRecords()
        'Disable all updates to the status
        _HRSCB.SuppressStatus = _SuppressProgressForEmpSearch ' inherited from maintab-whether the user would like to see the progress bar for search
        'Update the status with the caller
        If Not _SuppressProgressForEmpSearch Then
            _mainForm.DisplayStatus("Registering Callback Delegate..")
            'Update progress with the caller
            ShowProgress(ApplicationFriendlyName, "Registering Callback Delegate", 36)
        End If
        'Add callback delegate
        AddHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessEmployeeSearch
        'Register to handle a server timeout
        AddHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        'Flag that we are searching
        _IsSearching = True
        'Update status with the caller
        If Not _SuppressProgressForEmpSearch Then
            'Update progress with the caller
            _mainForm.DisplayStatus("Sending query to server..")
            ShowProgress(ApplicationFriendlyName, "Sending Query to server", 46)
        End If
        ' The result is cleared before sending. An empty reply or a timeout therefore returns
        ' Nothing instead of the previous search's results.
        _SearchResults = Nothing

        'Set the system and task that will accept the command
        Dim tInfo As New ServerTaskInfo("HRE", "HRELSX", "GENERAL")
        'Send Command to host (command tuned to prepare the table and dispaly the first screen)
        Dim cInfo As New ServerCommandInfo(tInfo, "02", "01", "00", "N", sSpec)

        ' Unlike the other requests, this command names the PERPAY database and goes through the
        ' SendCommand overload that takes only the command info. SearchSocket.TaskInfo is left
        ' unchanged.
        cInfo.DatabaseName = "PERPAY"

        SearchSocket.SendCommand(cInfo)
        If Not _SuppressProgressForEmpSearch Then
            'Update progress with the caller
            ShowProgress(ApplicationFriendlyName, "Query sent to server. Waiting for reply..", 49)
            'Update status with the caller
            _mainForm.DisplayStatus("Query sent to server. Waiting for reply..")
        End If
        ' As in GetEmployeeList, the handler raises _IsProcessing before dropping _IsSearching, so
        ' the second loop waits out the record processing.
        While _IsSearching
            Application.DoEvents()
        End While
        While _IsProcessing
            Application.DoEvents()
        End While

        Try
            'Unregister the timeout handler
            RemoveHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        ' The progress window is closed even when it was suppressed for the search.
        CloseProgress()
        Return _SearchResults
    End Function
    'convert .net based object structure to employee class
    Protected Friend Shared Function Parse(ByVal data As EMP_DATA) As Employee
        ' Only District and SSN are carried over. Every other field keeps the constructor's
        ' defaults; FromStructure copies the full set.
        Return New Employee(data.District, data.SSN)
    End Function
    '***********************
    '  Function is used to get employee demographic only
    Protected Friend Shared Function GetEmpDemographic(ByRef SearchSocket As TELTANORSocketProxy, ByVal Key As String) As Employee
        ' A single PerPay request, command 04 option 01, fills the employee. There is no chained
        ' PPEX or emergency-data step, so the residential address, other phone, TB date, languages
        ' and citizenship stay at whatever the constructor sets.
        Dim Spec As String = Key
        'Register to stop servering
        _HRSCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS

        'Reset the records and status before every search. This action ensure that the
        'caller should receive last server response only.
        _HRSCB.ResetRecords()
        'Disable all updates to the status
        _HRSCB.SuppressStatus = False
        'Update the status with the caller
        _mainForm.DisplayStatus("Registering Callback Delegate..")
        'Update progress with the caller
        If Not SuppressProgressForEmpData Then
            ShowProgress(ApplicationFriendlyName, "Registering Callback Delegate", 36)
        End If
        'Add callback delegate
        AddHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessGetEmpDemographic
        'Register to handle a server timeout
        AddHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        'Update status with the caller
        _mainForm.DisplayStatus("Sending query to server..")
        'Update progress with the caller
        If Not SuppressProgressForEmpData Then
            ShowProgress(ApplicationFriendlyName, "Sending Query to server", 46)
        End If
        ' A fresh Employee is created on every call. The handler fills it in place, so the caller
        ' never receives the previous call's object.
        _GetEmployeeResult = New Employee(Nothing, Nothing)
        'Assign search socket
        _SearchSocket = SearchSocket
        'Set the system and task that will accept the command
        _SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        'Send Command to host (command tuned to prepare the table and dispaly the first screen)
        Dim CmdInfo As ServerCommandInfo = New ServerCommandInfo(_SearchSocket.TaskInfo, CMD04, OPT01, OPT00, "N", Spec)
        'Flag that we are waiting for server response
        _IsProcessing = True
        With _SearchSocket
            .CommandInfo = CmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        'Update progress with the caller
        If Not SuppressProgressForEmpData Then
            ShowProgress(ApplicationFriendlyName, "Query sent to server. Waiting for reply..", 49)
        End If
        'Update status with the caller
        _mainForm.DisplayStatus("Query sent to server. Waiting for reply..")
        'Wait unti the search return
        While _IsProcessing
            Application.DoEvents()
        End While
        'Unregister the callback handler
        Try
            RemoveHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessGetEmpDemographic
        Catch ex As Exception

        End Try
        'Unregister the timeout handler
        Try
            RemoveHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        If Not SuppressProgressForEmpData Then
            CloseProgress()
        End If

        'Update status with the caller
        _mainForm.DisplayStatus(Nothing)
        Return _GetEmployeeResult
    End Function
    ''' <summary>
    ''' After the command and status checks, the fill runs on every notification this handler
    ''' receives, using whatever the shared _PerPay holds at that moment.
    ''' </summary>
    Private Shared Sub ProcessGetEmpDemographic(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim records() As String = Nothing
        Dim bHasHistory As Boolean = False
        'the command is PerPay
        Select Case MH.strCmd
            'Command 04 was LD_DEMO_COMMAND
            Case CMD04
                'Check if the option is PerPay
                Select Case MH.strOption
                    'Option 01 was LD_DEMO_PERPAY
                    Case OPT01
                        'Check the status
                        Select Case MH.strStatus
                            'Status 03 was SM_CMD_STAT_RECORDS
                            Case STATUS03
                                'Get the returned records
                                records = _HRSCB.Records
                                If records(LBound(records)) Is Nothing Then  'no data returned by the server
                                    _mainForm.DisplayStatus("No perpay records found")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "No perpay records found", 15)
                                    End If
                                    ' An empty PER_PAY replaces the shared record, so the fill
                                    ' reads empty values instead of the previously loaded
                                    ' employee's data.
                                    _PerPay = New PERPAY.PER_PAY(Nothing)
                                Else
                                    'Update status with the caller
                                    _mainForm.DisplayStatus("Perpay records received")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "Perpay records received", 15)
                                    End If
                                    'Parse PerPay record
                                    _PerPay = _PerPay.FromString(records(0), _MySocketProxy.ServerDataType)
                                End If
                            Case Is = STATUS04
                                _mainForm.DisplayStatus("No perpay records found")
                                If Not SuppressProgressForEmpData Then
                                    ShowProgress(ApplicationFriendlyName, "No perpay records found", 15)
                                End If
                                _PerPay = New PERPAY.PER_PAY(Nothing)
                        End Select

                End Select
        End Select

        Application.DoEvents()
        'Update status with the caller
        _mainForm.DisplayStatus("Records received. Starting processing..")
        'Update progress with the caller
        If Not SuppressProgressForEmpData Then
            ShowProgress(ApplicationFriendlyName, "Records received. Processing records..", 90)
        End If
        'Fill in the desired data
        With _GetEmployeeResult
            .District = _PerPay.DiSsn
            .ExternalRefNumber = _PerPay.EmpNo
            ' The SSN is turned into text and brought to 9 characters with '0' as the fill
            ' character, so a numeric value with dropped leading zeros regains its full width.
            .SSN = GetFixedLengthString(_PerPay.Ssn.ToString(), 9, "0"C, False)
            .Title = _PerPay.Appel
            .LastName = _PerPay.LastName
            .FirstName = _PerPay.FirstName
            .MiddleName = _PerPay.MidInit
            .MiddleInitial = _PerPay.MidInit
            .PreferredName = _PerPay.PrefName
            'mail address
            .MailAddress = New CONTACTINFO() With { _
                .ADDRESS = New ADDRESSINFO With {.Line1 = _PerPay.Street, .City = _PerPay.City, .ZIP = _PerPay.ZipCode} _
            }
            .RestrictAddress = IIf(UCase(_PerPay.RestrictAddr) = "Y", True, False)
            'Home Phone
            Dim hmPhone As New PHONEINFO()
            ' A zero area code or number becomes an empty string. Any other value is rendered at
            ' its fixed width of 3 or 7 characters with '0' as the fill.
            hmPhone.Number = New PHONENUMBER With { _
                .AreaCode = IIf(_PerPay.AreaCode = 0, "", GetFixedLengthString(_PerPay.AreaCode, 3, "0"C, True)), _
                .Number = IIf(_PerPay.PhoneNo = 0, "", GetFixedLengthString(_PerPay.PhoneNo, 7, "0"C, True))}

            ' A blank or whitespace-only phone type is stored as Nothing rather than as spaces.
            If String.IsNullOrEmpty(Trim(_PerPay.PhoneType)) Then
                hmPhone.PhoneType = Nothing
            Else
                hmPhone.PhoneType = _PerPay.PhoneType
            End If
            .HomePhone = hmPhone
            .RestrictPhone = IIf(UCase(_PerPay.RestrictPhone) = "Y", True, False)
            'Work phone
            .WorkPhone = New PHONEINFO() With {
                .Number = New PHONENUMBER With {.AreaCode = IIf(_PerPay.WorkAreaCode = 0, "", GetFixedLengthString(_PerPay.WorkAreaCode, 3, "0"C, True)), _
                                               .Number = IIf(_PerPay.WorkPhoneNo = 0, "", GetFixedLengthString(_PerPay.WorkPhoneNo, 7, "0"C, True)), _
                                               .Extension = _PerPay.WorkPhoneExt}, _
                .PhoneType = _PerPay.WorkPhoneType _
             }
            .StateMail = _PerPay.State
            .HireDate = _PerPay.HireDate
            .RehireDate = _PerPay.RehireDate
            .OrigDate = _PerPay.OrigHireDate
            .DOB = _PerPay.BirthDate
            .LongBaseDate = _PerPay.LongBaseDate
            .AnnBaseDate = _PerPay.AnnBaseDate
            .TerminationReason = _PerPay.TrNo
            .TerminationDate = _PerPay.TermDate
            .OKtoPay = _PerPay.OkToPay
            .ElligibleForRehire = _PerPay.EligibleForRehire

            .EVDueDate = _PerPay.EvalDueDate
            .FingerPrintDate = _PerPay.FingerprintDate
            .FingerPrintFlag = _PerPay.FingerprintFlag
            .SeniorityDate = _PerPay.SenDate
            .PSeniorityDate = _PerPay.PrevSenDate
            .MiscDate = _PerPay.MiscDate

            .EmployeeType = _PerPay.EmpType

            .Group = _PerPay.Group
            .Gender = HPSexToGenderInfo(_PerPay.Sex)
            .I9_1 = _PerPay.I9BStat
            .I9_2 = _PerPay.I9CStat

            .BargainingUnit = _PerPay.BuNo

            .Ethnicity = _PerPay.Ethnic
            .RaceEthnic = _PerPay.RaceEthnic

            .Race = _PerPay.Race

            .ReportCode = _PerPay.RcNo
            .HispanicLatino = HPYesNoToBoolean(_PerPay.HispanicLatino)
            .Disabled = HPYesNoToBoolean(_PerPay.Handicapped)
            .Fringe = HPYesNoToBoolean(_PerPay.Fringe)
            .Veteran = HPYesNoToBoolean(_PerPay.Veteran)
            .NoOfDependants = SafeString2Integer(_PerPay.NoDependents)
            .Loyalty = HPYesNoToBoolean(_PerPay.LoyaltyOath)
            ' bHasHistory is never set to True in this handler, so a demographic-only load always
            ' reports no name history.
            .HasNameHistory = bHasHistory
            .PPPerpayData = _PerPay
        End With
        _mainForm.DisplayStatus("Completed processing. Returning to caller")
        If Not SuppressProgressForEmpData Then
            ShowProgress(ApplicationFriendlyName, "Processing complete. Returning to caller..", 95)
        End If
        ' Clearing _IsProcessing is what releases GetEmpDemographic's wait loop, and it happens
        ' only after the fill is complete.
        _IsProcessing = False
    End Sub
    '   
    '   '************************************************
    Protected Friend Shared Function GetEmployee(ByRef HRSearchSocket As TELTANORSocketProxy, ByVal Key As String) As Employee

        ' The key starts a chain of five requests on HRPPMN: PerPay (04/01), payroll master
        ' (04/30), PPEx (04/03), emergency data (04/04) and the name-history count (12/01).
        ' ProcessGetEmployee sends each follow-up from inside the previous reply. The employee is
        ' filled only after the last reply.
        Dim Spec As String = Key
        'Register to stop servering
        _HRSCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        'Reset the records and status before every search. This action ensure that the
        'caller should receive last server response only.
        _HRSCB.ResetRecords()
        'Disable all updates to the status
        _HRSCB.SuppressStatus = False
        'Update the status with the caller
        _mainForm.DisplayStatus("Registering Callback Delegate..")
        'Update progress with the caller
        If Not SuppressProgressForEmpData Then
            ShowProgress(ApplicationFriendlyName, "Registering Callback Delegate", 36)
        End If
        'Add callback delegate
        AddHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessGetEmployee
        'Register to handle a server timeout
        AddHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        'flag that we are waiting for Perpay data
        _WaitingForPerPay = True
        'Update status with the caller
        _mainForm.DisplayStatus("Sending query to server..")
        'Update progress with the caller
        If Not SuppressProgressForEmpData Then
            ShowProgress(ApplicationFriendlyName, "Sending Query to server", 46)
        End If
        _GetEmployeeResult = New Employee(Nothing, Nothing)
        'Assign search socket
        _SearchSocket = HRSearchSocket
        'Set the system and task that will accept the command
        _SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        'Send Command to host (command tuned to prepare the table and dispaly the first screen)
        Dim CmdInfo As ServerCommandInfo = New ServerCommandInfo(_SearchSocket.TaskInfo, CMD04, OPT01, OPT00, "N", Spec)
        'Flag that we are waiting for server response
        _IsProcessing = True
        ' CmdInfo is stored in CommandInfo because each step in ProcessGetEmployee reuses
        ' _SearchSocket.CommandInfo.Message, the original key, as the message of the next command.
        With _SearchSocket
            .CommandInfo = CmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        'Update progress with the caller
        If Not SuppressProgressForEmpData Then
            ShowProgress(ApplicationFriendlyName, "Query sent to server. Waiting for reply..", 49)
        End If
        'Update status with the caller
        _mainForm.DisplayStatus("Query sent to server. Waiting for reply..")

        'Wait until we no longer need Perpay
        While _WaitingForPerPay
            ' The loops follow the order of the chain. Each handler branch raises the next flag
            ' before lowering its own, so when one loop ends the following one already has a True
            ' flag to wait on.
            Application.DoEvents()
        End While
        'Wait until we no longer need payroll master data
        While _WaitingForPayrollMaster
            Application.DoEvents()
        End While
        'Wait until we no longer need PPex data
        While _WaitingForPPEX
            Application.DoEvents()
        End While
        'Wait until we no longer need Emerdata
        While _WaitingForPEmerData
            Application.DoEvents()
        End While
        While _WaitingForHasNameHistory
            Application.DoEvents()
        End While
        'Wait unti the search return
        While _IsProcessing
            ' _IsProcessing is cleared only at the end of the fill step, or by HandleTimeout. This
            ' last loop is what guarantees the result is complete before it is returned.
            Application.DoEvents()
        End While
        'Unregister the callback handler
        Try
            RemoveHandler _HRSCB.NotifyReceiveComplete, AddressOf ProcessGetEmployee
        Catch ex As Exception

        End Try
        'Unregister the timeout handler
        Try
            RemoveHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try
        If Not SuppressProgressForEmpData Then
            CloseProgress()
        End If

        'Update status with the caller
        _mainForm.DisplayStatus(Nothing)
        Return _GetEmployeeResult

    End Function
    ''' <summary>
    ''' The handler is a step machine keyed on command and option. Each step stores its record in a
    ''' shared field, moves the waiting flags on, sends the next command with the same task info and
    ''' key, and exits. Only the command 12 reply falls through to the fill step.
    ''' </summary>
    Private Shared Sub ProcessGetEmployee(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        ' Because bReadyToFill is Static, it keeps its value from one call to the next. Once True
        ' it stays True, so the step branches rely on Exit Sub to avoid reaching the fill too
        ' early.
        Static bReadyToFill As Boolean
        Dim records() As String = Nothing
        Dim bHasHistory As Boolean = False
        Select Case MH.strCmd
            Case CMD04
                Select Case MH.strOption
                    Case OPT01
                        Select Case MH.strStatus
                            Case STATUS03
                                records = _HRSCB.Records
                                If records(LBound(records)) Is Nothing Then  'no data returned by the server
                                    _mainForm.DisplayStatus("No perpay records found")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "No perpay records found", 15)
                                    End If
                                    ' An empty PER_PAY replaces the shared record, so the fill
                                    ' will not reuse the previous employee's PerPay data.
                                    _PerPay = New PERPAY.PER_PAY(Nothing)
                                    ' The payroll master flag is raised before the PerPay flag is
                                    ' lowered, keeping GetEmployee's chain of wait loops
                                    ' continuous.
                                    _WaitingForPayrollMaster = True
                                    _WaitingForPerPay = False
                                    ' The follow-up reuses the stored task info and the original
                                    ' key from CommandInfo, changing only the option to 30.
                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, CMD04, OPT30, OPT00, "N", _SearchSocket.CommandInfo.Message))
                                    Exit Sub
                                End If
                                'Update status with the caller
                                _mainForm.DisplayStatus("Perpay records received")
                                If Not SuppressProgressForEmpData Then
                                    ShowProgress(ApplicationFriendlyName, "Perpay records received", 15)
                                End If
                                'Parse PerPay record
                                _PerPay = _PerPay.FromString(records(0), _MySocketProxy.ServerDataType)
                                _WaitingForPayrollMaster = True
                                _WaitingForPerPay = False
                                _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, CMD04, OPT30, OPT00, "N", _SearchSocket.CommandInfo.Message))
                                Exit Sub
                            Case Is = STATUS04
                                _mainForm.DisplayStatus("No perpay records found")
                                If Not SuppressProgressForEmpData Then
                                    ShowProgress(ApplicationFriendlyName, "No perpay records found", 15)
                                End If
                                _PerPay = New PERPAY.PER_PAY(Nothing)
                                _WaitingForPayrollMaster = True
                                _WaitingForPerPay = False
                                _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, CMD04, OPT30, OPT00, "N", _SearchSocket.CommandInfo.Message))
                                Exit Sub
                        End Select
                    ' The payroll master reply is parsed into the shared _PayrollMaster. Whatever
                    ' the status, the chain moves on to the PPEx request.
                    Case OPT30
                        Select Case MH.strStatus
                            Case STATUS03
                                records = _HRSCB.Records
                                If records(LBound(records)) Is Nothing Then  'no data returned by the server
                                    _mainForm.DisplayStatus("No payroll master records found")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "No payroll master records found", 35)
                                    End If
                                    _WaitingForPPEX = True
                                    _WaitingForPayrollMaster = False
                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, CMD04, OPT03, OPT00, "N", _SearchSocket.CommandInfo.Message))
                                    Exit Sub
                                End If
                                'Update status with the caller
                                _mainForm.DisplayStatus("Payroll master records received")
                                If Not SuppressProgressForEmpData Then
                                    ShowProgress(ApplicationFriendlyName, "Payroll master records received", 35)
                                End If
                                'Parse PayrollMaster record
                                _PayrollMaster = _PayrollMaster.FromString(records(0), _MySocketProxy.ServerDataType)
                                _WaitingForPPEX = True
                                _WaitingForPayrollMaster = False
                                _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, CMD04, OPT03, OPT00, "N", _SearchSocket.CommandInfo.Message))
                                Exit Sub
                            Case Is = STATUS04
                                _mainForm.DisplayStatus("No payroll master records found")
                                If Not SuppressProgressForEmpData Then
                                    ShowProgress(ApplicationFriendlyName, "No payroll master records found", 35)
                                End If
                                _WaitingForPPEX = True
                                _WaitingForPayrollMaster = False
                                _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, CMD04, OPT03, OPT00, "N", _SearchSocket.CommandInfo.Message))
                                Exit Sub
                        End Select
                    ' A name-history reply is parsed record by record into _DEmpNameHist, and the
                    ' chain then continues with the PPEx request.
                    Case OPT51
                        Select Case MH.strStatus
                            Case Is = STATUS03 ' received records
                                records = _HRSCB.Records
                                If records(LBound(records)) Is Nothing Then  'no data returned by the server
                                    _mainForm.DisplayStatus("No Emp History records found")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "No Emp History records found", 55)
                                    End If
                                    ReDim _DEmpNameHist(0)
                                    _WaitingForPPEX = True
                                    _WaitingForNameHist = False
                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, CMD04, OPT03, OPT00, "N", _SearchSocket.CommandInfo.Message))
                                    Exit Sub
                                Else
                                    'Update status with the caller
                                    _mainForm.DisplayStatus("Emp History records received")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "Emp History records received", 55)
                                    End If
                                    ' Unlike ProcessGetEmployeeNameHistory, this branch does not
                                    ' split or cut the records. Each cached record string is
                                    ' parsed whole.
                                    ReDim _DEmpNameHist(UBound(records))
                                    'Convert the string records to strufture
                                    Dim i As Integer = 0
                                    For Each aRecord As String In records
                                        'create the new DEmpNameHist
                                        _DEmpNameHist(i) = New PERPAY.D_EMP_NAME_HIST(Nothing)
                                        _DEmpNameHist(i) = _DEmpNameHist(i).FromString(records(i), _MySocketProxy.ServerDataType)
                                        i += 1
                                    Next
                                    _WaitingForPPEX = True
                                    _WaitingForNameHist = False
                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, CMD04, OPT03, OPT00, "N", _SearchSocket.CommandInfo.Message))
                                    Exit Sub
                                End If

                            Case Is = STATUS04 ' no records
                                _mainForm.DisplayStatus("No Emp History records found")
                                If Not SuppressProgressForEmpData Then
                                    ShowProgress(ApplicationFriendlyName, "No Emp History records found", 55)
                                End If
                                ReDim _DEmpNameHist(0)
                                _WaitingForPPEX = True
                                _WaitingForNameHist = False
                                _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, CMD04, OPT03, OPT00, "N", _SearchSocket.CommandInfo.Message))
                                Exit Sub
                        End Select
                    ' For PPEx, an empty reply resets both _PPEX and _PEmerData to empty records.
                    ' A filled reply resets only _PEmerData before asking for it, so neither step
                    ' can leak the previous employee's data into the fill.
                    Case OPT03
                        Select Case MH.strStatus
                            Case Is = STATUS03
                                records = _HRSCB.Records
                                If records(LBound(records)) Is Nothing Then  'no data returned by the server
                                    _mainForm.DisplayStatus("No PPEx records found")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "No PPEx records found", 75)
                                    End If
                                    _WaitingForPEmerData = True
                                    _WaitingForPPEX = False
                                    _PEmerData = New PERPAY.M_EMP_EMER_DATA(Nothing)
                                    _PPEX = New PERPAY.M_EMP_PP_EX(Nothing)
                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, CMD04, OPT04, OPT00, "N", _SearchSocket.CommandInfo.Message))
                                    Exit Sub
                                End If
                                'Update status with the caller
                                _mainForm.DisplayStatus("PPEx records received")
                                If Not SuppressProgressForEmpData Then
                                    ShowProgress(ApplicationFriendlyName, "PPEx records received", 75)
                                End If
                                'Parse PPEx record
                                _PPEX = _PPEX.FromString(records(0), _MySocketProxy.ServerDataType)
                                _WaitingForPEmerData = True
                                _WaitingForPPEX = False
                                _PEmerData = New PERPAY.M_EMP_EMER_DATA(Nothing)
                                _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, CMD04, OPT04, OPT00, "N", _SearchSocket.CommandInfo.Message))
                                Exit Sub
                            Case Is = STATUS04
                                _mainForm.DisplayStatus("No PPEx records found")
                                If Not SuppressProgressForEmpData Then
                                    ShowProgress(ApplicationFriendlyName, "No PPEx records found", 75)
                                End If
                                _WaitingForPEmerData = True
                                _WaitingForPPEX = False
                                _PEmerData = New PERPAY.M_EMP_EMER_DATA(Nothing)
                                _PPEX = New PERPAY.M_EMP_PP_EX(Nothing)
                                _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, CMD04, OPT04, OPT00, "N", _SearchSocket.CommandInfo.Message))
                                Exit Sub
                        End Select
                    ' The emergency-data reply supplies the immunization codes and dates that the
                    ' fill step searches for a TB entry.
                    Case OPT04
                        Select Case MH.strStatus
                            Case Is = STATUS03
                                records = _HRSCB.Records
                                If records(LBound(records)) Is Nothing Then  'no data returned by the server
                                    _mainForm.DisplayStatus("No Emerdata records found")
                                    If Not SuppressProgressForEmpData Then
                                        ShowProgress(ApplicationFriendlyName, "No Emerdata records found", 85)
                                    End If
                                    _WaitingForHasNameHistory = True
                                    _WaitingForPEmerData = False
                                    _PEmerData = New PERPAY.M_EMP_EMER_DATA(Nothing)
                                    ' The last request is command 12 option 01. Its reply is the
                                    ' only one that leads to the fill.
                                    _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, CMD12, OPT01, OPT00, "N", _SearchSocket.CommandInfo.Message))
                                    Exit Sub
                                End If
                                'Update status with the caller
                                _mainForm.DisplayStatus("Emerdata records received")
                                If Not SuppressProgressForEmpData Then
                                    ShowProgress(ApplicationFriendlyName, "Emerdata records received", 85)
                                End If


                                _PEmerData = _PEmerData.FromString(records(0), _MySocketProxy.ServerDataType)
                                _WaitingForHasNameHistory = True
                                _WaitingForPEmerData = False
                                _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, CMD12, OPT01, OPT00, "N", _SearchSocket.CommandInfo.Message))
                                Exit Sub
                            Case Is = STATUS04
                                _mainForm.DisplayStatus("No Emerdata records found")
                                If Not SuppressProgressForEmpData Then
                                    ShowProgress(ApplicationFriendlyName, "No Emerdata records found", 85)
                                End If
                                _WaitingForHasNameHistory = True
                                _WaitingForPEmerData = False
                                _PEmerData = New PERPAY.M_EMP_EMER_DATA(Nothing)
                                _SearchSocket.SendCommand(New ServerCommandInfo(_SearchSocket.TaskInfo, CMD12, OPT01, OPT00, "N", _SearchSocket.CommandInfo.Message))
                                Exit Sub
                        End Select
                End Select
            Case CMD12
                ' intHasNameHist starts at 0, so a reply that cannot be parsed counts as having no
                ' history.
                Dim intHasNameHist As Integer = 0
                Select Case MH.strOption
                    Case OPT01
                        Select Case MH.strStatus
                            Case STATUS03 ' received records
                                records = _HRSCB.Records
                                If records(LBound(records)) Is Nothing Then  'no data returned by the server
                                    bHasHistory = False
                                Else
                                    Try
                                        ' The first 4 characters are read as a count. "0003" gives
                                        ' 3 and so True. "0000", or text that is not a number,
                                        ' leaves 0 and gives False. The following line recomputes
                                        ' bHasHistory from the count, replacing the TryParse
                                        ' result.
                                        bHasHistory = Integer.TryParse(records(0).Substring(0, 4), intHasNameHist)
                                    Catch ex As Exception
                                        intHasNameHist = 0
                                    End Try
                                    bHasHistory = intHasNameHist > 0
                                End If
                                _WaitingForHasNameHistory = False
                                bReadyToFill = True
                            Case STATUS04 ' no records
                                bHasHistory = False
                                _WaitingForHasNameHistory = False
                                bReadyToFill = True
                        End Select
                End Select
        End Select

        ' The fill runs only after the command 12 reply. It combines the shared PerPay, PPEx and
        ' emergency-data records into the Employee created by GetEmployee.
        If bReadyToFill Then
            'Unregister the timeout handler
            Try
                RemoveHandler _HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
            Catch ex As Exception

            End Try
            bReadyToFill = True

            ' DoEvents lets the status and progress updates paint before the long block of field
            ' assignments.
            Application.DoEvents()
            'Update status with the caller
            _mainForm.DisplayStatus("Records received. Starting processing..")
            'Update progress with the caller
            If Not SuppressProgressForEmpData Then
                ShowProgress(ApplicationFriendlyName, "Records received. Processing records..", 90)
            End If
            'Fill in the desired data
            With _GetEmployeeResult
                .District = _PerPay.DiSsn
                .ExternalRefNumber = _PerPay.EmpNo
                .SSN = GetFixedLengthString(_PerPay.Ssn.ToString(), 9, "0"C, False)
                .Title = _PerPay.Appel
                .LastName = _PerPay.LastName
                .FirstName = _PerPay.FirstName
                .MiddleName = _PerPay.MidInit
                .MiddleInitial = _PerPay.MidInit
                .PreferredName = _PerPay.PrefName
                ''mail address
                .MailAddress = New CONTACTINFO() With { _
                   .ADDRESS = New ADDRESSINFO With {.Line1 = _PerPay.Street, .City = _PerPay.City, .ZIP = _PerPay.ZipCode} _
                }
                .RestrictAddress = IIf(UCase(_PerPay.RestrictAddr) = "Y", True, False)
                'residential address - (from ppex)
                .ResidentialAddress = New CONTACTINFO() With { _
                   .ADDRESS = New ADDRESSINFO With {.Line1 = _PPEX.Street, .City = _PPEX.City, .ZIP = _PPEX.ZipCode}, _
                    .HomeEmail = _PerPay.InetEmailHome, _
                    .WorkEmail = _PerPay.InetEmailWork _
                }
                'Home Phone
                Dim aPhone As New PHONEINFO()
                aPhone.Number = New PHONENUMBER With { _
                    .AreaCode = IIf(_PerPay.AreaCode = 0, "", GetFixedLengthString(_PerPay.AreaCode, 3, "0"C, True)), _
                    .Number = IIf(_PerPay.PhoneNo = 0, "", GetFixedLengthString(_PerPay.PhoneNo, 7, "0"C, True))}

                If String.IsNullOrEmpty(Trim(_PerPay.PhoneType)) Then
                    aPhone.PhoneType = Nothing
                Else
                    aPhone.PhoneType = _PerPay.PhoneType
                End If
                .HomePhone = aPhone

                .RestrictPhone = IIf(UCase(_PerPay.RestrictPhone) = "Y", True, False)
                'Work phone
                aPhone = New PHONEINFO()
                aPhone.Number = New PHONENUMBER With { _
                    .AreaCode = IIf(_PerPay.WorkAreaCode = 0, "", GetFixedLengthString(_PerPay.WorkAreaCode, 3, "0"C, True)), _
                    .Number = IIf(_PerPay.WorkPhoneNo = 0, "", GetFixedLengthString(_PerPay.WorkPhoneNo, 7, "0"C, True)), _
                    .Extension = _PerPay.WorkPhoneExt _
                }
                aPhone.PhoneType = _PerPay.WorkPhoneType
                .WorkPhone = aPhone

                'Outside Phone
                aPhone = New PHONEINFO()
                aPhone.Number = New PHONENUMBER With { _
                    .AreaCode = IIf(_PPEX.AddtlAreaCode = 0, "", GetFixedLengthString(_PPEX.AddtlAreaCode, 3, "0"C, True)), _
                    .Number = IIf(_PPEX.AddtlPhoneNo = 0, "", GetFixedLengthString(_PPEX.AddtlPhoneNo, 7, "0"C, True)) _
                }
                aPhone.PhoneType = _PPEX.Rffu
                .OtherPhone = aPhone

                'BEGIN OTHER AREAS ..ADDED On May 13 2014 - on line training
                .StateMail = _PerPay.State
                .StateResi = _PPEX.State

                .HireDate = _PerPay.HireDate
                .RehireDate = _PerPay.RehireDate
                .OrigDate = _PerPay.OrigHireDate
                .DOB = _PerPay.BirthDate
                .LongBaseDate = _PerPay.LongBaseDate
                .AnnBaseDate = _PerPay.AnnBaseDate

                'TB Immunization -  REF Emerdata cmd=04 opt=04
                Dim iCode As Integer = -1
                ' The scan takes the first immunization code whose upper-cased text contains "TB".
                ' For codes {"DT", "TB1", "TB2"} it stops at index 1, and TBExDate becomes
                ' ImmuDates(1).
                For iImmu As Integer = LBound(_PEmerData.ImmunizeCodes) To UBound(_PEmerData.ImmunizeCodes)
                    'Find out if there is TB Immunization: if yes then take the date that matches this index
                    If _PEmerData.ImmunizeCodes(iImmu) IsNot Nothing AndAlso UCase(_PEmerData.ImmunizeCodes(iImmu)).Contains("TB") Then
                        iCode = iImmu
                        Exit For
                    End If
                Next
                .TerminationReason = _PerPay.TrNo
                .TerminationDate = _PerPay.TermDate
                .OKtoPay = _PerPay.OkToPay
                .ElligibleForRehire = _PerPay.EligibleForRehire

                If iCode >= 0 Then
                    .TBExDate = _PEmerData.ImmuDates(iCode)
                Else
                    ' With no TB code, TBExDate gets the default Date value, the same value
                    ' GetTerminationString treats as unset.
                    .TBExDate = Nothing
                End If

                .EVDueDate = _PerPay.EvalDueDate
                .FingerPrintDate = _PerPay.FingerprintDate
                .FingerPrintFlag = _PerPay.FingerprintFlag
                .SeniorityDate = _PerPay.SenDate
                .PSeniorityDate = _PerPay.PrevSenDate
                .MiscDate = _PerPay.MiscDate

                .EmployeeType = _PerPay.EmpType

                .Group = _PerPay.Group
                .Gender = HPSexToGenderInfo(_PerPay.Sex)
                .I9_1 = _PerPay.I9BStat
                .I9_2 = _PerPay.I9CStat

                .BargainingUnit = _PerPay.BuNo

                .Ethnicity = _PerPay.Ethnic
                .RaceEthnic = _PerPay.RaceEthnic

                .Race = _PerPay.Race

                .HispanicLatino = HPYesNoToBoolean(_PerPay.HispanicLatino)
                .ReportCode = _PerPay.RcNo
                ' The three language codes are taken from positions 0 to 2 of the PPEx language
                ' array.
                .Lang_1 = _PPEX.LcLangCode(0)
                .Lang_2 = _PPEX.LcLangCode(1)
                .Lang_3 = _PPEX.LcLangCode(2)
                .Citizenship = _PPEX.CitCountry
                .Disabled = HPYesNoToBoolean(_PerPay.Handicapped)
                .Fringe = HPYesNoToBoolean(_PerPay.Fringe)
                .Veteran = HPYesNoToBoolean(_PerPay.Veteran)
                .NoOfDependants = SafeString2Integer(_PerPay.NoDependents)
                .Loyalty = HPYesNoToBoolean(_PerPay.LoyaltyOath)
                .HasNameHistory = bHasHistory
                .PPPerpayData = _PerPay
                .PPEXData = _PPEX
                .PEmerData = _PEmerData

            End With
            _mainForm.DisplayStatus("Completed processing. Returning to caller")
            If Not SuppressProgressForEmpData Then
                ShowProgress(ApplicationFriendlyName, "Processing complete. Returning to caller..", 95)
            End If
            ' Clearing _IsProcessing after the fill releases GetEmployee's last wait loop and lets
            ' it return the filled employee.
            _IsProcessing = False
        End If
    End Sub
#End Region 'Methods

#Region "PerPaySupportingMethods"

    ''' <summary>
    ''' These shared records are the working storage for GetEmployeeNameHistory, GetEmpDemographic
    ''' and GetEmployee. Every call overwrites them, and the fill steps copy from whatever they hold
    ''' at that point.
    ''' </summary>
    Private Shared _PerPay As New PERPAY.PER_PAY(Nothing)
    Private Shared _PayrollMaster As New PERPAY.M_PAYROLL_MASTER()
    Private Shared _PPEX As New PERPAY.M_EMP_PP_EX(Nothing)
    Private Shared _PEmerData As New PERPAY.M_EMP_EMER_DATA(Nothing)

#End Region 'PerPaySupportingMethods

End Class

#Region "Employee Sorters"
Partial Class Employee
    ''' <summary>
    ''' EmployeeSorterByName gives the same name order as EMP_DATA.CompareTo, but goes through the
    ''' Shared getDisplayedName overload. A record whose SSN is Nothing yields a Nothing name, and
    ''' String.Compare sorts a Nothing string before any other string.
    ''' </summary>
    Friend Class EmployeeSorterByName
        Implements IComparer(Of EMP_DATA)
        Public Function Compare(ByVal x As EMP_DATA, ByVal y As EMP_DATA) As Integer Implements IComparer(Of EMP_DATA).Compare
            Dim name1 As String = getDisplayedName(x)
            Dim name2 As String = getDisplayedName(y)
            ' String.Compare here is culture-sensitive and case-sensitive, so the order follows
            ' the current culture's rules for the two "Last, First M" strings.
            Return String.Compare(name1, name2)
        End Function
    End Class
End Class
#End Region
