' Stand-in for the vendor framework (TELTANORSystem): the framework's globals – command-line keys,
' registered callbacks, server address look-ups, the progress and status windows, icons and paths.
Imports System.IO
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Namespace TELTANORSystem.TELTANORNetBase

    Public Module TELTANORGlobal

        ''' <summary>Command-line keys (PORT, SID, HOST, USER, DI, YR ...); keys ignore case.</summary>
        Public CmdLineDictionary As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ''' <summary>Name shown in progress and status windows.</summary>
        Public ApplicationFriendlyName As String = ""
        ''' <summary>System-wide write permission; the stand-in never withdraws it.</summary>
        Public GlobalWriteAccess As Boolean = True

        Private _socketCallBack As SocketCallBackBase
        Private _xdsCallBack As XDSCallBackBase
        Private _progressWindow As ProgressWindow
        Private _statusWindow As StatusWindow
        Private _icon As Icon

#Region " Registration "

        ''' <summary>The stand-in keeps nothing of the main form.</summary>
        Public Sub RegisterMainForm(mainForm As Form)
        End Sub

        ''' <summary>The form (or data form) that ends the program when it closes; the stand-in keeps nothing.</summary>
        Public Sub RegisterTerminator(terminator As Object)
        End Sub

        ''' <summary>The callback the next socket set up by TELTANORStartup.SetupComms reports to.</summary>
        Public Sub RegisterSocketCallBack(callBack As SocketCallBackBase)
            _socketCallBack = callBack
        End Sub

        ''' <summary>The callback that receives DoneGettingSettings and DoneGettingMF.</summary>
        Public Sub RegisterXDSCallBack(callBack As XDSCallBackBase)
            _xdsCallBack = callBack
        End Sub

        ''' <summary>The stand-in raises nothing on this callback, so it keeps nothing.</summary>
        Public Sub RegisterServerTimerCallBack(callBack As ServerTimerCallBackBase)
        End Sub

        ''' <summary>The stand-in raises nothing on this callback, so it keeps nothing.</summary>
        Public Sub RegisterClientServerStatusCallBack(callBack As ServerStatusCallBackBase)
        End Sub

        Friend ReadOnly Property SocketCallBack As SocketCallBackBase
            Get
                Return _socketCallBack
            End Get
        End Property

        Friend ReadOnly Property XDSCallBack As XDSCallBackBase
            Get
                Return _xdsCallBack
            End Get
        End Property

#End Region

#Region " Server and identity "

        ''' <summary>Environment variable TELTANOR_&lt;key&gt; (the stand-in's string resources).</summary>
        Public Function GetTELTANORStringRes(key As String) As String
            Return Environment.GetEnvironmentVariable("TELTANOR_" & key)
        End Function

        ''' <summary>One server answers every module: its port, else the given default.</summary>
        Public Function GetServerPortFromModuleName(product As String, moduleName As String, defaultPort As String) As String
            If TELTANORClass.Port > 0 Then Return CStr(TELTANORClass.Port)
            Return defaultPort
        End Function

        ''' <summary>One server answers every module: its address, else the given default.</summary>
        Public Function GetServerIPFromModuleName(product As String, moduleName As String, defaultServer As String) As String
            If Not String.IsNullOrEmpty(TELTANORClass.Server) Then Return TELTANORClass.Server
            Return defaultServer
        End Function

        ''' <summary>A further connection (e.g. the HR socket) that reports to the given callback.</summary>
        Public Function GetAdditionalSocket(socketName As String, taskInfo As ServerTaskInfo, serverIP As String, port As String, callBack As SocketCallBackBase) As TELTANORSocketProxy
            Return New TELTANORSocketProxy(socketName, taskInfo, serverIP, CInt(port), callBack)
        End Function

        ''' <summary>Name of a district, asked from the server ("" when unknown).</summary>
        Public Function GetDistrictName(districtNo As String) As String
            Dim answer As String() = QSSXDSProxy.Request("DISTNAME", districtNo)
            If answer.Length > 0 Then Return answer(0)
            Return ""
        End Function

#End Region

#Region " Paths and icons "

        ''' <summary>
        ''' The user's data folder (TELTANOR_QCCUSER, else ~/.local/share/TELTANOR/QCCUser); made, with
        ''' its temp folder (where the program writes the documents it opens), when missing.
        ''' </summary>
        Public ReadOnly Property TELTANORPathDataQCCUser As String
            Get
                Dim folder As String = GetTELTANORStringRes("QCCUSER")
                If String.IsNullOrEmpty(folder) Then
                    folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "TELTANOR", "QCCUser")
                End If
                Directory.CreateDirectory(Path.Combine(folder, "temp"))
                Return folder
            End Get
        End Property

        ''' <summary>
        ''' Folder of the vendor's programs (TELTANOR_PATHEXE, e.g. stubs/qssjobmenu/bin, which holds
        ''' the job-menu stand-in qsscontrolcenter/qssjobmenu.exe), else the folder of the running program.
        ''' </summary>
        Public ReadOnly Property TELTANORPathEXE As String
            Get
                Dim folder As String = GetTELTANORStringRes("PATHEXE")
                If String.IsNullOrEmpty(folder) Then folder = AppDomain.CurrentDomain.BaseDirectory
                Return folder.TrimEnd(Path.DirectorySeparatorChar)
            End Get
        End Property

        ''' <summary>A blank 16x16 icon stands in for every named framework icon.</summary>
        Public Function GetTELTANORIcon(iconName As String) As Icon
            If _icon Is Nothing Then
                Using ms As New MemoryStream(BlankIconBytes())
                    _icon = New Icon(ms)
                End Using
            End If
            Return _icon
        End Function

        ''' <summary>An .ico file with one transparent 16x16 32-bit image.</summary>
        Private Function BlankIconBytes() As Byte()
            Dim ms As New MemoryStream()
            Dim w As New BinaryWriter(ms)
            Const imageSize As Integer = 40 + 16 * 16 * 4 + 16 * 4
            w.Write(CShort(0)) : w.Write(CShort(1)) : w.Write(CShort(1))          ' ICONDIR
            w.Write(CByte(16)) : w.Write(CByte(16)) : w.Write(CByte(0)) : w.Write(CByte(0))
            w.Write(CShort(1)) : w.Write(CShort(32)) : w.Write(imageSize) : w.Write(22)  ' ICONDIRENTRY
            w.Write(40) : w.Write(16) : w.Write(32) : w.Write(CShort(1)) : w.Write(CShort(32))
            w.Write(0) : w.Write(16 * 16 * 4 + 16 * 4) : w.Write(0) : w.Write(0) : w.Write(0) : w.Write(0)  ' BITMAPINFOHEADER
            w.Write(New Byte(16 * 16 * 4 - 1) {})                                 ' transparent pixels
            For i As Integer = 1 To 16 * 4 : w.Write(CByte(&HFF)) : Next          ' AND mask
            Return ms.ToArray()
        End Function

