' Starts the Windows Forms client for the module named "Warrants" and holds the state it shares.
' main parses the command line and registers the callback objects. It then connects the main and
' HR sockets and waits for settings and master files before it runs the main form. The waits work
' by pumping messages with Application.DoEvents until handlers raised through _XDSCB set
' module-level flags. So each request must be sent before its loop starts, and the settings must
' arrive before any SettingValue read. Two global handlers log unhandled exceptions, offer to send
' them, and let the user end the process.
Imports System.Text
Imports NORVELOR.frmMain
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.QSSDLL
Imports TELTANORSystem.TELTANORNetBase.QSSXDSProxy
Imports TELTANORSystem.TELTANORNetBase.XDS
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase.TELTANORCommandLineParser
Imports TELTANORSystem.GUI.GlobalDialogs
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.GLDSYS
Imports System.Threading

Module EntryPoint
    Friend Const EMP_EXT_REF_LEN As Integer = 6

    Public Fixed_Column_Color As Color
    Public Editable_Column_Color_Odd As Color
    Public Editable_Column_Color_Even As Color
    Public __CanViewWarrantOnlineImage As Boolean
    Public __CommandlineStartMFName As String
    ''' <summary>
    ''' Set only by _XDSCB_DoneGettingSettings; main polls it to know when SettingValue reads will
    ''' see the received settings.
    ''' </summary>
    Public __SettingsReceived As Boolean = False
    Private _ReadyToShowForm As Boolean = False
    ''' <summary>
    ''' Set by _XDSCB_DoneGettingMF and again at the end of GetFieldMasterField1; main polls it
    ''' after LoadMasterFiles.
    ''' </summary>
    Private _MasterfilesReceived As Boolean = False
    Private _SendReadyReceived As Boolean = False
    Private _InfoReturned As Boolean = False
    'Form Objects

    Friend _TELTANORStartup As New TELTANORStartup      'Startup Object-Brings up XDS, Setsup Socket connections
    Friend _mainForm As New frmMain
    'Socket Objects
    Friend _TaskInformation As ServerTaskInfo
    Friend _MySocketProxy As TELTANORSocketProxy
    Friend _Records() As String
    Friend _MyLargeStringSaver As LargeStringSaver
    Friend _SecuritySettings As New Dictionary(Of String, String)

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses on the handlers below bind to these
    ''' instances; the same instances are passed to the Register calls in main.
    ''' </summary>
    Friend WithEvents _SCB As New MySocketCallBack
    Friend WithEvents _XDSCB As New MyXDSCallBack
    Friend WithEvents _STCB As New MyServerTimerCallBack
    Friend WithEvents _SSCB As New MyServerStatusCallBack

    'HR socket
    Friend _HRSocketProxy As TELTANORSocketProxy
    Friend _HRTaskInformation As ServerTaskInfo
    ''' <summary>
    ''' A separate callback set for the HR socket, registered in SetupHRSocket and given to
    ''' GetAdditionalSocket.
    ''' </summary>
    Friend WithEvents _HRSCB As New MySocketCallBack
    Friend WithEvents _HRSTCB As New MyServerTimerCallBack
    Friend WithEvents _HRSSCB As New MyServerStatusCallBack
    Private _EmpSearchForm As frmEmpSearch

    ''' <summary>
    ''' Creates a new search form when none exists or the previous one has been disposed, so callers
    ''' can reopen the form after it was closed.
    ''' </summary>
    Public ReadOnly Property EmpSearchForm As frmEmpSearch
        Get
            If _EmpSearchForm Is Nothing OrElse _EmpSearchForm.IsDisposed Then
                _EmpSearchForm = New frmEmpSearch()
            End If
            Return _EmpSearchForm
        End Get
    End Property

    <STAThread()>
    Public Sub main(cmdArgs() As String)
        ' The arguments are joined with no separator and used only in DEBUG builds, where the text
        ' is copied to the clipboard.
        Dim sb As New StringBuilder
        For Each arg As String In cmdArgs
            sb.Append(arg)
        Next
#If DEBUG Then
        Clipboard.SetDataObject(sb.ToString)
