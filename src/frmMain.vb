Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Main window of Warrants: the menu tree of modules and tasks on the left, the search screen of the
''' opened task on the right (one at a time), a status line at the bottom, and the menu and toolbar
''' with the commands of the search screens. Created as a module field of EntryPoint before main
''' runs, so the constructor only builds the tree; everything that needs the server is done on
''' Load, and the search screens are made the first time their task is opened.
''' </summary>
Public Class frmMain

#Region " Member Variables "
    ''' <summary>
    ''' The task of the search screen showing; the detail forms read it through SelectedNode.
    ''' </summary>
    Private _selectedNode As LinkNode
    Private ReadOnly _linkNodes As New List(Of LinkNode)

    Private _ctrlWarrantSearch As ucWarrantSearch
    Private _ctrlPAYWarrantSearch As ucPAYWarrantSearch
    Private _ctrlHandWarrantSearch As ucHandWarrantSearch
    Private _ctrlPAYHandWarrantSearch As ucPAYHandWarrantSearch
#End Region

#Region " Constructor "
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        BuildMenuTree()
        EnableCommands()
    End Sub

    ''' <summary>
    ''' Module nodes (security of the WARRANTS module) over the task nodes (security by task name).
    ''' The node Name is the task code the screens show in their captions.
    ''' </summary>
    Private Sub BuildMenuTree()
        Dim apModule As LinkNode = AddModule("APWARR", "AP Warrants",
            {"WARAPC", "AP Warrants"},
            {"WARAPH", "AP Hand Warrants"},
            {"WARAPV", "View AP Warrant Documents"})
        Dim payModule As LinkNode = AddModule("PYWARR", "Payroll Warrants",
            {"WARPYC", "Payroll Warrants"},
            {"WARPYH", "Payroll Hand Warrants"},
            {"WARPYV", "View Payroll Warrant Documents"})
        Dim voidModule As LinkNode = AddModule("VDWARR", "Void Warrants",
            {"WRVOID", "Void Warrants"})
        Dim reportModule As LinkNode = AddModule("RPWARR", "Warrant Reports",
            {"WAR303", "Outstanding Warrant Report"},
            {"WAR400", "APY Hand Warrant Register"},
            {"WAR410", "APY Cancelled Warrant Register"},
            {"WAR420", "APY Warrant Register"},
            {"WAR500", "PAY Hand Warrant Register"},
            {"WAR510", "PAY Canceled Warrant Register"},
            {"WAR910", "PAY Warrant Accounting Report"},
            {"WAR911", "PAY Cancelled Warrant Accounting Report"},
            {"WAR920", "PAY Auto-Redeem / Delete Data"})
        tvMenu.Nodes.AddRange(New TreeNode() {apModule, payModule, voidModule, reportModule})
        tvMenu.ExpandAll()
    End Sub

    Private Function AddModule(ByVal moduleName As String, ByVal text As String, ByVal ParamArray tasks()() As String) As LinkNode
        ' The groups all belong to the one program module, so they share its security flags.
        Dim moduleNode As New LinkNode(moduleName, text, text, "WARRANTS", LinkNode.LinkNodeType.ModuleNode)
        _linkNodes.Add(moduleNode)
        For Each task() As String In tasks
            Dim taskNode As New LinkNode(task(0), task(0) & " - " & task(1), task(1) & " (" & task(0) & ")", task(0), LinkNode.LinkNodeType.TaskNode)
            moduleNode.Nodes.Add(taskNode)
            _linkNodes.Add(taskNode)
        Next
        Return moduleNode
    End Function
#End Region

