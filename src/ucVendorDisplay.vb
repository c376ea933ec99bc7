Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Vendor box of the AP hand warrant screen: vendor number and address number, with the vendor's
''' name and address, the remit name and address for the address number, and the vendor's hold
''' message. The vendor is read from the server when the number is set or typed (50/21, with its
''' additional addresses 50/04) for district DiNo.
''' </summary>
Public Class ucVendorDisplay

    ''' <summary>
    ''' Raised after a vendor number was looked up (found or not); vendorType is "AP".
    ''' </summary>
    Public Event _VendorNumberChanged(ByVal VendorNumber As String, ByVal vendorType As String)

#Region " Member Variables "
    Private _diNo As String = TELTANORClass.UserDiNo
    Private _currVendorRecord As GlobalServerCalls.VendorRecord = Nothing
    Private _addresses As New Dictionary(Of String, GlobalServerCalls.VendorAddtlAddressRecord)
    ''' <summary>
    ''' The vendor number the current record was looked up for, so that leaving the box without a
    ''' change does not ask the server again.
    ''' </summary>
    Private _loadedVendorNumber As String = ""
#End Region

#Region " Properties "
    Public Property VendorNumber As String
        Get
            Return Trim(txtVendorNumber.Text)
        End Get
        Set(ByVal value As String)
            txtVendorNumber.Text = Trim(value)
            LoadVendor()
        End Set
    End Property

    ''' <summary>
    ''' The address number, two digits; "00" (the vendor's own remit address) when blank.
    ''' </summary>
    Public Property VendorAddress As String
        Get
            Dim addrNo As String = Trim(txtAddressNumber.Text)
            If Not IsNumeric(addrNo) Then Return "00"
            Return CoreRoutines.GetFixedLengthString(addrNo, 2, "0"c, False)
        End Get
        Set(ByVal value As String)
            txtAddressNumber.Text = Trim(value)
            txtAddressNumber.Text = VendorAddress
            ShowVendor()
        End Set
    End Property

    ''' <summary>
    ''' District the vendor is looked up in; changing it looks the vendor up again.
    ''' </summary>
    Public Property DiNo As String
        Get
            Return _diNo
        End Get
        Set(ByVal value As String)
            If value = _diNo Then Exit Property
            _diNo = value
            If VendorNumber <> "" Then LoadVendor()
        End Set
    End Property

    Public Property Editable As Boolean
        Get
            Return Not txtVendorNumber.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            txtVendorNumber.ReadOnly = Not value
            txtAddressNumber.ReadOnly = Not value
        End Set
    End Property

    ''' <summary>
    ''' The vendor found for VendorNumber, Nothing when there is none.
    ''' </summary>
    Public ReadOnly Property CurrVendorRecord As GlobalServerCalls.VendorRecord
        Get
            Return _currVendorRecord
        End Get
    End Property

    Public ReadOnly Property IsVendorValid As Boolean
        Get
            Return _currVendorRecord IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' The 1099 flag choices of the district's vendor hold-message options for the logon year.
    ''' </summary>
    Public ReadOnly Property The1099stuff As String
        Get
            Return GlobalServerCalls.GetVendorHoldMessage1099Stuff()
        End Get
    End Property
#End Region

#Region " Methods "
    Public Function VendorNameWithoutAddress() As String
        If _currVendorRecord Is Nothing Then Return ""
        Return Trim(_currVendorRecord.Value.Name)
    End Function

    ''' <summary>
    ''' Looks up the vendor of the number in the box (zero-filled to 6 digits) and shows it.
    ''' </summary>
    Private Sub LoadVendor()
        _currVendorRecord = Nothing
        _addresses.Clear()

        Dim vendorNo As String = VendorNumber
        If IsNumeric(vendorNo) Then
            vendorNo = CoreRoutines.GetFixedLengthString(vendorNo, 6, "0"c, False)
            txtVendorNumber.Text = vendorNo
            _currVendorRecord = GlobalServerCalls.GetVendorRecord(EntryPoint._MySocketProxy, New GlobalServerCalls.GetVendorRecordParms(_diNo, vendorNo))
            If _currVendorRecord IsNot Nothing Then
                _currVendorRecord.HoldMessage = GlobalServerCalls.GetVendorHoldMessage(_currVendorRecord)
                ' The server call hands back its own shared dictionary, so the entries are copied.
                For Each kvp As KeyValuePair(Of String, GlobalServerCalls.VendorAddtlAddressRecord) In GlobalServerCalls.GetVendorAddtlAddressRecords(EntryPoint._MySocketProxy, New GlobalServerCalls.GetVendorAddtlAddressRecordParms(_diNo, vendorNo, ""))
                    _addresses.Add(kvp.Key, kvp.Value)
                Next
            End If
        End If
        _loadedVendorNumber = VendorNumber

        ShowVendor()
        RaiseEvent _VendorNumberChanged(VendorNumber, "AP")
    End Sub

    Private Sub ShowVendor()
        If _currVendorRecord Is Nothing Then
            lblName.Text = If(VendorNumber = "", "", "Vendor not found")
            lblRemitAddress.Text = ""
            lblHoldMessage.Text = ""
        Else
            lblName.Text = ResolvedVendorPrimaryNameAndAddress(_currVendorRecord.Value)
            lblRemitAddress.Text = ResolvedRemitNameAndAddress(_currVendorRecord.Value, _addresses, VendorAddress)
            lblHoldMessage.Text = _currVendorRecord.HoldMessage
        End If
    End Sub
#End Region

#Region " Event Handlers "
    Private Sub txtVendorNumber_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVendorNumber.Validated
        If VendorNumber <> _loadedVendorNumber Then LoadVendor()
    End Sub

    Private Sub txtAddressNumber_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressNumber.Validated
        txtAddressNumber.Text = VendorAddress
        ShowVendor()
    End Sub
#End Region

End Class
