' Voids a numbered range of warrants for the user's fiscal year. It first asks the warrant
' manager, over the socket proxy, to verify the range, and then asks it to void. Toolbar buttons
' and menu items all feed one click handler, which routes by item name to VerifyWarrants or
' VoidWarrants. Both go through SaveData, which calls ValidateData, which in turn calls GetData to
' rebuild the request parameters from the text boxes and the void date. The _Busy flag is set only
' while SaveData runs, and it makes clicks, field validation and closing stand down. The form mode
' is set at startup from the reference node's security flag and decides whether the void button
' can be enabled, while a second handler mirrors each button's enabled state onto its menu item.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetDatabases
Imports TELTANORSystem.Interfaces

Public Class frmWRVOID
    Implements IDataEntryForm, ICaller, IProxyMaster, IQSServices


#Region "Routine Header"
    '------------------------------------------------------------------------------------------
    'Form        : WRVOID.FRM
    'Number      : 111-00-00-00-0
    'Name        : Void Warrants
    'System      : PR
    'Type        : Form
    '-----------------------------------------------------------------------------------------
    'Called From : Menu, IF main menu selection Is 'Void Entries', CallingFormId is "MNU1".
    '            : The main menu is set up in QSSIF object.
    '-----------------------------------------------------------------------------------------
    'Calls       : QSSIF\QSSIF.EXE
    '-----------------------------------------------------------------------------------------
    'Version     : 5.8.01
    'Last Update :
    '-----------------------------------------------------------------------------------------
    'Database(s): NA
    '-----------------------------------------------------------------------------------------
    'Tables(s)   : NA
    '-----------------------------------------------------------------------------------------
    'Description : Void warrant(s) in cobol
    '------------------------------------------------------------------------------------------
#End Region

#Region "Variables/Constants"
    Private Const CMD As String = "11"       ' DPW
    Private Const OPT As String = "00"       ' IDB
    Private Const STATUS As String = "00"    ' STATUS

    ''' <summary>
    ''' Request for the void call; GetData rebuilds it on every validation that is not verify-only,
    ''' and after voiding its Count feeds the status text.
    ''' </summary>
    Private _voidWarrantParms As WarrantManager.VoidWarrantParms
    ''' <summary>
    ''' Request for the verify call; GetData rebuilds it on every validation, and ValidateData reads
    ''' the range checks from it.
    ''' </summary>
    Private _verifyWarrantParms As WarrantManager.VerifyWarrantParms

    ''' <summary>
    ''' Declared WithEvents so that DateEdVoid_Validating fires once PerformStartupChores points
    ''' this at the date picker's inner masked box.
    ''' </summary>
    Private WithEvents DateEdVoid As MaskedTextBox
    Private _caller As Object
    Private _referenceNode As LinkNode
    Private _currVoidDate As Date = TELTANORDateTimePicker.ZERO_DATE
    Private _SSManager As TELTANORStatusStripManager
    ''' <summary>
    ''' True only while SaveData runs; the click, validating and closing handlers return early or
    ''' cancel while it is set.
    ''' </summary>
    Private _Busy As Boolean
    ''' <summary>
    ''' Starts as update through the field, not the property, so no panel refresh or button change
    ''' happens here; PerformStartupChores may later switch it to inquiry.
    ''' </summary>
    Private _mode As DATA_FORM_MODE = DATA_FORM_MODE.ModeUpdate
#End Region

