Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' User security of the warrant screens. The user's security strings arrive from XDS keyed by
''' program name; Fill keeps them (SecuritySettings, also EntryPoint._SecuritySettings) and builds
''' the USERSEC_* flags from them. One character per flag, "Y" = on, in this order:
''' WARAPC read only, change district, change FY; WARAPH change district; APYUTX use-tax switch;
''' PAYCTL negative mode, immediate flag; WARPYC restrict to logon year; WARPAY cancel allowed,
''' change district; WARPYH restrict to logon year (immediate mode); CHGFY change fiscal year,
''' then the valid fiscal years (2 digits) separated by commas. DISTRICTS lists the allowed
''' districts separated by commas ("*" = all). The other strings (WRVIEW, GETEMX, GUIEMPID,
''' EMPMASK) are read raw by their screens.
''' </summary>
Module UserSecurityManager

#Region " Flag classes "

    ''' <summary>
    ''' The security of one screen, built from its usersec string.
    ''' </summary>
    Public Class ScreenFlags
        Private _usersecString As String

        Public Sub New(ByVal usersec As String)
            _usersecString = If(usersec, "")
        End Sub

        ''' <summary>
        ''' The raw usersec string, shown on the screens' status strips.
        ''' </summary>
        Public ReadOnly Property UsersecString As String
            Get
                Return _usersecString
            End Get
        End Property

        Public Property CanChangeDistrict As Boolean
        Public Property CanChangeFY As Boolean
        Public Property IsReadonly As Boolean
        Public Property AllowCancel As Boolean
        Public Property RestrictToLogonYear As Boolean
        Public Property RestrictToLogonYear_ImmediateMode As Boolean
        Public Property APYUTXSwitch As Boolean
        Public Property NegativeMode As String = "N"
        Public Property ImmediateFlag As String = "N"

        ''' <summary>
        ''' True when the character at position (1-based) is "Y".
        ''' </summary>
        Friend Function FlagAt(ByVal position As Integer) As Boolean
            Return Mid(_usersecString, position, 1) = "Y"
        End Function
    End Class

    ''' <summary>
    ''' Which fiscal years the user may pick.
    ''' </summary>
    Public Class ChgFyFlags
        Private _validYears() As String

        ''' <summary>
        ''' usersec: the CHGFY string ("Y,25,26": change allowed, fiscal years 2025 and 2026).
        ''' </summary>
        Public Sub New(ByVal usersec As String)
            Dim parts() As String = Split(If(usersec, ""), ",")
            AllowChange = Trim(parts(0)) = "Y"
            _validYears = parts.Skip(1).Where(Function(p) IsNumeric(p)).Select(Function(p) getFullYear(Format(CInt(p), "00"))).ToArray()
        End Sub

        Public Property AllowChange As Boolean

        ''' <summary>
        ''' The logon fiscal year as a 4-digit number (e.g. 2024).
        ''' </summary>
        Public ReadOnly Property LogonYear As Integer
            Get
                Dim fy As String = getFullYear(TELTANORClass.UserYear)
                If IsNumeric(fy) Then Return CInt(fy)
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' The valid fiscal years as 4 digits, in the order of the CHGFY string; the logon year is
        ''' added first when the string does not name it.
        ''' </summary>
        Public Function GetValidYears() As String()
            Dim years As New List(Of String)(_validYears)
            If LogonYear <> 0 AndAlso Not years.Contains(LogonYear.ToString) Then years.Insert(0, LogonYear.ToString)
            Return years.ToArray()
        End Function
    End Class

#End Region

#Region " Settings "

    ''' <summary>
    ''' Program names the screens read; Fill gives each a (blank) entry when the user has none.
    ''' </summary>
    Private ReadOnly _knownKeys() As String = {"WARAPC", "WARAPH", "WARPAY", "WARPYC", "WARPYH", "PAYCTL", "APYUTX", "CHGFY",
                                               "DISTRICTS", "WRVIEW", "GETEMX", "GUIEMPID", "EMPMASK"}

    Friend _SecuritySettings As New Dictionary(Of String, String)

    Public ReadOnly Property SecuritySettings As Dictionary(Of String, String)
        Get
            Return _SecuritySettings
        End Get
    End Property

    Private _USERSEC_WARAPC As New ScreenFlags("")
    Private _USERSEC_WARAPH As New ScreenFlags("")
    Private _USERSEC_WARPAY As New ScreenFlags("")
    Private _USERSEC_WARPYC As New ScreenFlags("")
    Private _USERSEC_WARPYH As New ScreenFlags("")
    Private _USERSEC_PAYCTL As New ScreenFlags("")
    Private _USERSEC_APYUTX As New ScreenFlags("")
    Private _USERSEC_CHGFY As New ChgFyFlags("")

    ''' <summary>
    ''' Takes the user's security strings (program name → usersec string) and derives every flag.
    ''' </summary>
    Public Sub Fill(ByVal settings As Dictionary(Of String, String))
        _SecuritySettings = New Dictionary(Of String, String)
        If settings IsNot Nothing Then
            For Each kvp As KeyValuePair(Of String, String) In settings
                _SecuritySettings(Trim(kvp.Key)) = If(kvp.Value, "")
            Next
        End If
        For Each key As String In _knownKeys
            If Not _SecuritySettings.ContainsKey(key) Then _SecuritySettings.Add(key, "")
        Next
        ' frmEmpSearch reads the same strings through EntryPoint.
        EntryPoint._SecuritySettings = _SecuritySettings

        _USERSEC_WARAPC = New ScreenFlags(_SecuritySettings("WARAPC"))
        With _USERSEC_WARAPC
            .IsReadonly = .FlagAt(1)
            .CanChangeDistrict = .FlagAt(2)
            .CanChangeFY = .FlagAt(3)
        End With

        _USERSEC_WARAPH = New ScreenFlags(_SecuritySettings("WARAPH"))
        _USERSEC_WARAPH.CanChangeDistrict = _USERSEC_WARAPH.FlagAt(1)

        _USERSEC_WARPAY = New ScreenFlags(_SecuritySettings("WARPAY"))
        With _USERSEC_WARPAY
            .AllowCancel = .FlagAt(1)
            .CanChangeDistrict = .FlagAt(2)
        End With

        _USERSEC_WARPYC = New ScreenFlags(_SecuritySettings("WARPYC"))
        _USERSEC_WARPYC.RestrictToLogonYear = _USERSEC_WARPYC.FlagAt(1)

        _USERSEC_WARPYH = New ScreenFlags(_SecuritySettings("WARPYH"))
        _USERSEC_WARPYH.RestrictToLogonYear_ImmediateMode = _USERSEC_WARPYH.FlagAt(1)

        _USERSEC_PAYCTL = New ScreenFlags(_SecuritySettings("PAYCTL"))
        With _USERSEC_PAYCTL
            .NegativeMode = If(Mid(.UsersecString, 1, 1) = "Y", "Y", "N")
            .ImmediateFlag = If(Mid(.UsersecString, 2, 1) = "Y", "Y", "N")
        End With

        _USERSEC_APYUTX = New ScreenFlags(_SecuritySettings("APYUTX"))
        _USERSEC_APYUTX.APYUTXSwitch = _USERSEC_APYUTX.FlagAt(1)

        _USERSEC_CHGFY = New ChgFyFlags(_SecuritySettings("CHGFY"))
    End Sub

#End Region

#Region " Flags "

    Public ReadOnly Property USERSEC_WARAPC As ScreenFlags
        Get
            Return _USERSEC_WARAPC
        End Get
    End Property

    Public ReadOnly Property USERSEC_WARAPH As ScreenFlags
        Get
            Return _USERSEC_WARAPH
        End Get
    End Property

    Public ReadOnly Property USERSEC_WARPAY As ScreenFlags
        Get
            Return _USERSEC_WARPAY
        End Get
    End Property

    Public ReadOnly Property USERSEC_WARPYC As ScreenFlags
        Get
            Return _USERSEC_WARPYC
        End Get
    End Property

    Public ReadOnly Property USERSEC_WARPYH As ScreenFlags
        Get
            Return _USERSEC_WARPYH
        End Get
    End Property

    Public ReadOnly Property USERSEC_PAYCTL As ScreenFlags
        Get
            Return _USERSEC_PAYCTL
        End Get
    End Property

    Public ReadOnly Property USERSEC_APYUTX As ScreenFlags
        Get
            Return _USERSEC_APYUTX
        End Get
    End Property

    Public ReadOnly Property USERSEC_CHGFY As ChgFyFlags
        Get
            Return _USERSEC_CHGFY
        End Get
    End Property

    ''' <summary>
    ''' True for the logon district and for the districts of the DISTRICTS string (all for "*").
    ''' Accepts "1", "01" or "001".
    ''' </summary>
    Public Function IsDistrictAllowed(ByVal districtNo As String) As Boolean
        If Not IsNumeric(Trim(districtNo)) Then Return False
        Dim di As Integer = CInt(Trim(districtNo))
        If IsNumeric(TELTANORClass.UserDiNo) AndAlso di = CInt(TELTANORClass.UserDiNo) Then Return True

        Dim allowed As String = Nothing
        _SecuritySettings.TryGetValue("DISTRICTS", allowed)
        For Each entry As String In Split(If(allowed, ""), ",")
            If Trim(entry) = "*" Then Return True
            If IsNumeric(Trim(entry)) AndAlso CInt(Trim(entry)) = di Then Return True
        Next
        Return False
    End Function

#End Region

End Module
