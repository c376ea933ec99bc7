' Stand-in for the servers' databases: the seed tables (plain text files in data/) kept in memory,
' and the state file for what the program saves per user (settings, large strings, objects).
Imports System.Text

''' <summary>
''' Tables read from data/&lt;name&gt;.txt: the first line names the columns (separated by "|"), each
''' further line is a row; lines starting with "#" and blank lines are skipped. Cells are kept as
''' written (not trimmed). Tables stay in memory: handlers change them there (under SyncLock
''' DataStore.Lock) and a later request sees the change; nothing is written back.
''' </summary>
Public NotInheritable Class DataStore

    ''' <summary>The one lock for all table reads and changes.</summary>
    Public Shared ReadOnly Lock As New Object

    Private Shared _dataDir As String
    Private Shared ReadOnly _tables As New Dictionary(Of String, List(Of Dictionary(Of String, String)))(StringComparer.OrdinalIgnoreCase)

    Private Sub New()
    End Sub

    ''' <summary>Uses dataDir from now on (tables are read again on first use).</summary>
    Friend Shared Sub Open(dataDir As String)
        SyncLock Lock
            _dataDir = dataDir
            _tables.Clear()
        End SyncLock
    End Sub

    ''' <summary>The data folder (stored files such as data/documents/ lie under it).</summary>
    Public Shared ReadOnly Property Folder As String
        Get
            Return _dataDir
        End Get
    End Property

    ''' <summary>
    ''' The rows of a table (empty when the file is missing); column names ignore case. Rows of
    ''' data/&lt;name&gt;.*.txt follow those of data/&lt;name&gt;.txt, so each job area seeds its own file.
    ''' </summary>
    Public Shared Function Table(name As String) As List(Of Dictionary(Of String, String))
        SyncLock Lock
            Dim rows As List(Of Dictionary(Of String, String)) = Nothing
            If Not _tables.TryGetValue(name, rows) Then
                rows = Load(Path.Combine(_dataDir, name & ".txt"))
                For Each piece As String In Directory.GetFiles(_dataDir, name & ".*.txt").OrderBy(Function(f) f)
                    rows.AddRange(Load(piece))
                Next
                _tables(name) = rows
            End If
            Return rows
        End SyncLock
    End Function

    Private Shared Function Load(file As String) As List(Of Dictionary(Of String, String))
        Dim rows As New List(Of Dictionary(Of String, String))
        If Not IO.File.Exists(file) Then Return rows
        Dim columns As String() = Nothing
        For Each line As String In IO.File.ReadAllLines(file, Encoding.UTF8)
            If line.Trim() = "" OrElse line.StartsWith("#") Then Continue For
            Dim cells As String() = line.Split("|"c)
            If columns Is Nothing Then
                columns = cells.Select(Function(c) c.Trim()).ToArray()
                Continue For
            End If
            Dim row As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For i As Integer = 0 To columns.Length - 1
                row(columns(i)) = If(i < cells.Length, cells(i), "")
            Next
            rows.Add(row)
        Next
        Return rows
    End Function

End Class

''' <summary>
''' What the program saves (settings, presets, large strings, serialized objects), as key/value
''' pairs written to the state file after each change, one "key TAB value" line each (backslash,
''' tab, CR and LF escaped), so they survive a restart.
''' </summary>
Public NotInheritable Class StateStore

    Private Shared ReadOnly _lock As New Object
    Private Shared _file As String
    Private Shared ReadOnly _values As New SortedDictionary(Of String, String)(StringComparer.Ordinal)

    Private Sub New()
    End Sub

    Friend Shared Sub Open(stateFile As String)
        SyncLock _lock
            _file = stateFile
            _values.Clear()
            If Not IO.File.Exists(stateFile) Then Return
            For Each line As String In IO.File.ReadAllLines(stateFile, Encoding.UTF8)
                Dim tab As Integer = line.IndexOf(vbTab)
                If tab > 0 Then _values(Unescape(line.Substring(0, tab))) = Unescape(line.Substring(tab + 1))
            Next
        End SyncLock
    End Sub

    ''' <summary>The saved value, or Nothing.</summary>
    Public Shared Function GetValue(key As String) As String
        SyncLock _lock
            Dim value As String = Nothing
            _values.TryGetValue(key, value)
            Return value
        End SyncLock
    End Function

    ''' <summary>Saves the value and rewrites the state file.</summary>
    Public Shared Sub SetValue(key As String, value As String)
        SyncLock _lock
            _values(key) = If(value, "")
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(_file)))
            IO.File.WriteAllLines(_file, _values.Select(Function(kv) Escape(kv.Key) & vbTab & Escape(kv.Value)), New UTF8Encoding(False))
        End SyncLock
    End Sub

    ''' <summary>Keys that start with prefix, in order.</summary>
    Public Shared Function KeysStartingWith(prefix As String) As List(Of String)
        SyncLock _lock
            Return _values.Keys.Where(Function(k) k.StartsWith(prefix, StringComparison.Ordinal)).ToList()
        End SyncLock
    End Function

    Private Shared Function Escape(text As String) As String
        Return text.Replace("\", "\\").Replace(vbTab, "\t").Replace(vbCr, "\r").Replace(vbLf, "\n")
    End Function

    Private Shared Function Unescape(text As String) As String
        Dim sb As New StringBuilder()
        Dim i As Integer = 0
        While i < text.Length
            If text(i) = "\"c AndAlso i + 1 < text.Length Then
                i += 1
                Select Case text(i)
                    Case "t"c : sb.Append(vbTab)
                    Case "r"c : sb.Append(vbCr)
                    Case "n"c : sb.Append(vbLf)
                    Case Else : sb.Append(text(i))
                End Select
            Else
                sb.Append(text(i))
            End If
            i += 1
        End While
        Return sb.ToString()
    End Function

End Class