#Region " Constructor & Miscellaneous "

    ''' <summary>
    ''' Used when opened with a menu node; the node's security flag decides the mode, and its name
    ''' feeds the caption in the paint handler.
    ''' </summary>
    Public Sub New(
                  caller As Object,
                  referenceNode As LinkNode
                  )

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me._caller = caller
        Me._referenceNode = referenceNode

        ' Add any initialization after the InitializeComponent() call.
        PerformStartupChores()

    End Sub

    ''' <summary>
    ''' Opened without a reference node, so PerformStartupChores always drops the form to inquiry
    ''' mode and the paint handler leaves the caption alone.
    ''' </summary>
    Public Sub New(caller As Object)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me._caller = caller
        ' Add any initialization after the InitializeComponent() call.
        PerformStartupChores()

    End Sub

    Private Sub PerformStartupChores()

        ' Add any initialization after the InitializeComponent() call.
        SetupToolbarAndMenus()
        ' Must be created before the Mode assignment below, because DisplayMode uses _SSManager
        ' without a null check.
        _SSManager = New TELTANORStatusStripManager(Me)
        ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.Classic)

        _SSManager.SetUpStatusStrips(
                                     True,
                                     True,
                                     True,
                                     False,
                                     True,
                                     False,
                                     True,
                                     True,
                                     True,
                                     TELTANORStatusStripMode.StandardWithYear,
                                     DATA_FORM_MODE.ModeUpdate
                                     )
        ClearDatesOnForm(Me)

        ' Assigning the WithEvents field here is what attaches DateEdVoid_Validating to the
        ' picker's masked text box.
        DateEdVoid = qdtVoidDate.MaskedTB
        Me.DateEdVoid.Name = "DateEdVoid"
        ' Only a node whose security flag is exactly "W" keeps update mode; a missing node or any
        ' other flag gives inquiry, and setting the property rather than the field also refreshes
        ' the mode panel and disables the void button.
        If _referenceNode Is Nothing OrElse _referenceNode.SecurityFlag <> "W" Then
            Mode = DATA_FORM_MODE.ModeInquiry
        End If
    End Sub
#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Disables both actions for the length of a verify-only save, then always re-enables verify
    ''' and re-enables void only outside inquiry mode, the same rule SetFormMode applies.
    ''' </summary>
    Private Sub VerifyWarrants()
        tsbVerifyWarrants.Enabled = False
        tsbVoidWarrants.Enabled = False

        DisplayStatus("Verifying Warrants. Please wait...")
        SaveData(True)
        tsbVerifyWarrants.Enabled = True
        tsbVoidWarrants.Enabled = (Mode <> DATA_FORM_MODE.ModeInquiry)
    End Sub

    ''' <summary>
    ''' Same button handling as VerifyWarrants, but runs the full verify-then-void path in SaveData.
    ''' </summary>
    Private Sub VoidWarrants()
        tsbVerifyWarrants.Enabled = False
        tsbVoidWarrants.Enabled = False

        DisplayStatus("Voiding warrants. Please wait...")
        SaveData(False)
        tsbVerifyWarrants.Enabled = True
        tsbVoidWarrants.Enabled = (Mode <> DATA_FORM_MODE.ModeInquiry)
    End Sub

    ''' <summary>
    ''' Toolbar buttons and their matching menu items share icons; CentralEnabledChangedHandler
    ''' later keeps the menu items' enabled state in step with the buttons.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()

        tsbClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()
        tsbClose.ToolTipText = "Close [F12]"

        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        tsbPrintScreen.ToolTipText = "Print screen [F11]"

        tsbReset.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap()
        tsbReset.ToolTipText = "Clear screen [Ctrl+R]"

        tsbVerifyWarrants.Image = TELTANORGlobal.GetTELTANORIcon("icoQSSCHKBOX24").ToBitmap()
        tsbVerifyWarrants.ToolTipText = "Verify Warrants [F4]"

        tsbVoidWarrants.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap()
        tsbVoidWarrants.ToolTipText = "VOID Warrants [F2]"

        tsmClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()
        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        tsmReset.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap()
        tsmVerifyWarrants.Image = TELTANORGlobal.GetTELTANORIcon("icoQSSCHKBOX24").ToBitmap()
        tsmVoidWarrants.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap()
    End Sub

#End Region