#Region " Properties "
    ''' <summary>
    ''' The task node of the search screen showing (Nothing before one was opened).
    ''' </summary>
    Public ReadOnly Property SelectedNode As LinkNode
        Get
            Return _selectedNode
        End Get
    End Property

    Public ReadOnly Property CtrlWarrantSearch As ucWarrantSearch
        Get
            If _ctrlWarrantSearch Is Nothing Then _ctrlWarrantSearch = New ucWarrantSearch With {.Dock = DockStyle.Fill}
            Return _ctrlWarrantSearch
        End Get
    End Property

    Public ReadOnly Property CtrlPAYWarrantSearch As ucPAYWarrantSearch
        Get
            If _ctrlPAYWarrantSearch Is Nothing Then _ctrlPAYWarrantSearch = New ucPAYWarrantSearch With {.Dock = DockStyle.Fill}
            Return _ctrlPAYWarrantSearch
        End Get
    End Property

    Private ReadOnly Property CtrlHandWarrantSearch As ucHandWarrantSearch
        Get
            If _ctrlHandWarrantSearch Is Nothing Then _ctrlHandWarrantSearch = New ucHandWarrantSearch With {.Dock = DockStyle.Fill}
            Return _ctrlHandWarrantSearch
        End Get
    End Property

    Private ReadOnly Property CtrlPAYHandWarrantSearch As ucPAYHandWarrantSearch
        Get
            If _ctrlPAYHandWarrantSearch Is Nothing Then _ctrlPAYHandWarrantSearch = New ucPAYHandWarrantSearch With {.Dock = DockStyle.Fill}
            Return _ctrlPAYHandWarrantSearch
        End Get
    End Property

    ''' <summary>
    ''' Code of the task whose search screen is showing ("" when none).
    ''' </summary>
    Private ReadOnly Property CurrScreen As String
        Get
            For Each c As Control In scMain.Panel2.Controls
                If c.Visible Then
                    If c Is _ctrlWarrantSearch Then Return "WARAPC"
                    If c Is _ctrlPAYWarrantSearch Then Return "WARPYC"
                    If c Is _ctrlHandWarrantSearch Then Return "WARAPH"
                    If c Is _ctrlPAYHandWarrantSearch Then Return "WARPYH"
                End If
            Next
            Return ""
        End Get
    End Property
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Shows msg on the status line; Nothing or "" clears it.
    ''' </summary>
    Public Sub DisplayStatus(ByVal msg As String)
        tslStatus.Text = If(msg, "")
        If ssMain.IsHandleCreated Then ssMain.Refresh()
    End Sub

    ''' <summary>
    ''' A saved AP hand warrant: the AP hand warrant search shows it (adds or refreshes its row).
    ''' </summary>
    Public Sub UpdateSearchHandWarrantResults(ByVal parms As WarrantManager.HANDWarrantSearchParms)
        If _ctrlHandWarrantSearch IsNot Nothing Then _ctrlHandWarrantSearch.PerformSearch(parms)
    End Sub

    ''' <summary>
    ''' A saved payroll hand warrant: the payroll hand warrant search shows it.
    ''' </summary>
    Public Sub UpdateSearchPAYHandWarrantResults(ByVal parms As WarrantManager.HANDWarrantSearchParms)
        If _ctrlPAYHandWarrantSearch IsNot Nothing Then _ctrlPAYHandWarrantSearch.PerformSearch(parms)
    End Sub

    ''' <summary>
    ''' A deleted AP hand warrant: its row in the AP hand warrant search is marked deleted.
    ''' </summary>
    Public Sub UpdateSearchHandWarrantResultsDeleted(ByVal warrantKey As String)
        If _ctrlHandWarrantSearch IsNot Nothing Then _ctrlHandWarrantSearch.UpdateDeletedWarrantInGrid(warrantKey)
    End Sub
#End Region