#End Region

#Region " Progress and status windows "

        ''' <summary>Shows (or updates) the small progress window.</summary>
        Public Sub ShowProgress(caption As String, message As String, percent As Integer, Optional p4 As Boolean = False, Optional p5 As Boolean = False, Optional p6 As Integer = 0)
            If _progressWindow Is Nothing OrElse _progressWindow.IsDisposed Then _progressWindow = New ProgressWindow()
            _progressWindow.Display(caption, message, percent)
        End Sub

        ''' <summary>Removes the progress window; disposed, not closed, as Mono refuses to close it while a modal form runs.</summary>
        Public Sub CloseProgress()
            If _progressWindow IsNot Nothing AndAlso Not _progressWindow.IsDisposed Then _progressWindow.Dispose()
            _progressWindow = Nothing
        End Sub

        ''' <summary>Shows the window listing the requests and replies of the program's sockets.</summary>
        Public Sub ShowStatus(Optional message As String = Nothing)
            If _statusWindow Is Nothing OrElse _statusWindow.IsDisposed Then _statusWindow = New StatusWindow()
            _statusWindow.Display(If(message, "Client server activity"))
        End Sub

        ''' <summary>Adds a line to the status log.</summary>
        Public Sub AddStatus(level As Integer, message As String)
            TELTANORSocketProxy.AddLog(message)
            If _statusWindow IsNot Nothing AndAlso Not _statusWindow.IsDisposed AndAlso _statusWindow.Visible Then _statusWindow.Display(_statusWindow.Text)
        End Sub

        Private Class ProgressWindow
            Inherits Form

            Private ReadOnly _label As New Label With {.Dock = DockStyle.Top, .Height = 40, .TextAlign = ContentAlignment.MiddleLeft}
            Private ReadOnly _bar As New ProgressBar With {.Dock = DockStyle.Bottom, .Height = 18}

            Public Sub New()
                FormBorderStyle = FormBorderStyle.FixedToolWindow
                StartPosition = FormStartPosition.CenterScreen
                ShowInTaskbar = False
                ClientSize = New Size(360, 64)
                Controls.Add(_label)
                Controls.Add(_bar)
            End Sub

            Public Sub Display(caption As String, message As String, percent As Integer)
                Text = caption
                _label.Text = message
                _bar.Value = Math.Max(0, Math.Min(100, percent))
                If Not Visible Then Show()
                Refresh()
            End Sub
        End Class

        Private Class StatusWindow
            Inherits Form

            Private ReadOnly _list As New ListBox With {.Dock = DockStyle.Fill, .HorizontalScrollbar = True, .Font = New Font(FontFamily.GenericMonospace, 8.5F)}

            Public Sub New()
                StartPosition = FormStartPosition.CenterScreen
                ClientSize = New Size(720, 360)
                Controls.Add(_list)
            End Sub

            Public Sub Display(title As String)
                Text = title
                _list.Items.Clear()
                _list.Items.AddRange(TELTANORSocketProxy.GetLog())
                If _list.Items.Count > 0 Then _list.TopIndex = _list.Items.Count - 1
                If Not Visible Then Show()
                Activate()
            End Sub
        End Class

#End Region

#Region " Old helpers still called under their QSS names "

        ''' <summary>Index of the combo item whose text is value (trimmed), or -1.</summary>
        Public Function GetQSSComboIndex(combo As ComboBox, value As String) As Integer
            For i As Integer = 0 To combo.Items.Count - 1
                If Trim(combo.GetItemText(combo.Items(i))) = Trim(value) Then Return i
            Next
            Return -1
        End Function

        ''' <summary>"MM/dd/yyyy"; the empty date gives "".</summary>
        Public Function GetDateInStandardQSSFomat(value As Date) As String
            If value = Date.MinValue Then Return ""
            Return value.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
        End Function

#End Region

    End Module

End Namespace
