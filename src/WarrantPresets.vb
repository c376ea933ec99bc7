' Keeps one shared set of fixed-width report presets, each an IWarrantPreset registered under its
' ID in PresetsDictionary, and moves them between those objects and stored settings under the
' "GENERAL" section. GetPresets reads each stored string and hands it to the matching preset's
' ParsePreset. SavePresets turns each preset back into a string with ConvertToString and writes
' it. WAR910 and WAR920 go through EntryPoint._MyLargeStringSaver, and every other ID goes through
' QSSXDSProxy. Each preset class packs its fields at fixed character offsets, so its Parse and
' ToString must agree on one layout and on SIZE. ClearPreset and ClearAllPresets change values in
' memory only, and nothing is stored until SavePresets runs.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls

''' <summary>
''' The constructor is private, so DefaultWarrantPresets is the only instance, and every caller
''' works on that one set of preset objects.
''' </summary>
Friend Class WarrantPresets
	''' <summary>
	''' VB runs the field initialisers below before this constructor body, so all thirteen preset
	''' objects already exist when InitPresetsDictionary registers them.
	''' </summary>
	Private Sub New()
		InitPresetsDictionary()
	End Sub
    ''' <summary>
    ''' Preset classes such as WARAPCPresets read TELTANORClass.UserDiNo and UserYear in their own
    ''' field initialisers, so those values are captured when this instance is built.
    ''' </summary>
    Public Shared ReadOnly DefaultWarrantPresets As WarrantPresets = New WarrantPresets

    ''' <summary>
    ''' Declared so that DefaultWarrantPresets is built at its first use (after start-up has set
    ''' the user's district and year that the presets default to), not earlier at the runtime's
    ''' choice.
    ''' </summary>
    Shared Sub New()
    End Sub
	
	''' <summary>
	''' Maps each ID to the same object that the typed property returns. A change made through
	''' WAR400 is therefore visible through PresetsDictionary("WAR400"), and the reverse also holds.
	''' </summary>
	Private ReadOnly _presetsDictionary As Dictionary(Of String, IWarrantPreset) = New Dictionary(Of String, IWarrantPreset)
	''' <summary>
	''' Each preset object lives as long as the singleton. GetPresets and the clear methods change
	''' these objects in place and never replace them.
	''' </summary>
	Private ReadOnly _war303 As WAR303Presets = New WAR303Presets
	Private ReadOnly _war400 As WAR400Presets = New WAR400Presets
	Private ReadOnly _war410 As WAR410Presets = New WAR410Presets
	Private ReadOnly _war420 As WAR420Presets = New WAR420Presets
	Private ReadOnly _war500 As WAR500Presets = New WAR500Presets
	Private ReadOnly _war510 As WAR510Presets = New WAR510Presets
	Private ReadOnly _war910 As WAR910Presets = New WAR910Presets
	Private ReadOnly _war911 As WAR911Presets = New WAR911Presets
	Private ReadOnly _war920 As WAR920Presets = New WAR920Presets
	Private ReadOnly _warAPC As WARAPCPresets = New WARAPCPresets
	Private ReadOnly _warPYC As WARPYCPresets = New WARPYCPresets
	Private ReadOnly _warPYH As WARPYHPresets = New WARPYHPresets
	Private ReadOnly _warAPH As WARAPHPresets = New WARAPHPresets

	''' <summary>
	''' Dictionary.Add throws on a repeated key, so each preset class needs a distinct _ID. The ID
	''' is also the setting name that GetPresets and SavePresets use, so renaming one stops the
	''' value stored under the old name from being read.
	''' </summary>
	Private Sub InitPresetsDictionary()
		With PresetsDictionary
			.Add(WAR303.ID, WAR303)
			.Add(WAR400.ID, WAR400)
			.Add(WAR410.ID, WAR410)
			.Add(WAR420.ID, WAR420)
			.Add(WAR500.ID, WAR500)
			.Add(WAR510.ID, WAR510)
			.Add(WAR910.ID, WAR910)
			.Add(WAR911.ID, WAR911)
			.Add(WAR920.ID, WAR920)
			.Add(WARAPC.ID, WARAPC)
			.Add(WARPYC.ID, WARPYC)
			.Add(WARPYH.ID, WARPYH)
			.Add(WARAPH.ID, WARAPH)
		End With
	End Sub

	''' <summary>
	''' Resets each registered preset to its ClearPreset values in memory. Stored settings are left
	''' as they are until SavePresets is called.
	''' </summary>
	Public Sub ClearAllPresets()
		For Each KVP As KeyValuePair(Of String, IWarrantPreset) In PresetsDictionary
			KVP.Value.ClearPreset()
		Next KVP
	End Sub

	''' <summary>
	''' An ID that is Nothing, empty or not registered is ignored. The IsNullOrEmpty test has to
	''' come first with AndAlso, because ContainsKey throws on a Nothing key.
	''' </summary>
	Public Sub ClearPreset(ID As String)
		If Not String.IsNullOrEmpty(ID) AndAlso PresetsDictionary.ContainsKey(ID) Then PresetsDictionary(ID).ClearPreset()
	End Sub

	''' <summary>
	''' Loads stored strings into the existing preset objects. ParsePreset's return value is not
	''' kept. For an empty or too-short string, Parse returns a new default object, and the
	''' registered preset keeps the values it already had.
	''' </summary>
	Public Sub GetPresets()
		Dim str As String
		' Collects the IDs whose strings come from the large-string store, so they are read only
		' after the pass over all other presets.
		Dim MyLargeSettings() As String = Nothing
		For Each KVP As KeyValuePair(Of String, IWarrantPreset) In PresetsDictionary
			Select Case KVP.Key
				' These literals must equal the _ID constants of WAR910Presets and WAR920Presets,
				' whose strings are 272 and 297 characters long.
				Case "WAR910", "WAR920"
					' Grows the array by one slot per key. Nothing becomes a one-slot array, and
					' ReDim Preserve to index Length adds a slot while keeping earlier keys. After
					' WAR910 and WAR920 it holds two entries, in the order the dictionary yielded
					' them.
					If MyLargeSettings Is Nothing Then
						ReDim MyLargeSettings(0)
					Else
						ReDim Preserve MyLargeSettings(MyLargeSettings.Length)
					End If
					MyLargeSettings(MyLargeSettings.GetUpperBound(0)) = KVP.Key
				Case Else
					' Every other preset is read straight from the settings proxy, under section
					' "GENERAL" with its ID as the setting name, and parsed in the same pass.
					str = QSSXDSProxy.SettingValue("GENERAL", KVP.Key, Nothing)
					KVP.Value.ParsePreset(str)
			End Select
		Next KVP
		' Stays Nothing when neither WAR910 nor WAR920 is registered, and then no large-string
		' read is made.
		If MyLargeSettings IsNot Nothing Then
			For Each setting As String In MyLargeSettings
				' Each collected key is looked up again in PresetsDictionary; it is present
				' because the loop above took it from that dictionary.
				str = EntryPoint._MyLargeStringSaver.RetrieveLargeStringSetting("GENERAL", setting, Nothing)
				PresetsDictionary(setting).ParsePreset(str)
			Next
		End If
	End Sub

	''' <summary>
	''' Splits the presets the same way GetPresets does. WAR910 and WAR920 are written at once
	''' through the large-string saver, while the rest are gathered and then queued on QSSXDSProxy
	''' with AddSettingsUpdate.
	''' </summary>
	Public Sub SavePresets()
		' Here the array gathers the IDs that are not WAR910 or WAR920. It grows by one slot per
		' key, as in GetPresets.
		Dim MyLargeSettings() As String = Nothing
		For Each KVP As KeyValuePair(Of String, IWarrantPreset) In PresetsDictionary
			Select Case KVP.Key
				Case "WAR910", "WAR920"
					' Writes the fixed-width string from ConvertToString with the preset's
					' Description, under the same "GENERAL" section and ID that GetPresets reads
					' back.
					EntryPoint._MyLargeStringSaver.SaveLargeStringSetting("GENERAL", KVP.Key, KVP.Value.ConvertToString, KVP.Value.Description)
				Case Else
					If MyLargeSettings Is Nothing Then
						ReDim MyLargeSettings(0)
					Else
						ReDim Preserve MyLargeSettings(MyLargeSettings.Length)
					End If
					MyLargeSettings(MyLargeSettings.GetUpperBound(0)) = KVP.Key
			End Select
		Next KVP
		If MyLargeSettings IsNot Nothing Then
			For Each setting As String In MyLargeSettings
				' Each queued update carries section, ID, string and Description like the
				' large-string path. ConvertToString runs here, after the loop, so it reflects the
				' preset's values at this point.
				QSSXDSProxy.AddSettingsUpdate("GENERAL", setting, PresetsDictionary(setting).ConvertToString, PresetsDictionary(setting).Description, False)
			Next
		End If
	End Sub

	''' <summary>
	''' Returns the live dictionary, not a copy built here. A caller that adds or removes entries
	''' changes what GetPresets, SavePresets and the clear methods walk over.
	''' </summary>
	Public ReadOnly Property PresetsDictionary() As Dictionary(Of String, IWarrantPreset)
		Get
			Return _presetsDictionary
		End Get
	End Property
	''' <summary>
	''' The typed properties give callers each preset's own members without a cast, and they return
	''' the very objects held in PresetsDictionary.
	''' </summary>
	Public ReadOnly Property WAR303() As WAR303Presets
		Get
			Return _war303
		End Get
	End Property
	Public ReadOnly Property WAR400() As WAR400Presets
		Get
			Return _war400
		End Get
	End Property
	Public ReadOnly Property WAR410() As WAR410Presets
		Get
			Return _war410
		End Get
	End Property
	Public ReadOnly Property WAR420() As WAR420Presets
		Get
			Return _war420
		End Get
	End Property
	Public ReadOnly Property WAR500() As WAR500Presets
		Get
			Return _war500
		End Get
	End Property
	Public ReadOnly Property WAR510() As WAR510Presets
		Get
			Return _war510
		End Get
	End Property
	Public ReadOnly Property WAR910() As WAR910Presets
		Get
			Return _war910
		End Get
	End Property
	Public ReadOnly Property WAR911() As WAR911Presets
		Get
			Return _war911
		End Get
	End Property
	Public ReadOnly Property WAR920() As WAR920Presets
		Get
			Return _war920
		End Get
	End Property
	Public ReadOnly Property WARAPC() As WARAPCPresets
		Get
			Return _warAPC
		End Get
	End Property
	Public ReadOnly Property WARPYC() As WARPYCPresets
		Get
			Return _warPYC
		End Get
	End Property
	Public ReadOnly Property WARPYH() As WARPYHPresets
		Get
			Return _warPYH
		End Get
	End Property
	Public ReadOnly Property WARAPH() As WARAPHPresets
		Get
			Return _warAPH
		End Get
	End Property

	''' <summary>
	''' Contract that lets the outer class load, clear and save any preset without knowing its
	''' fields. ConvertToString must produce a string ParsePreset can read back, and SIZE is the
	''' shortest string ParsePreset accepts.
	''' </summary>
	Public Interface IWarrantPreset
		''' <summary>
		''' Each class implements this by calling its own Parse. Parse fills the current object and
		''' returns it, or returns a fresh default object when the input is empty or shorter than
		''' SIZE.
		''' </summary>
		Function ParsePreset(str As String) As IWarrantPreset
		Sub ClearPreset()
		Function ConvertToString() As String
		ReadOnly Property ID() As String
		ReadOnly Property SIZE() As Integer
		ReadOnly Property Description() As String
	End Interface
	''' <summary>
	''' Ten-character layout: a yes/no character for RetainPresets at 0, an eight-character date at
	''' 1 to 8, and one WType character at 9.
	''' </summary>
	Public Class WAR303Presets
		Implements IWarrantPreset

		Public Sub New()
		End Sub

		''' <summary>
		''' Parse and ToString must agree: 1 + 8 + 1 = 10 equals _SIZE. On a long enough string this
		''' object's fields are overwritten and Me is returned, and characters past index 9 are
		''' ignored.
		''' </summary>
		Public Function Parse(str As String) As WAR303Presets
			If String.IsNullOrEmpty(str) Then
				Return New WAR303Presets
			ElseIf str.Length < SIZE Then
				' A string of 1 to 9 characters gets the same result as an empty one, so a partly
				' stored value never gives partly filled fields.
				Return New WAR303Presets
			Else
                RetainPresets = HPYesNoToBoolean(str.Substring(0, 1), True)
                OADate = getDateFromCCYYMMDDString(str.Substring(1, 8))
				WType = str.Substring(9, 1)
				Return Me
			End If
		End Function
		''' <summary>
		''' WType is appended as it stands, so the result is 10 characters only while WType is one
		''' character. ClearPreset and Parse both leave it one character long.
		''' </summary>
		Public Overrides Function ToString() As String
			Dim zRESULT As String
			zRESULT = BooleanToHPYesNo(RetainPresets, False) & getCCYYMMDDStringFromDate(OADate) & WType
			Return zRESULT
		End Function
        Public Function ParsePreset(str As String) As IWarrantPreset Implements IWarrantPreset.ParsePreset
            Return Parse(str)
        End Function

        Private Const _ID As String = "WAR303"
		Public ReadOnly Property ID() As String Implements IWarrantPreset.ID
			Get
				Return _ID
			End Get
		End Property

		''' <summary>
		''' SIZE is the shortest string Parse accepts. While the fields keep their widths, it is
		''' also the length ToString produces.
		''' </summary>
		Private Const _SIZE As Integer = 10
		Public ReadOnly Property SIZE() As Integer Implements IWarrantPreset.SIZE
			Get
				Return _SIZE
			End Get
		End Property

		Private Const _DESC As String = "WAR303 PRESETS"
		Public ReadOnly Property Description() As String Implements IWarrantPreset.Description
			Get
				Return _DESC
			End Get
		End Property

		Public Function ConvertToString() As String Implements IWarrantPreset.ConvertToString
			Return ToString()
		End Function

		''' <summary>
		''' Restores the values the field initialisers give a new object, so a cleared preset and a
		''' fresh one produce the same ToString.
		''' </summary>
		Public Sub ClearPreset() Implements IWarrantPreset.ClearPreset
			RetainPresets = True
			' Nothing for a Date is its default value, the same value the _OAODate initialiser
			' uses.
			OADate = Nothing
			WType = Space(1)
		End Sub

		Private _retainPresets As Boolean = True 'Always set to TRUE
		Public Property RetainPresets As Boolean
			Get
				Return _retainPresets
			End Get
			Set
				_retainPresets = Value
			End Set
		End Property
		Private _OAODate As Date = Nothing
		Public Property OADate() As Date
			Get
				Return _OAODate
			End Get
			Set(ByVal Value As Date)
				_OAODate = Value
			End Set
		End Property
		''' <summary>
		''' One space keeps the slot at index 9, the last of the ten characters, filled.
		''' </summary>
		Private _WType As String = Space(1)
		Public Property WType() As String
			Get
				Return _WType
			End Get
			Set(ByVal Value As String)
				_WType = Value
			End Set
		End Property
	End Class
	''' <summary>
	''' 81-character layout: RetainPresets at 0, a 30-character ReportTitle, two yes/no flags at 31
	''' and 32, four eight-character dates from 33 to 64, and two eight-character warrant bounds
	''' from 65 to 80.
	''' </summary>
	Public Class WAR400Presets
		Implements IWarrantPreset

		Public Sub New()
		End Sub

		''' <summary>
		''' Offsets follow from the widths. 1 + 30 = 31, then 31 + 1 + 1 = 33; four dates reach 33 +
		''' 32 = 65, and the two warrant fields end at 65 + 16 = 81, which is _SIZE.
		''' </summary>
		Public Function Parse(str As String) As WAR400Presets
			If String.IsNullOrEmpty(str) Then
				Return New WAR400Presets
			ElseIf str.Length < SIZE Then
                Return New WAR400Presets
			Else
                RetainPresets = HPYesNoToBoolean(str.Substring(0, 1), True)                        'retainPresets
                ' The title is taken with its padding, so spaces written by ToString stay part of
                ' ReportTitle after loading.
                ReportTitle = str.Substring(1, 30)                         '1-30
                PrintDistrictTotals = HPYesNoToBoolean(str.Substring(31, 1), True)            '31
                SortByFund = HPYesNoToBoolean(str.Substring(32, 1), True)                          '32
                DateEnteredStart = getDateFromCCYYMMDDString(str.Substring(33, 8))              '33-8
                DateEnteredEnd = getDateFromCCYYMMDDString(str.Substring(41, 8))                '41-8
                DatePaidStart = getDateFromCCYYMMDDString(str.Substring(49, 8))                '49-8
                DatePaidEnd = getDateFromCCYYMMDDString(str.Substring(57, 8))                  '57-8
                WarrantFrom = str.Substring(65, 8)                      '65-8
                WarrantTo = str.Substring(73, 8)                        '73-8
                Return Me
			End If
		End Function
		''' <summary>
		''' ReportTitle, WarrantFrom and WarrantTo pass through GetFixedLengthString with space fill
		''' to keep their widths. The four dates depend on getCCYYMMDDStringFromDate giving eight
		''' characters, the width Parse reads.
		''' </summary>
		Public Overrides Function ToString() As String
			Dim zRESULT As String
            zRESULT = BooleanToHPYesNo(RetainPresets, False) &
                GetFixedLengthString(ReportTitle, 30, " ", True) &
                BooleanToHPYesNo(PrintDistrictTotals, False) &
                BooleanToHPYesNo(SortByFund, False) &
                getCCYYMMDDStringFromDate(DateEnteredStart) &
                getCCYYMMDDStringFromDate(DateEnteredEnd) &
                getCCYYMMDDStringFromDate(DatePaidStart) &
                getCCYYMMDDStringFromDate(DatePaidEnd) &
                    GetFixedLengthString(WarrantFrom, 8, " ", True) &
                    GetFixedLengthString(WarrantTo, 8, " ", True)
            Return zRESULT
		End Function
        ''' <summary>
        ''' Returns Parse's result typed as the interface. GetPresets ignores the result and relies
        ''' on the object having been filled in place.
        ''' </summary>
        Public Function ParsePreset(str As String) As IWarrantPreset Implements IWarrantPreset.ParsePreset
            Return Parse(str)
        End Function

        Private Const _ID As String = "WAR400"
        Public ReadOnly Property ID() As String Implements IWarrantPreset.ID
			Get
				Return _ID
			End Get
		End Property

        Private Const _SIZE As Integer = 81
        Public ReadOnly Property SIZE() As Integer Implements IWarrantPreset.SIZE
			Get
				Return _SIZE
			End Get
		End Property

		Private Const _DESC As String = "WAR400 PRESETS"
		Public ReadOnly Property Description() As String Implements IWarrantPreset.Description
			Get
				Return _DESC
			End Get
		End Property

		''' <summary>
		''' Delegates to the overridden ToString, so anything that calls ToString on the preset also
		''' gets the stored fixed-width form.
		''' </summary>
		Public Function ConvertToString() As String Implements IWarrantPreset.ConvertToString
			Return ToString()
		End Function

		''' <summary>
		''' SortByFund goes back to False and the other two flags to True, the same values the field
		''' initialisers use.
		''' </summary>
		Public Sub ClearPreset() Implements IWarrantPreset.ClearPreset
			RetainPresets = True
			ReportTitle = Space(30)
			PrintDistrictTotals = True
			SortByFund = False
            DateEnteredStart = Nothing
            DateEnteredEnd = Nothing
            DatePaidStart = Nothing
            DatePaidEnd = Nothing
            WarrantFrom = Space(8)
			WarrantTo = Space(8)
		End Sub

		Private _retainPresets As Boolean = True 'Always set to TRUE
		Public Property RetainPresets As Boolean
			Get
				Return _retainPresets
			End Get
			Set
				_retainPresets = Value
			End Set
		End Property
		Private _sortByFund As Boolean = False
		Public Property SortByFund As Boolean
			Get
				Return _sortByFund
			End Get
			Set
				_sortByFund = Value
			End Set
		End Property
		''' <summary>
		''' Starts as 30 spaces, the width of its slot, so an untouched preset still writes a
		''' full-width title.
		''' </summary>
		Private _reportTitle As String = Space(30)
		Public Property ReportTitle As String
			Get
				Return _reportTitle
			End Get
			Set(ByVal Value As String)		   '1-30
				_reportTitle = Value
			End Set
		End Property
		Private _printDistrictTotals As Boolean = True
		Public Property PrintDistrictTotals As Boolean
			Get
				Return _printDistrictTotals
			End Get
			Set
				_printDistrictTotals = Value
			End Set
		End Property
        Private _dateEnteredStart As Date = Nothing
        Public Property DateEnteredStart As Date
            Get
                Return _dateEnteredStart
            End Get
            Set(ByVal Value As Date)				        '33-8
                _dateEnteredStart = Value
            End Set
        End Property
        Private _dateEnteredEnd As Date = Nothing
        Public Property DateEnteredEnd As Date
            Get
                Return _dateEnteredEnd
            End Get
            Set(ByVal Value As Date)			    '41-8
                _dateEnteredEnd = Value
            End Set
        End Property
        Private _datePaidStart As Date = Nothing
        Public Property DatePaidStart As Date
            Get
                Return _datePaidStart
            End Get
            Set(ByVal Value As Date) '49-8
                _datePaidStart = Value
            End Set
        End Property
        Private _datePaidEnd As Date = Nothing
        Public Property DatePaidEnd As Date
            Get
                Return _datePaidEnd
            End Get
            Set(ByVal Value As Date) '57-8
                _datePaidEnd = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as eight spaces, the width of the slot at 65. ToString fits any other value to
        ''' eight characters.
        ''' </summary>
        Private _warrantFrom As String = Space(8)
		Public Property WarrantFrom As String
			Get
				Return _warrantFrom
			End Get
			Set  '65-8
                _warrantFrom = Value
            End Set
		End Property
		Private _warrantTo As String = Space(8)
		Public Property WarrantTo As String
			Get
                Return _warrantTo
            End Get
            Set      '73-8
                _warrantTo = Value
            End Set
		End Property
	End Class
	''' <summary>
	''' 19-character layout: yes/no flags at 0 and 1, StartingDate at 2 and EndingDate at 10 (eight
	''' characters each), and one SelectBy character at 18; 1 + 1 + 8 + 8 + 1 = 19.
	''' </summary>
	Public Class WAR410Presets
		Implements IWarrantPreset

		Public Sub New()
		End Sub

		''' <summary>
		''' The string holds no title. A string of 19 or more characters fills all five fields, and
		''' anything past index 18 is not read.
		''' </summary>
		Public Function Parse(str As String) As WAR410Presets
			If String.IsNullOrEmpty(str) Then
				Return New WAR410Presets
			ElseIf str.Length < SIZE Then
                Return New WAR410Presets
			Else
                RetainPresets = HPYesNoToBoolean(str.Substring(0, 1), True)        '0
                PrintDistrictTotals = HPYesNoToBoolean(str.Substring(1, 1), True)  '1
                StartingDate = getDateFromCCYYMMDDString(str.Substring(2, 8))     '2-8
                EndingDate = getDateFromCCYYMMDDString(str.Substring(10, 8))      '10-8
				SelectBy = str.Substring(18, 1)			    '18
				Return Me
			End If
		End Function
		''' <summary>
		''' SelectBy is appended without fitting, so the 19-character length holds only while
		''' SelectBy stays one character, as ClearPreset and Parse leave it.
		''' </summary>
		Public Overrides Function ToString() As String
			Dim zRESULT As String
            zRESULT = BooleanToHPYesNo(RetainPresets, False) &
                    BooleanToHPYesNo(PrintDistrictTotals, False) &
                    getCCYYMMDDStringFromDate(StartingDate) &
					getCCYYMMDDStringFromDate(EndingDate) &
					 SelectBy
			Return zRESULT
		End Function
        Public Function ParsePreset(str As String) As IWarrantPreset Implements IWarrantPreset.ParsePreset
            Return Parse(str)
        End Function

        Private Const _ID As String = "WAR410"
        Public ReadOnly Property ID() As String Implements IWarrantPreset.ID
			Get
				Return _ID
			End Get
		End Property

        ''' <summary>
        ''' Same width as WAR500Presets and WAR510Presets, which use an identical field layout.
        ''' </summary>
        Private Const _SIZE As Integer = 19
        Public ReadOnly Property SIZE() As Integer Implements IWarrantPreset.SIZE
			Get
				Return _SIZE
			End Get
		End Property

		Private Const _DESC As String = "WAR410 PRESETS"
		Public ReadOnly Property Description() As String Implements IWarrantPreset.Description
			Get
				Return _DESC
			End Get
		End Property

		Public Function ConvertToString() As String Implements IWarrantPreset.ConvertToString
			Return ToString()
		End Function

		''' <summary>
		''' Leaves each field as a new object would have it, including one space for SelectBy.
		''' </summary>
		Public Sub ClearPreset() Implements IWarrantPreset.ClearPreset
			RetainPresets = True
			PrintDistrictTotals = True
            StartingDate = Nothing
            EndingDate = Nothing
            SelectBy = Space(1)
		End Sub

		Private _retainPresets As Boolean = True 'Always set to TRUE
		Public Property RetainPresets As Boolean
			Get
				Return _retainPresets
			End Get
			Set
				_retainPresets = Value
			End Set
		End Property
		''' <summary>
		''' One space by default so that ToString still fills index 18.
		''' </summary>
		Private _selectBy As String = Space(1)
		Public Property SelectBy As String
			Get
				Return _selectBy
			End Get
			Set(ByVal Value As String)
				_selectBy = Value
			End Set
		End Property
		Private _printDistrictTotals As Boolean = True
		Public Property PrintDistrictTotals As Boolean
			Get
				Return _printDistrictTotals
			End Get
			Set
				_printDistrictTotals = Value
			End Set
		End Property
        Private _startingDate As Date = Nothing
        Public Property StartingDate As Date
            Get
                Return _startingDate
            End Get
            Set      '2-8
                _startingDate = Value
            End Set
        End Property
        Private _endingDate As Date = Nothing
        Public Property EndingDate As Date
            Get
                Return _endingDate
            End Get
            Set      '10-8
                _endingDate = Value
            End Set
        End Property
	End Class
	''' <summary>
	''' 49-character layout whose first 33 characters match WAR400Presets. StartingDate follows at
	''' 33 and EndingDate at 41, ending at 41 + 8 = 49.
	''' </summary>
	Public Class WAR420Presets
		Implements IWarrantPreset

		Public Sub New()
		End Sub

		''' <summary>
		''' A stored string of 49 or more characters overwrites all six fields. One of 48 or fewer
		''' leaves this object as it was and returns a new default object.
		''' </summary>
		Public Function Parse(str As String) As WAR420Presets
			If String.IsNullOrEmpty(str) Then
				Return New WAR420Presets
			ElseIf str.Length < SIZE Then
                Return New WAR420Presets
			Else
                RetainPresets = HPYesNoToBoolean(str.Substring(0, 1), True)                        'retainPresets
                ReportTitle = str.Substring(1, 30)                         '1-30
                PrintDistrictTotals = HPYesNoToBoolean(str.Substring(31, 1), True)            '31
                SortByFund = HPYesNoToBoolean(str.Substring(32, 1), True)                          '32
                StartingDate = getDateFromCCYYMMDDString(str.Substring(33, 8))              '33-8
                EndingDate = getDateFromCCYYMMDDString(str.Substring(41, 8))                '41-8
                Return Me
			End If
		End Function
		''' <summary>
		''' Only ReportTitle is fitted to a width. The flags become one yes/no character each, and
		''' the dates depend on eight-character output from getCCYYMMDDStringFromDate.
		''' </summary>
		Public Overrides Function ToString() As String
			Dim zRESULT As String
            zRESULT = BooleanToHPYesNo(RetainPresets, False) & GetFixedLengthString(ReportTitle, 30, " ", True) &
                BooleanToHPYesNo(PrintDistrictTotals, False) & BooleanToHPYesNo(SortByFund, False) &
                getCCYYMMDDStringFromDate(StartingDate) & getCCYYMMDDStringFromDate(EndingDate)
            Return zRESULT
		End Function
        Public Function ParsePreset(str As String) As IWarrantPreset Implements IWarrantPreset.ParsePreset
            Return Parse(str)
        End Function

        Private Const _ID As String = "WAR420"
        Public ReadOnly Property ID() As String Implements IWarrantPreset.ID
			Get
				Return _ID
			End Get
		End Property

        Private Const _SIZE As Integer = 49
        Public ReadOnly Property SIZE() As Integer Implements IWarrantPreset.SIZE
			Get
				Return _SIZE
			End Get
		End Property

		Private Const _DESC As String = "WAR420 PRESETS"
		Public ReadOnly Property Description() As String Implements IWarrantPreset.Description
			Get
				Return _DESC
			End Get
		End Property

		Public Function ConvertToString() As String Implements IWarrantPreset.ConvertToString
			Return ToString()
		End Function

		''' <summary>
		''' Values match the field initialisers, so a cleared preset serialises like a new one.
		''' </summary>
		Public Sub ClearPreset() Implements IWarrantPreset.ClearPreset
			RetainPresets = True
			ReportTitle = Space(30)
			PrintDistrictTotals = True
			SortByFund = False
			StartingDate = Nothing
			EndingDate = Nothing
		End Sub

		Private _retainPresets As Boolean = True 'Always set to TRUE
		Public Property RetainPresets As Boolean
			Get
				Return _retainPresets
			End Get
			Set
				_retainPresets = Value
			End Set
		End Property
		Private _sortByFund As Boolean = False
		Public Property SortByFund As Boolean
			Get
				Return _sortByFund
			End Get
			Set
				_sortByFund = Value
			End Set
		End Property
		Private _reportTitle As String = Space(30)
		Public Property ReportTitle As String
			Get
				Return _reportTitle
			End Get
			Set(ByVal Value As String)		   '1-30
				_reportTitle = Value
			End Set
		End Property
		Private _printDistrictTotals As Boolean = True
		Public Property PrintDistrictTotals As Boolean
			Get
				Return _printDistrictTotals
			End Get
			Set
				_printDistrictTotals = Value
			End Set
		End Property
        Private _startingDate As Date = Nothing
        Public Property StartingDate As Date
            Get
                Return _startingDate
            End Get
            Set(ByVal Value As Date)				        '33-8
                _startingDate = Value
            End Set
        End Property
        Private _endingDate As Date = Nothing
        Public Property EndingDate As Date
            Get
                Return _endingDate
            End Get
            Set(ByVal Value As Date)			    '41-8
                _endingDate = Value
            End Set
        End Property
	End Class
	''' <summary>
	''' Same 19-character layout as WAR410Presets: flags at 0 and 1, dates at 2 and 10, SelectBy at
	''' 18.
	''' </summary>
	Public Class WAR500Presets
		Implements IWarrantPreset

		Public Sub New()
		End Sub

		''' <summary>
		''' Empty input and input under 19 characters both return a new default object without
		''' touching this one.
		''' </summary>
		Public Function Parse(str As String) As WAR500Presets
			If String.IsNullOrEmpty(str) Then
				Return New WAR500Presets
			ElseIf str.Length < SIZE Then
                Return New WAR500Presets
			Else
                RetainPresets = HPYesNoToBoolean(str.Substring(0, 1), True)        '0
                PrintDistrictTotals = HPYesNoToBoolean(str.Substring(1, 1), True)  '1
                StartingDate = getDateFromCCYYMMDDString(str.Substring(2, 8))     '2-8
                EndingDate = getDateFromCCYYMMDDString(str.Substring(10, 8))      '10-8
				SelectBy = str.Substring(18, 1)			    '18
				Return Me
			End If
		End Function
		''' <summary>
		''' SelectBy goes in without fitting, so the layout depends on it staying one character.
		''' </summary>
		Public Overrides Function ToString() As String
			Dim zRESULT As String
            zRESULT = BooleanToHPYesNo(RetainPresets, False) &
                    BooleanToHPYesNo(PrintDistrictTotals, False) &
                    getCCYYMMDDStringFromDate(StartingDate) &
					getCCYYMMDDStringFromDate(EndingDate) &
					 SelectBy
			Return zRESULT
		End Function
        Public Function ParsePreset(str As String) As IWarrantPreset Implements IWarrantPreset.ParsePreset
            Return Parse(str)
        End Function

        Private Const _ID As String = "WAR500"
        Public ReadOnly Property ID() As String Implements IWarrantPreset.ID
			Get
				Return _ID
			End Get
		End Property
        Private Const _SIZE As Integer = 19
        Public ReadOnly Property SIZE() As Integer Implements IWarrantPreset.SIZE
			Get
				Return _SIZE
			End Get
		End Property

		Private Const _DESC As String = "WAR500 PRESETS"
		Public ReadOnly Property Description() As String Implements IWarrantPreset.Description
			Get
				Return _DESC
			End Get
		End Property

		Public Function ConvertToString() As String Implements IWarrantPreset.ConvertToString
			Return ToString()
		End Function

		''' <summary>
		''' Mirrors the initial field values, so after ClearPreset, ToString yields the same string
		''' a new object would.
		''' </summary>
		Public Sub ClearPreset() Implements IWarrantPreset.ClearPreset
			RetainPresets = True
			PrintDistrictTotals = True
            StartingDate = Nothing
            EndingDate = Nothing
            SelectBy = Space(1)
		End Sub

		Private _retainPresets As Boolean = True 'Always set to TRUE
		Public Property RetainPresets As Boolean
			Get
				Return _retainPresets
			End Get
			Set
				_retainPresets = Value
			End Set
		End Property
		Private _selectBy As String = Space(1)
		Public Property SelectBy As String
			Get
				Return _selectBy
			End Get
			Set(ByVal Value As String)
				_selectBy = Value
			End Set
		End Property
		Private _printDistrictTotals As Boolean = True
		Public Property PrintDistrictTotals As Boolean
			Get
				Return _printDistrictTotals
			End Get
			Set
				_printDistrictTotals = Value
			End Set
		End Property
        Private _startingDate As Date = Nothing
        Public Property StartingDate As Date
            Get
                Return _startingDate
            End Get
            Set      '2-8
                _startingDate = Value
            End Set
        End Property
        Private _endingDate As Date = Nothing
        Public Property EndingDate As Date
            Get
                Return _endingDate
            End Get
            Set      '10-8
                _endingDate = Value
            End Set
        End Property
	End Class
	''' <summary>
	''' Third class with the 19-character layout of WAR410Presets; only _ID and _DESC differ.
	''' </summary>
	Public Class WAR510Presets
		Implements IWarrantPreset

		Public Sub New()
		End Sub

		''' <summary>
		''' Fills all five fields from a string of at least 19 characters. Shorter or empty strings
		''' return a new default object.
		''' </summary>
		Public Function Parse(str As String) As WAR510Presets
			If String.IsNullOrEmpty(str) Then
				Return New WAR510Presets
			ElseIf str.Length < SIZE Then
                Return New WAR510Presets
			Else
                RetainPresets = HPYesNoToBoolean(str.Substring(0, 1), True)        '0
                PrintDistrictTotals = HPYesNoToBoolean(str.Substring(1, 1), True)  '1
                StartingDate = getDateFromCCYYMMDDString(str.Substring(2, 8))     '2-8
                EndingDate = getDateFromCCYYMMDDString(str.Substring(10, 8))      '10-8
				SelectBy = str.Substring(18, 1)			    '18
				Return Me
			End If
		End Function
		''' <summary>
		''' Produces 1 + 1 + 8 + 8 + 1 characters while the date helper returns eight characters and
		''' SelectBy holds one.
		''' </summary>
		Public Overrides Function ToString() As String
			Dim zRESULT As String
            zRESULT = BooleanToHPYesNo(RetainPresets, False) &
                    BooleanToHPYesNo(PrintDistrictTotals, False) &
                    getCCYYMMDDStringFromDate(StartingDate) &
					getCCYYMMDDStringFromDate(EndingDate) &
					 SelectBy
			Return zRESULT
		End Function
        Public Function ParsePreset(str As String) As IWarrantPreset Implements IWarrantPreset.ParsePreset
            Return Parse(str)
        End Function

        Private Const _ID As String = "WAR510"
        Public ReadOnly Property ID() As String Implements IWarrantPreset.ID
			Get
				Return _ID
			End Get
		End Property
        Private Const _SIZE As Integer = 19
        Public ReadOnly Property SIZE() As Integer Implements IWarrantPreset.SIZE
			Get
				Return _SIZE
			End Get
		End Property

		Private Const _DESC As String = "WAR510 PRESETS"
		Public ReadOnly Property Description() As String Implements IWarrantPreset.Description
			Get
				Return _DESC
			End Get
		End Property

		Public Function ConvertToString() As String Implements IWarrantPreset.ConvertToString
			Return ToString()
		End Function

		''' <summary>
		''' Resets to the same values a freshly constructed WAR510Presets holds.
		''' </summary>
		Public Sub ClearPreset() Implements IWarrantPreset.ClearPreset
			RetainPresets = True
			PrintDistrictTotals = True
            StartingDate = Nothing
            EndingDate = Nothing
            SelectBy = Space(1)
		End Sub

		Private _retainPresets As Boolean = True 'Always set to TRUE
		Public Property RetainPresets As Boolean
			Get
				Return _retainPresets
			End Get
			Set
				_retainPresets = Value
			End Set
		End Property
		Private _selectBy As String = Space(1)
		Public Property SelectBy As String
			Get
				Return _selectBy
			End Get
			Set(ByVal Value As String)
				_selectBy = Value
			End Set
		End Property
		Private _printDistrictTotals As Boolean = True
		Public Property PrintDistrictTotals As Boolean
			Get
				Return _printDistrictTotals
			End Get
			Set
				_printDistrictTotals = Value
			End Set
		End Property
        Private _startingDate As Date = Nothing
        Public Property StartingDate As Date
            Get
                Return _startingDate
            End Get
            Set      '2-8
                _startingDate = Value
            End Set
        End Property
        Private _endingDate As Date = Nothing
        Public Property EndingDate As Date
            Get
                Return _endingDate
            End Get
            Set      '10-8
                _endingDate = Value
            End Set
        End Property
	End Class
	''' <summary>
	''' 272-character layout. It holds the title, sort and select characters and two dates, then a
	''' two-character DDPrefix, two eight-character range bounds, twelve eight-character warrant
	''' slots, twelve nine-character slots for SSN1 to SSN12, and one P or R character at 271.
	''' </summary>
	Public Class WAR910Presets
		Implements IWarrantPreset

		Public Sub New()
		End Sub

		''' <summary>
		''' Parse assigns the private backing fields directly. For the auto-implemented Warrant1 to
		''' SSN12 properties these are the hidden _Warrant1 to _SSN12 fields that VB creates, so no
		''' setter logic runs during loading.
		''' </summary>
		Public Function Parse(str As String) As WAR910Presets
			If String.IsNullOrEmpty(str) Then
				Return New WAR910Presets
			ElseIf str.Length < SIZE Then
                Return New WAR910Presets
			Else
                RetainPresets = HPYesNoToBoolean(str.Substring(0, 1), True)                        'retainPresets
                _ReportTitle = str.Substring(1, 30)                         '1-30
                _sortBy = str.Substring(31, 1)                             '31
                _selectBy = str.Substring(32, 1)                               '32
                _startingDate = getDateFromCCYYMMDDString(str.Substring(33, 8))                 '33-8
                _endingDate = getDateFromCCYYMMDDString(str.Substring(41, 8))                   '41-8
                _DDPrefix = str.Substring(49, 2)                          '49-2
                _DDRangeFrom = str.Substring(51, 8)                        '51-8
                _DDRangeTo = str.Substring(59, 8)                           '59-8
                ' After the 67-character head (1 + 30 + 1 + 1 + 8 + 8 + 2 + 8 + 8), the twelve
                ' warrant slots take 12 × 8 = 96 characters and end at 163.
                _Warrant1 = str.Substring(67, 8)                           '67-8
                _Warrant2 = str.Substring(75, 8)                           '75-8
                _Warrant3 = str.Substring(83, 8)                           '83-8
                _Warrant4 = str.Substring(91, 8)                           '91-8
                _Warrant5 = str.Substring(99, 8)                           '99-8
                _Warrant6 = str.Substring(107, 8)                          '107-8
                _Warrant7 = str.Substring(115, 8)                          '115-8
                _Warrant8 = str.Substring(123, 8)                          '123-8
                _Warrant9 = str.Substring(131, 8)                          '131-8
                _Warrant10 = str.Substring(139, 8)                          '139-8
                _Warrant11 = str.Substring(147, 8)                          '147-8
                _Warrant12 = str.Substring(155, 8)                          '155-8
                ' The twelve nine-character slots take 12 × 9 = 108 characters, from 163 to 270,
                ' leaving index 271 for the last flag.
                _SSN1 = str.Substring(163, 9)                               '163-9
                _SSN2 = str.Substring(172, 9)                              '172-9
                _SSN3 = str.Substring(181, 9)                              '181-9
                _SSN4 = str.Substring(190, 9)                              '190-9
                _SSN5 = str.Substring(199, 9)                              '199-9
                _SSN6 = str.Substring(208, 9)                              '208-9
                _SSN7 = str.Substring(217, 9)                              '217-9
                _SSN8 = str.Substring(226, 9)                              '226-9
                _SSN9 = str.Substring(235, 9)                              '235-9
                _SSN10 = str.Substring(244, 9)                              '244-9
                _SSN11 = str.Substring(253, 9)                              '253-9
                _SSN12 = str.Substring(262, 9)                              '262-9
				' Any character other than R reads as True. A blank or a P therefore both give
				' ByPrefix = True, and ToString then writes P.
				_ByPrefix = str.Substring(271, 1) <> "R"			 '271
				Return Me
			End If
		End Function
		''' <summary>
		''' Each text field is trimmed and then fitted to its width, so leading spaces do not
		''' survive a save and load. For example, a title of "  Checks" is stored as "Checks" filled
		''' out to 30 characters.
		''' </summary>
		Public Overrides Function ToString() As String
			' SIZE only sets the builder's starting capacity. The result's length comes from the
			' appended widths, which add up to 272.
			Dim sb As New Text.StringBuilder(SIZE)
            sb.Append(BooleanToHPYesNo(RetainPresets, False))		                    '0
            sb.Append(GetFixedLengthString(_ReportTitle.Trim(), 30, " ", True))             '1-30
            sb.Append(GetFixedLengthString(_sortBy.Trim(), 1, " ", True))                       '31
            sb.Append(GetFixedLengthString(_selectBy.Trim(), 1, " ", True))                     '32
            sb.Append(getCCYYMMDDStringFromDate(_startingDate))                         '33-8
            sb.Append(getCCYYMMDDStringFromDate(_endingDate))                           '41-8
            sb.Append(GetFixedLengthString(_DDPrefix.Trim(), 2, " ", True))                 '49-2 
            sb.Append(GetFixedLengthString(_DDRangeFrom.Trim(), 8, " ", True))               '51-8
            sb.Append(GetFixedLengthString(_DDRangeTo.Trim(), 8, " ", True))                  '59-8
            sb.Append(GetFixedLengthString(_Warrant1.Trim(), 8, " ", True))                  '67-8
            sb.Append(GetFixedLengthString(_Warrant2.Trim(), 8, " ", True))                  '75-8
            sb.Append(GetFixedLengthString(_Warrant3.Trim(), 8, " ", True))                  '83-8
            sb.Append(GetFixedLengthString(_Warrant4.Trim(), 8, " ", True))                  '91-8
            sb.Append(GetFixedLengthString(_Warrant5.Trim(), 8, " ", True))                  '99-8
            sb.Append(GetFixedLengthString(_Warrant6.Trim(), 8, " ", True))                  '107-8
            sb.Append(GetFixedLengthString(_Warrant7.Trim(), 8, " ", True))                  '115-8
            sb.Append(GetFixedLengthString(_Warrant8.Trim(), 8, " ", True))                  '123-8
            sb.Append(GetFixedLengthString(_Warrant9.Trim(), 8, " ", True))                  '131-8
            sb.Append(GetFixedLengthString(_Warrant10.Trim(), 8, " ", True))                  '139-8
            sb.Append(GetFixedLengthString(_Warrant11.Trim(), 8, " ", True))                  '147-8
            sb.Append(GetFixedLengthString(_Warrant12.Trim(), 8, " ", True))                  '155-8
            sb.Append(GetFixedLengthString(_SSN1.Trim(), 9, " ", True))                       '163-9
            sb.Append(GetFixedLengthString(_SSN2.Trim(), 9, " ", True))                       '172-9
            sb.Append(GetFixedLengthString(_SSN3.Trim(), 9, " ", True))                       '181-9
            sb.Append(GetFixedLengthString(_SSN4.Trim(), 9, " ", True))                       '190-9
            sb.Append(GetFixedLengthString(_SSN5.Trim(), 9, " ", True))                       '199-9
            sb.Append(GetFixedLengthString(_SSN6.Trim(), 9, " ", True))                       '208-9
            sb.Append(GetFixedLengthString(_SSN7.Trim(), 9, " ", True))                       '217-9
            sb.Append(GetFixedLengthString(_SSN8.Trim(), 9, " ", True))                       '226-9
            sb.Append(GetFixedLengthString(_SSN9.Trim(), 9, " ", True))                       '235-9
            sb.Append(GetFixedLengthString(_SSN10.Trim(), 9, " ", True))                       '244-9
            sb.Append(GetFixedLengthString(_SSN11.Trim(), 9, " ", True))                       '253-9
            sb.Append(GetFixedLengthString(_SSN12.Trim(), 9, " ", True))                       '262-9

			' Appended last so it lands at index 271, where Parse reads it.
			If ByPrefix Then
				sb.Append("P")								'271
			Else
				sb.Append("R")
			End If
			Return sb.ToString
		End Function
        Public Function ParsePreset(str As String) As IWarrantPreset Implements IWarrantPreset.ParsePreset
            Return Parse(str)
        End Function

        Private Const _ID As String = "WAR910"
        Public ReadOnly Property ID() As String Implements IWarrantPreset.ID
			Get
				Return _ID
			End Get
		End Property
        ''' <summary>
        ''' Also the point where WAR920Presets continues its own layout, which repeats these first
        ''' 272 characters.
        ''' </summary>
        Private Const _SIZE As Integer = 272
        Public ReadOnly Property SIZE() As Integer Implements IWarrantPreset.SIZE
			Get
				Return _SIZE
			End Get
		End Property

		Private Const _DESC As String = "WAR910 PRESETS"
		Public ReadOnly Property Description() As String Implements IWarrantPreset.Description
			Get
				Return _DESC
			End Get
		End Property

		Public Function ConvertToString() As String Implements IWarrantPreset.ConvertToString
			Return ToString()
		End Function

		''' <summary>
		''' Resets every field through its property to slot-width blanks, the Date default and a
		''' True ByPrefix, matching what a new object starts with.
		''' </summary>
		Public Sub ClearPreset() Implements IWarrantPreset.ClearPreset
            RetainPresets = True
            ReportTitle = Space(30)
            SortBy = Space(1)
            SelectBy = Space(1)
            StartingDate = Nothing
            EndingDate = Nothing
            DDPrefix = Space(2)
            DDRangeFrom = Space(8)
            DDRangeTo = Space(8)
            Warrant1 = Space(8)
            Warrant2 = Space(8)
            Warrant3 = Space(8)
            Warrant4 = Space(8)
            Warrant5 = Space(8)
            Warrant6 = Space(8)
            Warrant7 = Space(8)
            Warrant8 = Space(8)
            Warrant9 = Space(8)
            Warrant10 = Space(8)
            Warrant11 = Space(8)
            Warrant12 = Space(8)
            SSN1 = Space(9)
            SSN2 = Space(9)
            SSN3 = Space(9)
            SSN4 = Space(9)
            SSN5 = Space(9)
            SSN6 = Space(9)
            SSN7 = Space(9)
            SSN8 = Space(9)
            SSN9 = Space(9)
            SSN10 = Space(9)
            SSN11 = Space(9)
            SSN12 = Space(9)
            ByPrefix = True
		End Sub

        ''' <summary>
        ''' Auto-implemented properties. Each starts as spaces of its slot width, and Parse and
        ''' ToString reach their hidden backing fields directly.
        ''' </summary>
        Public Property Warrant1 As String = Space(8)
        Public Property Warrant2 As String = Space(8)
        Public Property Warrant3 As String = Space(8)
        Public Property Warrant4 As String = Space(8)
        Public Property Warrant5 As String = Space(8)
        Public Property Warrant6 As String = Space(8)
        Public Property Warrant7 As String = Space(8)
        Public Property Warrant8 As String = Space(8)
        Public Property Warrant9 As String = Space(8)
        Public Property Warrant10 As String = Space(8)
        Public Property Warrant11 As String = Space(8)
        Public Property Warrant12 As String = Space(8)
        Public Property SSN1 As String = Space(9)
        Public Property SSN2 As String = Space(9)
        Public Property SSN3 As String = Space(9)
        Public Property SSN4 As String = Space(9)
        Public Property SSN5 As String = Space(9)
        Public Property SSN6 As String = Space(9)
        Public Property SSN7 As String = Space(9)
        Public Property SSN8 As String = Space(9)
        Public Property SSN9 As String = Space(9)
        Public Property SSN10 As String = Space(9)
        Public Property SSN11 As String = Space(9)
        Public Property SSN12 As String = Space(9)

        Private _retainPresets As Boolean = True 'Always set to TRUE
        Public Property RetainPresets As Boolean
            Get
                Return _retainPresets
            End Get
            Set
                _retainPresets = Value
            End Set
        End Property
        Private _sortBy As String = Space(1)
        Public Property SortBy As String
            Get
                Return _sortBy
            End Get
            Set(ByVal Value As String)
                ' Nothing becomes one space because ToString calls Trim on the backing field.
                If Value Is Nothing Then Value = " "
                _sortBy = Value
            End Set
        End Property
        Private _selectBy As String = Space(1)
        Public Property SelectBy As String
			Get
				Return _selectBy
			End Get
			Set(ByVal Value As String)
				' Same Nothing guard as SortBy, for the same Trim call in ToString.
				If Value Is Nothing Then Value = " "
				_selectBy = Value
			End Set
		End Property
		''' <summary>
		''' Starts as 30 spaces, matching its slot from 1 to 30.
		''' </summary>
		Private _ReportTitle As String = Space(30)
		Public Property ReportTitle() As String
			Get
				Return _ReportTitle
			End Get
			Set  '1-30
				_ReportTitle = Value
			End Set
		End Property

        Private _startingDate As Date = Nothing
        Public Property StartingDate() As Date
            Get
                Return _startingDate
            End Get
            Set(ByVal Value As Date)               '33-8
                _startingDate = Value
            End Set
        End Property

        Private _endingDate As Date = Nothing
        Public Property EndingDate() As Date
            Get
                Return _endingDate
            End Get
            Set(ByVal Value As Date)            '41-8
                _endingDate = Value
            End Set
        End Property

		''' <summary>
		''' Two-character slot. ToString trims it and fits it back to two characters.
		''' </summary>
		Private _DDPrefix As String = Space(2)
		Public Property DDPrefix() As String
			Get
				Return _DDPrefix
			End Get
			Set(ByVal Value As String)							'49-2 

                _DDPrefix = Value
            End Set
		End Property
		''' <summary>
		''' Eight spaces by default. This is also the slot width that ToString fits the trimmed
		''' value to.
		''' </summary>
		Private _DDRangeFrom As String = Space(8)
		Public Property DDRangeFrom As String
			Get
                Return _DDRangeFrom
            End Get
            Set(ByVal Value As String)                   '51-8
                _DDRangeFrom = Value
            End Set
		End Property
		Private _DDRangeTo As String = Space(8)
		Public Property DDRangeTo() As String
			Get
                Return _DDRangeTo
            End Get
            Set(ByVal Value As String)                    '59-8
                _DDRangeTo = Value
            End Set
		End Property
		''' <summary>
		''' True by default, which ToString writes as P.
		''' </summary>
		Private _ByPrefix As Boolean = True
		Public Property ByPrefix As Boolean
			Get
				Return _ByPrefix
			End Get
			Set
                _ByPrefix = Value
            End Set
		End Property
	End Class
	''' <summary>
	''' 48-character layout: RetainPresets at 0, the title from 1 to 30, one SortBy character at 31,
	''' then StartingDate at 32 and EndingDate at 40. There is no SelectBy character, so the dates
	''' sit one place earlier than in WAR910Presets.
	''' </summary>
	Public Class WAR911Presets
		Implements IWarrantPreset

		Public Sub New()
		End Sub

		''' <summary>
		''' 1 + 30 + 1 + 8 + 8 = 48, equal to _SIZE. Shorter input returns a new default object and
		''' leaves this one unchanged.
		''' </summary>
		Public Function Parse(str As String) As WAR911Presets
			If String.IsNullOrEmpty(str) Then
				Return New WAR911Presets
			ElseIf str.Length < SIZE Then
                Return New WAR911Presets
			Else
                RetainPresets = HPYesNoToBoolean(str.Substring(0, 1), True)                        'retainPresets
                _ReportTitle = str.Substring(1, 30)                         '1-30
                _sortBy = str.Substring(31, 1)                             '31
                _startingDate = getDateFromCCYYMMDDString(str.Substring(32, 8))                 '32-8
                _endingDate = getDateFromCCYYMMDDString(str.Substring(40, 8))                   '40-8
				Return Me
			End If
		End Function
		''' <summary>
		''' Trims the title and sort character and then fits them to their widths, so leading spaces
		''' are dropped on save.
		''' </summary>
		Public Overrides Function ToString() As String
			Dim sb As New Text.StringBuilder(SIZE)
            sb.Append(BooleanToHPYesNo(RetainPresets, False))		                    '0
            sb.Append(GetFixedLengthString(_ReportTitle.Trim(), 30, " ", True))             '1-30
            sb.Append(GetFixedLengthString(_sortBy.Trim(), 1, " ", True))                       '31
            sb.Append(getCCYYMMDDStringFromDate(_startingDate))                         '32-8
            sb.Append(getCCYYMMDDStringFromDate(_endingDate))                           '40-8
            Return sb.ToString
		End Function
        Public Function ParsePreset(str As String) As IWarrantPreset Implements IWarrantPreset.ParsePreset
            Return Parse(str)
        End Function

        Private Const _ID As String = "WAR911"
        Public ReadOnly Property ID() As String Implements IWarrantPreset.ID
			Get
				Return _ID
			End Get
		End Property
        ''' <summary>
        ''' Smallest length Parse accepts and the length ToString gives when each field keeps its
        ''' width.
        ''' </summary>
        Private Const _SIZE As Integer = 48
        Public ReadOnly Property SIZE() As Integer Implements IWarrantPreset.SIZE
			Get
				Return _SIZE
			End Get
		End Property

		Private Const _DESC As String = "WAR911 PRESETS"
		Public ReadOnly Property Description() As String Implements IWarrantPreset.Description
			Get
				Return _DESC
			End Get
		End Property

		Public Function ConvertToString() As String Implements IWarrantPreset.ConvertToString
			Return ToString()
		End Function

		''' <summary>
		''' Assigns through the properties the same values the field initialisers give.
		''' </summary>
		Public Sub ClearPreset() Implements IWarrantPreset.ClearPreset
            RetainPresets = True
            ReportTitle = Space(30)
            SortBy = Space(1)
            StartingDate = Nothing
            EndingDate = Nothing
        End Sub

		Private _retainPresets As Boolean = True 'Always set to TRUE
		Public Property RetainPresets As Boolean
			Get
				Return _retainPresets
			End Get
			Set
                _retainPresets = Value
            End Set
		End Property
		Private _ReportTitle As String = Space(30)
		Public Property ReportTitle() As String
			Get
				Return _ReportTitle
			End Get
			Set  '1-30
				_ReportTitle = Value
			End Set
		End Property
        Private _startingDate As Date = Nothing
        Public Property StartingDate() As Date
            Get
                Return _startingDate
            End Get
            Set(ByVal Value As Date)               '32-8
                _startingDate = Value
            End Set
        End Property
        Private _endingDate As Date = Nothing
        Public Property EndingDate() As Date
            Get
                Return _endingDate
            End Get
            Set(ByVal Value As Date)            '40-8
                _endingDate = Value
            End Set
        End Property
        ''' <summary>
        ''' Nothing becomes a single space because ToString trims the backing field.
        ''' </summary>
        Private _sortBy As String = Space(1)
        Public Property SortBy As String
            Get
                Return _sortBy
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then Value = " "
                _sortBy = Value
            End Set
        End Property
    End Class
	''' <summary>
	''' 297-character layout. The first 272 characters match WAR910Presets exactly, followed by a
	''' 17-character HistoryFilename at 272 and a RedeemedPostingDate at 289; 272 + 17 + 8 = 297.
	''' </summary>
	Public Class WAR920Presets
		Implements IWarrantPreset

		Public Sub New()
		End Sub

		''' <summary>
		''' A 272-character string in the WAR910 layout is shorter than 297, so it returns a new
		''' default object rather than filling the fields the two layouts share.
		''' </summary>
		Public Function Parse(str As String) As WAR920Presets
			If String.IsNullOrEmpty(str) Then
				Return New WAR920Presets
			ElseIf str.Length < SIZE Then
                Return New WAR920Presets
			Else
                RetainPresets = HPYesNoToBoolean(str.Substring(0, 1), True)                        'retainPresets
                _ReportTitle = str.Substring(1, 30)                         '1-30
                _sortBy = str.Substring(31, 1)                             '31
                _selectBy = str.Substring(32, 1)                               '32
                _startingDate = getDateFromCCYYMMDDString(str.Substring(33, 8))                 '33-8
                _endingDate = getDateFromCCYYMMDDString(str.Substring(41, 8))                   '41-8
                _DDPrefix = str.Substring(49, 2)                          '49-2
                _DDRangeFrom = str.Substring(51, 8)                        '51-8
                _DDRangeTo = str.Substring(59, 8)                           '59-8
                _Warrant1 = str.Substring(67, 8)                           '67-8
                _Warrant2 = str.Substring(75, 8)                           '75-8
                _Warrant3 = str.Substring(83, 8)                           '83-8
                _Warrant4 = str.Substring(91, 8)                           '91-8
                _Warrant5 = str.Substring(99, 8)                           '99-8
                _Warrant6 = str.Substring(107, 8)                          '107-8
                _Warrant7 = str.Substring(115, 8)                          '115-8
                _Warrant8 = str.Substring(123, 8)                          '123-8
                _Warrant9 = str.Substring(131, 8)                          '131-8
                _Warrant10 = str.Substring(139, 8)                          '139-8
                _Warrant11 = str.Substring(147, 8)                          '147-8
                _Warrant12 = str.Substring(155, 8)                          '155-8
                _SSN1 = str.Substring(163, 9)                               '163-9
                _SSN2 = str.Substring(172, 9)                              '172-9
                _SSN3 = str.Substring(181, 9)                              '181-9
                _SSN4 = str.Substring(190, 9)                              '190-9
                _SSN5 = str.Substring(199, 9)                              '199-9
                _SSN6 = str.Substring(208, 9)                              '208-9
                _SSN7 = str.Substring(217, 9)                              '217-9
                _SSN8 = str.Substring(226, 9)                              '226-9
                _SSN9 = str.Substring(235, 9)                              '235-9
                _SSN10 = str.Substring(244, 9)                              '244-9
                _SSN11 = str.Substring(253, 9)                              '253-9
                _SSN12 = str.Substring(262, 9)                              '262-9
				_ByPrefix = str.Substring(271, 1) <> "R"			 '271
                ' Read right after the P or R character, so any change to the WAR910-style part of
                ' the layout shifts these two fields as well.
                _HistoryFilename = str.Substring(272, 17)                      '272-17
                _RedeemedPostingDate = getDateFromCCYYMMDDString(str.Substring(289, 8))             '289-8
				Return Me
			End If
		End Function
		''' <summary>
		''' Appends the same 272 characters as WAR910Presets.ToString, then the filename trimmed and
		''' fitted to 17 characters and the eight-character posting date.
		''' </summary>
		Public Overrides Function ToString() As String
			Dim sb As New Text.StringBuilder(SIZE)
            sb.Append(BooleanToHPYesNo(RetainPresets, False))		                    '0
            sb.Append(GetFixedLengthString(_ReportTitle.Trim(), 30, " ", True))             '1-30
            sb.Append(GetFixedLengthString(_sortBy.Trim(), 1, " ", True))                       '31
            sb.Append(GetFixedLengthString(_selectBy.Trim(), 1, " ", True))                     '32
            sb.Append(getCCYYMMDDStringFromDate(_startingDate))                         '33-8
            sb.Append(getCCYYMMDDStringFromDate(_endingDate))                           '41-8
            sb.Append(GetFixedLengthString(_DDPrefix.Trim(), 2, " ", True))                 '49-2 
            sb.Append(GetFixedLengthString(_DDRangeFrom.Trim(), 8, " ", True))               '51-8
            sb.Append(GetFixedLengthString(_DDRangeTo.Trim(), 8, " ", True))                  '59-8
            sb.Append(GetFixedLengthString(_Warrant1.Trim(), 8, " ", True))                  '67-8
            sb.Append(GetFixedLengthString(_Warrant2.Trim(), 8, " ", True))                  '75-8
            sb.Append(GetFixedLengthString(_Warrant3.Trim(), 8, " ", True))                  '83-8
            sb.Append(GetFixedLengthString(_Warrant4.Trim(), 8, " ", True))                  '91-8
            sb.Append(GetFixedLengthString(_Warrant5.Trim(), 8, " ", True))                  '99-8
            sb.Append(GetFixedLengthString(_Warrant6.Trim(), 8, " ", True))                  '107-8
            sb.Append(GetFixedLengthString(_Warrant7.Trim(), 8, " ", True))                  '115-8
            sb.Append(GetFixedLengthString(_Warrant8.Trim(), 8, " ", True))                  '123-8
            sb.Append(GetFixedLengthString(_Warrant9.Trim(), 8, " ", True))                  '131-8
            sb.Append(GetFixedLengthString(_Warrant10.Trim(), 8, " ", True))                  '139-8
            sb.Append(GetFixedLengthString(_Warrant11.Trim(), 8, " ", True))                  '147-8
            sb.Append(GetFixedLengthString(_Warrant12.Trim(), 8, " ", True))                  '155-8
            sb.Append(GetFixedLengthString(_SSN1.Trim(), 9, " ", True))                       '163-9
            sb.Append(GetFixedLengthString(_SSN2.Trim(), 9, " ", True))                       '172-9
            sb.Append(GetFixedLengthString(_SSN3.Trim(), 9, " ", True))                       '181-9
            sb.Append(GetFixedLengthString(_SSN4.Trim(), 9, " ", True))                       '190-9
            sb.Append(GetFixedLengthString(_SSN5.Trim(), 9, " ", True))                       '199-9
            sb.Append(GetFixedLengthString(_SSN6.Trim(), 9, " ", True))                       '208-9
            sb.Append(GetFixedLengthString(_SSN7.Trim(), 9, " ", True))                       '217-9
            sb.Append(GetFixedLengthString(_SSN8.Trim(), 9, " ", True))                       '226-9
            sb.Append(GetFixedLengthString(_SSN9.Trim(), 9, " ", True))                       '235-9
            sb.Append(GetFixedLengthString(_SSN10.Trim(), 9, " ", True))                       '244-9
            sb.Append(GetFixedLengthString(_SSN11.Trim(), 9, " ", True))                       '253-9
            sb.Append(GetFixedLengthString(_SSN12.Trim(), 9, " ", True))                       '262-9

			If ByPrefix Then
				sb.Append("P")								'271
			Else
				sb.Append("R")
			End If
            ' The filename is trimmed before fitting, so leading spaces are dropped, and a longer
            ' name must still come back as exactly 17 characters for the date to stay at 289.
            sb.Append(GetFixedLengthString(_HistoryFilename.Trim(), 17, " ", True))       '272-17
            sb.Append(getCCYYMMDDStringFromDate(_RedeemedPostingDate))     '289-8
            Return sb.ToString
		End Function
        Public Function ParsePreset(str As String) As IWarrantPreset Implements IWarrantPreset.ParsePreset
            Return Parse(str)
        End Function

        Private Const _ID As String = "WAR920"
        Public ReadOnly Property ID() As String Implements IWarrantPreset.ID
			Get
				Return _ID
			End Get
		End Property
        Private Const _SIZE As Integer = 297 
        Public ReadOnly Property SIZE() As Integer Implements IWarrantPreset.SIZE
			Get
				Return _SIZE
			End Get
		End Property

		Private Const _DESC As String = "WAR920 PRESETS"
		Public ReadOnly Property Description() As String Implements IWarrantPreset.Description
			Get
				Return _DESC
			End Get
		End Property

		Public Function ConvertToString() As String Implements IWarrantPreset.ConvertToString
			Return ToString()
		End Function

		''' <summary>
		''' Clears the WAR910-style fields as that class does, then sets HistoryFilename to 17
		''' spaces and RedeemedPostingDate to the Date default that Nothing gives.
		''' </summary>
		Public Sub ClearPreset() Implements IWarrantPreset.ClearPreset
            RetainPresets = True
            ReportTitle = Space(30)
            SortBy = Space(1)
            SelectBy = Space(1)
            StartingDate = Nothing
            EndingDate = Nothing
            DDPrefix = Space(2)
            DDRangeFrom = Space(8)
            DDRangeTo = Space(8)
            Warrant1 = Space(8)
            Warrant2 = Space(8)
            Warrant3 = Space(8)
            Warrant4 = Space(8)
            Warrant5 = Space(8)
            Warrant6 = Space(8)
            Warrant7 = Space(8)
            Warrant8 = Space(8)
            Warrant9 = Space(8)
            Warrant10 = Space(8)
            Warrant11 = Space(8)
            Warrant12 = Space(8)
            SSN1 = Space(9)
            SSN2 = Space(9)
            SSN3 = Space(9)
            SSN4 = Space(9)
            SSN5 = Space(9)
            SSN6 = Space(9)
            SSN7 = Space(9)
            SSN8 = Space(9)
            SSN9 = Space(9)
            SSN10 = Space(9)
            SSN11 = Space(9)
            SSN12 = Space(9)
            ByPrefix = True
            HistoryFilename = Space(17)
            RedeemedPostingDate = Nothing
        End Sub
        ''' <summary>
        ''' Auto-implemented; Parse and ToString use the hidden _Warrant1 to _SSN12 backing fields
        ''' instead of these properties.
        ''' </summary>
        Public Property Warrant1 As String = Space(8) '67-8
        Public Property Warrant2 As String = Space(8) '75-8
        Public Property Warrant3 As String = Space(8) '83-8
        Public Property Warrant4 As String = Space(8) '91-8
        Public Property Warrant5 As String = Space(8) '99-8
        Public Property Warrant6 As String = Space(8) '107-8
        Public Property Warrant7 As String = Space(8) '115-8
        Public Property Warrant8 As String = Space(8) '123-8
        Public Property Warrant9 As String = Space(8) '131-8
        Public Property Warrant10 As String = Space(8) '139-8
        Public Property Warrant11 As String = Space(8) '147-8
        Public Property Warrant12 As String = Space(8) '155-8
        Public Property SSN1 As String = Space(9) '163-9
        Public Property SSN2 As String = Space(9) '172-9
        Public Property SSN3 As String = Space(9) '181-9
        Public Property SSN4 As String = Space(9) '190-9
        Public Property SSN5 As String = Space(9) '199-9
        Public Property SSN6 As String = Space(9) '208-9
        Public Property SSN7 As String = Space(9) '217-9
        Public Property SSN8 As String = Space(9) '226-9
        Public Property SSN9 As String = Space(9) '235-9
        Public Property SSN10 As String = Space(9) '244-9
        Public Property SSN11 As String = Space(9) '253-9
        Public Property SSN12 As String = Space(9) '262-9

        Private _retainPresets As Boolean = True 'Always set to TRUE
        Public Property RetainPresets As Boolean
            Get
                Return _retainPresets
            End Get
            Set
                _retainPresets = Value
            End Set
        End Property

        ''' <summary>
        ''' Nothing is turned into one space so that the Trim in ToString has a string to work on.
        ''' </summary>
        Private _sortBy As String = Space(1)
        Public Property SortBy As String
            Get
                Return _sortBy
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then Value = " "
                _sortBy = Value
            End Set
        End Property

        ''' <summary>
        ''' Same guard as SortBy; Parse bypasses it by writing _selectBy directly from a slice,
        ''' which is never Nothing.
        ''' </summary>
        Private _selectBy As String = Space(1)
		Public Property SelectBy As String
			Get
				Return _selectBy
			End Get
			Set(ByVal Value As String)
				If Value Is Nothing Then Value = " "
				_selectBy = Value
			End Set
		End Property

		Private _ReportTitle As String = Space(30)
		Public Property ReportTitle As String
			Get
				Return _ReportTitle
			End Get
			Set  '1-30
				_ReportTitle = Value
			End Set
		End Property

        Private _startingDate As Date = Nothing
        Public Property StartingDate As Date	'33-8
            Get
                Return _startingDate
            End Get
            Set(ByVal Value As Date)
                _startingDate = Value
            End Set
        End Property

        Private _endingDate As Date = Nothing
        Public Property EndingDate As Date	'41-8
            Get
                Return _endingDate
            End Get
            Set(ByVal Value As Date)
                _endingDate = Value
            End Set
        End Property

        Private _DDPrefix As String = Space(2)
        Public Property DDPrefix As String	   '49-2 
            Get
                Return _DDPrefix
            End Get
            Set
                _DDPrefix = Value
            End Set
        End Property

        Private _DDRangeFrom As String = Space(8)
        Public Property DDRangeFrom As String	'51-8
            Get
                Return _DDRangeFrom
            End Get
            Set
                _DDRangeFrom = Value
            End Set
        End Property

        Private _DDRangeTo As String = Space(8)
        Public Property DDRangeTo As String '59-8
            Get
                Return _DDRangeTo
            End Get
            Set
                _DDRangeTo = Value
            End Set
        End Property

        Private _ByPrefix As Boolean = True
        Public Property ByPrefix As Boolean '271
            Get
                Return _ByPrefix
            End Get
            Set
                _ByPrefix = Value
            End Set
        End Property

        ''' <summary>
        ''' Seventeen spaces by default, the width of its slot at 272.
        ''' </summary>
        Private _HistoryFilename As String = Space(17)
        Public Property HistoryFilename As String	'272-17
            Get
                Return _HistoryFilename
            End Get
            Set
                _HistoryFilename = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts at TELTANORDateTimePicker.ZERO_DATE, whereas ClearPreset assigns Nothing, the
        ''' Date default.
        ''' </summary>
        Private _RedeemedPostingDate As Date = TELTANORDateTimePicker.ZERO_DATE
        Public Property RedeemedPostingDate As Date	'289-8
            Get
                Return _RedeemedPostingDate
            End Get
            Set
                _RedeemedPostingDate = Value
            End Set
        End Property
	End Class
	''' <summary>
	''' 40-character layout: RetainPresets at 0, a two-character di at 1, a four-character fy at 3,
	''' two eight-character warrant bounds at 7 and 15, two dates at 23 and 31, and one status
	''' character at 39; 1 + 2 + 4 + 8 + 8 + 8 + 8 + 1 = 40.
	''' </summary>
	Public Class WARAPCPresets
		Implements IWarrantPreset

		Public Sub New()
		End Sub
		
		''' <summary>
		''' Stores the raw slices in the backing fields. Padding and zero fill are applied only when
		''' the properties are read, so ToString sees the fitted forms.
		''' </summary>
		Public Function Parse(str As String) As WARAPCPresets
			If String.IsNullOrEmpty(str) Then
				Return New WARAPCPresets
			ElseIf str.Length < SIZE Then
                Return New WARAPCPresets
			Else
                RetainPresets = HPYesNoToBoolean(str.Substring(0, 1), True)
				_di = str.Substring(1, _C_DI_LEN)                                               '1-2
				_fy = str.Substring(3, _C_FY_LEN)                                               '3-4
				_WarrantFrom = str.Substring(7, _C_WARRANTFROM_LEN)                                               '7-8
				_WarrantTo = str.Substring(15, _C_WARRANTTO_LEN)                                               '15-8
                ' Each date slice is converted into a local and then copied to its field; the
                ' field gets whatever getCCYYMMDDStringFromDate returns for those eight
                ' characters.
                Dim dateHolder As Date
                dateHolder = getDateFromCCYYMMDDString(str.Substring(23, 8))                        '23-8
				_DateFrom = dateHolder
                dateHolder = getDateFromCCYYMMDDString(str.Substring(31, 8))                        '31-8
				_DateTo = dateHolder
                _status = str.Substring(39, _C_STATUS_LEN)                                               '39-1
                Return Me
			End If
		End Function
		''' <summary>
		''' Uses the property getters, not the backing fields, for di, fy, the warrant bounds and
		''' status, so each piece arrives already fitted to its width.
		''' </summary>
		Public Overrides Function ToString() As String
			Dim sb As New Text.StringBuilder(SIZE)
            sb.Append(BooleanToHPYesNo(RetainPresets, False))		                    '0
			sb.Append(di)											'1-2
			sb.Append(fy)											'3-4
			sb.Append(WarrantFrom)											'7-8
			sb.Append(WarrantTo)											'15-8
			sb.Append(getCCYYMMDDStringFromDate(_DateFrom))					'23-8
            sb.Append(getCCYYMMDDStringFromDate(_DateTo))					'31-8
            sb.Append(status)                       '39-1
			Return sb.ToString
		End Function
        Public Function ParsePreset(str As String) As IWarrantPreset Implements IWarrantPreset.ParsePreset
            Return Parse(str)
        End Function

        Private Const _ID As String = "WARAPC"
		Public ReadOnly Property ID() As String Implements IWarrantPreset.ID
			Get
				Return _ID
			End Get
		End Property

		Private Const _SIZE As Integer = 40 
		Public ReadOnly Property SIZE() As Integer Implements IWarrantPreset.SIZE
			Get
				Return _SIZE
			End Get
		End Property
		
		Private Const _DESC As String = "WARAPC PRESETS"
		Public ReadOnly Property Description() As String Implements IWarrantPreset.Description
			Get
				Return _DESC
			End Get
		End Property
		
		Public Function ConvertToString() As String Implements IWarrantPreset.ConvertToString
			Return ToString()
		End Function
		
		''' <summary>
		''' Re-reads TELTANORClass.UserDiNo and UserYear at the time of the call, so clearing picks
		''' up the current values rather than those in place when the object was built. Status
		''' returns to A.
		''' </summary>
		Public Sub ClearPreset() Implements IWarrantPreset.ClearPreset
			RetainPresets = True
			di = TELTANORClass.UserDiNo
            fy = Format(getFullYear(TELTANORClass.UserYear), "")
            WarrantFrom = Space(8)
            WarrantTo = Space(8)
            DateFrom = Nothing
            DateTo = Nothing
			status = "A"
		End Sub
		
		''' <summary>
		''' Widths used both for slicing in Parse and for fitting in the getters. Changing one means
		''' moving every later offset in Parse and in the class's SIZE.
		''' </summary>
		Private Const _C_DI_LEN As Integer = 2
		Private Const _C_FY_LEN As Integer = 4
        Private Const _C_WARRANTFROM_LEN As Integer = 8
        Private Const _C_WARRANTTO_LEN As Integer = 8
		Private Const _C_STATUS_LEN As Integer = 1

		Private _retainPresets As Boolean = True 'Always set to TRUE
		Public Property RetainPresets As Boolean
			Get
				Return _retainPresets
			End Get
			Set
				_retainPresets = Value
			End Set
		End Property

		''' <summary>
		''' Initialised from TELTANORClass.UserDiNo when the singleton is built.
		''' </summary>
		Private _di As String = TELTANORClass.UserDiNo
		Public Property di() As String '1-2
			Get
				' Trims the value and fits it to two characters with 0 fill, so it always fills
				' the slot at 1 and 2.
				Return GetFixedLengthString(Trim(_di), _C_DI_LEN, "0", False)
			End Get
			Set(ByVal Value As String)
				_di = Value
			End Set
		End Property
		''' <summary>
		''' Format with an empty format string turns getFullYear's result into text before it is
		''' stored.
		''' </summary>
		Private _fy As String = Format(getFullYear(TELTANORClass.UserYear), "")
		Public Property fy() As String '3-4
			Get
				Return GetFixedLengthString(Trim(_fy), _C_FY_LEN, "0", False)
			End Get
            Set(ByVal Value As String)
                _fy = Value
            End Set
		End Property
		Private _WarrantFrom As String = Space(8)
		Public Property WarrantFrom() As String '7-8
			Get
				Dim zResult As String
				' In VB, comparing a string with Nothing by = treats Nothing as an empty string,
				' so a blank or all-space value comes back as eight spaces instead of being
				' zero-filled.
				If Trim(_WarrantFrom) = Nothing Then
					zResult = Space(8)
				Else
					' A non-blank value is trimmed and fitted to eight characters with 0 fill.
					zResult = GetFixedLengthString(Trim(_WarrantFrom), 8, "0", False)
				End If
				Return zResult
			End Get
            Set(ByVal Value As String)
                _WarrantFrom = Value
            End Set
		End Property
		Private _WarrantTo As String = Space(8)
		Public Property WarrantTo As String '15-8
			Get
				Dim zResult As String
				If Trim(_WarrantTo) = Nothing Then
					zResult = Space(8)
				Else
					zResult = GetFixedLengthString(Trim(_WarrantTo), 8, "0", False)
				End If
				Return zResult
			End Get
			Set
                _WarrantTo = Value
            End Set
		End Property

		Private _DateFrom As Date = Nothing
		Public Property DateFrom() As Date  '23-8
			Get
				Return _DateFrom
			End Get
			Set(ByVal Value As Date)
				_DateFrom = Value
			End Set
		End Property

		Private _DateTo As Date = Nothing
		Public Property DateTo() As Date '31-8
			Get
				Return _DateTo
			End Get
			Set(ByVal Value As Date)
				_DateTo = Value
			End Set
		End Property

		Private _status As String = "A"
		Public Property status As String '39-1
			Get
				' Trimmed and fitted to one character with space fill, so even an empty status
				' still takes the single slot at 39.
				Return GetFixedLengthString(Trim(_status), _C_STATUS_LEN, " ", True)
			End Get
			Set(ByVal Value As String)
                _status = Value
            End Set
		End Property
	End Class
	''' <summary>
	''' Same 40-character layout and members as WARAPCPresets. In addition, the fy getter checks for
	''' a numeric value.
	''' </summary>
	Public Class WARPYCPresets
		Implements IWarrantPreset

		Public Sub New()
		End Sub

		''' <summary>
		''' Input of at least 40 characters overwrites all eight fields. Anything shorter returns a
		''' new default object.
		''' </summary>
		Public Function Parse(str As String) As WARPYCPresets
			If String.IsNullOrEmpty(str) Then
				Return New WARPYCPresets
			ElseIf str.Length < SIZE Then
                Return New WARPYCPresets
			Else
                RetainPresets = HPYesNoToBoolean(str.Substring(0, 1), True)                        'retainPresets
                _di = str.Substring(1, _C_DI_LEN)                                               '1-2
                _fy = str.Substring(3, _C_FY_LEN)                                               '3-4
                _WarrantFrom = str.Substring(7, _C_WARRANTFROM_LEN)                                               '7-8
                _WarrantTo = str.Substring(15, _C_WARRANTTO_LEN)                                               '15-8
                Dim dateHolder As Date
                dateHolder = getDateFromCCYYMMDDString(str.Substring(23, 8))                        '23-8
                _DateFrom = dateHolder
                dateHolder = getDateFromCCYYMMDDString(str.Substring(31, 8))                        '31-8
                _DateTo = dateHolder
                _status = str.Substring(39, _C_STATUS_LEN)                                               '39-1
                Return Me
			End If
		End Function
		''' <summary>
		''' Same assembly as WARAPCPresets.ToString, with fy coming from a getter that may return
		''' four spaces.
		''' </summary>
		Public Overrides Function ToString() As String
			Dim sb As New Text.StringBuilder(SIZE)
            sb.Append(BooleanToHPYesNo(RetainPresets, False))		                    '0
            sb.Append(di)											'1-2
            sb.Append(fy)											'3-4
            sb.Append(WarrantFrom)											'7-8
            sb.Append(WarrantTo)											'15-8
            sb.Append(getCCYYMMDDStringFromDate(_DateFrom))					'23-8
            sb.Append(getCCYYMMDDStringFromDate(_DateTo))					'31-8
            sb.Append(status)                       '39-1
            Return sb.ToString
		End Function
        Public Function ParsePreset(str As String) As IWarrantPreset Implements IWarrantPreset.ParsePreset
            Return Parse(str)
        End Function

        Private Const _ID As String = "WARPYC"
		Public ReadOnly Property ID() As String Implements IWarrantPreset.ID
			Get
				Return _ID
			End Get
		End Property

		Private Const _SIZE As Integer = 40
		Public ReadOnly Property SIZE() As Integer Implements IWarrantPreset.SIZE
			Get
				Return _SIZE
			End Get
		End Property
		
		Private Const _DESC As String = "WARPYC PRESETS"
		Public ReadOnly Property Description() As String Implements IWarrantPreset.Description
			Get
				Return _DESC
			End Get
		End Property
		
		Public Function ConvertToString() As String Implements IWarrantPreset.ConvertToString
			Return ToString()
		End Function
		
		''' <summary>
		''' Reads TELTANORClass values again at the moment of clearing, as in WARAPCPresets.
		''' </summary>
		Public Sub ClearPreset() Implements IWarrantPreset.ClearPreset
			RetainPresets = True
			di = TELTANORClass.UserDiNo
            fy = Format(getFullYear(TELTANORClass.UserYear), "")
            WarrantFrom = Space(8)
            WarrantTo = Space(8)
            DateFrom = Nothing
            DateTo = Nothing
			status = "A"
		End Sub
		
		Private Const _C_DI_LEN As Integer = 2
		Private Const _C_FY_LEN As Integer = 4
        Private Const _C_WARRANTFROM_LEN As Integer = 8
        Private Const _C_WARRANTTO_LEN As Integer = 8
		Private Const _C_STATUS_LEN As Integer = 1

		Private _retainPresets As Boolean = True 'Always set to TRUE
		Public Property RetainPresets As Boolean
			Get
				Return _retainPresets
			End Get
			Set
				_retainPresets = Value
			End Set
		End Property

		Private _di As String = TELTANORClass.UserDiNo
		Public Property di() As String '1-2
			Get
				Return GetFixedLengthString(Trim(_di), _C_DI_LEN, "0", False)
			End Get
			Set(ByVal Value As String)
				_di = Value
			End Set
		End Property
		Private _fy As String = Format(getFullYear(TELTANORClass.UserYear), "")
		Public Property fy() As String '3-4
			Get
				' A value that IsNumeric rejects, such as four spaces read from a blank slot, is
				' returned as four spaces instead of being passed to GetFixedLengthString.
				If Not IsNumeric(_fy) Then
					Return Space(_C_FY_LEN)
				Else
					Return GetFixedLengthString(Trim(_fy), _C_FY_LEN, "0", False)
				End If
			End Get
			Set(ByVal Value As String)
                _fy = Value
            End Set
		End Property
		Private _WarrantFrom As String = Space(8)
		Public Property WarrantFrom() As String '7-8
			Get
				Dim zResult As String
				If Trim(_WarrantFrom) = Nothing Then
					zResult = Space(8)
				Else
					zResult = GetFixedLengthString(Trim(_WarrantFrom), 8, "0", False)
				End If
				Return zResult
			End Get
            Set(ByVal Value As String)
                _WarrantFrom = Value
            End Set
		End Property
		Private _WarrantTo As String = Space(8)
		Public Property WarrantTo As String '15-8
			Get
				Dim zResult As String
				If Trim(_WarrantTo) = Nothing Then
					zResult = Space(8)
				Else
					zResult = GetFixedLengthString(Trim(_WarrantTo), 8, "0", False)
				End If
				Return zResult
			End Get
			Set
                _WarrantTo = Value
            End Set
		End Property

		Private _DateFrom As Date = Nothing
		Public Property DateFrom() As Date  '23-8
			Get
				Return _DateFrom
			End Get
			Set(ByVal Value As Date)
				_DateFrom = Value
			End Set
		End Property

		Private _DateTo As Date = Nothing
		Public Property DateTo() As Date '31-8
			Get
				Return _DateTo
			End Get
			Set(ByVal Value As Date)
				_DateTo = Value
			End Set
		End Property

		Private _status As String = "A"
		Public Property status As String '39-1
			Get
				Return GetFixedLengthString(Trim(_status), _C_STATUS_LEN, " ", True)
			End Get
			Set(ByVal Value As String)
                _status = Value
            End Set
		End Property
	End Class
	''' <summary>
	''' Shares the WARPYCPresets layout and its numeric check on fy; only _ID and _DESC differ.
	''' </summary>
	Public Class WARPYHPresets
		Implements IWarrantPreset

		Public Sub New()
		End Sub

		''' <summary>
		''' Slices are taken at the same offsets as WARPYCPresets, and a string under 40 characters
		''' leaves this object unchanged.
		''' </summary>
		Public Function Parse(str As String) As WARPYHPresets
			If String.IsNullOrEmpty(str) Then
				Return New WARPYHPresets
			ElseIf str.Length < SIZE Then
                Return New WARPYHPresets
			Else
                RetainPresets = HPYesNoToBoolean(str.Substring(0, 1), True)                        'retainPresets
                _di = str.Substring(1, _C_DI_LEN)                                               '1-2
                _fy = str.Substring(3, _C_FY_LEN)                                               '3-4
                _WarrantFrom = str.Substring(7, _C_WARRANTFROM_LEN)                                               '7-8
                _WarrantTo = str.Substring(15, _C_WARRANTTO_LEN)                                               '15-8
                Dim dateHolder As Date
                dateHolder = getDateFromCCYYMMDDString(str.Substring(23, 8))                        '23-8
                _DateFrom = dateHolder
                dateHolder = getDateFromCCYYMMDDString(str.Substring(31, 8))                        '31-8
                _DateTo = dateHolder
                _status = str.Substring(39, _C_STATUS_LEN)                                               '39-1
                Return Me
			End If
		End Function
		Public Overrides Function ToString() As String
			Dim sb As New Text.StringBuilder(SIZE)
            sb.Append(BooleanToHPYesNo(RetainPresets, False))		                    '0
            sb.Append(di)											'1-2
            sb.Append(fy)											'3-4
            sb.Append(WarrantFrom)											'7-8
            sb.Append(WarrantTo)											'15-8
            sb.Append(getCCYYMMDDStringFromDate(_DateFrom))					'23-8
            sb.Append(getCCYYMMDDStringFromDate(_DateTo))					'31-8
            sb.Append(status)                       '39-1
            Return sb.ToString
		End Function
        Public Function ParsePreset(str As String) As IWarrantPreset Implements IWarrantPreset.ParsePreset
            Return Parse(str)
        End Function

        Private Const _ID As String = "WARPYH"
		Public ReadOnly Property ID() As String Implements IWarrantPreset.ID
			Get
				Return _ID
			End Get
		End Property

		Private Const _SIZE As Integer = 40
		Public ReadOnly Property SIZE() As Integer Implements IWarrantPreset.SIZE
			Get
				Return _SIZE
			End Get
		End Property
		
		Private Const _DESC As String = "WARPYH PRESETS"
		Public ReadOnly Property Description() As String Implements IWarrantPreset.Description
			Get
				Return _DESC
			End Get
		End Property
		
		Public Function ConvertToString() As String Implements IWarrantPreset.ConvertToString
			Return ToString()
		End Function
		
		''' <summary>
		''' Restores the user's di and fy from TELTANORClass, blank warrant bounds, default dates
		''' and status A.
		''' </summary>
		Public Sub ClearPreset() Implements IWarrantPreset.ClearPreset
			RetainPresets = True
			di = TELTANORClass.UserDiNo
            fy = Format(getFullYear(TELTANORClass.UserYear), "")
            WarrantFrom = Space(8)
            WarrantTo = Space(8)
            DateFrom = Nothing
            DateTo = Nothing
			status = "A"
		End Sub
		
		Private Const _C_DI_LEN As Integer = 2
		Private Const _C_FY_LEN As Integer = 4
        Private Const _C_WARRANTFROM_LEN As Integer = 8
        Private Const _C_WARRANTTO_LEN As Integer = 8
		Private Const _C_STATUS_LEN As Integer = 1

		Private _retainPresets As Boolean = True 'Always set to TRUE
		Public Property RetainPresets As Boolean
			Get
				Return _retainPresets
			End Get
			Set
				_retainPresets = Value
			End Set
		End Property

		Private _di As String = TELTANORClass.UserDiNo
		Public Property di() As String '1-2
			Get
				Return GetFixedLengthString(Trim(_di), _C_DI_LEN, "0", False)
			End Get
			Set(ByVal Value As String)
				_di = Value
			End Set
		End Property
		Private _fy As String = Format(getFullYear(TELTANORClass.UserYear), "")
		Public Property fy() As String '3-4
			Get
				' Non-numeric text, including an all-space slot, is written back as four spaces
				' rather than zero-filled.
				If Not IsNumeric(_fy) Then
					Return Space(_C_FY_LEN)
				Else
					Return GetFixedLengthString(Trim(_fy), _C_FY_LEN, "0", False)
				End If
			End Get
            Set(ByVal Value As String)
                _fy = Value
            End Set
		End Property
		Private _WarrantFrom As String = Space(8)
		Public Property WarrantFrom() As String '7-8
			Get
				Dim zResult As String
				' A blank value stays eight spaces; otherwise it is trimmed and fitted to eight
				' characters with 0 fill.
				If Trim(_WarrantFrom) = Nothing Then
					zResult = Space(8)
				Else
					zResult = GetFixedLengthString(Trim(_WarrantFrom), 8, "0", False)
				End If
				Return zResult
			End Get
            Set(ByVal Value As String)
                _WarrantFrom = Value
            End Set
		End Property
		Private _WarrantTo As String = Space(8)
		Public Property WarrantTo As String '15-8
			Get
				Dim zResult As String
				If Trim(_WarrantTo) = Nothing Then
					zResult = Space(8)
				Else
					zResult = GetFixedLengthString(Trim(_WarrantTo), 8, "0", False)
				End If
				Return zResult
			End Get
			Set
                _WarrantTo = Value
            End Set
		End Property

		Private _DateFrom As Date = Nothing
		Public Property DateFrom As Date  '23-8
			Get
				Return _DateFrom
			End Get
			Set
				_DateFrom = Value
			End Set
		End Property

		Private _DateTo As Date = Nothing
		Public Property DateTo() As Date '31-8
			Get
				Return _DateTo
			End Get
			Set(ByVal Value As Date)
				_DateTo = Value
			End Set
		End Property

		Private _status As String = "A"
		Public Property status As String '39-1
			Get
				Return GetFixedLengthString(Trim(_status), _C_STATUS_LEN, " ", True)
			End Get
			Set(ByVal Value As String)
                _status = Value
            End Set
		End Property
	End Class
	''' <summary>
	''' Same 40-character layout as WARAPCPresets, with no numeric check on fy.
	''' </summary>
	Public Class WARAPHPresets
		Implements IWarrantPreset

		Public Sub New()
		End Sub

		''' <summary>
		''' Empty input or input shorter than 40 characters returns a new default object and leaves
		''' this one unchanged.
		''' </summary>
		Public Function Parse(str As String) As WARAPHPresets
			If String.IsNullOrEmpty(str) Then
				Return New WARAPHPresets
			ElseIf str.Length < SIZE Then
                Return New WARAPHPresets
			Else
                RetainPresets = HPYesNoToBoolean(str.Substring(0, 1), True)                        'retainPresets
                _di = str.Substring(1, _C_DI_LEN)                                               '1-2
                _fy = str.Substring(3, _C_FY_LEN)                                               '3-4
                _WarrantFrom = str.Substring(7, _C_WARRANTFROM_LEN)                                               '7-8
                _WarrantTo = str.Substring(15, _C_WARRANTTO_LEN)                                               '15-8
                Dim dateHolder As Date
                dateHolder = getDateFromCCYYMMDDString(str.Substring(23, 8))                        '23-8
                _DateFrom = dateHolder
                dateHolder = getDateFromCCYYMMDDString(str.Substring(31, 8))                        '31-8
                _DateTo = dateHolder
                _status = str.Substring(39, _C_STATUS_LEN)                                               '39-1
                Return Me
			End If
		End Function
		Public Overrides Function ToString() As String
			Dim sb As New Text.StringBuilder(SIZE)
            sb.Append(BooleanToHPYesNo(RetainPresets, False))		                    '0
            sb.Append(di)											'1-2
            sb.Append(fy)											'3-4
            sb.Append(WarrantFrom)											'7-8
            sb.Append(WarrantTo)											'15-8
            sb.Append(getCCYYMMDDStringFromDate(_DateFrom))					'23-8
            sb.Append(getCCYYMMDDStringFromDate(_DateTo))					'31-8
            sb.Append(status)                       '39-1
            Return sb.ToString
		End Function
        Public Function ParsePreset(str As String) As IWarrantPreset Implements IWarrantPreset.ParsePreset
            Return Parse(str)
        End Function

        Private Const _ID As String = "WARAPH"
		Public ReadOnly Property ID() As String Implements IWarrantPreset.ID
			Get
				Return _ID
			End Get
		End Property

		Private Const _SIZE As Integer = 40
		Public ReadOnly Property SIZE() As Integer Implements IWarrantPreset.SIZE
			Get
				Return _SIZE
			End Get
		End Property
		
		Private Const _DESC As String = "WARAPH PRESETS"
		Public ReadOnly Property Description() As String Implements IWarrantPreset.Description
			Get
				Return _DESC
			End Get
		End Property
		
		Public Function ConvertToString() As String Implements IWarrantPreset.ConvertToString
			Return ToString()
		End Function
		
		''' <summary>
		''' Reads TELTANORClass values again at call time, as the other classes with this layout do.
		''' </summary>
		Public Sub ClearPreset() Implements IWarrantPreset.ClearPreset
			RetainPresets = True
			di = TELTANORClass.UserDiNo
            fy = Format(getFullYear(TELTANORClass.UserYear), "")
            WarrantFrom = Space(8)
            WarrantTo = Space(8)
            DateFrom = Nothing
            DateTo = Nothing
			status = "A"
		End Sub
		
		Private Const _C_DI_LEN As Integer = 2
		Private Const _C_FY_LEN As Integer = 4
        Private Const _C_WARRANTFROM_LEN As Integer = 8
        Private Const _C_WARRANTTO_LEN As Integer = 8
		Private Const _C_STATUS_LEN As Integer = 1

		Private _retainPresets As Boolean = True 'Always set to TRUE
		Public Property RetainPresets As Boolean
			Get
				Return _retainPresets
			End Get
			Set
				_retainPresets = Value
			End Set
		End Property

		Private _di As String = TELTANORClass.UserDiNo
		Public Property di As String '1-2
			Get
				Return GetFixedLengthString(Trim(_di), _C_DI_LEN, "0", False)
			End Get
			Set(ByVal Value As String)
				_di = Value
			End Set
		End Property
		''' <summary>
		''' getFullYear's result is assigned without the Format call that the other three classes
		''' with this layout use.
		''' </summary>
		Private _fy As String = getFullYear(TELTANORClass.UserYear)
		Public Property fy As String '3-4
			Get
				Return GetFixedLengthString(Trim(_fy), _C_FY_LEN, "0", False)
			End Get
            Set(ByVal Value As String)
                _fy = Value
            End Set
		End Property
		Private _WarrantFrom As String = Space(8)
		Public Property WarrantFrom As String '7-8
			Get
				Dim zResult As String
				' All-space or empty values stay eight spaces so a blank bound is not written as
				' zeros.
				If Trim(_WarrantFrom) = Nothing Then
					zResult = Space(8)
				Else
					zResult = GetFixedLengthString(Trim(_WarrantFrom), 8, "0", False)
				End If
				Return zResult
			End Get
            Set(ByVal Value As String)
                _WarrantFrom = Value
            End Set
		End Property
		Private _WarrantTo As String = Space(8)
		Public Property WarrantTo As String '15-8
			Get
				Dim zResult As String
				If Trim(_WarrantTo) = Nothing Then
					zResult = Space(8)
				Else
					zResult = GetFixedLengthString(Trim(_WarrantTo), 8, "0", False)
				End If
				Return zResult
			End Get
			Set
                _WarrantTo = Value
            End Set
		End Property

		Private _DateFrom As Date = Nothing
		Public Property DateFrom As Date  '23-8
			Get
				Return _DateFrom
			End Get
			Set
				_DateFrom = Value
			End Set
		End Property

		Private _DateTo As Date = Nothing
		Public Property DateTo As Date '31-8
			Get
				Return _DateTo
			End Get
			Set
				_DateTo = Value
			End Set
		End Property

		Private _status As String = "A"
		Public Property status As String '39-1
			Get
				' Fitted to one character with space fill so index 39 is always occupied.
				Return GetFixedLengthString(Trim(_status), _C_STATUS_LEN, " ", True)
			End Get
			Set
                _status = Value
            End Set
		End Property
	End Class

End Class