#Region " Implemented Methods "
    ''' <summary>
    ''' Only the three input fields are emptied; the request objects keep their last values until
    ''' the next GetData, and any exception is swallowed.
    ''' </summary>
    Public Sub ClearForm() Implements IDataEntryForm.ClearForm
        Try
            qdtVoidDate.ClearDate()
            qtbWarrantFrom.Text = ""
            qtbWarrantTo.Text = ""
        Catch ex As Exception
            Return
        End Try

    End Sub

    Public Sub CloseForm() Implements IClose.CloseForm
        Me.Close()
    End Sub

    Public Sub CloseForm(caller As Object) Implements ICaller.CloseForm
        Me.Close()
    End Sub

    ''' <summary>
    ''' Messages are dropped without notice while the status strip manager does not exist yet.
    ''' </summary>
    Public Sub DisplayStatus(msg As String) Implements IStatusPanel.DisplayStatus
        If Not _SSManager Is Nothing Then
            SSManager.setStatusMessage(msg)
        End If
    End Sub

    Private Sub DisplayMode(theMode As DATA_FORM_MODE)
        ' Shows the enum name without the word Mode, so ModeInquiry appears as Inquiry.
        _SSManager.DataAccessModePanel.Text = Replace(theMode.ToString(), "Mode", "")
    End Sub

    ''' <summary>
    ''' Initializes the void and verify warrant parameters
    ''' </summary>
    ''' <param name="VerifyOnly">When true, initializes the parms for verification</param>
    ''' <remarks></remarks>
    Public Sub GetData(Optional VerifyOnly As Boolean = False) Implements IDataEntry.GetData
        ' The verify request is always rebuilt from the current text, but the void request, with
        ' its void date, only when VerifyOnly is False, so after a verify-only call it still holds
        ' whatever the previous void validation built.
        _verifyWarrantParms = New WarrantManager.VerifyWarrantParms
        With _verifyWarrantParms
            .FY = TELTANORClass.UserYear
            .WarrantFrom = qtbWarrantFrom.Text
            .WarrantTo = qtbWarrantTo.Text
        End With

        If Not VerifyOnly Then
            _voidWarrantParms = New WarrantManager.VoidWarrantParms
            With _voidWarrantParms
                .FY = TELTANORClass.UserYear
                .WarrantFrom = qtbWarrantFrom.Text
                .WarrantTo = qtbWarrantTo.Text
                .VoidDate = qdtVoidDate.DateOnScreen
            End With
        End If
    End Sub

    Public Property HatchColor As System.Drawing.Color Implements IServiceFormColors.HatchColor
        Get

        End Get
        Set(value As System.Drawing.Color)

        End Set
    End Property

    ''' <summary>
    ''' This method is called to save data when the toolbar save button is clicked
    ''' </summary>
    ''' <param name="VerifyOnly">True only runs the verify warrant cobol</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' The sequence to void a warrant is:
    '''  1) Verify the warrants to void
    '''  2) If at least one warrant can be voided, void that warrant. Otherwise, don't do anything. 
    '''     For example, if warrants 150-200 are entered to void and warrants #160, 173 and 187 can be voided, 
    '''     the timestamps for those warrants no longer exist. These warrants do not get voided.
    '''</remarks>
    Public Function SaveData(Optional VerifyOnly As Boolean = False) As Boolean Implements IDataEntry.SaveData
        ' Sets the busy flag and wait cursors before any server work; result stays False unless a
        ' call below succeeds, so every validation failure or missing response returns False.
        _Busy = True
        Me.Cursor = Cursors.WaitCursor
        TeltanorPanel1.Cursor = Cursors.WaitCursor
        Dim result As Boolean


        ' Builds and checks the requests; on failure ValidateData has already focused the bad
        ' field and shown the reason.
        If ValidateData(VerifyOnly) Then
            'Verify the warrant(s)
            Dim VerifyResponse As WarrantManager.VerifyWarrantResponse = WarrantManager.VerifyWarrant(EntryPoint._MySocketProxy, _verifyWarrantParms)
            If VerifyResponse Is Nothing Then
                DisplayStatus("Could not verify the warrants")
            Else

                ' The void only goes ahead when the verify response reports WarrantFound as False;
                ' when it is True, the response text is shown and nothing is voided.
                If VerifyResponse.WarrantFound Then
                    DisplayStatus(VerifyResponse.ToString)
                Else
                    If VerifyOnly Then
                        DisplayStatus(VerifyResponse.ToString)
                        ' WarrantFound is already False on this branch, so a verify-only run that
                        ' gets this far returns True.
                        result = Not VerifyResponse.WarrantFound 'True only if we are successful
                    Else 'Must void the warrant(s)
                        ' Validating again rebuilds both request objects from the text boxes,
                        ' which the first pass has since padded to eight digits, and rechecks the
                        ' void date.
                        If ValidateData() Then
                            Dim voidResponse As WarrantManager.VoidWarrantResponse = WarrantManager.VoidWarrant(EntryPoint._MySocketProxy, _voidWarrantParms)
                            If voidResponse Is Nothing Then
                                DisplayStatus("Failed to void the warrants")
                            Else
                                ' The status text is built from the response using the warrant
                                ' count held in the void request.
                                DisplayStatus(voidResponse.AsString(_voidWarrantParms.Count))
                                result = voidResponse.IsOK
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Cursors and the busy flag are restored on every path that returns normally.
        Me.Cursor = Cursors.Default
        TeltanorPanel1.Cursor = Cursors.Default
        _Busy = False

        Return result

    End Function

    ''' <summary>
    ''' The argument is ignored; this overload always runs the full verify-and-void sequence.
    ''' </summary>
    Public Function SaveData(data As Object) As Boolean Implements IDataEntry.SaveData
        Return SaveData(False)
    End Function

    Public Sub SetFormMode() Implements IDataEntryForm.SetFormMode

        ' Only the void action depends on mode; verify stays available in inquiry mode.
        tsbVoidWarrants.Enabled = Mode <> DATA_FORM_MODE.ModeInquiry
    End Sub

    Public Sub SetFormMode(themode As DATA_FORM_MODE) Implements IDataEntry.SetFormMode
        Me.Mode = themode
    End Sub


    Public Function ValidateData(Optional VerifyOnly As Boolean = False) As Boolean Implements IDataEntry.ValidateData
        ' Fills the request objects first, so the checks below read the screen values as they were
        ' before any padding done here.
        GetData(VerifyOnly)

        With _verifyWarrantParms
            ' A blank or non-numeric 'Warrant From' stops validation and returns focus to that
            ' box.
            If Not IsNumeric(.WarrantFrom) Then
                qtbWarrantFrom.Focus()
                DisplayStatus("Please enter the 'Warrant From'")
                Return False
            End If
            'Make sure that  qtbFrom field has eight digits. Prepend 0 if necessary
            qtbWarrantFrom.Text = CoreRoutines.GetFixedLengthString(qtbWarrantFrom.Text.Trim(), 8, "0"c, False)

            ' A non-numeric 'Warrant To' means a single warrant: with From "150" and To blank, the
            ' request's To becomes "150", and the box shows "00000150" because From was already
            ' padded above.
            If Not IsNumeric(.WarrantTo) Then
                .WarrantTo = .WarrantFrom
                qtbWarrantTo.Text = qtbWarrantFrom.Text
            End If
            'Make sure that  qtbTo field has eight digits. Prepend 0 if necessary
            qtbWarrantTo.Text = CoreRoutines.GetFixedLengthString(qtbWarrantTo.Text.Trim(), 8, "0"c, False)

            ' Compared as integers, so padding does not matter: From 200 with To 00000150 fails
            ' here.
            If CInt(.WarrantTo) < CInt(.WarrantFrom) Then
                qtbWarrantTo.Focus()
                DisplayStatus("'Warrant To' cannot be less than 'Warrant From'")
                Return False
            End If

            ' Verification needs only the range, so the void date is not checked.
            If VerifyOnly Then Return True
        End With

        With _voidWarrantParms
            ' The void date must be set and must fall inside the fiscal year of the user's
            ' selected year; either failure puts focus in the date's text box.
            If isZeroDate(.VoidDate) Then
                qdtVoidDate.MaskedTB.Focus()
                DisplayStatus("Please enter the 'Void date'")
                Return False
            ElseIf Not IsDateInFiscalYear(TELTANORClass.UserYear, .VoidDate) Then
                qdtVoidDate.MaskedTB.Focus()
                DisplayStatus("The Void date must be in the fiscal year")
                Return False
            End If
        End With

        Return True
    End Function
