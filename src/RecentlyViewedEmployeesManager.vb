Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' The employees the user looked at on the employee search, newest first. The list is kept with
''' the user's serialized objects on the server (key RECENTLYVIEWED, through SerializedObjectSaver
''' over the HR socket) as Base64 text of the binary-serialized manager; frmEmpSearch writes that
''' text to SerializationFolder and Deserialize reads it back.
''' </summary>
<Serializable()>
Public Class RecentlyViewedEmployeesManager

    Private Const SERIALIZED_OBJECT_KEY As String = "RECENTLYVIEWED"
    Private Const SERIALIZATION_FILE_NAME As String = "RecentlyViewedEmployeesManager.rve"
    ''' <summary>
    ''' Older entries fall off the end of the queue beyond this count.
    ''' </summary>
    Private Const MAX_QUEUE_SIZE As Integer = 50

    Private _recentlyViewedEmployees As New List(Of Employee)
    Private _subQueueSize As Integer = 0

    ''' <summary>
    ''' Folder the serialized list is written to while it is read back (ends with a separator);
    ''' made when missing.
    ''' </summary>
    Public Shared ReadOnly Property SerializationFolder As String
        Get
            Dim folder As String = Path.Combine(TELTANORGlobal.TELTANORPathDataQCCUser, "Data")
            Directory.CreateDirectory(folder)
            Return folder & Path.DirectorySeparatorChar
        End Get
    End Property

    ''' <summary>
    ''' Reads the manager from the file frmEmpSearch wrote to SerializationFolder. Nothing when the
    ''' file is missing or cannot be read.
    ''' </summary>
    Public Shared Function Deserialize() As RecentlyViewedEmployeesManager
        Try
            Dim text As String = File.ReadAllText(SerializationFolder & SERIALIZATION_FILE_NAME, System.Text.Encoding.Default)
            Using ms As New MemoryStream(Convert.FromBase64String(Trim(text)))
                Return TryCast(New BinaryFormatter().Deserialize(ms), RecentlyViewedEmployeesManager)
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The whole queue, newest first. Contains uses Employee.Equals (same SSN).
    ''' </summary>
    Public ReadOnly Property RecentlyViewedEmployees As List(Of Employee)
        Get
            Return _recentlyViewedEmployees
        End Get
    End Property

    ''' <summary>
    ''' How many of the newest employees GetSubQueueAsDictionary returns (0 = all).
    ''' </summary>
    Public Property SubQueueSize As Integer
        Get
            Return _subQueueSize
        End Get
        Set(ByVal value As Integer)
            _subQueueSize = value
        End Set
    End Property

    ''' <summary>
    ''' Puts the employee at the head of the queue; an earlier entry with the same SSN is removed.
    ''' </summary>
    Public Sub EnqueueEmployee(ByVal emp As Employee)
        If emp Is Nothing Then Exit Sub
        _recentlyViewedEmployees.RemoveAll(Function(e) e.SSN = emp.SSN)
        _recentlyViewedEmployees.Insert(0, emp)
        If _recentlyViewedEmployees.Count > MAX_QUEUE_SIZE Then
            _recentlyViewedEmployees.RemoveRange(MAX_QUEUE_SIZE, _recentlyViewedEmployees.Count - MAX_QUEUE_SIZE)
        End If
        Save()
    End Sub

    ''' <summary>
    ''' Copies the employee's current name onto the queued entry with the same SSN.
    ''' </summary>
    Public Sub ChangeEmployeeName(ByVal emp As Employee)
        If emp Is Nothing Then Exit Sub
        For Each queued As Employee In _recentlyViewedEmployees
            If queued.SSN = emp.SSN Then
                queued.FirstName = emp.FirstName
                queued.MiddleName = emp.MiddleName
                queued.LastName = emp.LastName
            End If
        Next
        Save()
    End Sub

    ''' <summary>
    ''' The newest SubQueueSize employees keyed by SSN, newest first.
    ''' </summary>
    Public Function GetSubQueueAsDictionary() As Dictionary(Of String, Employee)
        Dim result As New Dictionary(Of String, Employee)
        For Each emp As Employee In _recentlyViewedEmployees
            If _subQueueSize > 0 AndAlso result.Count >= _subQueueSize Then Exit For
            If Not result.ContainsKey(emp.SSN) Then result.Add(emp.SSN, emp)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Stores the manager on the server; a failure (e.g. no HR socket) only loses the list.
    ''' </summary>
    Private Sub Save()
        Try
            Dim serialized As String
            Using ms As New MemoryStream()
                Call New BinaryFormatter().Serialize(ms, Me)
                serialized = Convert.ToBase64String(ms.ToArray())
            End Using
            Dim saver As New SerializedObjectSaver(EntryPoint._HRSocketProxy)
            SettingsRecentlyViewedEmployeesManagerSavedBytesCount = saver.SaveSerializedObject(SERIALIZED_OBJECT_KEY, serialized).ToString
        Catch ex As Exception
        End Try
    End Sub

End Class