#End If

        ' Both handlers are attached before any startup work, so exceptions raised during the
        ' connection and wait steps below reach them.
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf TELTANORUnhandledExceptionHandler
        AddHandler Application.ThreadException, AddressOf TELTANORThreadExceptionHandler

        If cmdArgs.Length > 0 Then
            ' If a comma appears anywhere in the joined arguments, the parser delimiter becomes a
            ' comma before parsing; for example, arguments "PORT=1,SID=2" are split on the comma.
            If InStr(Join(cmdArgs, " "), ",") > 0 Then
                Delimiter = ","c
            End If

            ' If parsing fails, CmdLineDictionary is not replaced and keeps whatever it already
            ' held.
            If ParseCmdLineString(Join(cmdArgs, " ")) Then
                TELTANORGlobal.CmdLineDictionary = GetCmdLineKeyPairs()
            End If
        Else
            ' With no arguments, PORT and SID come from string resources; SetupHRSocket later
            ' reads CmdLineDictionary("PORT"), so that key must exist.
            TELTANORGlobal.CmdLineDictionary.Add("PORT", TELTANORGlobal.GetTELTANORStringRes("PORT"))
            TELTANORGlobal.CmdLineDictionary.Add("SID", TELTANORGlobal.GetTELTANORStringRes("SID"))
        End If

        ' The main form, terminator and the four callback objects are registered before the
        ' startup call that brings up the connections.
        RegisterMainForm(CType(_mainForm, Form))
        RegisterTerminator(_mainForm)
        RegisterSocketCallBack(_SCB)
        RegisterXDSCallBack(_XDSCB)
        RegisterServerTimerCallBack(_STCB)
        RegisterClientServerStatusCallBack(_SSCB)
        ApplicationFriendlyName = "Warrants"
        TELTANORStartup.TELTANORStartUp(False, 9, -1)
        TELTANORStartup.SetupQCC()

        If Application.OpenForms.Count > 0 Then AddStatus(1, "Setup communication to TELTANORControlCenter")

        ' These three values identify the main socket's task; SetupComms receives them, and they
        ' are copied onto the proxy below.
        With _TaskInformation
            .Task_App = "GLD"
            .Task_Module = "WARR"
            .Task_Task = "GENERAL"
        End With

        ' setup communications
        _TELTANORStartup.SetupComms(_TaskInformation, "QFINANCE", "WARRANTS")


        ' The proxy only exists after SetupComms has run, so this must stay after that call.
        _MySocketProxy = TELTANORStartup.ClientSocket
        _MySocketProxy.TaskInfo = _TaskInformation

        ' The HR socket is connected before the external report check, so a report request still
        ' has it available.
        SetupHRSocket()
        __CanViewWarrantOnlineImage = False

        ' When the arguments are handled as an external report request, startup ends here without
        ' loading settings or showing the main form.
        If ExternalReportRequestManager.ProcessExternalReportRequest(cmdArgs) Then Exit Sub

        _MyLargeStringSaver = New LargeStringSaver("GLD", "NORVELOR")
        Application.DoEvents()
        ShowProgress(ApplicationFriendlyName, "Requesting settings to XDS..", 81, True, False, 0)
        ' QCC request for warrants.DB settings to XDS
        TELTANORStartup.GetSettings(UserName, "GLD", "NORVELOR", "GENERAL", Nothing, False, False)

        ' Blocks the startup path while still pumping messages, so the settings reply can be
        ' delivered to _XDSCB_DoneGettingSettings, which ends the loop.
        While __SettingsReceived = False
            Application.DoEvents()
        End While

        ' The third argument is the default used when the setting is absent; these reads depend on
        ' the wait above having finished.
        __SingleClick = SettingValue("GENERAL", "SingleClick", "False")
        __frmMainLocSize = SettingValue("GENERAL", "frmMainLocSize", "")
        __frmMainSplitDist = SettingValue("GENERAL", "frmMainSplitDist", "")
        __frmWARPYHLocSize = SettingValue("GENERAL", "frmWARPYHLocSize", "")
        __frmWARPYHColWidths = SettingValue("GENERAL", "frmWARPYHColWidths", "")

        WarrantPresets.DefaultWarrantPresets.GetPresets()
        Application.DoEvents()
        ShowProgress(ApplicationFriendlyName, "Received Settings..", 87, True, False, 0)
        ' Only progress text; no user security request is made between these messages.
        ShowProgress(ApplicationFriendlyName, "Requesting UserSec from XDS..", 90, True, False, 0)
        Application.DoEvents()

        ShowProgress(ApplicationFriendlyName, "Received User Security. Setting up main form..", 93, True, False, 0)
        Application.DoEvents()

        ShowProgress(ApplicationFriendlyName, "Requesting Districts..", 96, True, False, 0)

        ' XDC for GLD Districts
        _GLDSYSDistrictDictionary = GlobalServerCalls.GetGLDSYSDistrictsDictionary(_MySocketProxy)

        ' The request completes asynchronously; _XDSCB_DoneGettingMF fills the district dictionary
        ' and sets _MasterfilesReceived.
        LoadMasterFiles()
        Application.DoEvents()

        ShowProgress(ApplicationFriendlyName, "Waiting for Masterfiles..", 97, True, False, 0)

        ' Same message-pumping wait as for settings, released by the master file callback.
        While _MasterfilesReceived = False
            Application.DoEvents()
        End While

        ShowProgress(ApplicationFriendlyName, "Received all districts..", 98, True, False, 0)
        Application.DoEvents()

        ' Runs only after the wait, since it reads the current district record and fills the field
        ' master table that the main form uses.
        GetFieldMasterField1()

        ShowProgress(ApplicationFriendlyName, "Done Getting District Record.", 98, True, False, 0)
        ShowProgress(ApplicationFriendlyName, "Loading Main Form ...", 100, True, False, 0)

        ' wait dialog
        frmWait.WaitMessage = "Loading main form, please wait..."
        ' A failure to show the wait dialog is ignored, so startup continues to the main form.
        Try
            If Not frmWait.Visible Then frmWait.Show()
        Catch ex As Exception
        End Try

        SetupImageLists()

        ' Blocks on the message loop until the main form closes, and main returns after that.
        Application.Run(_mainForm)

    End Sub

    ' =============================================================================================================================
    ' =============================================================================================================================

    Friend Sub ShowAbout()
        Call TELTANORAbout.LaunchAbout()
    End Sub


    ' =============================================================================================================================
    ' =============================================================================================================================

    Friend Function ServerResponse(ByRef BooToCheckFor As Boolean) As Boolean
        ' The flag is passed ByRef, so when the caller passes a module field, a handler that sets
        ' that field ends this loop; the result is always True.
        Do While BooToCheckFor = False
            Application.DoEvents()
        Loop

        Return True

    End Function
    ' =============================================================================================================================
    ' =============================================================================================================================

    Friend Function SplitRecords(ByVal A() As String, ByVal L As Integer) As String()
        ' C counts the pieces produced so far, and the result array is grown by one element for
        ' each piece.
        Dim C As Integer = 0
        Dim ArrayRecord() As String = Nothing
        Dim InnerCPos As Integer


        ' An empty input array has UBound of -1, so no loop runs and Nothing is returned.
        For ArrayOfPointer As Integer = 0 To UBound(A)
            InnerCPos = 1
            ' The piece count is the length divided by L, rounded by CInt to the nearest integer,
            ' with ties going to even. For length 8 and L 3, 2.67 rounds to 3, giving "ABC",
            ' "DEF", "GH". For length 5 and L 2, 2.5 rounds to 2, so the last character is not
            ' returned.
            For Line As Integer = 0 To CInt(A(ArrayOfPointer).Length / L) - 1
                C += 1
                ReDim Preserve ArrayRecord(C - 1)

                ' Mid is 1-based, hence InnerCPos starts at 1 for each input string; Mid returns a
                ' shorter piece when fewer than L characters remain.
                ArrayRecord(C - 1) = Mid(A(ArrayOfPointer), InnerCPos, L)
                InnerCPos += L
            Next
        Next

        Return ArrayRecord
    End Function


    ' =============================================================================================================================
    ' =============================================================================================================================

    Private Sub SetupImageLists()
    End Sub


    ' =============================================================================================================================
    ' =============================================================================================================================

    Private Sub LoadMasterFiles()
        ' Queues the district master file, then sends the request; the reply arrives through the
        ' DoneGettingMF event.
        Call ADDMF("PERPAY.DISTRICT", " ")
        Call GetRequestedMF()
    End Sub

    ' =============================================================================================================================
    ' =============================================================================================================================
    Private Function GetArrayOfQPColumnDictionaryKeys(ByVal pDicString As String) As String()
        ' A null input gives Nothing rather than an array; otherwise each "|" separates one key,
        ' so "A|B" gives two keys.
        If pDicString Is Nothing Then Return Nothing
        Return Split(pDicString, "|")
    End Function

    Private Sub GetFieldMasterField1()
        Dim DicOfTELTANORControlCenter As New Dictionary(Of String, Object)

        ' Looks up the record for the user's district number and year; the found flag is set only
        ' when both fields of the returned record match.
        CurrentDistRecord = GetGLDSYSDistrictObject(UserDiNo, UserYear).Value

        If CurrentDistRecord.No = UserDiNo AndAlso CurrentDistRecord.YrNo = UserYear Then
            _booDistrictFound = True
        End If

        ' The field master dictionary and table are built only once, while the dictionary is still
        ' empty.
        If _FieldMasterDictionary.Count = 0 Then
            DicOfTELTANORControlCenter.Clear()
            SetupMF("GLDSYS.M_FIELD_MASTER", "FIELD1", DicOfTELTANORControlCenter, "FieldMnemonic", _
        "No", "YES", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")


            ' Converts the received master file into M_FIELD_MASTER objects keyed by the
            ' dictionary's keys, using the server data type for decoding.
            _FieldMasterDictionary = ReturnMFAsObjectDictionary(DicOfTELTANORControlCenter, New M_FIELD_MASTER, _MySocketProxy.ServerDataType)


            ' Any exception here is swallowed, so the table may hold only the rows added before
            ' the failure.
            Try
                With _dtM_Field_Master
                    .Clear()

                    .Columns.Add("FieldMnemonic", Type.GetType("System.String"))
                    .Columns.Add("FieldName", Type.GetType("System.String"))
                    .Columns.Add("Description", Type.GetType("System.String"))

                    ' The first row is blank, giving an empty choice ahead of the real fields.
                    Dim newRow As DataRow = .NewRow()


                    newRow("FieldMnemonic") = ""
                    newRow("FieldName") = ""
                    newRow("Description") = ""

                    .Rows.Add(newRow)

                    If _FieldMasterDictionary IsNot Nothing Then
                        Dim rwM_Field_Master As M_FIELD_MASTER = Nothing
                        Dim J As Integer = 0

                        For I As Integer = 0 To 15
                            If Trim(CurrentDistRecord.AcFieldId(J)) <> "" Then
                                ' The first master entry whose trimmed FieldId equals the slot's
                                ' trimmed id adds one row. For example, slot " F03 " matches
                                ' FieldId "F03" and adds a row whose Description is the mnemonic,
                                ' " - ", and the name.
                                For Each pair As KeyValuePair(Of String, IMasterfileRetriever) In _FieldMasterDictionary
                                    rwM_Field_Master = CType(pair.Value, M_FIELD_MASTER)
                                    If Trim(CurrentDistRecord.AcFieldId(J)) = Trim(rwM_Field_Master.FieldId) Then
                                        newRow = .NewRow()

                                        newRow("FieldMnemonic") = rwM_Field_Master.FieldMnemonic
                                        newRow("FieldName") = rwM_Field_Master.FieldName
                                        newRow("Description") = rwM_Field_Master.FieldMnemonic & " - " & rwM_Field_Master.FieldName

                                        .Rows.Add(newRow)
                                        Exit For
                                    End If
                                Next
                            End If
                            J = J + 1
                        Next
                    End If
                End With
            Catch ex As Exception
            End Try


        End If
        ' Set even when the table was already built or the build failed, so main never waits on
        ' this step.
        _MasterfilesReceived = True
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Raised after the district master file request from LoadMasterFiles completes; it builds the
    ''' district dictionary and releases main's wait.
    ''' </summary>
    Private Sub _XDSCB_DoneGettingMF(ByVal sender As Object) Handles _XDSCB.DoneGettingMF

        Dim DicOfTELTANORControlCenter As New Dictionary(Of String, Object)
        Dim XDS_Index As Integer = 0

        ShowProgress(ApplicationFriendlyName, "XDS has responded. Starting to receive master files...", 50, True, False, 0)
        Application.DoEvents()

        DicOfTELTANORControlCenter.Clear()

        ' The key field list uses data type 2 when the server data type is "MPE" and 3 otherwise;
        ' the key is the "No" field.
        Dim DataType As Integer = IIf(Trim(_MySocketProxy.ServerDataType) = "MPE", 2, 3)
        DicOfTELTANORControlCenter.Add("KeyFieldsNET", SetListDisplay("No", 1, DataType, "", "", "", 0, 0, "", "", "", 0, 0, "", "", "", 0, 0, "", ""))

        SetupMF("PERPAY.DISTRICT", "DISTRICT1", DicOfTELTANORControlCenter, _
            "No", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")


        _PERPAYDistrictsDictionary = ReturnMFAsObjectDictionary(DicOfTELTANORControlCenter, New PERPAY.DISTRICT, _MySocketProxy.ServerDataType)
        XDS_Index += 1

        ' Setting this ends the wait loop in main that follows LoadMasterFiles.
        _MasterfilesReceived = True

        Application.DoEvents()
        ShowProgress(ApplicationFriendlyName, "Done getting Masterfiles. Launching application..", 99, True, False, 0)

    End Sub


    ''' <summary>
    ''' Only the arrival is recorded; the entries themselves are read later through SettingValue.
    ''' </summary>
    Private Sub _XDSCB_DoneGettingSettings(ByVal sender As Object, ByVal settingsEntry() As QSSXDSProxy.SettingsEntryNET) Handles _XDSCB.DoneGettingSettings
        __SettingsReceived = True
    End Sub

    Private Sub _SCB_NotifyProcessCommand(ByVal sender As System.Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus) Handles _SCB.NotifyProcessCommand
    End Sub
    ' ====================================================
    '   HR Socket stuff
    ' ====================================================
    Private Sub SetupHRSocket()
        ' Registers the HR callback objects, then opens a second socket to the personnel service
        ' on the port and server found for its module name.
        ShowProgress(ApplicationFriendlyName, "Connecting HR socket 1...", 20, True, False, 0)

        ' set up hr socket
        RegisterSocketCallBack(_HRSCB)
        RegisterServerTimerCallBack(_HRSTCB)
        RegisterClientServerStatusCallBack(_HRSSCB)
        ShowProgress(ApplicationFriendlyName, "Connecting HR socket 2...", 30, True, False, 0)
        ' The command line PORT and the current Server are passed along with the module name for
        ' the lookup.
        Dim iPort As String = GetServerPortFromModuleName("QPERSONNEL", "EMPMAINT", CmdLineDictionary("PORT"))
        Dim strServerIP As String = GetServerIPFromModuleName("QPERSONNEL", "EMPMAINT", Server)
        Dim strApp As String = "HRE"
        Dim strModule As String = "HRPPMN"
        Dim strTask As String = "GENERAL"

        ' This local variable hides the module-level _TaskInformation, so the main socket's task
        ' info is not changed here.
        Dim _TaskInformation As ServerTaskInfo = New ServerTaskInfo(strApp, strModule, strTask)
        ' Any failure is swallowed; _HRSocketProxy then stays unset or keeps the connection task,
        ' and startup goes on without an error.
        Try

            ShowProgress(ApplicationFriendlyName, "Connecting HR socket 3..." & "Server>" & strServerIP & "<TI.tasPort>" & iPort & "<task.app>" & _TaskInformation.Task_App & _TaskInformation.Task_Module & _TaskInformation.Task_Task, 40, True, False, 0)

            ' The connection is opened with the HRPPMN task and routed to the HR callback set.
            _HRSocketProxy = GetAdditionalSocket("EMPSOCKET", _TaskInformation, strServerIP, iPort, _HRSCB)

            ShowProgress(ApplicationFriendlyName, "Connecting HR socket 4...", 40, True, False, 0)
            strModule = "HRELSX"
            ' After connecting, the proxy's task info switches to the HRELSX module, which later
            ' requests on this socket carry.
            _HRTaskInformation = New ServerTaskInfo(strApp, strModule, strTask)
            ShowProgress(ApplicationFriendlyName, "Connecting HR socket 5...", 40, True, False, 0)
            _HRSocketProxy.TaskInfo = _HRTaskInformation

            ShowProgress(ApplicationFriendlyName, "HR socket connected ", 50, True, False, 0)
        Catch ex As Exception

        End Try


    End Sub


    Private Sub _HRSCB_NotifyErrorInfo(ByVal sender As System.Object, ByRef lngErrorNum As Integer, ByVal strErrorInformation As String) Handles _HRSCB.NotifyErrorInfo
    End Sub

    Private Sub _HRSCB_NotifyProcessCommand(ByVal sender As System.Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus) Handles _HRSCB.NotifyProcessCommand
    End Sub

    Private Sub _HRSCB_NotifyReceiveComplete(ByVal sender As System.Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus) Handles _HRSCB.NotifyReceiveComplete
    End Sub

    Private Sub _HRSCB_NotifyServerTimeout(ByVal sender As System.Object) Handles _HRSCB.NotifyServerTimeout
    End Sub

    ''' <summary>
    ''' Handles exceptions that reach the app domain unhandled. It logs the exception first, then
    ''' asks whether to send it and show the details, and finally offers to end the process.
    ''' </summary>
    Private Sub TELTANORUnhandledExceptionHandler(ByVal sender As Object, ByVal e As System.UnhandledExceptionEventArgs)
        Try
            ' If the exception object is not an Exception, the cast fails and the empty Catch ends
            ' the handler silently.
            Dim ex As Exception = CType(e.ExceptionObject, Exception)
            Dim strExceptionString As String = TELTANORSystem.TELTANORNetBase.TELTANORExceptionManager.GetExceptionDetail(ex)
            Dim _Message As String = "An exception has occurred in the program. " & vbCrLf & vbCrLf & _
                                       "Would you like to let TELTANOR know about this?" & vbCrLf & vbCrLf

            ' Log it and ask if user wants it emailed.
            TELTANORSystem.TELTANORNetBase.TELTANORExceptionManager.LogException(ex, False)
            If MsgBox(_Message, MsgBoxStyle.Critical Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                ' User said OK, so email.
                TELTANORSystem.TELTANORNetBase.TELTANORExceptionManager.EmailException(ex)

                If MsgBox("Would you like to see the exception information?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                    MsgBox("Exception Information:" & vbCrLf & vbCrLf & strExceptionString & vbCrLf, MsgBoxStyle.Information)
                End If

            End If
            ' End terminates the process at once, without running the normal form closing.
            If MsgBox("Would you like to close the program? (Recommended)", MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                End
            End If


        Catch ex As Exception
            ' Shouldn't crash here, but, if we do.....don't call an exception handler since we're in one.
        End Try

    End Sub

    ''' <summary>
    ''' Handles exceptions raised on the Windows Forms UI thread, with the same log, send and close
    ''' prompts; if the user declines to close, the message loop continues.
    ''' </summary>
    Private Sub TELTANORThreadExceptionHandler(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        Try
            Dim ex As Exception = e.Exception
            Dim strExceptionString As String = TELTANORSystem.TELTANORNetBase.TELTANORExceptionManager.GetExceptionDetail(ex)

            Dim _Message As String = "An exception has occurred in the program. " & vbCrLf & vbCrLf & _
                                       "Would you like to let TELTANOR know about this?" & vbCrLf & vbCrLf

            ' Log it and ask if user wants it emailed.
            TELTANORSystem.TELTANORNetBase.TELTANORExceptionManager.LogException(ex, False)
            If MsgBox(_Message, MsgBoxStyle.Critical Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                ' User said OK, so email.
                TELTANORSystem.TELTANORNetBase.TELTANORExceptionManager.EmailException(ex)

                If MsgBox("Would you like to see the exception information?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                    MsgBox("Exception Information:" & vbCrLf & vbCrLf & strExceptionString & vbCrLf, MsgBoxStyle.Information)
                End If

            End If
            If MsgBox("Would you like to close the program? (Recommended)", MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                End
            End If


        Catch ex As Exception
            ' Shouldn't crash here, but, if we do.....don't call an exception handler since we're in one.
        End Try

    End Sub

End Module