#Region " Opening tasks "
    ''' <summary>
    ''' Opens the screen of a task node: the search screens in the right panel, the void and
    ''' document screens and the report requests in their own windows.
    ''' </summary>
    Private Sub OpenNode(ByVal node As LinkNode)
        If node Is Nothing OrElse Not node.IsTask() Then Exit Sub
        Dim moduleNode As LinkNode = TryCast(node.Parent, LinkNode)
        If Not node.Enabled OrElse (moduleNode IsNot Nothing AndAlso Not moduleNode.Enabled) Then
            DisplayStatus("You are not allowed to use " & node.Text)
            Exit Sub
        End If

        DisplayStatus(Nothing)
        Select Case node.Name
            Case "WARAPC" : ShowSearchControl(node, CtrlWarrantSearch)
            Case "WARPYC" : ShowSearchControl(node, CtrlPAYWarrantSearch)
            Case "WARAPH" : ShowSearchControl(node, CtrlHandWarrantSearch)
            Case "WARPYH" : ShowSearchControl(node, CtrlPAYHandWarrantSearch)
            Case "WRVOID" : Call New frmWRVOID(Me, node).Show()
            Case "WARAPV" : Call New frmViewWarrantAPYPdf(Me, node).Show()
            Case "WARPYV" : Call New frmViewWarrantPAYPdf(Me, node).Show()
            Case Else
                ' One form per report: a report already open is brought forward.
                Dim request As New ReportRequest With {.RepName = node.Name}
                Dim reportForm As VirtualReportForm = Nothing
                If Not ReportLauncher.CurrLaunchedReportsDictionary.TryGetValue(request, reportForm) OrElse reportForm.IsDisposed Then
                    reportForm = ReportLauncher.GetReportForm(Me, node, request)
                    If reportForm IsNot Nothing Then ReportLauncher.CurrLaunchedReportsDictionary(request) = reportForm
                End If
                If reportForm IsNot Nothing Then
                    reportForm.Show()
                    reportForm.BringToFront()
                    reportForm.Activate()
                End If
        End Select
        EnableCommands()
    End Sub

    ''' <summary>
    ''' The node of a search screen becomes SelectedNode: the detail forms the screen opens take
    ''' their node (caption, security flag) from it when they are constructed.
    ''' </summary>
    Private Sub ShowSearchControl(ByVal node As LinkNode, ByVal searchControl As UserControl)
        _selectedNode = node
        If Not scMain.Panel2.Controls.Contains(searchControl) Then scMain.Panel2.Controls.Add(searchControl)
        For Each c As Control In scMain.Panel2.Controls
            c.Visible = c Is searchControl
        Next
        searchControl.BringToFront()
        SetupCaption()
    End Sub

    ''' <summary>
    ''' The task named on the command line (EntryPoint.__CommandlineStartMFName) is opened at start.
    ''' </summary>
    Private Sub OpenStartNode()
        Dim startName As String = Trim(EntryPoint.__CommandlineStartMFName)
        If String.IsNullOrEmpty(startName) Then Exit Sub
        For Each node As LinkNode In _linkNodes
            If node.IsTask() AndAlso node.Name = startName Then
                tvMenu.SelectedNode = node
                OpenNode(node)
                Exit Sub
            End If
        Next
        DisplayStatus(startName & " is not available in this program")
    End Sub
#End Region

#Region " Commands "
    ''' <summary>
    ''' Search and Clear work on any search screen; Add, Add from and Delete on the hand warrant
    ''' searches when the task and the application are writable.
    ''' </summary>
    Private Sub EnableCommands()
        Dim screen As String = CurrScreen
        Dim isSearch As Boolean = screen <> ""
        Dim canChangeHandWarrants As Boolean = (screen = "WARAPH" OrElse screen = "WARPYH") _
                                AndAlso _selectedNode IsNot Nothing AndAlso _selectedNode.SecurityFlag = "W" _
                                AndAlso SystemSecurityManager.IsApplicationWritable()
        tsmSearch.Enabled = isSearch
        tsmClear.Enabled = isSearch
        tsmAdd.Enabled = canChangeHandWarrants
        tsmAddFrom.Enabled = canChangeHandWarrants
        tsmDelete.Enabled = canChangeHandWarrants
        tsbSearch.Enabled = isSearch
        tsbClear.Enabled = isSearch
        tsbAdd.Enabled = canChangeHandWarrants
        tsbAddFrom.Enabled = canChangeHandWarrants
        tsbDelete.Enabled = canChangeHandWarrants
    End Sub

    Private Sub PerformSearch()
        Select Case CurrScreen
            Case "WARAPC" : _ctrlWarrantSearch.PerformSearch()
            Case "WARPYC" : _ctrlPAYWarrantSearch.PerformSearch()
            Case "WARAPH" : _ctrlHandWarrantSearch.PerformSearch()
            Case "WARPYH" : _ctrlPAYHandWarrantSearch.PerformSearch()
        End Select
    End Sub

    Private Sub ClearScreen()
        DisplayStatus(Nothing)
        Select Case CurrScreen
            Case "WARAPC" : _ctrlWarrantSearch.ClearAll()
            Case "WARPYC" : _ctrlPAYWarrantSearch.ClearAll()
            Case "WARAPH" : _ctrlHandWarrantSearch.ClearAll()
            Case "WARPYH" : _ctrlPAYHandWarrantSearch.ClearAll()
        End Select
    End Sub

    Private Sub AddWarrant(ByVal fromSelected As Boolean)
        Select Case CurrScreen
            Case "WARAPH"
                If fromSelected Then _ctrlHandWarrantSearch.AddFrom() Else _ctrlHandWarrantSearch.AddNew()
            Case "WARPYH"
                If fromSelected Then _ctrlPAYHandWarrantSearch.AddFrom() Else _ctrlPAYHandWarrantSearch.AddNew()
        End Select
    End Sub

    Private Sub DeleteWarrant()
        Select Case CurrScreen
            Case "WARAPH" : _ctrlHandWarrantSearch.DeleteSelectedWarrant()
            Case "WARPYH" : _ctrlPAYHandWarrantSearch.DeleteSelectedWarrant()
        End Select
    End Sub
#End Region

#Region " Settings "
    ''' <summary>
    ''' Window bounds ("left,top,width,height") and splitter position saved on the last close.
    ''' </summary>
    Private Sub ApplySettings()
        Dim bounds() As String = Split(__frmMainLocSize, ",")
        If bounds.Length = 4 AndAlso bounds.All(Function(b) IsNumeric(b)) Then
            Me.StartPosition = FormStartPosition.Manual
            Me.Bounds = New Rectangle(CInt(bounds(0)), CInt(bounds(1)), CInt(bounds(2)), CInt(bounds(3)))
        End If
        If IsNumeric(__frmMainSplitDist) Then
            Try
                scMain.SplitterDistance = CInt(__frmMainSplitDist)
            Catch ex As Exception
                ' A distance that no longer fits the window keeps the default.
            End Try
        End If
    End Sub

    Private Sub SaveSettings()
        If Me.WindowState = FormWindowState.Normal Then
            __frmMainLocSize = Me.Left.ToString() & "," & Me.Top.ToString() & "," & Me.Width.ToString() & "," & Me.Height.ToString()
        End If
        __frmMainSplitDist = scMain.SplitterDistance.ToString()
        QSSXDSProxy.AddSettingsUpdate("GENERAL", "frmMainLocSize", __frmMainLocSize, "Main window location and size", False)
        QSSXDSProxy.AddSettingsUpdate("GENERAL", "frmMainSplitDist", __frmMainSplitDist, "Main window splitter distance", False)
        QSSXDSProxy.AddSettingsUpdate("GENERAL", "frmWARPYHLocSize", __frmWARPYHLocSize, "WARPYH window location and size", False)
        QSSXDSProxy.AddSettingsUpdate("GENERAL", "frmWARPYHColWidths", __frmWARPYHColWidths, "WARPYH grid column widths", False)
        WarrantPresets.DefaultWarrantPresets.SavePresets()
    End Sub

    Private Sub SetupCaption()
        CoreRoutines.SetupFormCaption(Me, If(_selectedNode Is Nothing, ApplicationFriendlyName, _selectedNode.Text), TELTANORClass.UserDiNo & " - " & TELTANORClass.UserDiName, "TELTANOR/OASIS")
    End Sub

    Private Sub SetupIcons()
        tsmSearch.Image = TELTANORGlobal.GetTELTANORIcon("icoBINOCULR24").ToBitmap()
        tsmClear.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap()
        tsmAdd.Image = TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap()
        tsmAddFrom.Image = TELTANORGlobal.GetTELTANORIcon("icoINSERTROW24").ToBitmap()
        tsmDelete.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap()
        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        tsmShowStatus.Image = TELTANORGlobal.GetTELTANORIcon("icoCOLUMNS24").ToBitmap()
        tsmFinanceReports.Image = TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap()
        tsmExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()
        tsbSearch.Image = tsmSearch.Image
        tsbClear.Image = tsmClear.Image
        tsbAdd.Image = tsmAdd.Image
        tsbAddFrom.Image = tsmAddFrom.Image
        tsbDelete.Image = tsmDelete.Image
        tsbPrintScreen.Image = tsmPrintScreen.Image
        tsbFinanceReports.Image = tsmFinanceReports.Image
        tsbExit.Image = tsmExit.Image
    End Sub
