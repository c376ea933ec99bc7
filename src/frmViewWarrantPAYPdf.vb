' Lets a user look up warrant payment documents held on a server and open one on the local
' machine. The user picks a district and enters an SSN or a warrant number, with an optional
' paid-date range. GetWarrantList checks these, fetches the list through the socket proxy and
' fills the qgDocs grid, keeping the array and the SSN it used. Viewing a row from the menu, the
' toolbar or a double-click looks its document ID up in that kept array, fetches the file
' contents, writes them to the user's temp folder and hands the file to the Windows shell. A
' status strip built in the constructor shows messages, the security string and a progress bar
' that a timer hides after each call.
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.ConstantsAndStructures
Imports System.IO
Imports System.Text
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.GUI
Imports TELTANORSystem


Public Class frmViewWarrantPAYPdf

    ''' <summary>
    ''' Created in setUpStatusStrips during construction; the Display helpers check it for Nothing,
    ''' so they do nothing if called before it exists.
    ''' </summary>
    Private _SSManager As TELTANORStatusStripManager
    ''' <summary>
    ''' The strip manager's progress panel, kept here for StartProgress, CloseProgress and the close
    ''' timer.
    ''' </summary>
    Private tspStatus As ToolStripProgressBar
    ''' <summary>
    ''' Only setting the Mode property updates the access-mode panel; writing this field directly
    ''' does not.
    ''' </summary>
    Private _mode As TELTANOREnumerations.DATA_FORM_MODE = TELTANOREnumerations.DATA_FORM_MODE.None
    Private _caller As Object
    Private _referenceNode As LinkNode
    ''' <summary>
    ''' True only when the second character of the WRVIEW security string is "1"; it decides whether
    ''' the district combo can be changed.
    ''' </summary>
    Private _OKtoChangeDistrict As Boolean
    ''' <summary>
    ''' The array from the last list fetch; ViewWarrant finds the chosen row's entry here by
    ''' document ID, so the grid rows and this array must come from the same fetch.
    ''' </summary>
    Private _Warrantlist As GlobalServerCalls.WarrantPAYPDFList()
    ''' <summary>
    ''' The trimmed SSN sent with the last list request, reused for document requests so both match
    ''' even if the box is edited in between.
    ''' </summary>
    Private _WarrantlistSSN As String = ""

    ''' <summary>
    ''' Win32 shell call DisplayDoc uses to open the written file with the program Windows
    ''' associates with its extension.
    ''' </summary>
    Private Declare Function ShellExecuteA Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As IntPtr, ByVal lpOperation As String, _
        ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As IntPtr

    ''' <summary>
    ''' Order matters: the status strips must exist before GetUsersec, whose DisplayUsersec writes
    ''' into the strip manager's usersec panel.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        setUpStatusStrips()
        SetupIcons()
        LoadDistrictDropdown(cboDistricts, True, False, "  ")
        GetUsersec()

    End Sub

    ''' <summary>
    ''' Chains to the parameterless constructor, so controls, strips, icons and the district list
    ''' are ready before the caller and node are stored.
    ''' </summary>
    Sub New(ByVal caller As Object, ByVal referenceNode As LinkNode)

        Me.New()
        _caller = caller
        _referenceNode = referenceNode

    End Sub

    ''' <summary>
    ''' Brings the form forward on every activation; Shown does the same on first display.
    ''' </summary>
    Private Sub frmViewWarrantPAYPdf_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.BringToFront()
    End Sub

    Private Sub frmViewWarrantPAYPdf_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' The upload, view-count, remote-user and last-viewed columns are filled by GetWarrantList but
    ''' hidden here, so those values sit in the rows unseen.
    ''' </summary>
    Private Sub frmViewWarrantPdf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.qgDocs.Columns("colWarrant").Visible = True
        Me.qgDocs.Columns("colDocID").Visible = True
        Me.qgDocs.Columns("colDocDate").Visible = True
        Me.qgDocs.Columns("colDesc").Visible = True
        Me.qgDocs.Columns("colFileType").Visible = True
        Me.qgDocs.Columns("colUpload").Visible = False
        Me.qgDocs.Columns("colViewedCount").Visible = False
        Me.qgDocs.Columns("colRemoteUserID").Visible = False
        Me.qgDocs.Columns("colLastViewed").Visible = False
        Me.Width = 750
        ClearScreen()
    End Sub

    ''' <summary>
    ''' Rebuilds the caption on every paint from the node name and the user's district, so
    ''' _referenceNode must be set before the form first paints.
    ''' </summary>
    Private Sub frmViewWarrantPAYPdf_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        SetupFormCaption(Me, _referenceNode.Name, TELTANORClass.UserDiNo & " - " & TELTANORClass.UserDiName, "TELTANOR/OASIS")
    End Sub

    ''' <summary>
    ''' Writing Mode also pushes the new value to the status strip through DisplayMode.
    ''' </summary>
    Private Property Mode() As TELTANOREnumerations.DATA_FORM_MODE
        Get
            Return Me._mode
        End Get
        Set(ByVal value As TELTANOREnumerations.DATA_FORM_MODE)
            Me._mode = value
            DisplayMode()
        End Set
    End Property

    ''' <summary>
    ''' A new node here shows up in the caption on the next paint and in Description.
    ''' </summary>
    Public Property MyLinkNode() As LinkNode
        Get
            Return _referenceNode
        End Get
        Set(ByVal value As LinkNode)
            _referenceNode = value
        End Set
    End Property

    ''' <summary>
    ''' Uses a fixed placeholder when the form has no reference node.
    ''' </summary>
    Private ReadOnly Property Description() As String
        Get
            If _referenceNode Is Nothing Then
                Return "View Warrant Document (xxxx)"
            Else
                Return Trim(_referenceNode.Description)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Each menu item gets an icon and its toolbar twin shares the same image; the tooltip is the
    ''' menu text without "&amp;" accelerators plus the shortcut, so "&amp;Close" with shortcut
    ''' "Esc" would become "Close [Esc]".
    ''' </summary>
    Private Sub SetupIcons()
        Me.tsmGetList.Image = TELTANORGlobal.GetTELTANORIcon("icoBINOCULR24").ToBitmap
        Me.tsbGetList.Image = Me.tsmGetList.Image
        Me.tsbGetList.ToolTipText = Replace(Me.tsmGetList.Text, "&", "") & " [" & Me.tsmGetList.ShortcutKeyDisplayString & "]"

        Me.tsmViewWarrant.Image = TELTANORGlobal.GetTELTANORIcon("icoDOC24").ToBitmap
        Me.tsbViewWarrant.Image = Me.tsmViewWarrant.Image
        Me.tsbViewWarrant.ToolTipText = Replace(Me.tsmViewWarrant.Text, "&", "") & " [" & Me.tsmViewWarrant.ShortcutKeyDisplayString & "]"

        Me.tsmClose.Image = TELTANORGlobal.GetTELTANORIcon("icoCANCEL24").ToBitmap
        Me.tsbClose.Image = Me.tsmClose.Image
        Me.tsbClose.ToolTipText = Replace(Me.tsmClose.Text, "&", "") & " [" & Me.tsmClose.ShortcutKeyDisplayString & "]"

        Me.tsmSearch.Image = TELTANORGlobal.GetTELTANORIcon("icoBINOCULR24").ToBitmap
        Me.tsbSearch.Image = Me.tsmSearch.Image
        Me.tsbSearch.ToolTipText = Replace(Me.tsmSearch.Text, "&", "") & " [" & Me.tsmSearch.ShortcutKeyDisplayString & "]"

        Me.tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsbPrintScreen.Image = Me.tsmPrintScreen.Image
        Me.tsbPrintScreen.ToolTipText = Replace(Me.tsmPrintScreen.Text, "&", "") & " [" & Me.tsmPrintScreen.ShortcutKeyDisplayString & "]"

        Me.tsmReset.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
        Me.tsbReset.Image = Me.tsmReset.Image
        Me.tsbReset.ToolTipText = Replace(Me.tsmReset.Text, "&", "") & " [" & Me.tsmReset.ShortcutKeyDisplayString & "]"

        Me.tsmShowStatus.Image = TELTANORGlobal.GetTELTANORIcon("icoCOLUMNS24").ToBitmap

    End Sub

    ''' <summary>
    ''' Builds both status strips, then reorders the upper one.
    ''' </summary>
    Private Sub setUpStatusStrips()
        _SSManager = New TELTANORStatusStripManager(Me)
        _SSManager.SetUpStatusStrips(True, True, True, True, True, True, True, True, True, TELTANOREnumerations.TELTANORStatusStripMode.Standard, TELTANOREnumerations.DATA_FORM_MODE.None)
        ' If anything in the reorder fails, the error is swallowed and the upper strip keeps
        ' whatever items it has at that point.
        Try
            ' The panels are held in locals before the upper strip is cleared, so the same objects
            ' can be added back in a new order: employee panel first, then message, progress and
            ' access mode.
            Dim messagePanel As ToolStripItem = _SSManager.MessagePanel
            Dim progressbarPanel As ToolStripItem = _SSManager.ProgressbarPanel
            Dim accessPanel As ToolStripItem = _SSManager.DataAccessModePanel
            Dim employeePanel As ToolStripItem = Me._SSManager.UpperStatusStrip.Items.Add("")
            employeePanel.DisplayStyle = ToolStripItemDisplayStyle.Text
            employeePanel.Name = "EmployeePanel"
            employeePanel.AutoSize = True
            employeePanel.Font = New Font("Tahoma", 8.25, FontStyle.Bold)
            employeePanel.Text = ""
            _SSManager.UpperStatusStrip.Items.Clear()
            _SSManager.UpperStatusStrip.Items.Add(employeePanel)
            _SSManager.UpperStatusStrip.Items.Add(messagePanel)
            _SSManager.UpperStatusStrip.Items.Add(progressbarPanel)
            _SSManager.UpperStatusStrip.Items.Add(accessPanel)
        Catch ex As Exception

        End Try
        ' Starts the form labelled as inspect; setting Mode later replaces this text.
        _SSManager.DataAccessModePanel.Text = "Inspect"

        ' The bar starts hidden; StartProgress shows it, and CloseProgress plus the timer hide it
        ' again.
        Me.tspStatus = _SSManager.ProgressbarPanel
        With Me.tspStatus
            .Visible = False
            .ForeColor = Color.LightCoral
            .Minimum = 0
            .Maximum = 100
            .Step = 1
            .Value = 0
            .MarqueeAnimationSpeed = 250
            .Style = ProgressBarStyle.Marquee
        End With

        ' Both strips get the same fully opaque background, since the first FromArgb argument is
        ' alpha 255.
        _SSManager.LowerStatusStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(248, Byte), Integer))
        _SSManager.UpperStatusStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(248, Byte), Integer))

    End Sub

    ''' <summary>
    ''' Shows the trimmed WRVIEW string in the usersec panel; a string shorter than two characters
    ''' gives Mid an empty result, which leaves the district combo disabled.
    ''' </summary>
    Private Sub GetUsersec()
        Dim csUsersec As String = UserSecurityManager._SecuritySettings("WRVIEW")
        DisplayUsersec(RTrim(csUsersec))
        _OKtoChangeDistrict = Mid(csUsersec, 2, 1) = "1"
        Me.cboDistricts.Enabled = _OKtoChangeDistrict
    End Sub
    Private Sub DisplayStatus(ByVal s As String)
        If _SSManager IsNot Nothing Then _SSManager.setStatusMessage(s)
    End Sub
    ''' <summary>
    ''' Strips "Mode" from the enum name, so any value whose name ends in Mode is shown without that
    ''' suffix.
    ''' </summary>
    Private Sub DisplayMode()
        If _SSManager IsNot Nothing Then _SSManager.DataAccessModePanel.Text = Replace(Me._mode.ToString, "Mode", "")
    End Sub
    Private Sub DisplayUsersec(ByVal s As String)
        If _SSManager IsNot Nothing Then _SSManager.UsersecPanel.Text = "Usersec: " & s
    End Sub

    ''' <summary>
    ''' Clears only the search inputs; the grid, the district choice and the kept list stay as they
    ''' are.
    ''' </summary>
    Private Sub ClearScreen(Optional ByVal full As Boolean = False)
        Me.qtbSSN.Clear()
        Me.qtbWarrant.Clear()
        qdpFrom.ClearDate()
        qdpTo.ClearDate()
    End Sub
    ''' <summary>
    ''' The value is reset while in Blocks style, then Marquee shows an indeterminate moving bar
    ''' during the blocking server call.
    ''' </summary>
    Private Sub StartProgress()
        tspStatus.Style = ProgressBarStyle.Blocks
        tspStatus.Value = 0
        tspStatus.Style = ProgressBarStyle.Marquee
        tspStatus.Visible = True
    End Sub
    ''' <summary>
    ''' Acts only when the bar is showing; pegging to 100 in Blocks style leaves a full bar until
    ''' tmrCloseProgress hides it, and Peg False keeps the current value.
    ''' </summary>
    Private Sub CloseProgress(Optional ByVal Peg As Boolean = True)
        If tspStatus.Visible Then
            tspStatus.Style = ProgressBarStyle.Blocks
            If Peg Then tspStatus.Value = 100
            Me.tmrCloseProgress.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns "" when no row is current; ViewWarrant treats a blank ID as nothing to do.
    ''' </summary>
    Private Function DocIDFromGrid() As String
        With Me.qgDocs
            If .CurrentRow Is Nothing Then
                DocIDFromGrid = ""
            Else
                DocIDFromGrid = .GetCellValue(.Columns("colDocID").Index, .CurrentRow.Index).ToString
            End If
        End With
    End Function

    Private Sub PopulateDistricts()
        Dim gddistno As String = Nothing
        Dim sb As New StringBuilder
        Dim selectionIndex As Integer = -1
        Dim sellTID As Integer = 1

        With Me.cboDistricts
            .Items.Clear()
            .AddItem("00", "00")
            For Each kvp As Generic.KeyValuePair(Of String, GlobalServerCalls.GLDSYSDistrict) In modGlobal._GLDSYSDistrictDictionary
                'get each district from dictionary and check for district security
                If UserSecurityManager.IsDistrictAllowed(kvp.Value.DistNo) Then
                    gddistno = kvp.Value.Value.No
                    If Not .Items.Contains(gddistno) Then
                        .AddItem(gddistno, gddistno)
                        If CInt(gddistno) = CInt(TELTANORClass.UserDiNo) Then
                            selectionIndex = sellTID
                        End If
                        sellTID += 1
                    End If
                End If
            Next
            If .Items.Count = 0 Then
                With sb
                    .AppendLine("Your system is not configured correctly to perform this operation.")
                    .AppendLine()
                    .AppendLine("Specific cause: District info couldn't be retrieved")
                    MsgBox(sb.ToString, MsgBoxStyle.Critical, "Warrants")
                    End
                End With
            End If
            If selectionIndex < 0 Then
                With sb
                    .AppendLine("Your system is not configured correctly to perform this operation.")
                    .AppendLine()
                    .AppendLine("Specific cause: Logon district not found in district records.")
                    MsgBox(sb.ToString, MsgBoxStyle.Critical, "Warrants")
                    End
                End With
            Else
                Try
                    .SelectedIndex = selectionIndex
                Catch ex As Exception
                End Try
            End If
        End With
    End Sub
    ''' <summary>
    ''' The grid is cleared first, so a rejected or empty search leaves it empty; each rejected
    ''' input exits with a status message before any server call.
    ''' </summary>
    Private Sub GetWarrantList()
        Me.qgDocs.Rows.Clear()
        Dim WarrantPAYPDFListParms As New GlobalServerCalls.WarrantPAYPDFListParms
        With WarrantPAYPDFListParms
            .District = Me.cboDistricts.Text
            .EmployeeSSN = Trim(Me.qtbSSN.Text)
            .WarrantNumber = Me.qtbWarrant.Text
            ' An all-zero SSN and an all-zero warrant number both count as not entered, so at
            ' least one must be non-zero.
            If .EmployeeSSN = "000000000" AndAlso .WarrantNumber = "00000000" Then
                DisplayStatus("Either an SSN or a Warrant number must be entered.")
                Exit Sub
            Else
                ' A search by SSN with district "00" is refused.
                If .EmployeeSSN <> "000000000" AndAlso Me.cboDistricts.Text = "00" Then
                    DisplayStatus("When searching by SSN, a district must be entered")
                    Exit Sub
                End If
            End If
            ' Dates go out as yyyyMMdd strings, which compare as integers in calendar order; a
            ' cleared picker leaves its field unset, and zero reads as not entered.
            If Not isZeroDate(qdpFrom.DateOnScreen) Then .FromDatePaid = Format(qdpFrom.DateOnScreen, "yyyyMMdd")
            If Not isZeroDate(qdpTo.DateOnScreen) Then .ToDatePaid = Format(qdpTo.DateOnScreen, "yyyyMMdd")
            ' Both non-zero: To must not be before From. Exactly one zero: refused. Both zero: no
            ' date filter is applied.
            If CInt(.ToDatePaid) > 0 AndAlso CInt(.FromDatePaid) > 0 Then
                If CInt(.ToDatePaid) < CInt(.FromDatePaid) Then
                    DisplayStatus("To Date should not be earlier than From Date.")
                    Exit Sub
                End If
            Else
                If CInt(.ToDatePaid) = 0 AndAlso CInt(.FromDatePaid) = 0 Then
                Else
                    DisplayStatus("Both dates or neither date should be entered.")
                    Exit Sub
                End If
            End If
        End With
        StartProgress()
        Me._Warrantlist = GlobalServerCalls.GetWarrantPAYPDFLists(EntryPoint._MySocketProxy, WarrantPAYPDFListParms)
        ' Stored alongside the list so ViewWarrant sends the SSN that produced these rows.
        Me._WarrantlistSSN = WarrantPAYPDFListParms.EmployeeSSN
        CloseProgress()
        Try
            ' A null array, an empty one or a null first element all count as no records.
            If Me._Warrantlist Is Nothing OrElse _
               Me._Warrantlist.Length = 0 OrElse _
               Me._Warrantlist(0) Is Nothing Then
                Dim ErrorMsg As String = GlobalServerCalls._GetWarrantPAYPDFListResultErrorMsg
                DisplayStatus("No records found")
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            With Me.qgDocs
                .Rows.Add(Me._Warrantlist.Length)
                For I As Integer = 0 To Me._Warrantlist.Length - 1
                    With .Rows.Item(I)
                        .Cells("colWarrant").Value = _Warrantlist(I).WarrantNumber
                        .Cells("colDocID").Value = _Warrantlist(I).DocumentID
                        .Cells("colDocDate").Value = _Warrantlist(I).DocumentDate
                        .Cells("colDesc").Value = Trim(_Warrantlist(I).DocumentDescription)
                        .Cells("colFileType").Value = _Warrantlist(I).FileType
                        .Cells("colUpload").Value = _Warrantlist(I).DocumentUploadDate
                        .Cells("colViewedCount").Value = _Warrantlist(I).ViewedCount
                        .Cells("colRemoteUserID").Value = _Warrantlist(I).RemoteUserID
                        ' Date and time last viewed are joined with a space into one cell.
                        .Cells("colLastViewed").Value = _Warrantlist(I).DateLastViewed & " " & _Warrantlist(I).TimeLastViewed
                    End With
                Next
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A blank ID, or one not found in the kept list, does nothing; otherwise the matching document
    ''' is requested and its first result goes to DisplayDoc.
    ''' </summary>
    Private Sub ViewWarrant(ByVal DocID As String)
        If Trim(DocID) = "" Then
        Else
            Dim dr As GlobalServerCalls.WarrantPAYPDFList = Nothing
            Dim found As Boolean
            ' Linear scan by document ID; after Exit For, dr still holds the matching entry, which
            ' supplies the ID and warrant number sent below.
            For Each dr In Me._Warrantlist
                If DocID = dr.DocumentID Then
                    found = True
                    Exit For
                End If
            Next
            If found Then
                Dim dpp As New GlobalServerCalls.WarrantPAYPDFParms
                With dpp
                    ' The district is read from the combo now, unlike the SSN, which comes from
                    ' the earlier fetch.
                    .District = Me.cboDistricts.Text
                    .DocumentID = dr.DocumentID
                    ' The SSN is the one used when the list was fetched. Later edits to the box
                    ' are not sent.
                    .EmployeeSSN = Me._WarrantlistSSN
                    .WarrantNumber = dr.WarrantNumber
                End With
                StartProgress()
                Dim ddb() As GlobalServerCalls.WarrantPAYPDF = GlobalServerCalls.GetWarrantPAYPDFs(EntryPoint._MySocketProxy, dpp)
                CloseProgress()
                ' Same emptiness rules as the list fetch: nothing, an empty array or a null first
                ' element means no document.
                If ddb Is Nothing OrElse _
                   ddb.Length = 0 OrElse _
                   ddb(0) Is Nothing Then
                    Dim ErrorMsg As String = GlobalServerCalls._GetWarrantPAYPDFResultErrorMsg
                    DisplayStatus("document not found")
                    Exit Sub
                End If
                DisplayDoc(dr.DocumentID, ddb(0))
            End If
        End If
    End Sub

    ''' <summary>
    ''' success decides whether the shell is asked to open the file.
    ''' </summary>
    Private Sub DisplayDoc(ByVal DocumentID As String, ByVal doc As GlobalServerCalls.WarrantPAYPDF)
        Dim success As Boolean
        Dim contents As String = ""
        ' The extension is the first three characters of FileType, so ID 1234 with type "PDF"
        ' becomes "1234.PDF"; two documents with the same ID and type share one file.
        Dim tempfilename As String = TELTANORGlobal.TELTANORPathDataQCCUser & "\temp\" & DocumentID & "." & Mid(doc.FileType, 1, 3)
        Dim Prompt As String
        Dim StoreFile As Boolean
        ' Answering No opens the existing file unchanged; Yes clears success, so the file opens
        ' only if the rewrite below works.
        If My.Computer.FileSystem.FileExists(tempfilename) Then
            success = True
            StoreFile = False
            Prompt = "Overwrite aleady existing file? (" & tempfilename & ")"
            If MsgBox(Prompt, MsgBoxStyle.YesNo, "Display PDF") = MsgBoxResult.Yes Then
                StoreFile = True
                success = False
            End If
        Else
            StoreFile = True
        End If
        If StoreFile Then
            ' When the built string is empty nothing is written and success stays False, so
            ' nothing opens.
            contents = New String(doc.FileContents)
            If contents = "" Then
            Else
                Try
                    ' Append False replaces any old file; Encoding.Default writes each character
                    ' in the system's ANSI code page, so the file's bytes depend on that setting.
                    Dim objWriter As New StreamWriter(tempfilename, False, Encoding.Default)
                    objWriter.Write(contents)
                    objWriter.Close()
                    success = True
                Catch ex As Exception
                    success = False
                    DisplayStatus("could not write file: " & tempfilename & " (" & ex.Message & ")")
                End Try
            End If
        End If

        If success Then
            DisplayStatus("open PDF: " & tempfilename)
            Try
                ' Verb "open" with show command 1 (SW_SHOWNORMAL) starts the associated program in
                ' a normal window; the return value is not checked.
                ShellExecuteA(Me.Handle, "open", tempfilename, "", "", 1)
            Catch ex As DllNotFoundException
                ' Without Windows' shell32 nothing opens the file; the written file is the result.
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Fires once: it hides the bar and switches itself off, so the full bar from CloseProgress
    ''' stays visible for one timer interval.
    ''' </summary>
    Private Sub tmrCloseProgress_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCloseProgress.Tick
        tspStatus.Visible = False
        tmrCloseProgress.Enabled = False
    End Sub

    Private Sub Menu_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles _
        tsmClose.Click, tsbClose.Click, _
        tsmReset.Click, tsbReset.Click, tsmSearch.Click, tsbSearch.Click, tsmPrintScreen.Click, tsbPrintScreen.Click, _
        tsmGetList.Click, tsbGetList.Click, tsmViewWarrant.Click, tsbViewWarrant.Click _
        , tsmShowStatus.Click
        ' Clears any earlier message before handling the click.
        DisplayStatus("")
        Dim sendr As ToolStripItem = Nothing
        sendr = TryCast(sender, ToolStripItem)
        If sendr IsNot Nothing Then
            ' Mid from position 4 drops the three-letter "tsm" or "tsb" prefix, so a menu item and
            ' its toolbar button share one case ("tsbGetList" becomes "GetList"). Renaming a
            ' control changes which case it hits.
            Select Case Mid(sendr.Name, 4)
                Case "Close"
                    Me.Close()
                Case "PrintScreen"
                    PrintForm(Me)
                Case "ShowStatus"
                    TELTANORGlobal.ShowStatus("Client server activity")
                Case "Reset"
                    Me.ClearScreen()
                Case "Search"
                Case "GetList"
                    Me.GetWarrantList()
                Case "ViewWarrant"
                    Dim docid As String = ""
                    docid = DocIDFromGrid()
                    Me.ViewWarrant(docid)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Views the current row's document, which relies on the grid having made the double-clicked
    ''' row current.
    ''' </summary>
    Private Sub qgDocs_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles qgDocs.CellDoubleClick
        Dim docid As String = ""
        If Me.qgDocs.CurrentRow IsNot Nothing Then
            docid = DocIDFromGrid()
            Me.ViewWarrant(docid)
        End If
    End Sub

    ''' <summary>
    ''' Selects all the text on focus so typing replaces the old SSN or warrant number.
    ''' </summary>
    Private Sub qtb_GotFocus(sender As Object, e As EventArgs) Handles qtbWarrant.GotFocus, qtbSSN.GotFocus
        Dim qtb As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If qtb IsNot Nothing Then qtb.SelectAll()
    End Sub

    ''' <summary>
    ''' Disables itself first so it fires once, then brings the form forward and processes pending
    ''' window messages.
    ''' </summary>
    Private Sub tmrShowMe_Tick(sender As Object, e As EventArgs) Handles tmrShowMe.Tick
        tmrShowMe.Enabled = False
        Me.BringToFront()
        Application.DoEvents()
    End Sub

End Class
