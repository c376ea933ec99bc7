Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports WarrantServer

' The program keeps its sockets, callbacks and reply caches in shared fields (EntryPoint._SCB ...),
' so tests that talk to the server must not run at the same time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the server replacement in this process, once per test run, on a free loopback port with
''' its seed data (the data folder copied beside the tests) and a fresh temporary state file, and
''' connects the program the way EntryPoint.main does: command-line keys, the four callbacks,
''' TELTANORStartup, the finance socket (SetupComms) and the HR socket (SetupHRSocket).
''' </summary>
Public NotInheritable Class TestServer

    Private Shared ReadOnly _lock As New Object
    Private Shared _host As ServerHost

    Private Sub New()
    End Sub

    ''' <summary>The running server (started and connected on first use).</summary>
    Public Shared Function EnsureStarted() As ServerHost
        SyncLock _lock
            If _host IsNot Nothing Then Return _host
            Dim temp As String = Path.Combine(Path.GetTempPath(), "norvelor-tests-" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(temp)
            ' Exception logs and mail of the framework go to the temporary folder too.
            Environment.SetEnvironmentVariable("TELTANOR_QCCUSER", temp)
            _host = ServerHost.Start(0, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"), Path.Combine(temp, "state.txt"))

            TELTANORGlobal.CmdLineDictionary = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
                {"PORT", CStr(_host.Port)}, {"SID", "TEST"}, {"HOST", "127.0.0.1"}, {"USER", "CLERK"}, {"DI", "05"}, {"YR", "26"}}
            TELTANORGlobal.RegisterSocketCallBack(NORVELOR.EntryPoint._SCB)
            TELTANORGlobal.RegisterXDSCallBack(NORVELOR.EntryPoint._XDSCB)
            TELTANORGlobal.RegisterServerTimerCallBack(NORVELOR.EntryPoint._STCB)
            TELTANORGlobal.RegisterClientServerStatusCallBack(NORVELOR.EntryPoint._SSCB)
            TELTANORGlobal.ApplicationFriendlyName = "Warrants"
            TELTANORStartup.TELTANORStartUp(False, 9, -1)
            TELTANORStartup.SetupQCC()

            NORVELOR.EntryPoint._TaskInformation = New ServerTaskInfo("GLD", "WARR", "GENERAL")
            NORVELOR.EntryPoint._TELTANORStartup.SetupComms(NORVELOR.EntryPoint._TaskInformation, "QFINANCE", "WARRANTS")
            NORVELOR.EntryPoint._MySocketProxy = TELTANORStartup.ClientSocket
            NORVELOR.EntryPoint._MySocketProxy.TaskInfo = NORVELOR.EntryPoint._TaskInformation
            ' SetupHRSocket is Private in EntryPoint.
            GetType(NORVELOR.EntryPoint).GetMethod("SetupHRSocket", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
            TELTANORGlobal.CloseProgress()
            Return _host
        End SyncLock
    End Function

    ''' <summary>
    ''' Security strings and PERPAY districts, which the forms' constructors read (EntryPoint.main and
    ''' frmMain_Load load them in the program).
    ''' </summary>
    Public Shared Sub LoadSecurityAndDistricts()
        NORVELOR.UserSecurityManager.Fill(QSSXDSProxy.GetUserSecuritySettings())
        If NORVELOR.modGlobal._PERPAYDistrictsDictionary.Count > 0 Then Return
        QSSXDSProxy.ADDMF("PERPAY.DISTRICT", " ")
        QSSXDSProxy.GetRequestedMF()
        Assert.True(PumpUntil(Function() NORVELOR.modGlobal._PERPAYDistrictsDictionary.Count > 0), "DoneGettingMF never came")
    End Sub

    ''' <summary>Pumps messages (so posted replies arrive) until done() is True or the time is up; returns done().</summary>
    Public Shared Function PumpUntil(done As Func(Of Boolean), Optional seconds As Integer = 20) As Boolean
        Dim deadline As Date = Now.AddSeconds(seconds)
        While Not done() AndAlso Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
        Return done()
    End Function

End Class
