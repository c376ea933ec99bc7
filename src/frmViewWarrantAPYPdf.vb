' A Windows form for searching warrant documents by district, vendor number, warrant number and
' paid-date range, listing the matches in a grid and opening the one the user picks. The
' constructor builds the status strips and icons, loads the districts and applies the "WRVIEW"
' security setting, which decides whether the district box can be changed. GetWarrantList checks
' the search boxes, calls the server, keeps the returned array and the vendor number it sent, and
' fills the grid. ViewWarrant looks the selected document ID up in that kept array, fetches the
' file contents from the server and passes them to DisplayDoc, which writes them into a temp
' folder and opens the file through the shell. Menu items and toolbar buttons share one click
' handler that dispatches on the item name.
Imports System.IO
Imports System.Text
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal

Public Class frmViewWarrantAPYPdf


    ''' <summary>
    ''' setUpStatusStrips must run before GetUsersec, because DisplayUsersec writes to the manager's
    ''' Usersec panel and does nothing while _SSManager is still Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        setUpStatusStrips()
        SetupIcons()
        LoadDistrictDropdown(cboDistricts, True, False, "  ")
        GetUsersec()
    End Sub
    ''' <summary>
    ''' Runs the full parameterless setup first, then stores the caller and the link node whose Name
    ''' the Paint handler puts in the caption.
    ''' </summary>
    Public Sub New(caller As Object, referenceNode As LinkNode)
        Me.New()
        _caller = caller
        _referenceNode = referenceNode
    End Sub
    ''' <summary>
    ''' ANSI ShellExecute from shell32; DisplayDoc calls it with the "open" verb so the written file
    ''' opens in whatever program is registered for its extension.
    ''' </summary>
    Private Declare Function ShellExecuteA Lib "shell32.dll" (
        ByVal hWnd As IntPtr,
        ByVal lpOperation As String,
        ByVal lpFile As String,
        ByVal lpParameters As String,
        ByVal lpDirectory As String,
        ByVal nShowCmd As Integer) As IntPtr

    Private Sub frmViewWarrantAPYPdf_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Me.BringToFront()
    End Sub
    Private Sub frmViewWarrantAPYPdf_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.BringToFront()
    End Sub
    ''' <summary>
    ''' Only the warrant, ID, date, description and file type columns are shown; the hidden columns
    ''' are still filled by GetWarrantList, so the data sits in the rows without being displayed.
    ''' </summary>
    Private Sub frmViewWarrantPdf_Load(sender As Object, e As EventArgs) Handles Me.Load
        With qgDocs
            .Columns("colWarrant").Visible = True
            .Columns("colDocID").Visible = True
            .Columns("colDocDate").Visible = True
            .Columns("colDesc").Visible = True
            .Columns("colFileType").Visible = True
            .Columns("colUpload").Visible = False
            .Columns("colViewedCount").Visible = False
            .Columns("colRemoteUserID").Visible = False
            .Columns("colLastViewed").Visible = False
        End With
        Me.Width = 750
        ClearScreen()
    End Sub
    Private Sub frmViewWarrantAPYPdf_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' Runs on every repaint, so the caption is rebuilt from the node name and the user's
        ' district number and name each time the form paints.
        CoreRoutines.SetupFormCaption(Me, _referenceNode.Name, TELTANORClass.UserDiNo & " - " & TELTANORClass.UserDiName, "TELTANOR/OASIS")
    End Sub
    Private tspStatus As ToolStripProgressBar
    Private _SSManager As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager

    ''' <summary>
    ''' Starts in Inquire, matching the mode passed to the status strip manager at setup; assigning
    ''' Mode also refreshes the mode panel through DisplayMode.
    ''' </summary>
    Private _mode As DATA_FORM_MODE = DATA_FORM_MODE.Inquire
    Private _caller As Object

    Private _referenceNode As LinkNode

    Private Property Mode As DATA_FORM_MODE
        Get
            Return _mode
        End Get
        Set(value As DATA_FORM_MODE)
            _mode = value
            DisplayMode()
        End Set
    End Property
    Public Property MyLinkNode As LinkNode
        Get
            Return _referenceNode
        End Get
        Set(value As LinkNode)
            _referenceNode = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the result of the last search; ViewWarrant looks document IDs up here, so a document
    ''' can be opened only after GetWarrantList has filled it.
    ''' </summary>
    Private _Warrantlist() As GlobalServerCalls.WarrantAPYPDFList
    ''' <summary>
    ''' Replaced only when a search gets as far as the server call, so failed validation keeps the
    ''' vendor from the previous search.
    ''' </summary>
    Private _WarrantlistVendor As String = ""
    ''' <summary>
    ''' Falls back to a placeholder title when no link node was given.
    ''' </summary>
    Private ReadOnly Property Description As String
        Get
            If (_referenceNode Is Nothing) Then
                Return "View Warrant Document (xxxx)"
            Else
                Return Trim(_referenceNode.Description)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Set in GetUsersec from the first character of the "WRVIEW" security string.
    ''' </summary>
    Private _OKtoChangeDistrict As Boolean

    Private Sub SetupIcons()
        Me.tsmGetList.Image = GetTELTANORIcon("icoBINOCULR24").ToBitmap
        Me.tsbGetList.Image = Me.tsmGetList.Image
        ' The tooltip is the menu text without its "&" mnemonic marker plus the shortcut in
        ' brackets, so "&Get List" with shortcut "F5" becomes "Get List [F5]"; the same pattern
        ' repeats for each button below.
        Me.tsbGetList.ToolTipText = Replace(Me.tsmGetList.Text, "&", "") & " [" & Me.tsmGetList.ShortcutKeyDisplayString & "]"
        Me.tsmViewWarrant.Image = GetTELTANORIcon("icoDOC24").ToBitmap
        Me.tsbViewWarrant.Image = Me.tsmViewWarrant.Image
        Me.tsbViewWarrant.ToolTipText = Replace(Me.tsmViewWarrant.Text, "&", "") & " [" & Me.tsmViewWarrant.ShortcutKeyDisplayString & "]"
        Me.tsmClose.Image = GetTELTANORIcon("icoCANCEL24").ToBitmap
        Me.tsbClose.Image = Me.tsmClose.Image
        Me.tsbClose.ToolTipText = Replace(Me.tsmClose.Text, "&", "") & " [" & Me.tsmClose.ShortcutKeyDisplayString & "]"
        Me.tsmSearch.Image = GetTELTANORIcon("icoBINOCULR24").ToBitmap
        Me.tsbSearch.Image = Me.tsmSearch.Image
        Me.tsbSearch.ToolTipText = Replace(Me.tsmSearch.Text, "&", "") & " [" & Me.tsmSearch.ShortcutKeyDisplayString & "]"
        Me.tsmPrintScreen.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsbPrintScreen.Image = Me.tsmPrintScreen.Image
        Me.tsbPrintScreen.ToolTipText = Replace(Me.tsmPrintScreen.Text, "&", "") & " [" & Me.tsmPrintScreen.ShortcutKeyDisplayString & "]"
        Me.tsmReset.Image = GetTELTANORIcon("icoERASE24").ToBitmap
        Me.tsbReset.Image = Me.tsmReset.Image
        Me.tsbReset.ToolTipText = Replace(Me.tsmReset.Text, "&", "") & " [" & Me.tsmReset.ShortcutKeyDisplayString & "]"
        Me.tsmShowStatus.Image = GetTELTANORIcon("icoCOLUMNS24").ToBitmap
    End Sub
    Private Sub setUpStatusStrips()
        _SSManager = New TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager(Me)
        ' Turns on every panel and both the upper and lower strips, starting in Inquire mode.
        _SSManager.SetUpStatusStrips(True, True, True, True,
                                     True, True, True, True, True,
                                     TELTANORStatusStripMode.UpperAndLower, DATA_FORM_MODE.Inquire)
        Try
            Dim messagePanel As ToolStripItem = _SSManager.MessagePanel
            Dim progressbarPanel As ToolStripItem = _SSManager.ProgressbarPanel
            Dim dataaccessmodepanel As ToolStripItem = _SSManager.DataAccessModePanel

            ' The existing panels are held in locals first so that, after the strip is cleared,
            ' they can be re-added behind the new bold employee panel in a fixed order; any
            ' exception here leaves the strip as far as it got and setup continues.
            Dim employeePanel As ToolStripItem = _SSManager.UpperStatusStrip.Items.Add("")
            employeePanel.DisplayStyle = ToolStripItemDisplayStyle.Text
            employeePanel.Name = "EmployeePanel"
            employeePanel.AutoSize = True
            employeePanel.Font = New Font("Tahoma", 8.25!, FontStyle.Bold)
            employeePanel.Text = ""

            _SSManager.UpperStatusStrip.Items.Clear()
            _SSManager.UpperStatusStrip.Items.Add(employeePanel)
            _SSManager.UpperStatusStrip.Items.Add(messagePanel)
            _SSManager.UpperStatusStrip.Items.Add(progressbarPanel)
            _SSManager.UpperStatusStrip.Items.Add(dataaccessmodepanel)
        Catch ex As Exception

        End Try

        _SSManager.DataAccessModePanel.Text = "Inspect"

        ' The progress bar stays hidden until StartProgress shows it around a server call.
        tspStatus = _SSManager.ProgressbarPanel
        With tspStatus
            .Visible = False
            .ForeColor = Color.LightCoral
            .Minimum = 0
            .Maximum = 100
            .Step = 1
            .Value = 0
            .MarqueeAnimationSpeed = 250
            .Style = ProgressBarStyle.Marquee
        End With
        _SSManager.LowerStatusStrip.BackColor = Color.FromArgb(255, 181, 207, 248)
        _SSManager.UpperStatusStrip.BackColor = Color.FromArgb(255, 181, 207, 248)
    End Sub
    Private Sub GetUsersec()
        ' Only the first character of the "WRVIEW" setting is read here: "1" enables the district
        ' box, any other value locks it; the trimmed string is also shown in the Usersec panel.
        Dim caUsersec As String = UserSecurityManager._SecuritySettings.Item("WRVIEW")
        DisplayUsersec(RTrim(caUsersec))
        _OKtoChangeDistrict = Mid(caUsersec, 1, 1) = "1"
        cboDistricts.Enabled = _OKtoChangeDistrict
    End Sub
    Private Sub DisplayStatus(s As String)
        If Not _SSManager Is Nothing Then
            _SSManager.setStatusMessage(s)
        End If
    End Sub
    Private Sub DisplayMode()
        If Not _SSManager Is Nothing Then
            ' Shows the mode's enum name with any "Mode" text removed.
            _SSManager.DataAccessModePanel.Text = Replace(_mode.ToString, "Mode", "")
        End If
    End Sub
    Private Sub DisplayUsersec(s As String)
        If Not _SSManager Is Nothing Then
            _SSManager.UsersecPanel.Text = "Usersec: " & s
        End If
    End Sub
    ''' <summary>
    ''' Clears only the search inputs; the grid and _Warrantlist keep the last results, so rows
    ''' still on screen can still be opened after a reset.
    ''' </summary>
    Private Sub ClearScreen(Optional full As Boolean = False)
        qtbSSN.Clear()
        qtbWarrant.Clear()
        qdpFrom.ClearDate()
        qdpTo.ClearDate()
    End Sub
    ''' <summary>
    ''' Switching to Blocks and back to Marquee with the value at zero restarts the bar from the
    ''' beginning before it is shown.
    ''' </summary>
    Private Sub StartProgress()
        tspStatus.Style = ProgressBarStyle.Blocks
        tspStatus.Value = 0
        tspStatus.Style = ProgressBarStyle.Marquee
        tspStatus.Visible = True
    End Sub
    ''' <summary>
    ''' Acts only when the bar is visible; Peg fills it to 100 so the finished call shows as
    ''' complete, and the timer hides it on its next tick.
    ''' </summary>
    Private Sub CloseProgress(Optional Peg As Boolean = True)
        If tspStatus.Visible = True Then
            tspStatus.Style = ProgressBarStyle.Blocks
            If Peg Then tspStatus.Value = 100
            tmrCloseProgress.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' One-shot: the timer disables itself after hiding the bar, so CloseProgress has to enable it
    ''' again each time.
    ''' </summary>
    Private Sub tmrCloseProgress_Tick(sender As Object, e As EventArgs) Handles tmrCloseProgress.Tick
        tspStatus.Visible = False
        tmrCloseProgress.Enabled = False
    End Sub
    ''' <summary>
    ''' Returns "" when no row is current; ViewWarrant ignores blank IDs, so nothing is fetched in
    ''' that case.
    ''' </summary>
    Private Function DocIDFromGrid() As String
        With Me.qgDocs
            If .CurrentRow Is Nothing Then
                Return ""
            Else
                Return Me.qgDocs.GetCellValue(Me.qgDocs.Columns("colDocID").Index, Me.qgDocs.CurrentRow.Index).ToString
            End If
        End With
    End Function

    ''' <summary>
    ''' Builds the district list with "00" at index 0, which is why iIndex starts at 1. Example:
    ''' allowed districts "01" and "03" with user district 3 give items "00", "01", "03" and
    ''' iSelectedIndex 2.
    ''' </summary>
    Private Sub PopulateDistricts()
        ' MAKE SURE THERE IS AT LEAST ONE DISTRICT AND THAT THE CURRENT USER DISTRICT IS AMONG THEM
        Dim districtNo As String = Nothing
        Dim errMsg As New StringBuilder
        Dim iSelectedIndex As Integer = -1

        Dim iIndex As Integer = 1
        With Me.cboDistricts
            .Items.Clear()
            .AddItem("00", "00")
            For Each kvp As KeyValuePair(Of String, GlobalServerCalls.GLDSYSDistrict) In _GLDSYSDistrictDictionary
                If UserSecurityManager.IsDistrictAllowed(kvp.Value.DistNo) Then
                    districtNo = kvp.Value.Value.No
                    If Not .Items.Contains(districtNo) Then
                        .AddItem(districtNo, districtNo)
                        ' Both sides are converted to Integer, so "03" and "3" count as the same
                        ' district.
                        If CType(districtNo, Integer) = CType(TELTANORClass.UserDiNo, Integer) Then
                            iSelectedIndex = iIndex
                        End If
                        iIndex += 1
                    End If
                End If
            Next

            If .Items.Count = 0 Then
                With errMsg
                    .AppendLine("Your system is not configured correctly to perform this operation.")
                    .AppendLine()
                    .AppendLine("Specific cause: District info couldn't be retrieved")
                End With
                ' End stops the whole application after the message, not just this form.
                MsgBox(errMsg.ToString, MsgBoxStyle.Critical, "Warrants")
                End
            End If

            If iSelectedIndex < 0 Then
                With errMsg
                    .AppendLine("Your system is not configured correctly to perform this operation.")
                    .AppendLine()
                    .AppendLine("Specific cause: Logon district not found in district records.")
                End With
                MsgBox(errMsg.ToString, MsgBoxStyle.Critical, "Warrants")
                End
            Else
                Try
                    ' Any error while setting the selection is ignored and the box keeps whatever
                    ' selection it had.
                    .SelectedIndex = iSelectedIndex
                Catch ex As Exception
                End Try
            End If
        End With
    End Sub
    Private Sub GetWarrantList()

        ' The grid is emptied before validation, so a rejected search still leaves an empty grid,
        ' while _Warrantlist keeps the earlier result.
        Me.qgDocs.Rows.Clear()
        Dim mycol As New GlobalServerCalls.WarrantAPYPDFListParms
        With mycol
            .District = cboDistricts.Text
            .Vendor = Trim(qtbSSN.Text)
            .WarrantNumber = qtbWarrant.Text
            ' A vendor box of six zeros together with a warrant box of eight zeros counts as
            ' nothing entered.
            If .Vendor = "000000" AndAlso .WarrantNumber = "00000000" Then
                DisplayStatus("Either a Vendor number or a Warrant number must be entered.")
                Exit Sub
            End If
            ' A vendor search needs a real district; "00" is the all-districts entry added by
            ' PopulateDistricts.
            If .Vendor <> "000000" AndAlso cboDistricts.Text = "00" Then
                DisplayStatus("When searching by Vendor, a district must be entered")
                Exit Sub
            End If
            ' Dates are only set when the picker holds a date; the yyyyMMdd form makes the integer
            ' comparison below follow calendar order.
            If Not isZeroDate(qdpFrom.DateOnScreen) Then .FromDatePaid = Format(qdpFrom.DateOnScreen, "yyyyMMdd")
            If Not isZeroDate(qdpTo.DateOnScreen) Then .ToDatePaid = Format(qdpTo.DateOnScreen, "yyyyMMdd")
            ' With both dates present, their order is checked; with exactly one present, the
            ' search is refused.
            If CType(.ToDatePaid, Integer) > 0 AndAlso CType(.FromDatePaid, Integer) > 0 Then
                If CType(.ToDatePaid, Integer) < CType(.FromDatePaid, Integer) Then
                    DisplayStatus("To Date should not be earlier than From Date.")
                    Exit Sub
                End If
            Else
                If CType(.ToDatePaid, Integer) <> 0 OrElse CType(.FromDatePaid, Integer) <> 0 Then
                    DisplayStatus("Both dates or neither date should be entered.")
                    Exit Sub
                End If
            End If

        End With

        StartProgress()
        _Warrantlist = GlobalServerCalls.GetWarrantAPYPDFLists(EntryPoint._MySocketProxy, mycol)
        ' The vendor sent with this search is kept so ViewWarrant sends the same one later.
        _WarrantlistVendor = mycol.Vendor
        CloseProgress()

        Try
            ' An empty array, or one whose first entry is Nothing, is reported as no records and
            ' leaves the grid empty.
            If _Warrantlist Is Nothing OrElse _Warrantlist.Length = 0 OrElse _Warrantlist(0) Is Nothing Then
                If GlobalServerCalls._GetWarrantAPYPDFListResultErrorMsg = "Error:  No Warrant Documents found for criteria selected." Then
                End If
                DisplayStatus("No records found")
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            With Me.qgDocs
                ' Adds one row per result in a single call and then fills them by index, which
                ' relies on the grid having been cleared at the top of this method.
                .Rows.Add(_Warrantlist.Length)
                For ix As Integer = 0 To _Warrantlist.Length - 1
                    With .Rows.Item(ix)
                        .Cells("colWarrant").Value = _Warrantlist(ix).WarrantNumber
                        .Cells("colDocID").Value = _Warrantlist(ix).DocumentID
                        .Cells("colDocDate").Value = _Warrantlist(ix).DocumentDate
                        .Cells("colDesc").Value = Trim(_Warrantlist(ix).DocumentDescription)
                        .Cells("colFileType").Value = _Warrantlist(ix).FileType
                        .Cells("colUpload").Value = _Warrantlist(ix).DocumentUploadDate
                        .Cells("colViewedCount").Value = _Warrantlist(ix).ViewedCount
                        .Cells("colRemoteUserID").Value = _Warrantlist(ix).RemoteUserID
                        ' Last-viewed is shown as the date and time joined by a space.
                        .Cells("colLastViewed").Value = _Warrantlist(ix).DateLastViewed & " " & _Warrantlist(ix).TimeLastViewed
                    End With
                Next
            End With
        Catch ex As Exception

        End Try


    End Sub
    Private Sub ViewWarrant(DocID As String)
        If Trim(DocID) <> "" Then
            Dim bFound As Boolean
            Dim warr As GlobalServerCalls.WarrantAPYPDFList = Nothing
            ' Linear search for the first entry whose DocumentID matches; when no entry matches,
            ' the method ends without a message.
            For Each warr In _Warrantlist
                If DocID = warr.DocumentID Then
                    bFound = True
                    Exit For
                End If
            Next
            If bFound Then
                Dim dbInPDFParams As New GlobalServerCalls.WarrantAPYPDFParms
                With dbInPDFParams
                    .District = Me.cboDistricts.Text
                    .DocumentID = warr.DocumentID
                    ' The vendor number is the one used when the list was fetched. Later edits to
                    ' the box are not sent.
                    .VendorNumber = _WarrantlistVendor
                    .WarrantNumber = warr.WarrantNumber
                End With

                StartProgress()
                ' Only the first returned document is used.
                Dim pPDFlist() As GlobalServerCalls.WarrantAPYPDF = GlobalServerCalls.GetWarrantAPYPDFs(EntryPoint._MySocketProxy, dbInPDFParams)
                CloseProgress()

                If pPDFlist Is Nothing OrElse pPDFlist.Length = 0 OrElse pPDFlist(0) Is Nothing Then
                    Dim errMsg As String = GlobalServerCalls._GetWarrantAPYPDFResultErrorMsg
                    DisplayStatus("document not found")
                    Exit Sub
                End If

                DisplayDoc(warr.DocumentID, pPDFlist(0))

            End If
        End If
    End Sub
    Private Sub DisplayDoc(DocumentID As String, doc As GlobalServerCalls.WarrantAPYPDF)
        Dim bDisplayOK As Boolean
        Dim bOKtoWrite As Boolean
        Dim sErrorMsg As String = ""
        ' The file name is the document ID plus the first three characters of the file type, so ID
        ' "123" with type "PDF " becomes "123.PDF" in the temp folder.
        Dim PDF As String = TELTANORPathDataQCCUser & "\temp\" & DocumentID & "." & Mid(doc.FileType, 1, 3)
        ' IsFileInFolder refuses any name whose full path leaves the temp folder, such as an ID
        ' containing ".." or a path separator.
        If Not IsFileInFolder(TELTANORPathDataQCCUser & "\temp", PDF) Then
            DisplayStatus("invalid document file name")
            Exit Sub
        End If
        Dim bExists As Boolean = My.Computer.FileSystem.FileExists(PDF)
        ' If the file already exists, answering No opens the existing copy without rewriting it;
        ' answering Yes rewrites it and opens it only if the write succeeds.
        If bExists Then
            bOKtoWrite = False
            bDisplayOK = True
            If MsgBox("Overwrite aleady existing file? (" & PDF & ")", vbYesNo, "Display PDF") = MsgBoxResult.Yes Then
                bOKtoWrite = True
                bDisplayOK = False
            End If
        Else
            bOKtoWrite = True
        End If
        If bOKtoWrite Then

            ' The contents are turned into a string and written as text; empty contents mean
            ' nothing is written, and a file that did not exist before is then not opened either.
            sErrorMsg = New String(doc.FileContents)
            If sErrorMsg <> "" Then
                Try 'write it as text, server doesn't give us a good binary file
                    ' False means overwrite rather than append; the text is encoded with the
                    ' system's default encoding.
                    Dim converted As New StreamWriter(PDF, False, System.Text.Encoding.Default)
                    converted.Write(sErrorMsg)
                    converted.Close()
                    bDisplayOK = True
                Catch exconv As Exception
                    bDisplayOK = False
                    DisplayStatus("could not write file: " & PDF & " (" & exconv.Message & ")")
                End Try
            End If
        End If
        If bDisplayOK Then
            DisplayStatus("open PDF: " & PDF)
            Dim hwnd As Integer
            Try
                ' The shell return value is stored but not checked, so a failed open gives no
                ' message beyond the status line above.
                hwnd = CType(ShellExecuteA(Me.Handle, "open", PDF, "", "", 1), Integer)
            Catch ex As DllNotFoundException
                ' Without Windows' shell32 nothing opens the file; the written file is the result.
            End Try
            Exit Sub
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' True only when the file's directory, as a full path, equals the folder with trailing
    ''' separators removed, ignoring case; files in subfolders and any path that throws while
    ''' resolving give False.
    ''' </summary>
    Private Function IsFileInFolder(folder As String, filePath As String) As Boolean
        Try
            Dim baseDir As String = Path.GetFullPath(folder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
            Dim parentDir As String = Path.GetDirectoryName(Path.GetFullPath(filePath))
            Return String.Equals(baseDir, parentDir, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub Menu_Click(sender As Object, e As EventArgs) Handles tsmSearch.Click,
   tsmClose.Click, tsmViewWarrant.Click, tsmShowStatus.Click, tsmReset.Click,
   tsbClose.Click, tsbReset.Click, tsbViewWarrant.Click, tsbSearch.Click,
   tsmPrintScreen.Click, tsbPrintScreen.Click, tsmGetList.Click, tsbGetList.Click
        ' Each click first clears the previous status message, so only messages from this action
        ' remain.
        DisplayStatus("")
        Dim tsi As ToolStripItem = Nothing
        tsi = TryCast(sender, ToolStripItem)
        If tsi IsNot Nothing Then
            ' Dropping the first three characters makes a "tsm" menu item and its "tsb" button
            ' share one case, so tsbGetList and tsmGetList both become "GetList".
            Select Case Mid(tsi.Name, 4)
                Case "Close"
                    Me.Close()
                    Exit Sub
                Case "PrintScreen"
                    PrintForm(Me)
                    Exit Sub
                Case "ShowStatus"
                    TELTANORGlobal.ShowStatus("Client server activity")
                    Exit Sub
                Case "Reset"
                    ClearScreen()
                    Exit Sub
                Case "Search"
                    Exit Sub
                Case "GetList"
                    GetWarrantList()
                    Exit Sub
                Case "ViewWarrant"
                    Dim DocID As String = ""
                    DocID = DocIDFromGrid()
                    ViewWarrant(DocID)
                    Exit Sub
                Case Else
                    Exit Sub
            End Select
        End If
    End Sub

    ''' <summary>
    ''' A double-click on any cell opens the document of the current row, the same path as the View
    ''' Warrant command.
    ''' </summary>
    Private Sub qgDocs_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles qgDocs.CellDoubleClick
        Dim DocID As String = ""
        If Me.qgDocs.CurrentRow IsNot Nothing Then
            DocID = DocIDFromGrid()
            ViewWarrant(DocID)
        End If
    End Sub
    Private Sub qtb_GotFocus(sender As Object, e As EventArgs) Handles qtbWarrant.GotFocus,
                                                                       qtbSSN.GotFocus
        ' Selecting all on focus lets typing replace the whole search value instead of adding to
        ' it.
        Dim qtb As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If qtb IsNot Nothing Then qtb.SelectAll()
    End Sub

    ''' <summary>
    ''' One-shot: the timer disables itself, brings the form to the front and processes pending
    ''' messages so the form repaints straight away.
    ''' </summary>
    Private Sub tmrShowMe_Tick(sender As Object, e As EventArgs) Handles tmrShowMe.Tick
        tmrShowMe.Enabled = False
        Me.BringToFront()
        Application.DoEvents()
    End Sub
End Class
