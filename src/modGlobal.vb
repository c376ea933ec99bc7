' Holds application-wide state and helper routines shared by the forms: cached district and
' masterfile records, window layout and grid color settings, and conversions for SSNs, times,
' dates, numbers, yes/no flags, genders and vendor addresses. District records come from caches
' first and the server second. GetGLDSYSDistrictObject and GetDistrict check their dictionaries
' and call GlobalServerCalls.GetGLDSYSDistrict only on a miss, caching results that pass their
' checks. LoadDistrictDropdown reads _PERPAYDistrictsDictionary and UserSecurityManager, so that
' dictionary has to be filled before it runs, and it can end the application with End when
' districts or the logon district are missing. The control and menu walkers keep their results in
' Static lists that a reset flag restarts: a top-level call passes True and the recursion passes
' False.
Imports Microsoft.Win32
Imports GUILibraryManager
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Text
Imports ProcessXDS

Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORConstants
Imports TELTANORSystem.ConstantsAndStructures.AllConstants

Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases
Imports System.Windows.Forms
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.GUI.Controls.SharedClasses

Module modGlobal
    ''' <summary>
    ''' Win32 ShellExecute imported by its ANSI name, so the String arguments are marshalled as ANSI
    ''' text. Under the Win32 contract, the returned handle is a status value where anything above
    ''' 32 means success.
    ''' </summary>
    Public Declare Function ShellExecuteA Lib "shell32.dll" (ByVal hWnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As IntPtr

    ''' <summary>
    ''' Explicit values keep each mode's number fixed, so reordering or inserting members does not
    ''' change what a stored or compared integer means.
    ''' </summary>
    Public Enum Program_Modes
        Inspect = 0
        ChangeRecord = 1
        Add = 2
        Delete = 3
        Search = 4
    End Enum


    ''' <summary>
    ''' These module-level fields have one copy for the whole process, so every form that reads or
    ''' writes them shares the same value.
    ''' </summary>
    Friend __StopSearching As Boolean = False
    Friend __GlobalSecFlagResolved As Boolean = False
    Friend __GlobalSecurityFlag As String
    Friend Const MAX_EMPLOYEES As Integer = 5
    Friend ClearSettingsOnExit As Boolean
    Friend SettingsNumberOfRecentlyViewedEmployees As String
    Friend SettingsSaveEmployeeHistoryList As String
    Friend SettingsRecentlyViewedEmployeesManagerSavedBytesCount As String
    ''' <summary>
    ''' Nothing for a Date is Date.MinValue, not a null, so a test for an unset software date has to
    ''' compare against that value.
    ''' </summary>
    Friend __GlobalSoftwareDate As Date = Nothing
    Friend __SingleClick As Boolean = False
    Friend __XDSBusy As Boolean
    Friend __frmMainLocSize As String = ""
    Friend __frmMainSplitDist As String = ""
    Friend __frmWARPYHLocSize As String = ""
    Friend __frmWARPYHColWidths As String = ""
    ''' <summary>
    ''' Holds the same five colors as _HatchColors but is a separate array, so the working palette
    ''' can be changed while this one keeps the starting values.
    ''' </summary>
    Friend _DefaultHatchColors() As System.Drawing.Color =
         {Color.LightBlue,
          Color.LightGreen,
          Color.Orange,
          Color.LightPink,
          Color.Yellow}
    ''' <summary>
    ''' Color.FromArgb takes alpha first, so both colors here are fully opaque, with red, green and
    ''' blue following.
    ''' </summary>
    Friend _DefaultSearchGridAlernatingColor As Color = Color.FromArgb(255, 255, 255, 192) 'PaleYellow
    Friend _DefaultGridHighlightBackColor As Color = Color.FromArgb(255, 255, 224, 192) 'Skin
    Friend _DefaultGridHighlightForeColor As Color = Color.Maroon
    ''' <summary>
    ''' Working palette, built as its own array, so assigning its elements leaves
    ''' _DefaultHatchColors unchanged.
    ''' </summary>
    Friend _HatchColors() As System.Drawing.Color =
         {Color.LightBlue,
          Color.LightGreen,
          Color.Orange,
          Color.LightPink,
          Color.Yellow}

    ''' <summary>
    ''' Cache for GetGLDSYSDistrictObject. The key is the district number run through
    ''' GetFixedLengthString (length 3, fill '0') followed by the four-digit year from getFullYear,
    ''' and only records whose district and year match the request are stored.
    ''' </summary>
    Friend _GLDSYSDistrictDictionary As New Dictionary(Of String, GlobalServerCalls.GLDSYSDistrict)
    Friend _FieldMasterDictionary As New Dictionary(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever)

    Friend _booDistrictFound As Boolean = False
    Friend CurrentDistRecord As TELTANORSystem.Databases.GLDSYS.DISTRICT

    ''' <summary>
    ''' Module fields initialize in textual order, so this DataSet must stay declared above
    ''' _dtM_Field_Master. The table's initializer adds a table to it, and reversing the two would
    ''' call Tables.Add on Nothing when the module is first used.
    ''' </summary>
    Friend _dsMasterFiles As New DataSet("MasterFiles")
    Friend _dtM_Field_Master As DataTable = _dsMasterFiles.Tables.Add("M_Field_Master")

    Friend SettingsQuikPeekColumnOrderDictionary As New Dictionary(Of String, String)
    Friend SettingsQuikPeekColumnWidthDictionary As New Dictionary(Of String, String)
    Friend SettingsQuikPeekDimensionsDictionary As New Dictionary(Of String, String)
    Friend SettingsQuikPeekDataFormMappingDictionary As New Dictionary(Of String, String)

    ''' <summary>
    ''' LoadDistrictDropdown casts every value in _PERPAYDistrictsDictionary to PERPAY.DISTRICT, so
    ''' each entry must hold that type or the dropdown load throws InvalidCastException. The key,
    ''' not the record, is what the user's district security is checked against.
    ''' </summary>
    Friend _PayLocationsDictionary As New Dictionary(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever)
    Friend _PERPAYDistrictsDictionary As New Dictionary(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever)
    ''' <summary>
    ''' Filled only by GetDistrict, which stores each fetched record under its GlDiNo followed by
    ''' its YrNo, and looks records up by the Di argument it is given.
    ''' </summary>
    Private _GLDSYSDistrictRecordsDictionary As New Dictionary(Of String, TELTANORSystem.Databases.GLDSYS.DISTRICT)


    ''' <summary>
    ''' Rebuilds the combo from scratch: an optional blank item, an optional "00" item, then each
    ''' district in _PERPAYDistrictsDictionary that passes the filters, and finally selects the item
    ''' whose tag begins with the logon district. Both failure paths show a critical message and run
    ''' End. End stops the whole process at once, without running Finally blocks or disposing
    ''' objects, so the caller never gets control back in those cases.
    ''' </summary>
    Friend Sub LoadDistrictDropdown(ByRef cboDistricts As TELTANORComboBox,
                                    Optional ByVal IncludeDistrict00 As Boolean = False,
                                    Optional ByVal IncludeBlank As Boolean = False,
                                    Optional ByVal BlankText As String = "  ")
        Dim strDistrict As String = Nothing, strError As New StringBuilder
        Dim oLI As TELTANORSystem.GUI.Controls.SharedClasses.TELTANORListItem
        With cboDistricts
            .Items.Clear()
            If IncludeBlank Then
                ' The blank item uses BlankText as both its text and its tag, and that tag is
                ' still examined by the selection loop below.
                oLI = New SharedClasses.TELTANORListItem(BlankText, BlankText)
                .Items.Add(oLI)
            End If
            If IncludeDistrict00 = True Then
                oLI = New SharedClasses.TELTANORListItem("00", "00")
                .Items.Add(oLI)
            End If
            For Each districtEntry As KeyValuePair(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever) In _PERPAYDistrictsDictionary
                strDistrict = CType(districtEntry.Value, TELTANORSystem.Databases.PERPAY.DISTRICT).No
                ' CInt throws on a non-numeric district number. AndAlso short-circuits, so the
                ' security and duplicate checks run only for non-zero districts. District 00 never
                ' comes from the loop; it appears only through IncludeDistrict00. The security
                ' check uses the dictionary key, while the item shown uses the record's No value.
                If (CInt(strDistrict) <> 0) AndAlso
                   (UserSecurityManager.IsDistrictAllowed(districtEntry.Key)) AndAlso
                   (Not .Items.Contains(strDistrict)) Then
                    oLI = New SharedClasses.TELTANORListItem(strDistrict, strDistrict)
                    .Items.Add(oLI)
                End If
            Next
            ' The tested counts describe a list that holds only the "00" item, or nothing at all,
            ' after the district loop.
            If ((IncludeDistrict00 AndAlso .Items.Count = 1) OrElse (Not IncludeDistrict00 AndAlso .Items.Count = 0)) Then
                strError.AppendLine("Your system is not configured correctly to view employee data.")
                strError.AppendLine()
                strError.AppendLine("Specific cause: District masterfile couldn't be retrieved")
                MsgBox(strError.ToString, MsgBoxStyle.Critical, "Loading Districts Dropdown")
                End
            End If
            ' Selection compares the first two characters of each tag with TELTANORClass.UserDiNo,
            ' so a tag "05" matches a UserDiNo of "05". The first match sets SelectedIndex and
            ' leaves the Sub, so reaching the check below means no item matched.
            Dim Index As Integer = -1
            Dim TELTANORItem As TELTANORListItem
            For MyCount As Integer = 0 To .Items.Count - 1
                TELTANORItem = TryCast(.Items.Item(MyCount), TELTANORListItem)
                If TELTANORItem IsNot Nothing AndAlso TELTANORItem.ListItemTag IsNot Nothing AndAlso Mid(TELTANORItem.ListItemTag.ToString(), 1, 2) = TELTANORClass.UserDiNo Then
                    .SelectedIndex = MyCount : Index = MyCount
                    Exit Sub
                End If
            Next
            If Index < 0 Then
                strError.AppendLine("Your system is not configured correctly to view data.")
                strError.AppendLine()
                strError.AppendLine("Specific cause: Logon district not found in masterfile records")
                MsgBox(strError.ToString, MsgBoxStyle.Critical, "Loading Districts Dropdown")
                End
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns name and address corresponding to the vendor and address number. If number is zero, then the primary name 
    ''' and address is returned. If a valid remit name/address record is not found or the blankifnoremit argument is raised,
    ''' then an empty string is returned.
    ''' </summary>
    ''' <param name="vendor">The vendor whose AP remit nameand address is returned</param>
    ''' <param name="AddrNo">Indicates whether primary remit adress or one of the alternate ones is to be returned</param>
    ''' <param name="BlankIfNoRemit">Indicates that blank is to be returned if there is no remit nane and address</param>
    ''' <remarks>When resolving to a primary remit address, if the primary remit address 1 field is blank or all the 
    ''' fields of the primary remit address record is empty, this function returns the vendor primary name and address 
    ''' (if the blankifnoremit argument is false.</remarks>
    Public Function ResolvedRemitNameAndAddress(ByVal vendor As VendorInfo, ByVal AddrNo As String, ByVal Optional BlankIfNoRemit As Boolean = False) As String
        ' Builds a multi-line name and address block from a VendorInfo. The fields start as the
        ' vendor's primary data, or empty with BlankIfNoRemit, and then remit data replaces the
        ' name and the address block separately. The result always begins with the trimmed name
        ' and a line break, so when nothing is filled it is a single line break rather than an
        ' empty string.
        Dim Name As String = ""
        Dim Address1 As String = ""
        Dim Address2 As String = ""
        Dim Address3 As String = ""
        Dim City As String = ""
        Dim State As String = ""
        Dim Zipcode As String = ""
        Dim strA As New System.Text.StringBuilder
        Dim addtlAddress As VendorInfo.AddlAddressRecord = Nothing
        Dim AddrNumberInt As Integer
        ' A non-numeric number falls back to "00", the primary remit record. A numeric one is
        ' trimmed and passed through GetFixedLengthString with length 2 and '0' as the fill before
        ' it is compared with AddrNumber as a string.
        If Not IsNumeric(AddrNo) Then AddrNo = "00" Else AddrNo = GetFixedLengthString(AddrNo.Trim, 2, "0"c, False)
        AddrNumberInt = CInt(AddrNo)
        With vendor

            ' Pre-filling with primary data is what makes the primary name and address the
            ' fallback whenever remit data is blank or no additional address matches.
            If Not BlankIfNoRemit Then
                Name = ._SearchData.VendorName
                Address1 = ._SearchData.VendorAddress1
                Address2 = ._SearchData.VendorAddress2
                Address3 = ._SearchData.VendorAddress3
                City = ._SearchData.VendorCity
                State = ._SearchData.VendorState
                Zipcode = ._SearchData.VendorZipcode
            End If
            ' Number 0 takes the remit name if it is non-blank. Independently, it takes the whole
            ' remit address block if any of its six fields has text. All six are copied together,
            ' so remit and primary address lines are never mixed. Example: a non-blank remit name
            ' with all remit address fields blank yields the remit name over the primary address.
            If AddrNumberInt = 0 Then 'search remit name and address
                If Not BlankStringValue(._SearchData.RemitName) Then
                    Name = ._SearchData.RemitName
                End If
                If Trim(._SearchData.RemitAddress1 & ._SearchData.RemitAddress2 & ._SearchData.RemitAddress3 &
                      ._SearchData.RemitCity & ._SearchData.RemitState &
                      ._SearchData.RemitZipcode) <> "" Then
                    Address1 = ._SearchData.RemitAddress1
                    Address2 = ._SearchData.RemitAddress2
                    Address3 = ._SearchData.RemitAddress3
                    City = ._SearchData.RemitCity
                    State = ._SearchData.RemitState
                    Zipcode = ._SearchData.RemitZipcode
                End If

            Else
                ' Other numbers use the first entry in _AddlAddressData that has a non-blank
                ' VendorName and an AddrNumber equal to the normalized AddrNo. If none matches,
                ' the primary (or blank) values are kept.
                For Each address In ._AddlAddressData
                    If Not BlankStringValue(address.VendorName) Then
                        If address.AddrNumber = AddrNo Then
                            addtlAddress = address
                            If Not BlankStringValue(addtlAddress.VendorName) Then
                                Name = addtlAddress.VendorName
                            End If
                            ' A matching entry whose six address fields are all blank contributes
                            ' only its name. Exit For stops the search, so later entries with the
                            ' same number are ignored.
                            If Trim(addtlAddress.VendorAddress1 & addtlAddress.VendorAddress2 &
                                     addtlAddress.VendorAddress3 & addtlAddress.VendorCity &
                                    addtlAddress.VendorState & addtlAddress.VendorZipcode) = "" Then Exit For
                            Address1 = addtlAddress.VendorAddress1
                            Address2 = addtlAddress.VendorAddress2
                            Address3 = addtlAddress.VendorAddress3
                            City = addtlAddress.VendorCity
                            State = addtlAddress.VendorState
                            Zipcode = addtlAddress.VendorZipcode
                            Exit For
                        End If
                    End If
                Next
            End If
        End With

        ' Layout: the name line, then each non-blank address line, then city, ", " and state, and
        ' a space plus zip on a last line with no trailing break. Example: City "AAA", State "BB"
        ' and Zip "11111" give "AAA, BB 11111". A blank city with a state present makes that line
        ' start with ", ".
        strA.AppendLine(Name.Trim)
        If Not BlankStringValue(Address1) Then strA.AppendLine(Address1.Trim)
        If Not BlankStringValue(Address2) Then strA.AppendLine(Address2.Trim)
        If Not BlankStringValue(Address3) Then strA.AppendLine(Address3.Trim)
        If Not BlankStringValue(City) Then strA.Append(City.Trim)
        If Not BlankStringValue(State) Then strA.Append(", " & State.Trim)
        If Not BlankStringValue(Zipcode) Then strA.Append(" " & Zipcode.Trim)
        Return strA.ToString
    End Function

    ''' <summary>
    ''' Returns name and address corresponding to the vendor and address number. If number is zero, then the primary name 
    ''' and address is returned. If a valid remit name/address record is not found or the blankifnoremit argument is raised,
    ''' then an empty string is returned.
    ''' </summary>
    ''' <param name="vendor">The vendor whose AP remit nameand address is returned</param>
    ''' <param name="addresses">The array of additional addresses from which the AP remit address is obtained</param>
    ''' <param name="AddrNo">Indicates whether primary remit adress or one of the alternate ones is to be returned</param>
    ''' <param name="BlankIfNoRemit">Indicates that blank is to be returned if there is no remit nane and address</param>
    ''' <remarks>When resolving to a primary remit address, if the primary remit address 1 field is blank or all the 
    ''' fields of the primary remit address record is empty, this function returns the vendor primary name and address 
    ''' (if the blankifnoremit argument is false.</remarks>
    Public Function ResolvedRemitNameAndAddress(ByVal vendor As TELTANORSystem.Databases.GLDSYS.VENDOR, ByVal addresses() As GlobalServerCalls.VendorAddtlAddressRecord, ByVal AddrNo As String, ByVal Optional BlankIfNoRemit As Boolean = False) As String
        ' Same resolution as the VendorInfo overload, reading the GLDSYS VENDOR record's primary
        ' fields (Name, Addr1 and so on) and remit fields (Rname, Raddr1 and so on) and searching
        ' the given array for additional addresses. The result again always starts with the
        ' trimmed name and a line break.
        Dim Name As String = ""
        Dim Address1 As String = ""
        Dim Address2 As String = ""
        Dim Address3 As String = ""
        Dim City As String = ""
        Dim State As String = ""
        Dim Zipcode As String = ""
        Dim strA As New System.Text.StringBuilder
        Dim addtlAddress As New GlobalServerCalls.VendorAddtlAddressRecord
        Dim AddrNumberInt As Integer
        ' Unlike the VendorInfo overload, AddrNo is not padded here, so a non-zero number must
        ' already equal VendorAddressNumber character for character.
        If Not IsNumeric(AddrNo) Then AddrNo = "00"
        AddrNumberInt = CInt(AddrNo)
        If Not BlankIfNoRemit Then
            Name = vendor.Name
            Address1 = vendor.Addr1
            Address2 = vendor.Addr2
            Address3 = vendor.Addr3
            City = vendor.City
            State = vendor.State
            Zipcode = vendor.Zip
        End If
        ' The array is not touched on this branch, so addresses may be Nothing when AddrNo is 0.
        If AddrNumberInt = 0 Then 'search remit name and address
            If Not BlankStringValue(vendor.Rname) Then
                Name = vendor.Rname
            End If
            If Trim(vendor.Raddr1 & vendor.Raddr2 & vendor.Raddr3 &
                  vendor.Rcity & vendor.Rstate &
                  vendor.Rzip) <> "" Then
                Address1 = vendor.Raddr1
                Address2 = vendor.Raddr2
                Address3 = vendor.Raddr3
                City = vendor.Rcity
                State = vendor.Rstate
                Zipcode = vendor.Rzip
            End If

        Else
            ' Reading addresses.Length needs a non-Nothing array whenever AddrNo is non-zero. The
            ' first entry with a non-blank name and an equal number wins, and an entry with an
            ' all-blank address supplies only its name and ends the search.
            For idx As Integer = 0 To addresses.Length - 1
                Dim address As GlobalServerCalls.VendorAddtlAddressRecord = addresses(idx)
                If Not BlankStringValue(address.VendorName) Then
                    If address.VendorAddressNumber = AddrNo Then
                        addtlAddress = address
                        If Not BlankStringValue(addtlAddress.VendorName) Then
                            Name = addtlAddress.VendorName
                        End If
                        If Trim(addtlAddress.VendorAddress1 & addtlAddress.VendorAddress2 &
                                 addtlAddress.VendorAddress3 & addtlAddress.VendorCity &
                                addtlAddress.VendorState & addtlAddress.VendorZIP) = "" Then Exit For
                        Address1 = addtlAddress.VendorAddress1
                        Address2 = addtlAddress.VendorAddress2
                        Address3 = addtlAddress.VendorAddress3
                        City = addtlAddress.VendorCity
                        State = addtlAddress.VendorState
                        Zipcode = addtlAddress.VendorZIP
                        Exit For
                    End If
                End If
            Next
        End If
        strA.AppendLine(Name.Trim)
        If Not BlankStringValue(Address1) Then strA.AppendLine(Address1.Trim)
        If Not BlankStringValue(Address2) Then strA.AppendLine(Address2.Trim)
        If Not BlankStringValue(Address3) Then strA.AppendLine(Address3.Trim)
        If Not BlankStringValue(City) Then strA.Append(City.Trim)
        If Not BlankStringValue(State) Then strA.Append(", " & State.Trim)
        If Not BlankStringValue(Zipcode) Then strA.Append(" " & Zipcode.Trim)
        Return strA.ToString

    End Function

    ''' <summary>
    ''' Returns name and address corresponding to the vendor and address number. If number is zero, then the primary name 
    ''' and address is returned. If a valid remit name/address record is not found or the blankifnoremit argument is raised,
    ''' then an empty string is returned.
    ''' </summary>
    ''' <param name="vendor">The vendor whose AP remit nameand address is returned</param>
    ''' <param name="addresses">The dictionary of additional addresses from which the AP remit address is obtained</param>
    ''' <param name="AddrNo">Indicates whether primary remit adress or one of the alternate ones is to be returned</param>
    ''' <param name="BlankIfNoRemit">Indicates that blank is to be returned if there is no remit nane and address</param>
    ''' <remarks>When resolving to a primary remit address, if the primary remit address 1 field is blank or all the 
    ''' fields of the primary remit address record is empty, this function returns the vendor primary name and address 
    ''' (if the blankifnoremit argument is false.</remarks>
    Public Function ResolvedRemitNameAndAddress(ByVal vendor As TELTANORSystem.Databases.GLDSYS.VENDOR, ByVal addresses As Dictionary(Of String, GlobalServerCalls.VendorAddtlAddressRecord), ByVal AddrNo As String, ByVal Optional BlankIfNoRemit As Boolean = False) As String
        ' Dictionary variant of the remit resolver: the additional address is found by looking
        ' AddrNo up as a key, and the record's own VendorAddressNumber must also equal that key
        ' before its data is used. Unlike the array and VendorInfo variants, a record is not
        ' skipped for having a blank VendorName; its name is simply not applied.
        Dim Name As String = ""
        Dim Address1 As String = ""
        Dim Address2 As String = ""
        Dim Address3 As String = ""
        Dim City As String = ""
        Dim State As String = ""
        Dim Zipcode As String = ""
        Dim strA As New System.Text.StringBuilder
        Dim addtlAddress As New GlobalServerCalls.VendorAddtlAddressRecord
        Dim AddrNumberInt As Integer
        ' AddrNo is not padded, so it must be spelled exactly like the dictionary keys.
        If Not IsNumeric(AddrNo) Then AddrNo = "00"
        AddrNumberInt = CInt(AddrNo)
        If Not BlankIfNoRemit Then
            Name = vendor.Name
            Address1 = vendor.Addr1
            Address2 = vendor.Addr2
            Address3 = vendor.Addr3
            City = vendor.City
            State = vendor.State
            Zipcode = vendor.Zip
        End If
        If AddrNumberInt = 0 Then 'search remit name and address
            If Not BlankStringValue(vendor.Rname) Then
                Name = vendor.Rname
            End If
            If Trim(vendor.Raddr1 & vendor.Raddr2 & vendor.Raddr3 &
                  vendor.Rcity & vendor.Rstate &
                  vendor.Rzip) <> "" Then
                Address1 = vendor.Raddr1
                Address2 = vendor.Raddr2
                Address3 = vendor.Raddr3
                City = vendor.Rcity
                State = vendor.Rstate
                Zipcode = vendor.Rzip
            End If

        ElseIf addresses.ContainsKey(AddrNo) Then
            addtlAddress = addresses(AddrNo)
            If addtlAddress.VendorAddressNumber = AddrNo Then
                If Not BlankStringValue(addtlAddress.VendorName) Then
                    Name = addtlAddress.VendorName
                End If
                ' The address block is copied only when at least one of its six fields has text,
                ' which gives the same outcome as the Exit For in the array variant.
                If Trim(addtlAddress.VendorAddress1 & addtlAddress.VendorAddress2 &
                         addtlAddress.VendorAddress3 & addtlAddress.VendorCity &
                        addtlAddress.VendorState & addtlAddress.VendorZIP) <> "" Then
                    Address1 = addtlAddress.VendorAddress1
                    Address2 = addtlAddress.VendorAddress2
                    Address3 = addtlAddress.VendorAddress3
                    City = addtlAddress.VendorCity
                    State = addtlAddress.VendorState
                    Zipcode = addtlAddress.VendorZIP
                End If
            End If
        End If

        strA.AppendLine(Name.Trim)
        If Not BlankStringValue(Address1) Then strA.AppendLine(Address1.Trim)
        If Not BlankStringValue(Address2) Then strA.AppendLine(Address2.Trim)
        If Not BlankStringValue(Address3) Then strA.AppendLine(Address3.Trim)
        If Not BlankStringValue(City) Then strA.Append(City.Trim)
        If Not BlankStringValue(State) Then strA.Append(", " & State.Trim)
        If Not BlankStringValue(Zipcode) Then strA.Append(" " & Zipcode.Trim)
        Return strA.ToString
    End Function

    ''' <summary>
    ''' This function returns the primary name and address of the vendor record. In the remit address record of the input vendor
    ''' record is populated, it is ignored.
    ''' </summary>
    ''' <param name="vendor">Vendor object that contains data to be formatted</param>
    Public Function ResolvedVendorPrimaryNameAndAddress(ByVal vendor As VendorInfo) As String
        ' Formats the primary name and address in the same layout as the remit resolvers, ignoring
        ' remit and additional-address data. The name line is appended before the address fields
        ' are read, so it is always first and always followed by a line break.
        Dim Name As String = ""
        Dim Address1 As String = ""
        Dim Address2 As String = ""
        Dim Address3 As String = ""
        Dim City As String = ""
        Dim State As String = ""
        Dim Zipcode As String = ""
        Dim strA As New System.Text.StringBuilder
        With vendor
            Name = ._SearchData.VendorName
            strA.AppendLine(Name.Trim)
            Address1 = ._SearchData.VendorAddress1
            Address2 = ._SearchData.VendorAddress2
            Address3 = ._SearchData.VendorAddress3
            City = ._SearchData.VendorCity
            State = ._SearchData.VendorState
            Zipcode = ._SearchData.VendorZipcode
        End With
        If Not BlankStringValue(Address1) Then strA.AppendLine(Address1.Trim)
        If Not BlankStringValue(Address2) Then strA.AppendLine(Address2.Trim)
        If Not BlankStringValue(Address3) Then strA.AppendLine(Address3.Trim)
        If Not BlankStringValue(City) Then strA.Append(City.Trim)
        If Not BlankStringValue(State) Then strA.Append(", " & State.Trim)
        If Not BlankStringValue(Zipcode) Then strA.Append(" " & Zipcode.Trim)
        Return strA.ToString

    End Function

    ''' <summary>
    ''' This function returns the primary name and address of the vendor record. In the remit address record of the input vendor
    ''' record is populated, it is ignored.
    ''' </summary>
    ''' <param name="vendor">Vendor object that contains data to be formatted</param>
    Public Function ResolvedVendorPrimaryNameAndAddress(ByVal vendor As TELTANORSystem.Databases.GLDSYS.VENDOR) As String
        ' GLDSYS VENDOR counterpart of the VendorInfo version; it reads Name, Addr1 to Addr3,
        ' City, State and Zip and produces the same layout.
        Dim Name As String = ""
        Dim Address1 As String = ""
        Dim Address2 As String = ""
        Dim Address3 As String = ""
        Dim City As String = ""
        Dim State As String = ""
        Dim Zipcode As String = ""
        Dim strA As New System.Text.StringBuilder
        Name = vendor.Name
        strA.AppendLine(Name.Trim)
        Address1 = vendor.Addr1
        Address2 = vendor.Addr2
        Address3 = vendor.Addr3
        City = vendor.City
        State = vendor.State
        Zipcode = vendor.Zip
        If Not BlankStringValue(Address1) Then strA.AppendLine(Address1.Trim)
        If Not BlankStringValue(Address2) Then strA.AppendLine(Address2.Trim)
        If Not BlankStringValue(Address3) Then strA.AppendLine(Address3.Trim)
        If Not BlankStringValue(City) Then strA.Append(City.Trim)
        If Not BlankStringValue(State) Then strA.Append(", " & State.Trim)
        If Not BlankStringValue(Zipcode) Then strA.Append(" " & Zipcode.Trim)
        Return strA.ToString

    End Function

    ''' <summary>
    ''' Returns the GLDSYS district record for a district and fiscal year, serving repeated requests
    ''' from _GLDSYSDistrictDictionary. On a miss it asks the server. The record is cached only when
    ''' its GlDiNo and YrNo describe what was asked for, but it is returned either way, so a
    ''' mismatched or Nothing result is fetched again on the next call.
    ''' </summary>
    Friend Function GetGLDSYSDistrictObject(ByVal distNumber As String, ByVal FY As String) As GlobalServerCalls.GLDSYSDistrict
        ' The year goes through getFullYear, so an FY of "23" and one of "2023" build the same
        ' key.
        Dim key As String = GetFixedLengthString(distNumber, 3, "0"c, False) & getFullYear(FY)
        If _GLDSYSDistrictDictionary IsNot Nothing Then
            With _GLDSYSDistrictDictionary
                If .ContainsKey(key) Then Return _GLDSYSDistrictDictionary(key)
            End With
        End If

        Dim theFY7District As GlobalServerCalls.GLDSYSDistrict = GlobalServerCalls.GetGLDSYSDistrict(EntryPoint._MySocketProxy, distNumber, FY)
        If theFY7District IsNot Nothing Then
            Dim divNum As Integer
            Dim requestedNum As Integer

            ' Both district numbers are compared as integers, so different zero padding, such as
            ' "5" and "005", still counts as a match. Years are compared after getFullYear so that
            ' two- and four-digit forms agree. A non-numeric district on either side prevents
            ' caching.
            If Integer.TryParse(theFY7District.Value.GlDiNo, divNum) AndAlso
                Integer.TryParse(distNumber, requestedNum) AndAlso
                getFullYear(FY) = getFullYear(theFY7District.Value.YrNo) AndAlso
                divNum = requestedNum Then

                _GLDSYSDistrictDictionary.Add(key, theFY7District)
            End If
        End If

        Return theFY7District
    End Function

    ''' <summary>
    ''' Returns a string that reflects time elapsed as captured by the stopwatch
    ''' </summary>
    ''' <param name="SW">Stopwatch object having the elapsed time</param>
    ''' <returns>A string indicating the elapsed time</returns>
    ''' <remarks>The stopwatch is assumed to have been started by the caller</remarks>
    Friend Function ShowStopWatch(ByVal SW As Stopwatch, Optional ByVal Precision As Integer = 4) As String
        ' Builds a label from the stopwatch's elapsed milliseconds divided by 1000. The leading
        ' and trailing spaces are part of the result, so it can be appended straight into other
        ' text.
        Dim ms As Integer = CInt(SW.ElapsedMilliseconds)
        Dim theString As String = ""
        Try
            ' Precision outside 0 to 4 becomes 4. The inner String.Format builds the format item,
            ' so Precision 2 gives "{0:F2}" and 1234 ms renders as " (SW:1.23) ". The / operator
            ' divides as floating point, so the fraction is kept.
            If Precision < 0 Or Precision > 4 Then Precision = 4
            theString = " (SW:" & String.Format("{0:F" & String.Format("{0:0}", Precision) & "}", ms / 1000) & ") "
        Catch ex As Exception
            theString = ""
        End Try
        Return theString
    End Function

    ''' <summary>
    ''' Nothing passes through as Nothing and blank text as "". Anything already holding a dash is
    ''' returned untouched, so formatting an already formatted value leaves it as it is.
    ''' </summary>
    Friend Function FormatSSN(ByVal ssn As String) As String
        If ssn Is Nothing Then Return Nothing
        If ssn.Trim = "" Then Return ""
        If ssn.Contains("-") Then Return ssn

        Dim formattedSSN As New System.Text.StringBuilder

        'Sanitize ssn if it is 10 digit
        If (ssn.Length = 10) Then ssn = Mid(ssn, 2)


        ' A 10-character value has already lost its first character above. Mid tolerates short
        ' input, so "123456789" becomes "123-45-6789", while "12345" becomes "123-45-" without an
        ' exception.
        formattedSSN.Append(Mid(ssn, 1, 3)) 'First 3 digits
        formattedSSN.Append("-")
        formattedSSN.Append(Mid(ssn, 4, 2)) 'Next 2 digits
        formattedSSN.Append("-")
        formattedSSN.Append(Mid(ssn, 6, 4)) 'Last 4 digits

        Return formattedSSN.ToString
    End Function

    ''' <summary>
    ''' Removes every dash, so "123-45-6789" becomes "123456789"; Nothing is returned as Nothing.
    ''' </summary>
    Friend Function UnformatSSN(ByVal formattedValue As String) As String
        If formattedValue Is Nothing Then Return Nothing
        Return Replace(formattedValue, "-", "")
    End Function

    ''' <summary>
    ''' Dashes and surrounding spaces are removed before the test, so "123-45-6789" and " 123456789
    ''' " both pass. What remains must be numeric and exactly nine characters long.
    ''' </summary>
    Friend Function IsSSN(ByVal Value As String) As Boolean
        If Value Is Nothing Then Return False
        Dim ssn As String

        ssn = Trim(Replace(Value, "-", ""))

        Return IsNumeric(ssn) AndAlso ssn.Length = 9
    End Function

    ''' <summary>
    ''' Formats an employee's SSN for display according to the 11th character of the user's GETEMX
    ''' security setting. If that lookup throws, the option stays Nothing and falls to the unmasked
    ''' Case Else.
    ''' </summary>
    Friend Function GetMaskedSSN_GETEMX(ByVal E As WarrantManager.WarrantRecord) As String
        Dim formattedSSN As String
        Dim maskOption As String = Nothing

        Try
            maskOption = Mid(UserSecurityManager.SecuritySettings("GETEMX"), 11, 1)
        Catch ex As Exception

        End Try

        Select Case maskOption
            ' L and R produce the same plain formatting as the default branch.
            Case "L", "R"
                formattedSSN = FormatSSN(E.Value.Ssn)

            Case "B"
                ' Eleven spaces, the same length as a formatted SSN such as "123-45-6789".
                formattedSSN = Space(11)

            ' A digit n zeroes the first n digits before formatting: option "5" turns "123456789"
            ' into "000006789" and then "000-00-6789". The Mid statement overwrites characters in
            ' place and never changes the string's length, so "9" zeroes all nine digits.
            Case "1", "2", "3", "4", "5", "6", "7", "8", "9"
                formattedSSN = E.Value.Ssn 'This is NOT formatted
                'Sanitize ssn if it is 10 digit
                If (formattedSSN.Length = 10) Then formattedSSN = Mid(formattedSSN, 2)
                Dim maskedCharsCount As Integer = 0
                Integer.TryParse(maskOption, maskedCharsCount)
                Mid(formattedSSN, 1, maskedCharsCount) = New String("0"c, maskedCharsCount)
                formattedSSN = FormatSSN(formattedSSN)

            Case Else 'No masking
                formattedSSN = FormatSSN(E.Value.Ssn)

        End Select

        Return formattedSSN

    End Function

    ''' <summary>
    ''' Expands a year to four digits. Four-character input is returned as is; otherwise values
    ''' above 49 get "19" and the rest get "20", so "50" gives "1950" and "49" gives "2049". Blank
    ''' or non-numeric input returns Nothing, and so does Nothing, since VB's Trim turns it into an
    ''' empty string.
    ''' </summary>
    Friend Function getFullYear(ByVal value As String) As String
        If String.IsNullOrEmpty(Trim(value)) Then Return Nothing
        If value.Length = 4 Then Return value
        Try
            If CInt(value) > 49 Then Return "19" & value
            Return "20" & value
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Removes leading zeros by converting to an integer and back, so "007" gives "7", and "0"
    ''' stays "0" because of the 0 in the mask. Input that CInt can't convert returns Nothing.
    ''' </summary>
    Friend Function ProcessSiteNumber(value As String) As String
        Try
            Return Format(CInt(value), "#0")
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Only a "$" in the very first position is removed. The rest is parsed with Double.TryParse
    ''' under the current culture, which accepts thousands separators, so "$1,234.50" gives 1234.5.
    ''' A space before the "$", or any other unparsable text, gives 0.
    ''' </summary>
    Public Function ExtractNumericAmountFromDollarAmount(dollarAmt As String) As Double
        If String.IsNullOrEmpty(Trim(dollarAmt)) Then Return 0

        Dim dblAmount As Double = 0.00
        If dollarAmt.Substring(0, 1) = "$" Then
            dollarAmt = dollarAmt.Substring(1)
        End If

        Double.TryParse(dollarAmt, dblAmount)
        Return dblAmount
    End Function

#Region "Copied from frmMainB2_F5"

    ''' <summary>
    ''' Starts the report menu program with Shell, which returns without waiting and by default
    ''' opens the program minimized with focus. The port argument is "29", then the third digit of
    ''' the trimmed port number, then "28", so port 10500 gives PORT=29528. Str puts a leading space
    ''' before positive numbers, which is why Trim comes first.
    ''' </summary>
    Public Sub LaunchReport()
        Shell(TELTANORGlobal.TELTANORPathEXE & "\qsscontrolcenter\qssjobmenu.exe PORT=29" & Mid(Trim(Str(TELTANORClass.Port)), 3, 1) & "28, SID=" & TELTANORClass.SessionID & ", MENUGROUP=FINRGLR, LEVEL=2, TITLE= Finance Reports ")
    End Sub

#End Region

    ''' <summary>
    ''' GetSoftwareDate fills GlobalServerCalls.GlobalSoftwareDateFrom and GlobalSoftwareDateTo,
    ''' which are read straight after, so the call must come before the reads, and the values
    ''' reflect the most recent request. Both ends of the range are inclusive. Blank or non-numeric
    ''' years return False before GetSoftwareDate is called.
    ''' </summary>
    Public Function IsDateInFiscalYear(ByVal year As String, ByVal d As DateTime) As Boolean
        If String.IsNullOrEmpty(Trim(year)) Then Return False

        If Not IsNumeric(year) Then Return False

        GlobalServerCalls.GetSoftwareDate(year)
        Dim closingEndDate As DateTime = GlobalServerCalls.GlobalSoftwareDateTo
        Dim openingBeginDate As DateTime = GlobalServerCalls.GlobalSoftwareDateFrom

        Return d >= openingBeginDate And d <= closingEndDate
    End Function

    ''' <summary>
    ''' Requests the date range for d's calendar year, then picks a two-digit fiscal year. A date
    ''' inside the range gives the closing year, a date after it gives the year after the closing
    ''' year, and a date before it gives the opening year. Example: with a range closing in 2024, a
    ''' date inside it gives "24" and a date after it gives "25".
    ''' </summary>
    Public Function GetFiscalYear(ByVal d As DateTime) As String
        GlobalServerCalls.GetSoftwareDate(d.Year.ToString)
        Dim closingEndDate As DateTime = GlobalServerCalls.GlobalSoftwareDateTo
        Dim openingBeginDate As DateTime = GlobalServerCalls.GlobalSoftwareDateFrom

        If d > closingEndDate Then
            Return Mid((closingEndDate.Year + 1).ToString, 3, 2)
        ElseIf d < openingBeginDate Then
            Return Mid(openingBeginDate.Year.ToString, 3, 2)
        Else
            Return Mid(closingEndDate.Year.ToString, 3, 2)
        End If
    End Function

    ''' <summary>
    ''' Delegates to TELTANORFormPrinter.PrintForm with both flags set to True.
    ''' </summary>
    Public Sub PrintForm(ByVal theForm As Form)
        TELTANORFormPrinter.PrintForm(theForm, True, True)
    End Sub


#Region " Enumerations "


    ''' <summary>
    ''' Case-insensitive: "Y", "YES", "T" and "TRUE" give True, and everything else, including
    ''' Nothing, gives False. The text is not trimmed, so " Y" is False.
    ''' </summary>
    Public Function HPYesNoToBoolean(ByVal YesNo As String) As Boolean

        If YesNo Is Nothing Then Return False

        Select Case UCase(YesNo)
            Case "Y", "YES", "T", "TRUE"
                Return True
            Case Else
                Return False
        End Select

    End Function


    ''' <summary>
    ''' Blank, whitespace-only or Nothing input returns defaultResponse instead of False. Any other
    ''' text follows the same table as the one-argument overload.
    ''' </summary>
    Public Function HPYesNoToBoolean(ByVal YesNo As String, ByVal defaultResponse As Boolean) As Boolean

        If String.IsNullOrEmpty(Trim(YesNo)) Then Return defaultResponse

        Select Case UCase(YesNo)
            Case "Y", "YES", "T", "TRUE"
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Inverse of HPYesNoToBoolean: True gives "Y", and False gives either "N" or a single space,
    ''' depending on useSpaceForFalse.
    ''' </summary>
    Public Function BooleanToHPYesNo(ByVal b As Boolean, Optional ByVal useSpaceForFalse As Boolean = False) As String
        If b Then Return "Y"
        If useSpaceForFalse Then Return Space(1)
        Return "N"
    End Function

    Public Function Integer2String(ByVal theInt As Integer) As String
        Return CStr(theInt)
    End Function


    ''' <summary>
    ''' Case-insensitive. Anything other than M/MALE or F/FEMALE, including Nothing, stays
    ''' UNKNOWN_GENDER.
    ''' </summary>
    Public Function HPSexToGenderInfo(ByVal HPSex As String) As GENDERINFO
        Dim GI As GENDERINFO = GENDERINFO.UNKNOWN_GENDER
        If HPSex Is Nothing Then Return GI
        Select Case UCase(HPSex)
            Case "M", "MALE"
                GI = GENDERINFO.MALE
            Case "F", "FEMALE"
                GI = GENDERINFO.FEMALE
        End Select
        Return GI
    End Function

    ''' <summary>
    ''' Unknown gender maps to a single space here, whereas GenderInfoToString returns Nothing for
    ''' the same value.
    ''' </summary>
    Public Function GenderInfoToHPSex(ByVal GI As GENDERINFO) As String
        Select Case GI
            Case GENDERINFO.FEMALE
                Return "F"
            Case GENDERINFO.MALE
                Return "M"
            Case Else
                Return Space(1)
        End Select
    End Function

    ''' <summary>
    ''' Inserts separators into a digit string according to its length. Eight or more digits give
    ''' "13:05:27.99" from "13052799". Six or seven give HH:MM:SS, dropping a seventh digit. Four or
    ''' five give HH:MM, and shorter strings come back unchanged. Non-numeric input is returned as
    ''' is.
    ''' </summary>
    Friend Function FormatTimeString(ByVal sTime As String) As String
        If IsNumeric(sTime) = False Then Return sTime

        Dim theString As String
        If Len(sTime) >= 8 Then
            theString = Mid(sTime, 1, 2) + ":" + Mid(sTime, 3, 2) + ":" + Mid(sTime, 5, 2) + "." + Mid(sTime, 7)
        ElseIf Len(sTime) >= 6 Then
            theString = Mid(sTime, 1, 2) + ":" + Mid(sTime, 3, 2) + ":" + Mid(sTime, 5, 2)
        ElseIf Len(sTime) >= 4 Then
            theString = Mid(sTime, 1, 2) + ":" + Mid(sTime, 3, 2)
        Else
            theString = sTime
        End If
        Return theString
    End Function

    Friend Function MakeTime(ByVal intTime As Integer) As String
        Try
            ' Pads to at least eight digits and keeps the first six, so 13052799 becomes "130527",
            ' that is hour 13, minutes 05 and seconds 27. A value with more than eight digits also
            ' keeps only its first six.
            Dim strTime As String = String.Format("{0:00000000}", intTime).ToString.PadRight(6).Substring(0, 6)
            Dim strHour As String = "01"
            Dim strMinutes As String = "01"
            Dim strSeconds As String = "01"

            strHour = Mid(strTime, 1, 2)
            strMinutes = Mid(strTime, 3, 2)
            strSeconds = Mid(strTime, 5, 2)

            ' Two-digit strings compare in numeric order, so the range tests work as text. An hour
            ' outside 00 to 23 becomes "01".
            If strHour < "00" Or strHour > "23" Then
                strHour = "01"
            End If
            ' Out-of-range minutes or seconds become "00", so 12755000 gives "12:00:50".
            If strMinutes < "00" Or strMinutes > "59" Then
                strMinutes = "00"
            End If
            If strSeconds < "00" Or strSeconds > "59" Then
                strSeconds = "00"
            End If

            ' CDate parses the rebuilt time and Format writes it back out in 24-hour form. If
            ' parsing fails, the Catch returns a single space.
            Return Format(CDate(strHour & ":" & strMinutes & ":" & strSeconds), "HH:mm:ss")

        Catch ex As Exception
            MakeTime = " "
        End Try
    End Function

#End Region


#Region "Data Set Manipulation"

    ''' <summary>
    ''' Commits any row still being edited. Rows that hold a Proposed version get EndEdit, which
    ''' makes the proposed values current and updates RowState, so a later GetChanges or adapter
    ''' update sees the edits. A Nothing DataSet does nothing.
    ''' </summary>
    Friend Sub DataSetForceChangedRowsToUpdate(ByVal ds As DataSet)
        If ds Is Nothing Then Return
        Dim tblCount As Integer
        For tblCount = 0 To ds.Tables.Count - 1
            Dim idx As Integer
            For idx = 0 To ds.Tables(tblCount).Rows.Count - 1
                If ds.Tables(tblCount).Rows(idx).HasVersion(DataRowVersion.Proposed) Then
                    ds.Tables(tblCount).Rows(idx).EndEdit()
                End If
            Next
        Next
    End Sub

#End Region

#Region "Formatting a number with specified number of decimals starting from left"


    ''' <summary>
    ''' Formats a numeric string into at most maxLength characters. With decimals, the value is
    ''' rounded to that many places; without, it is zero-padded to maxLength digits. Text that
    ''' doesn't parse counts as 0. Negative decimals, a non-positive length, or decimals greater
    ''' than the length return Nothing.
    ''' </summary>
    Friend Function GetFormattedNumericValue(ByVal theValue As String, ByVal noOfDecimals As Integer, ByVal maxLength As Integer) As String
        If noOfDecimals < 0 Then Return Nothing
        If maxLength <= 0 Then Return Nothing
        If noOfDecimals > maxLength Then Return Nothing

        Try
            Dim dblValue As Double = 0
            Dim intValue As Integer = 0
            Dim formatMask As String = Nothing
            Dim formattedVal As String = Nothing

            If noOfDecimals > 0 Then
                Double.TryParse(theValue, dblValue)
                formatMask = "0." & New String("0"c, noOfDecimals)
                formattedVal = Format(dblValue, formatMask)
            Else
                Int32.TryParse(theValue, intValue)
                formatMask = New String("0"c, maxLength)
                formattedVal = Format(intValue, formatMask)
            End If

            ' An overlong result keeps its rightmost maxLength characters, dropping leading
            ' digits. "123.456" with 2 decimals and length 5 formats as "123.46" and comes back as
            ' "23.46"; "42" with 0 decimals and length 5 gives "00042".
            If formattedVal.Length > maxLength Then
                Dim oFVLength As Integer = formattedVal.Length - maxLength
                formattedVal = formattedVal.Substring(oFVLength)
            End If

            Return formattedVal

        Catch
            Return Nothing
        End Try
    End Function



    ''' <summary>
    ''' Cuts fixed-length records out of each buffer and returns them as one array, or Nothing when
    ''' no record is taken. The number of slots per buffer is Length / RecordLen rounded by CInt,
    ''' with halves going to the even neighbour: 11 characters with RecordLen 4 give three slots,
    ''' and 10 characters give two.
    ''' </summary>
    Public Function SplitRecords(ByVal RecordBuffers() As String, ByVal RecordLen As Integer) As String()
        Dim sizeRead As Integer
        Dim recordstring() As String = Nothing
        Dim recount As Integer = 0

        Dim idx As Integer
        Dim ndx As Integer
        For idx = LBound(RecordBuffers) To UBound(RecordBuffers)
            sizeRead = 1
            For ndx = 0 To CInt(RecordBuffers(idx).Length / RecordLen) - 1
                ' A record whose first character is a space is skipped. Because sizeRead advances
                ' only after a record is taken, every later slot in that buffer looks at the same
                ' space, so the first blank record ends that buffer. Example: "AAABBB   " with
                ' RecordLen 3 yields "AAA" and "BBB".
                If RecordBuffers(idx).Substring(sizeRead - 1, 1) = Space(1) Then
                Else
                    recount = recount + 1
                    ReDim Preserve recordstring(recount - 1)
                    recordstring(recount - 1) = Mid(RecordBuffers(idx), sizeRead, RecordLen)
                    sizeRead = sizeRead + RecordLen
                End If
            Next
        Next
        Return recordstring
    End Function

#End Region

#Region "State Codes and Assocaited Functions"
    ''' <summary>
    ''' Enum.GetNames returns the STATES member names ordered by their underlying values.
    ''' </summary>
    Public Function GetStateCodes() As String()
        Return [Enum].GetNames(GetType(STATES))
    End Function

    ''' <summary>
    ''' Clears the combo and adds an empty entry at index 0, which ends up selected, then one item
    ''' per state code with the code as both text and tag.
    ''' </summary>
    Public Sub LoadStatesInCombo(ByVal theCombo As TELTANORComboBox)
        Dim states() As String = GetStateCodes()
        With theCombo
            .Clear()
            .AddItem("", "")
            For Each s As String In states
                .AddItem(s, s)
            Next
            .SelectedIndex = 0
        End With
    End Sub
#End Region


    ''' <summary>
    ''' Integer.TryParse leaves 0 on failure and accepts surrounding whitespace and a sign, so " 7 "
    ''' gives 7, while "12a" and "3.5" give 0.
    ''' </summary>
    Friend Function ExtractIntegerFromString(ByVal theString As String) As Integer
        Dim theInt As Integer = 0
        Try
            Int32.TryParse(theString, theInt)
            Return theInt
        Catch
            Return theInt
        End Try
    End Function


    ''' <summary>
    ''' A Nothing array gives False instead of throwing. Array.IndexOf compares with Equals, so
    ''' string matches in the overload below are case-sensitive.
    ''' </summary>
    Friend Function IsIntegerInIntegerArray(ByVal theArray() As Integer, ByVal val As Integer) As Boolean
        If theArray Is Nothing Then Return False
        Return Array.IndexOf(theArray, val) >= 0
    End Function

    Friend Function IsStringInStringArray(ByVal theArray() As String, ByVal val As String) As Boolean
        If theArray Is Nothing Then Return False
        Return Array.IndexOf(theArray, val) >= 0
    End Function

    ''' <summary>
    ''' Both bounds are inclusive; if min is greater than max, no value is in range.
    ''' </summary>
    Friend Function IsIntegerInRange(ByVal min As Integer, ByVal max As Integer, ByVal val As Integer) As Boolean
        Return val >= min AndAlso val <= max
    End Function

    ''' <summary>
    ''' Copies the district's account number layout into the account control: the field count, and
    ''' each field's length, delimiter and numeric flag, where type "N" means numeric. It then calls
    ''' Setup. On Error Resume Next skips any statement that fails, so a bad field entry doesn't
    ''' stop the remaining fields or the Setup call.
    ''' </summary>
    Friend Sub SetUpAccountClass(ByRef actin As TELTANORSystem.GUI.Controls.TELTANORAccountClass,
                                 ByVal Districtin As TELTANORSystem.Databases.GLDSYS.DISTRICT,
                                 Optional ByVal allowlookup As Boolean = True)
        On Error Resume Next
        With actin
            .FldCount = Districtin.AcNoFields
            Dim y As Integer
            For y = 0 To Districtin.AcNoFields - 1
                .FldLen(y) = Districtin.AcFieldLen(y)
                .FldDelimiter(y) = CChar(Districtin.AcFieldDelim(y))
                .FldNumeric(y) = CBool(IIf(Districtin.AcFieldType(y) = "N", True, False))
            Next
            .AcctTitle = Districtin.AcctTitle
            .AllowLookUp = allowlookup
            ' DataName ends with the district number and the user's year, each as two digits, so
            ' district "5" and year 24 give "AccountEntryList0524".
            .DataName = "AccountEntryList" & String.Format("{0:00}", CType(Districtin.No, Integer)) & String.Format("{0:00}", CType(TELTANORClass.UserYear, Integer))
            .Setup()
        End With
    End Sub

    ''' <summary>
    ''' ObjectLoc is a 1-based field number and AcFieldStart a 1-based character position, hence the
    ''' two "- 1" adjustments. Example: ObjectLoc 3 with AcFieldStart(2) = 8 and AcFieldLen(2) = 4
    ''' returns characters 8 through 11. Any indexing failure returns Nothing. The Trim call needs a
    ''' non-Nothing account number.
    ''' </summary>
    Friend Function GetObjectPartOfAccountClass(ByVal theAccountClassNumber As String, ByVal theDist As TELTANORSystem.Databases.GLDSYS.DISTRICT) As String
        If String.IsNullOrEmpty(theAccountClassNumber.Trim) Then
            Return Nothing
        End If
        Dim theObjectNumber As String = Nothing
        Try
            With theDist
                Dim oLoc As Integer = .ObjectLoc
                Dim oStart As Integer = .AcFieldStart(oLoc - 1)
                Dim oLen As Integer = .AcFieldLen(oLoc - 1)
                theObjectNumber = theAccountClassNumber.Substring(oStart - 1, oLen)
            End With
        Catch ex As Exception
        End Try

        Return theObjectNumber
    End Function

    ''' <summary>
    ''' Every failure path returns Nothing: no combo, no selection, no tag, or an exception from the
    ''' control. Callers therefore need only one Nothing check.
    ''' </summary>
    Friend Function GetSelectedListItemTag(ByRef theCombo As TELTANORComboBox) As Object
        If theCombo Is Nothing Then Return Nothing
        Dim selectedIdx As Integer = theCombo.SelectedIndex
        If selectedIdx < 0 Then Return Nothing
        Try
            If Not theCombo.ListItemHasTag(selectedIdx) Then Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
        Dim theLI As Object = Nothing
        Try
            theLI = theCombo.ListItemTag(selectedIdx)
        Catch ex As Exception

        End Try
        Return theLI
    End Function

    ''' <summary>
    ''' Returns the selected item's tag as text, or Nothing when there is no combo or no selection.
    ''' </summary>
    Friend Function GetSelectedListItemTagString(ByRef theCombo As TELTANORComboBox) As String
        If theCombo Is Nothing Then Return Nothing
        Dim selectedIdx As Integer = theCombo.SelectedIndex
        If selectedIdx < 0 Then Return Nothing
        Dim theLI As TELTANORListItem = TryCast(theCombo.Items.Item(selectedIdx), TELTANORListItem)

        ' An item that is not a TELTANORListItem gives "", while no selection gives Nothing.
        If theLI Is Nothing Then Return ""

        Return theLI.ListItemTag.ToString
    End Function

    ''' <summary>
    ''' Returns the index of the first TELTANORListItem whose tag text equals value exactly
    ''' (case-sensitive), or -1. Items of other types and items without a tag are passed over.
    ''' </summary>
    Friend Function GetTELTANORComboIndex(ByRef theCombo As TELTANORComboBox, ByVal value As String) As Integer
        If theCombo Is Nothing Then Return -1
        With theCombo
            For idx As Integer = 0 To .Items.Count - 1
                Dim theLI As TELTANORListItem = TryCast(.Items.Item(idx), TELTANORListItem)
                If theLI IsNot Nothing AndAlso theLI.ListItemTag IsNot Nothing AndAlso theLI.ListItemTag.ToString = value Then
                    Return idx
                End If
            Next
        End With
        Return -1
    End Function

    ''' <summary>
    ''' A Nothing or blank tag selects index 0. If that assignment throws, for example on an empty
    ''' list, the search below still runs.
    ''' </summary>
    Friend Sub SelectItemByTag(ByRef theCombo As TELTANORComboBox, ByVal theTag As String)
        If theTag Is Nothing Then
            Try
                theCombo.SelectedIndex = 0
                Exit Sub
            Catch ex As Exception

            End Try

        Else
            If Trim(theTag).Length = 0 Then
                Try
                    theCombo.SelectedIndex = 0
                    Exit Sub
                Catch ex As Exception

                End Try
            End If
        End If
        Dim s1 As String = Nothing
        Dim x As Integer = 0
        Try
            Dim li As TELTANORSystem.GUI.Controls.SharedClasses.TELTANORListItem
            ' The first exact tag match is selected; with no match the current selection is kept.
            ' An item that is not a TELTANORListItem makes the For Each cast throw, which ends the
            ' search.
            For Each li In theCombo.Items
                Try
                    s1 = CType(li.ListItemTag, String)
                Catch : End Try
                Try : If s1 = theTag Then theCombo.SelectedIndex = x : Exit For
                Catch : End Try
                x = x + 1
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' For data-bound combos whose items are DataRowView rows: compares the text of column
    ''' DataColumnName with theTag and selects the first match. A Nothing or blank tag selects
    ''' IndexToSelectIfNotFound, and its default of -1 clears the selection. When the search finds
    ''' no match, the current selection is left as it is and IndexToSelectIfNotFound is not applied.
    ''' </summary>
    Friend Sub SelectItemByDataRow(ByRef theCombo As TELTANORComboBox, ByVal theTag As String, ByVal DataColumnName As String, Optional ByVal IndexToSelectIfNotFound As Integer = -1)
        If theTag Is Nothing Then
            Try
                theCombo.SelectedIndex = IndexToSelectIfNotFound
                Exit Sub
            Catch ex As Exception

            End Try

        Else
            If Trim(theTag).Length = 0 Then
                Try
                    theCombo.SelectedIndex = IndexToSelectIfNotFound
                    Exit Sub
                Catch ex As Exception

                End Try
            End If
        End If
        Dim s1 As String = Nothing
        Dim x As Integer = 0
        Try
            Dim dataRowItem As Data.DataRowView
            For x = 0 To theCombo.Items.Count - 1
                Try
                    dataRowItem = TryCast(theCombo.Items.Item(x), Data.DataRowView)
                    If dataRowItem Is Nothing Then Continue For

                    s1 = CStr(dataRowItem.Row.Item(DataColumnName))
                Catch
                    'do nothing
                End Try
                Try : If s1 = theTag Then theCombo.SelectedIndex = x : Exit For
                Catch : End Try
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Selects the first item whose text matches s. With leading True it compares only the first
    ''' s.Length characters; otherwise it compares the whole text. nocase adds a lower-cased
    ''' comparison, and an exact-case match always counts. Example: items "Apple" and "apricot" with
    ''' s "AP", leading and nocase give index 0. A Nothing or empty s, or no match, selects
    ''' IndexToSelectIfNotFound, and any exception is swallowed.
    ''' </summary>
    Friend Sub SelectItemByString(ByRef qdd As TELTANORComboBox, ByVal s As String, Optional ByVal nocase As Boolean = True, Optional ByVal leading As Boolean = True, Optional ByVal IndexToSelectIfNotFound As Integer = -1)
        Dim found As Boolean
        Dim i As Integer
        Try
            With qdd
                If Not s Is Nothing Then
                    If s > "" Then
                        For i = 0 To .Items.Count - 1
                            If leading Then 'leading string comparison
                                If (nocase AndAlso Left(.Items(i).ToString, s.Length).ToLower = s.ToLower) OrElse
                                   Left(.Items(i).ToString, s.Length) = s Then
                                    found = True : Exit For
                                End If
                            Else 'Not leading, complete string comparison
                                If (nocase AndAlso .Items(i).ToString.ToLower = s.ToLower) OrElse
                                   .Items(i).ToString = s Then
                                    found = True : Exit For
                                End If
                            End If
                        Next i
                    End If
                End If
                ' i holds the matching index only because Exit For leaves the loop before the
                ' counter moves on.
                If found = True Then
                    .SelectedIndex = i
                Else
                    .SelectedIndex = IndexToSelectIfNotFound
                End If
            End With
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Widens the drop-down list to fit the longest item plus 20 pixels, and optionally the control
    ''' itself. The width is applied only when it exceeds the control's current width, so this only
    ''' ever grows the list, never narrows it.
    ''' </summary>
    Friend Sub SetDroppedWidth(ByVal qdd As TELTANORComboBox, Optional ByVal WidenControl As Boolean = False, Optional ByVal f As System.Drawing.Font = Nothing)
        If f Is Nothing Then f = qdd.Font
        Try
            If qdd.IsDisposed = True Then Exit Sub
            Dim sw As Integer = 20
            Dim w As Integer = GetLongestItem(qdd, f) + sw
            With qdd
                If w > 0 AndAlso w > .Width Then
                    .DropDownWidth = w
                    If WidenControl Then .Width = w
                End If
            End With
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Data-bound variant that measures the chosen column's values instead of each item's ToString
    ''' text. A combo with no data source is left unchanged.
    ''' </summary>
    Friend Sub SetDroppedWidth(ByVal qdd As TELTANORComboBox, ByVal ColumnName As String, Optional ByVal ColumnIndex As Integer = 0, Optional ByVal WidenControl As Boolean = False, Optional ByVal f As System.Drawing.Font = Nothing)
        If f Is Nothing Then f = qdd.Font
        Try
            If qdd.DataSource Is Nothing Then Exit Sub
            Dim sw As Integer = 20
            ' The data source must be a DataTable, or the cast throws and is swallowed. The column
            ' is found by ColumnName, or by ColumnIndex when ColumnName is empty.
            Dim w As Integer = GetLongestItem(qdd, CType(qdd.DataSource, DataTable), ColumnName, ColumnIndex, f) + sw
            With qdd
                If w > 0 AndAlso w > .Width Then
                    .DropDownWidth = w
                    If WidenControl Then .Width = w
                End If
            End With
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Measures every item's text with the combo's Graphics and returns the widest, rounded to an
    ''' Integer; an empty list gives 0. A "." is appended to each string, which adds the width of
    ''' one period to every measurement. Using disposes the Graphics even though Return happens
    ''' inside the block.
    ''' </summary>
    Friend Function GetLongestItem(ByVal qdd As TELTANORComboBox, Optional ByVal f As System.Drawing.Font = Nothing) As Integer
        If f Is Nothing Then f = qdd.Font
        Using g As Graphics = qdd.CreateGraphics
        Dim s As String
        Dim sf As SizeF
        Dim w As Single
        For i As Integer = 0 To qdd.Items.Count - 1
            s = qdd.Items(i).ToString & "."
            sf = g.MeasureString(s, f)
            If sf.Width > w Then w = sf.Width
        Next
        Return CInt(w)
        End Using
    End Function

    ''' <summary>
    ''' The same measurement for a standard ComboBox.
    ''' </summary>
    Friend Function GetLongestItem(ByVal cbo As ComboBox, Optional ByVal f As System.Drawing.Font = Nothing) As Integer
        If f Is Nothing Then f = cbo.Font
        Using g As Graphics = cbo.CreateGraphics
        Dim s As String
        Dim sf As SizeF
        Dim w As Single
        For i As Integer = 0 To cbo.Items.Count - 1
            s = cbo.Items(i).ToString & "."
            sf = g.MeasureString(s, f)
            If sf.Width > w Then w = sf.Width
        Next
        Return CInt(w)
        End Using
    End Function

    ''' <summary>
    ''' A ColumnName, when given, replaces ColumnIndex with that column's ordinal. An unknown name,
    ''' a Nothing table or any exception returns 0. DBNull values are not Nothing, so they are
    ''' measured as empty text.
    ''' </summary>
    Friend Function GetLongestItem(ByVal qdd As TELTANORComboBox, ByVal tbl As DataTable, Optional ByVal ColumnName As String = "", Optional ByVal ColumnIndex As Integer = 0, Optional ByVal f As System.Drawing.Font = Nothing) As Integer
        Dim w As Single
        Try
            If ColumnName <> "" Then
                If tbl Is Nothing Then Return 0
                If Not tbl.Columns.Contains(ColumnName) Then Return 0
                ColumnIndex = tbl.Columns(ColumnName).Ordinal
            End If

            If f Is Nothing Then f = qdd.Font
            Using g As Graphics = qdd.CreateGraphics
            Dim s As String
            Dim sf As SizeF
            For i As Integer = 0 To tbl.Rows.Count - 1
                If tbl.Rows(i)(ColumnIndex) IsNot Nothing Then
                    s = tbl.Rows(i)(ColumnIndex).ToString & "."
                    sf = g.MeasureString(s, f)
                    If sf.Width > w Then w = sf.Width
                End If
            Next
            End Using
        Catch ex As Exception
            Return 0
        End Try
        Return CInt(w)
    End Function

#Region "ClearDates"
    ''' <summary>
    ''' Calls ClearDate on every TELTANORDateTimePicker in the form's control tree.
    ''' getAllControlsOnForm supplies the controls, including those nested inside containers.
    ''' </summary>
    Friend Sub ClearDates(ByVal theForm As Form)
        Dim al As ArrayList = getAllControlsOnForm(theForm)
        For Each ctl As Control In al
            ' Exact type match, so controls derived from TELTANORDateTimePicker are not cleared.
            If ctl.GetType Is GetType(TELTANORDateTimePicker) Then
                CType(ctl, TELTANORDateTimePicker).ClearDate()
            End If
        Next
    End Sub
#End Region

#Region "Time"


    ''' <summary>
    ''' Converts an integer time in HHMMSScc form to text laid out by sFormat's colon-separated
    ''' parts, each of which must be hh, mm, ss or ms, in any case and order. Example: 13052799 with
    ''' "HH:mm" gives "13:05". A format without a colon gives "". An unknown part, a zero time or
    ''' any exception gives "12:00:00".
    ''' </summary>
    Public Function HPTimetoStrMulti(ByVal iTime As Integer, Optional ByVal sFormat As String = "HH:mm:ss") As String
        'sFormat must be the following combination : Separator between unit of time can be ":" only.
        'sFormat="HH:mm" or "hh:mm", or "hh:mm:ss" or "HH:mm:ss"

        Dim strTime As New System.Text.StringBuilder
        Try
            If Not sFormat.Contains(":") Then Return ""

            Dim ArrCharFormat() As String = sFormat.ToLower().Split(":"c)
            Dim ArrListFormats() As String = {"hh", "mm", "ss", "ms"}
            Dim StrTimeInDefaultFormat As String = ""
            Dim bFormatInRangeOfFormats As Boolean = True
            Dim objTimeDic As New SortedList(Of String, String)

            StrTimeInDefaultFormat = iTime.ToString()
            ' Padding to eight digits fixes the positions: 93000 becomes "00093000", so hh is
            ' "00", mm is "09" and ss is "30".
            StrTimeInDefaultFormat = StrTimeInDefaultFormat.PadLeft(8, "0"c)


            For Each itm As String In ArrCharFormat
                If Array.IndexOf(ArrListFormats, itm) < 0 Then bFormatInRangeOfFormats = False
            Next

            'If Encoured format is out of range, returning default time format. HH:mm:ss
            If Not bFormatInRangeOfFormats Then
                Return "12:00:00"
            End If

            If StrTimeInDefaultFormat = "00000000" Then Return "12:00:00"

            ' Parts are looked up by key, so a format can reorder them; "ss:hh" gives seconds and
            ' then hours.
            objTimeDic.Add("hh", Mid(StrTimeInDefaultFormat, 1, 2))
            objTimeDic.Add("mm", Mid(StrTimeInDefaultFormat, 3, 2))
            objTimeDic.Add("ss", Mid(StrTimeInDefaultFormat, 5, 2))
            objTimeDic.Add("ms", Mid(StrTimeInDefaultFormat, 7, 2))

            For Each fmt As String In ArrCharFormat
                strTime.Append(objTimeDic(fmt))
                strTime.Append(":"c)
            Next

            Return strTime.ToString().TrimEnd(":"c)
        Catch ex As Exception
            Return "12:00:00"
        End Try

    End Function


#End Region


    ''' <summary>
    ''' Any zero-date sentinel recognised by isZeroDate returns Nothing. Other dates become
    ''' MM/dd/yyyy, where the / is the current culture's date separator.
    ''' </summary>
    Friend Function GetDateInStandardTELTANORFomat(ByVal D As DateTime) As String
        If isZeroDate(D) Then Return Nothing
        Return Format(D, "MM/dd/yyyy")
    End Function


    ''' <summary>
    ''' The 1899 sentinel becomes spaces as wide as the formatted result: eight here, and six in
    ''' getMMDDYYDateFromDate.
    ''' </summary>
    Friend Function getMMDDYYYYDateFromDate(ByVal theDate As Date) As String
        If theDate.CompareTo(CDate("12/31/1899")) = 0 Then Return Space(8)
        Return theDate.ToString("MMddyyyy")
    End Function

    Friend Function getMMDDYYDateFromDate(ByVal theDate As Date) As String
        If theDate.CompareTo(CDate("12/31/1899")) = 0 Then Return Space(6)
        Return theDate.ToString("MMddyy")
    End Function

    ''' <summary>
    ''' Dates on or before TELTANORDateTimePicker.ZERO_DATE become eight spaces, the width of
    ''' yyyyMMdd.
    ''' </summary>
    Friend Function getCCYYMMDDStringFromDate(ByVal theDate As Date) As String
        If theDate <= TELTANORDateTimePicker.ZERO_DATE Then Return New String(" "c, 8)
        Return theDate.ToString("yyyyMMdd")
    End Function

    ''' <summary>
    ''' Reads only the first eight characters, as yyyyMMdd. Nothing, empty or shorter input returns
    ''' ZERO_DATE. Eight spaces, or an invalid date such as non-digits or month 13, return the
    ''' default Date instead of ZERO_DATE.
    ''' </summary>
    Friend Function getDateFromCCYYMMDDString(ByVal theString As String) As Date
        If theString Is Nothing Then Return TELTANORDateTimePicker.ZERO_DATE
        If String.IsNullOrEmpty(theString) Then Return TELTANORDateTimePicker.ZERO_DATE
        If theString.Length < 8 Then Return TELTANORDateTimePicker.ZERO_DATE

        theString = theString.Substring(0, 8)
        Dim theDate As New Date
        If theString <> Space(8) Then
            Try
                theDate = New Date(CInt(theString.Substring(0, 4)), CInt(theString.Substring(4, 2)), CInt(theString.Substring(6, 2)))
            Catch ex As Exception

            End Try
        End If
        Return theDate
    End Function

    ''' <summary>
    ''' Splits the string into consecutive pieces of theSize characters, the last of which may be
    ''' shorter: "ABCDEFG" with size 3 gives "ABC", "DEF" and "G". A size of 0, or a size at least
    ''' as long as the string, returns the whole string as a single element.
    ''' </summary>
    Friend Function SplitStringIntoFixedSizeStringArray(ByVal theString As String,
                                                        ByVal theSize As Integer) As String()
        If theString Is Nothing Then Return Nothing
        If theSize = 0 Then Return {theString}
        If theSize >= theString.Length Then Return {theString}
        Dim idx As Integer = 0
        Dim seg As Integer = 0
        Dim buf() As String = Nothing
        Dim l As Integer = theString.Length
        Dim segCount As Integer = CInt(Math.Ceiling(theString.Length / theSize))
        ReDim buf(segCount - 1)
        While idx < segCount
            If (l - seg) >= theSize Then buf(idx) = theString.Substring(seg, theSize) Else buf(idx) = theString.Substring(seg)
            seg += theSize
            idx += 1
        End While
        Return buf
    End Function

#Region "Change All Date Pickers"
    ''' <summary>
    ''' Applies one style to every TELTANORDateTimePicker in the form's control tree. Like
    ''' ClearDates, it matches the exact type only.
    ''' </summary>
    Friend Sub ChangeDatePickerStyle(theForm As Form, theStyle As TELTANORDatePickerStyle)
        Dim al As ArrayList = getAllControlsOnForm(theForm)
        If al IsNot Nothing Then
            For Each ctrl As Control In al
                If ctrl.GetType Is GetType(TELTANORDateTimePicker) Then
                    TryCast(ctrl, TELTANORDateTimePicker).Style = theStyle
                End If
            Next
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Does the same work as ClearDates. ByRef changes nothing here, because theForm is never
    ''' reassigned.
    ''' </summary>
    Public Sub ClearDatesOnForm(ByRef theForm As Form)
        Dim al As ArrayList = getAllControlsOnForm(theForm)
        For Each ctl As Control In al
            If ctl.GetType Is GetType(TELTANORDateTimePicker) Then
                CType(ctl, TELTANORDateTimePicker).ClearDate()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Always starts a fresh list by passing reset True.
    ''' </summary>
    Public Function getAllControlsOnForm(ByVal theForm As Form) As ArrayList
        Return getAllControlsOnContainer(theForm, True)
    End Function

    ''' <summary>
    ''' Collects every control below container, depth first, with each parent listed before its
    ''' children. The list is a Static local shared by all calls: reset True assigns a new list, and
    ''' the recursive calls pass False so they append to it. Because a reset assigns a new ArrayList
    ''' instead of clearing the old one, a list returned earlier keeps its contents, but a call with
    ''' reset False appends to the most recent list.
    ''' </summary>
    Public Function getAllControlsOnContainer(ByVal container As Control, ByVal reset As Boolean) As ArrayList
        'Note: Menu Items of MenuStrips are not included in this list. 
        '      Call getAllMenuItemsOnMenuStrip separately for this
        Static allControls As New ArrayList
        If reset Then allControls = New ArrayList
        For Each c As Control In container.Controls
            ' Both branches add the control; a control with children is also descended into.
            If c.Controls.Count = 0 Then
                allControls.Add(c)
            Else
                allControls.Add(c)
                getAllControlsOnContainer(c, False)
            End If

        Next
        Return allControls

    End Function

    ''' <summary>
    ''' Only controls whose type is exactly MenuStrip are searched. Their items are gathered by
    ''' GetAllMenuItemsOnMenuStrip.
    ''' </summary>
    Public Function getAllMenuItemsOnForm(ByVal theForm As Form) As ArrayList
        Dim allControls As ArrayList = getAllControlsOnForm(theForm)
        Dim allMenuItems As New ArrayList
        For Each c As Control In allControls
            If c.GetType Is GetType(System.Windows.Forms.MenuStrip) Then
                allMenuItems.AddRange(GetAllMenuItemsOnMenuStrip(CType(c, System.Windows.Forms.MenuStrip), True))
            End If
        Next
        Return allMenuItems
    End Function

    ''' <summary>
    ''' For each top-level item, collects the menu items nested below it; the top-level items
    ''' themselves are not added. Each top-level item must be a ToolStripMenuItem, since
    ''' GetAllMenuItemsOnToolStripItem converts it with CType.
    ''' </summary>
    Public Function GetAllMenuItemsOnMenuStrip(ByVal theMenuStrip As MenuStrip, ByVal reset As Boolean) As ArrayList
        Static menuItems As New ArrayList
        If reset Then menuItems = New ArrayList
        For Each toolStripItem As ToolStripItem In theMenuStrip.Items
            menuItems.AddRange(GetAllMenuItemsOnToolStripItem(toolStripItem, True))

        Next
        Return menuItems
    End Function

    ''' <summary>
    ''' Walks a menu item's drop-down items depth first into a Static list, parents before children.
    ''' The TryCast skips separators and other items that are not menu items. As in the control
    ''' walker, reset True starts a new list and the recursion passes False to append to it.
    ''' </summary>
    Public Function GetAllMenuItemsOnToolStripItem(ByVal theToolStripItem As ToolStripItem, ByVal reset As Boolean) As ArrayList
        Static dropDownItems As New ArrayList
        Dim theToolStripMenuItem As ToolStripMenuItem

        If reset Then dropDownItems = New ArrayList
        theToolStripMenuItem = CType(theToolStripItem, ToolStripMenuItem)

        For Each dropDownItem As ToolStripItem In theToolStripMenuItem.DropDownItems
            Dim item As ToolStripMenuItem = TryCast(dropDownItem, ToolStripMenuItem)
            If item IsNot Nothing Then
                If item.DropDownItems.Count = 0 Then
                    dropDownItems.Add(item)
                Else
                    dropDownItems.Add(item)
                    GetAllMenuItemsOnToolStripItem(item, False)
                End If
            End If

        Next
        Return dropDownItems
    End Function

    ''' <summary>
    ''' Returns 0 for Nothing or for anything Integer.TryParse rejects, so "3.5" gives 0, whereas
    ''' the CInt-based StringToInteger would give 4.
    ''' </summary>
    Public Function SafeString2Integer(ByVal str As String) As Integer
        If str Is Nothing Then Return 0
        Dim i As Integer = 0
        If Not Integer.TryParse(str, i) Then i = 0
        Return i
    End Function

    ''' <summary>
    ''' Three values count as no date: the 12/31/1899 sentinel, Nothing (which for Date is
    ''' Date.MinValue), and TELTANORDateTimePicker.ZERO_DATE.
    ''' </summary>
    Public Function isZeroDate(ByVal myDate As Date) As Boolean
        Dim IsMyDateZero As Boolean = False

        If myDate = #12/31/1899# Or myDate = Nothing Or myDate = TELTANORDateTimePicker.ZERO_DATE Then
            IsMyDateZero = True
        Else
            IsMyDateZero = False
        End If
        Return IsMyDateZero
    End Function

    ''' <summary>
    ''' Text that CDate can't parse, including an empty string, counts as a zero date. A parsed date
    ''' gets the three-sentinel test.
    ''' </summary>
    Public Function isZeroDate(ByVal myString As String) As Boolean
        Dim myDate As DateTime
        Try
            myDate = CDate(myString)
        Catch
            Return True
        End Try
        Return isZeroDate(myDate)

    End Function

    ''' <summary>
    ''' Tries CDate first. Otherwise a six-character value is read as a number and laid out with
    ''' slashes: "011122" becomes 11122 and then "01/11/22", which restores the leading zero that
    ''' Val drops, and is then parsed under the current culture. Any other input leaves the result
    ''' at the default Date. A Nothing argument reaches .Length and throws.
    ''' </summary>
    Public Function StringToDate(ByVal sDate As String) As Date
        If IsDate(sDate) Then
            StringToDate = CDate(sDate)
        Else
            If sDate.Length = 6 Then
                Dim strTemp As String = Format(Val(sDate), "0#/0#/0#")
                If IsDate(strTemp) Then
                    StringToDate = CDate(strTemp)
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Nothing, or text that CDbl can't convert, is caught and gives 0.0. The conversion follows
    ''' the current culture.
    ''' </summary>
    Public Function StringToDouble(ByVal sNumber As String) As Double
        Try
            sNumber = sNumber.Trim

            StringToDouble = CDbl(sNumber)
        Catch ex As Exception

            StringToDouble = 0.0
        End Try

    End Function

    ''' <summary>
    ''' Returns integer portion of a string numeric value.
    ''' </summary>
    ''' <param name="sNumber">Numeric or convertible string</param>
    Public Function StringToInteger(ByVal sNumber As String) As Integer
        Try
            ' CInt rounds to the nearest integer, with halves going to the even neighbour, rather
            ' than truncating: "2.5" gives 2 and "3.5" gives 4. Text that can't be converted, or
            ' is out of range, gives 0.
            StringToInteger = CInt(sNumber)
        Catch ex As Exception
            StringToInteger = 0
        End Try
    End Function

    ''' <summary>
    ''' Parses through StringToDouble, so unparsable text formats as "0.00", and "1234.5" gives
    ''' "1,234.50".
    ''' </summary>
    Public Function FormatNumericString(ByVal sNumber As String, Optional ByVal sFormat As String = "#,##0.00") As String
        Return Format(StringToDouble(sNumber), sFormat)
    End Function

    Public Function FormatNumericString(ByVal dblNumber As Double, Optional ByVal sFormat As String = "#,##0.00") As String
        Return dblNumber.ToString(sFormat)
    End Function

    ''' <summary>
    ''' With the default format an integer still gets two decimals, so 1234 gives "1,234.00".
    ''' </summary>
    Public Function FormatNumericString(ByVal intNumber As Integer, Optional ByVal sFormat As String = "#,##0.00") As String
        Return intNumber.ToString(sFormat)
    End Function


    Public Sub SetFormDisplayStatus(ByVal theForm As Form, ByVal theMessage As String)
        TELTANORStatusStripManager.setStatusMessage(theForm, theMessage)
    End Sub

    ''' <summary>
    ''' The IDataForm must also be a Form, since CType to Form throws otherwise.
    ''' </summary>
    Public Sub SetFormDisplayStatus(ByVal theForm As IDataForm, ByVal theMessage As String)
        TELTANORStatusStripManager.setStatusMessage(CType(theForm, Form), theMessage)
    End Sub



#Region "Tomorrow, and Recently Viewed Employees"
    ''' <summary>
    ''' Both helpers add one calendar day; GetTomorrow starts from today's date at midnight.
    ''' </summary>
    Public Function GetTomorrow() As Date
        Return DateAdd(DateInterval.Day, 1, Date.Today)
    End Function

    Public Function GetNextDay(ByVal d As Date) As Date
        Return DateAdd(DateInterval.Day, 1, d)
    End Function


    ''' <summary>
    ''' Returns a district record from _GLDSYSDistrictRecordsDictionary or from the server. The
    ''' Static flag makes a call that arrives while another call is still inside this function
    ''' return Nothing instead of fetching again, and the flag is cleared on every path out. If the
    ''' server call throws, the empty DISTRICT created above is returned.
    ''' </summary>
    Public Function GetDistrict(ByVal Di As String, ByVal Yr As String) As TELTANORSystem.Databases.GLDSYS.DISTRICT
        Static booFetchingDistrict As Boolean
        If booFetchingDistrict Then Return Nothing
        booFetchingDistrict = True

        Dim theDistrict As New TELTANORSystem.Databases.GLDSYS.DISTRICT

        Try
            If _GLDSYSDistrictRecordsDictionary.ContainsKey(Di) Then
                theDistrict = _GLDSYSDistrictRecordsDictionary.Item(Di)
                booFetchingDistrict = False
                Return theDistrict
            End If

            theDistrict = GlobalServerCalls.GetGLDSYSDistrict(EntryPoint._MySocketProxy, Di, Yr).Value
        Catch
        End Try

        ' A fetched record is cached under GlDiNo followed by YrNo, only when both are present and
        ' the key is new, so a repeated fetch never makes Add throw.
        Try
            If theDistrict.GlDiNo IsNot Nothing AndAlso
               theDistrict.YrNo IsNot Nothing AndAlso
               Not _GLDSYSDistrictRecordsDictionary.ContainsKey(theDistrict.GlDiNo & theDistrict.YrNo) Then _GLDSYSDistrictRecordsDictionary.Add(theDistrict.GlDiNo & theDistrict.YrNo, theDistrict)
        Catch ex As Exception
        End Try

        booFetchingDistrict = False

        Return theDistrict

    End Function

    ''' <summary>
    ''' Builds the district caption once per process and keeps it in a Static, so later changes to
    ''' UserDiNo or UserDiName are not reflected; only an empty result is rebuilt on the next call.
    ''' Example: "05" and "NORTH" give "05 - NORTH", "05" with a blank name gives "District 05", and
    ''' a non-numeric number gives just the name.
    ''' </summary>
    Public Function GetDistrictString() As String
        Static x As String = ""
        If x <> "" Then Return x
        Dim d As String = Format(TELTANORClass.UserDiNo, "") 'UserDistrictNumber
        Dim n As String = Format(TELTANORClass.UserDiName, "") 'UserDistict Name
        If IsNumeric(d) Then
            If Not BlankStringValue(n.Trim) Then
                x = d & " - " & n
            Else
                x = "District " & d
            End If
        Else
            x = n
        End If
        Return x

    End Function
#End Region

    ''' <summary>
    ''' Advanced maps to "A" and every other search type to "S". StringToSearchType reverses this
    ''' case-insensitively, with Simple for anything unknown.
    ''' </summary>
    Friend Function SearchTypeToString(ByVal st As Employee.EMP_SEARCH_TYPE) As String
        If st = Employee.EMP_SEARCH_TYPE.Advanced Then
            Return "A"
        Else
            Return "S"
        End If
    End Function

    Friend Function StringToSearchType(ByVal theSearchTypeString As String) As Employee.EMP_SEARCH_TYPE
        Dim st As Employee.EMP_SEARCH_TYPE = Employee.EMP_SEARCH_TYPE.Simple
        If String.IsNullOrEmpty(theSearchTypeString) Then
            st = Employee.EMP_SEARCH_TYPE.Simple
        Else
            If UCase(theSearchTypeString) = "A" Then
                st = Employee.EMP_SEARCH_TYPE.Advanced
            Else
                st = Employee.EMP_SEARCH_TYPE.Simple
            End If
        End If
        Return st
    End Function

    ''' <summary>
    ''' Every category other than the three named ones, SearchByFirstName included, becomes "FN".
    ''' </summary>
    Friend Function SearchCategoryToString(ByVal sc As Employee.EMP_SEARCH_CATEGORY) As String
        Select Case sc
            Case Employee.EMP_SEARCH_CATEGORY.SearchByExternalReference
                Return "ER"
            Case Employee.EMP_SEARCH_CATEGORY.SearchBySSN
                Return "SS"
            Case Employee.EMP_SEARCH_CATEGORY.SearchByLastName
                Return "NM"
            Case Else
                Return "FN"
        End Select
    End Function

    ''' <summary>
    ''' Case-insensitive reverse of SearchCategoryToString. Empty or unrecognized text leaves the
    ''' default, SearchByLastName.
    ''' </summary>
    Friend Function StringToSearchCategory(ByVal theString As String) As Employee.EMP_SEARCH_CATEGORY
        Dim sc As Employee.EMP_SEARCH_CATEGORY = Employee.EMP_SEARCH_CATEGORY.SearchByLastName
        If String.IsNullOrEmpty(theString) Then
            sc = Employee.EMP_SEARCH_CATEGORY.SearchByLastName
        Else
            If UCase(theString) = "ER" Then
                sc = Employee.EMP_SEARCH_CATEGORY.SearchByExternalReference
            ElseIf UCase(theString) = "SS" Then
                sc = Employee.EMP_SEARCH_CATEGORY.SearchBySSN
            ElseIf UCase(theString) = "NM" Then
                sc = Employee.EMP_SEARCH_CATEGORY.SearchByLastName
            ElseIf UCase(theString) = "FN" Then
                sc = Employee.EMP_SEARCH_CATEGORY.SearchByFirstName
            End If
        End If
        Return sc
    End Function

    ''' <summary>
    ''' Anything other than Applicants or Employees becomes "B". The reverse below falls back to
    ''' Employees for empty or unknown text.
    ''' </summary>
    Friend Function SearchCoverageToString(ByVal SC As Employee.EMP_SEARCH_COVERAGE) As String
        If SC = Employee.EMP_SEARCH_COVERAGE.Applicants Then
            Return "A"
        ElseIf SC = Employee.EMP_SEARCH_COVERAGE.Employees Then
            Return "E"
        Else
            Return "B"
        End If
    End Function

    Friend Function StringToSearchCoverage(ByVal theString As String) As Employee.EMP_SEARCH_COVERAGE
        Dim sc As Employee.EMP_SEARCH_COVERAGE = Employee.EMP_SEARCH_COVERAGE.Employees
        If String.IsNullOrEmpty(theString) Then
            sc = Employee.EMP_SEARCH_COVERAGE.Employees
        Else
            If UCase(theString) = "A" Then
                sc = Employee.EMP_SEARCH_COVERAGE.Applicants
            ElseIf UCase(theString) = "E" Then
                sc = Employee.EMP_SEARCH_COVERAGE.Employees
            ElseIf UCase(theString) = "B" Then
                sc = Employee.EMP_SEARCH_COVERAGE.Both
            End If
        End If
        Return sc
    End Function

    ''' <summary>
    ''' Returns Nothing for unknown gender, unlike GenderInfoToHPSex, which returns a space.
    ''' </summary>
    Friend Function GenderInfoToString(ByVal GI As GENDERINFO) As String
        If GI = GENDERINFO.FEMALE Then
            Return "F"
        ElseIf GI = GENDERINFO.MALE Then
            Return "M"
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Case-sensitive, unlike HPSexToGenderInfo: only uppercase "M" and "F" match, so "m" or "MALE"
    ''' give UNKNOWN_GENDER.
    ''' </summary>
    Friend Function StringToGenderInfo(ByVal GI As String) As GENDERINFO
        If GI = "M" Then
            Return GENDERINFO.MALE
        ElseIf GI = "F" Then
            Return GENDERINFO.FEMALE
        Else
            Return Global.TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.UNKNOWN_GENDER
        End If
    End Function
    ''' <summary>
    ''' Puts the three strings, unchecked, into a PHONENUMBER inside a new PHONEINFO; the other
    ''' PHONEINFO members keep their defaults.
    ''' </summary>
    Friend Function StringToPhoneInfo(ByVal pAreaCode As String, ByVal pNumber As String, ByVal pExtension As String) As PHONEINFO
        Return New PHONEINFO With {
            .Number = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.PHONENUMBER With {
                .AreaCode = pAreaCode,
                .Number = pNumber,
                .Extension = pExtension}}
    End Function
End Module