#End Region


#Region "Control Events"
    ''' <summary>
    ''' Setting the mode refreshes the status panel text and the void button's enabled state, so
    ''' assign this property rather than _mode.
    ''' </summary>
    Public Property Mode As DATA_FORM_MODE Implements IDataEntryForm.ScreenMode
        Get
            Return _mode
        End Get
        Set(value As DATA_FORM_MODE)
            _mode = value
            DisplayMode(value)
            Me.SetFormMode()
        End Set
    End Property


    Public Property currVoidDate As Date
        Get
            Return _currVoidDate
        End Get
        Private Set(value As Date)
            _currVoidDate = value
        End Set
    End Property


    Public Property Caller As Object Implements ICaller.Caller
        Get
            Return _caller

        End Get
        Private Set(value As Object)

            _caller = value
        End Set
    End Property

    Public ReadOnly Property SSManager As TELTANORStatusStripManager _
        Implements IStatusPanel.SSManager
        Get
            Return _SSManager
        End Get
    End Property

    Private Sub tsMain_MouseEnter(sender As Object, e As EventArgs) Handles tsMain.MouseEnter
        Try
            Me.tsMain.Focus()
        Catch ex As Exception
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Routes each toolbar button and its menu twin to the same action by matching a word in the
    ''' item's name, so a renamed item stops working without any error; clicks are ignored while a
    ''' save is running.
    ''' </summary>
    Private Sub CentralClickHandler(sender As Object, e As EventArgs) Handles _
        tsmShowStatus.Click, _
        tsmPrintScreen.Click, _
        tsmReset.Click, _
        tsmClose.Click, _
        tsbPrintScreen.Click, _
        tsbReset.Click, _
        tsbClose.Click, tsmVoidWarrants.Click, tsbVoidWarrants.Click, tsbVerifyWarrants.Click, tsmVerifyWarrants.Click

        If _Busy Then Exit Sub
        If sender Is Nothing Then Exit Sub
        Dim item As ToolStripItem = TryCast(sender, ToolStripItem)
        If item Is Nothing Then Exit Sub

        Dim itemName As String = item.Name

        If itemName.Contains("Verify") Then
            VerifyWarrants()
            Exit Sub
        End If

        If itemName.Contains("Void") Then
            VoidWarrants()
            Exit Sub
        End If

        'Always allow showing the status display
        If itemName.Contains("Status") Then

            TELTANORGlobal.ShowStatus("Client server activity")
            Exit Sub
        End If

        'Printing
        If itemName.Contains("Print") Then
            PrintForm(Me)
            Exit Sub
        End If

        If itemName.Contains("Undo") Then
            ClearForm()
            Exit Sub
        End If

        If itemName.Contains("Reset") Then
            ClearForm()
            Exit Sub
        End If

        If itemName.Contains("Close") Then
            CloseForm(Me)
        End If
    End Sub

    ''' <summary>
    ''' Keeps each menu item's enabled state equal to its toolbar button's by replacing the button
    ''' name's first three characters, so tsbVoidWarrants maps to tsmVoidWarrants.
    ''' </summary>
    Private Sub CentralEnabledChangedHandler(sender As Object, e As EventArgs) Handles _
        tsbReset.EnabledChanged, _
        tsbPrintScreen.EnabledChanged, _
        tsbVerifyWarrants.EnabledChanged, _
        tsbVoidWarrants.EnabledChanged

        If sender Is Nothing Then Exit Sub

        Dim btn As ToolStripButton = CType(sender, ToolStripButton)
        Dim mnuName As String = "tsm" & btn.Name.Substring(3)
        Dim mnu As ToolStripMenuItem = Nothing

        ' Each top-level menu's drop-down is searched; a top-level item that is not a menu item
        ' throws on the cast and is skipped, and a drop-down without that name gives Nothing.
        For ndx As Integer = 0 To MenuStrip1.Items.Count - 1
            Try
                mnu = CType(CType(MenuStrip1.Items(ndx), ToolStripMenuItem).DropDownItems.Item(mnuName),
                            ToolStripMenuItem
                            )
            Catch ex As Exception
                Continue For
            End Try
            If mnu IsNot Nothing Then
                mnu.Enabled = btn.Enabled
            End If
        Next

    End Sub

    ''' <summary>
    ''' Validates the warrant 'From' and 'To' fields
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Warrant_KeyDown(sender As Object, e As KeyEventArgs) _
    Handles qtbWarrantFrom.KeyDown, qtbWarrantTo.KeyDown
        ' Alt and Ctrl combinations pass through untouched, so shortcuts and pasting are not
        ' filtered here; Warrant_Validating rejects non-numeric text that gets in that way.
        If e.Alt Or e.Control Then Exit Sub

        If e.Shift Then            'Only tab, arrow keys are allowed for shift
            ' Digits are suppressed here too, since Shift with a top-row digit key types a symbol.
            Select Case e.KeyCode
                Case Keys.Tab, Keys.Home, Keys.End, Keys.Left, Keys.Up, Keys.Right, Keys.Down, Keys.Insert, Keys.Delete
                    'These are allowed
                Case Else
                    e.SuppressKeyPress = True
            End Select


        Else      'Only numbers and arrows are allowed    
            ' Key codes 48 to 57 are the top-row digits and 96 to 105 the numeric keypad digits;
            ' everything else, including letters and punctuation, is swallowed.
            Select Case e.KeyCode
                Case Keys.Home, Keys.End, Keys.Left, Keys.Up, Keys.Right, Keys.Down, Keys.Delete, Keys.Back, Keys.Tab
                    'These are allowed

                Case 48 To 57, 96 To 105
                    'Digits are allowed

                Case Else
                    e.SuppressKeyPress = True
            End Select

        End If
    End Sub

    Private Sub Warrant_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
     Handles qtbWarrantFrom.Validating, qtbWarrantTo.Validating
        ' Skipped while a save runs, when ValidateData itself checks and pads these boxes and
        ' moves focus.
        If _Busy Then Exit Sub
        Dim qtb As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        Dim warrant As String = qtb.Text '.Trim() is done in GetFixedLengthString

        DisplayStatus("")
        ' A blank box is accepted and emptied, which leaves the rule in ValidateData that copies
        ' From into an empty To free to apply.
        If warrant.Trim = "" Then
            qtb.Text = ""
            Exit Sub
        End If

        ' Numeric text shorter than eight characters is filled with leading zeros, so "42" becomes
        ' "00000042"; non-numeric text cancels, which keeps focus in the box.
        If IsNumeric(warrant) Then
            If warrant.Length < 8 Then
                warrant = CoreRoutines.GetFixedLengthString(warrant.Trim(), 8, "0"c, False)
                qtb.Text = warrant
            End If
        Else
            DisplayStatus("Warrant number must be numeric")
            e.Cancel = True
        End If

        ' validate from/to
        If Not e.Cancel Then
            ' The range check runs only when leaving the From box and only warns; ValidateData is
            ' where a reversed range actually blocks the save.
            If qtb.Name = "qtbWarrantFrom" AndAlso IsNumeric(qtbWarrantFrom.Text) AndAlso IsNumeric(qtbWarrantTo.Text) Then
                Dim FromWarrant As Integer = CInt(qtbWarrantFrom.Text)
                If CInt(qtbWarrantTo.Text) < FromWarrant Then
                    DisplayStatus("'Warrant To' cannot be less than 'Warrant From'")
                End If
            End If
        End If
    End Sub

    Private Sub qtb_GotFocus(sender As Object, e As EventArgs) _
    Handles qtbWarrantFrom.GotFocus, qtbWarrantTo.GotFocus
        ' Selecting all on focus lets a newly typed number replace the old one.
        TryCast(sender, TELTANORTextBox).SelectAll()
    End Sub

    Private Sub DateEdVoid_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
    Handles DateEdVoid.Validating
        If _Busy Then Exit Sub
        Dim DateEd As MaskedTextBox = TryCast(sender, MaskedTextBox)
        DisplayStatus("")
        Dim d As Date
        ' The check reads the picker's own value rather than the masked text, and the fiscal-year
        ' test only warns without cancelling; ValidateData enforces it at save time.
        If Date.TryParse(DateEd.Text, d) Then
            Dim dEdOnForm As TELTANORDateTimePicker
            dEdOnForm = qdtVoidDate
            Dim dt As Date = dEdOnForm.DateOnScreen

            If Not isZeroDate(dt) Then
                If Not IsDateInFiscalYear(TELTANORClass.UserYear, dt) Then
                    DisplayStatus("The Void date must be in the fiscal year")
                End If
                Select Case DateEd.Name
                    Case "DateEdVoid"
                End Select
            End If
        End If
    End Sub


#End Region

    Private Sub frmWRVOID_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Each activation re-arms the timer, so the form is brought to the front once, on the next
        ' tick after each activation.
        tmrBringToFront.Enabled = True
    End Sub

    Private Sub frmWRVOID_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If _Busy Then
            ' Closing is refused while a save is in progress.
            e.Cancel = True
        End If
    End Sub

    Private Sub frmWRVOID_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Any key press that raises the form's KeyPress event clears the status message.
            DisplayStatus(Nothing)
        Catch ex As Exception
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Brings this window to the top
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tmrBringToFront_Tick(sender As Object, e As EventArgs) Handles tmrBringToFront.Tick
        Me.tmrBringToFront.Enabled = False  'Won't bother us after we execute .Bring... once
        Me.BringToFront()
    End Sub

    Private Sub frmWRVOID_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        ' When a reference node is set, the caption is rebuilt on every paint from its name and
        ' the user's district values.
        If Me._referenceNode Is Nothing Then Return
        CoreRoutines.SetupFormCaption(Me, Me._referenceNode.Name, TELTANORClass.UserDiNo & " - " & TELTANORClass.UserDiName, "TELTANOR/OASIS")
    End Sub

End Class