#End Region

#Region " Form Events "
    ''' <summary>
    ''' Start-up: the wait and progress windows close, saved bounds apply, the module/task security
    ''' and the user security are loaded, then the command-line task (if any) opens.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            frmWait.Close()
        Catch ex As Exception
        End Try
        Try
            TELTANORGlobal.CloseProgress()
        Catch ex As Exception
        End Try

        SetupIcons()
        ApplySettings()
        SetupCaption()

        SystemSecurityManager.InitSystemSecurity()
        SystemSecurityManager.ResolveLinkNodeSecurity(_linkNodes.ToArray())
        UserSecurityManager.Fill(QSSXDSProxy.GetUserSecuritySettings())

        OpenStartNode()
        EnableCommands()
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            SaveSettings()
        Catch ex As Exception
            ' Closing goes on even when the settings could not be saved.
        End Try
    End Sub

    Private Sub tvMenu_NodeMouseClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles tvMenu.NodeMouseClick
        If __SingleClick AndAlso e.Button = MouseButtons.Left Then OpenNode(TryCast(e.Node, LinkNode))
    End Sub

    Private Sub tvMenu_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles tvMenu.NodeMouseDoubleClick
        If Not __SingleClick AndAlso e.Button = MouseButtons.Left Then OpenNode(TryCast(e.Node, LinkNode))
    End Sub

    Private Sub tvMenu_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tvMenu.KeyDown
        If e.KeyCode = Keys.Enter Then
            OpenNode(TryCast(tvMenu.SelectedNode, LinkNode))
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Menu items and toolbar buttons share the handler; the action goes by the item name.
    ''' </summary>
    Private Sub CentralClickHandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            tsmSearch.Click, tsmClear.Click, tsmAdd.Click, tsmAddFrom.Click, tsmDelete.Click, tsmPrintScreen.Click,
            tsmShowStatus.Click, tsmFinanceReports.Click, tsmAbout.Click, tsmExit.Click,
            tsbSearch.Click, tsbClear.Click, tsbAdd.Click, tsbAddFrom.Click, tsbDelete.Click, tsbPrintScreen.Click,
            tsbFinanceReports.Click, tsbExit.Click
        Dim item As ToolStripItem = TryCast(sender, ToolStripItem)
        If item Is Nothing Then Exit Sub
        Select Case item.Name.Substring(3)
            Case "Search" : PerformSearch()
            Case "Clear" : ClearScreen()
            Case "Add" : AddWarrant(False)
            Case "AddFrom" : AddWarrant(True)
            Case "Delete" : DeleteWarrant()
            Case "PrintScreen" : PrintForm(Me)
            Case "ShowStatus" : TELTANORGlobal.ShowStatus("Client server activity")
            Case "FinanceReports"
                Try
                    LaunchReport()
                Catch ex As Exception
                    DisplayStatus("Finance Reports could not be started (" & ex.Message & ")")
                End Try
            Case "About" : EntryPoint.ShowAbout()
            Case "Exit" : Me.Close()
        End Select
    End Sub
#End Region

End Class
