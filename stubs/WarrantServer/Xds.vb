' Stand-in for the XDS service of the control center: user settings, large strings, serialized
' objects, master files, security (a plain stand-in for the sign-on service: no authentication),
' district names and the general-ledger account classes.
Imports TELTANORSystem.Databases

''' <summary>
''' Answers {"XDS", op, args...} with the values of {"XDSR", values...}:
''' GETSETTINGS user product app → (section, key, value, description)*;
''' SETSETTING user product app section key value description → "OK";
''' GETLARGE user product app section key → found Y/N, value; SETLARGE … value description → "OK";
''' GETOBJ user key → found Y/N, value; SETOBJ user key value → "OK";
''' GETMF name → records (PERPAY.DISTRICT, GLDSYS.M_FIELD_MASTER, PERPAY.LOCATION);
''' SECURITY user product module → module enabled, module access, (task, enabled, access)*;
''' USERSEC user → (name, value)*; DISTNAME dist → name;
''' ACCOUNTS dist fy → (account class, title)*; ACCTVALID dist fy account → Y/N, message.
''' </summary>
Public Module Xds

    Public Function Handle(conn As Connection, op As String, args As String()) As String()
        Select Case op
            Case "GETSETTINGS"
                Dim prefix As String = "SET|" & Join(args.Take(3).ToArray(), "|") & "|"
                Dim values As New List(Of String)
                For Each key As String In StateStore.KeysStartingWith(prefix)
                    Dim sectionKey As String() = key.Substring(prefix.Length).Split("|"c)
                    values.AddRange({sectionKey(0), sectionKey(1), StateStore.GetValue(key), If(StateStore.GetValue("DESC" & key.Substring(3)), "")})
                Next
                Return values.ToArray()
            Case "SETSETTING"
                Dim key As String = Join(args.Take(5).ToArray(), "|")
                StateStore.SetValue("SET|" & key, args(5))
                StateStore.SetValue("DESC|" & key, args(6))
                Return {"OK"}
            Case "GETLARGE"
                Return Found(StateStore.GetValue("LARGE|" & Join(args.Take(5).ToArray(), "|")))
            Case "SETLARGE"
                StateStore.SetValue("LARGE|" & Join(args.Take(5).ToArray(), "|"), args(5))
                Return {"OK"}
            Case "GETOBJ"
                Return Found(StateStore.GetValue("OBJ|" & args(0) & "|" & args(1)))
            Case "SETOBJ"
                StateStore.SetValue("OBJ|" & args(0) & "|" & args(1), args(2))
                Return {"OK"}
            Case "GETMF"
                Return MasterFile(args(0), conn.ServerDataType)
            Case "SECURITY"
                Return Security(args(0), args(1) & "." & args(2))
            Case "USERSEC"
                Return UserRows(args(0)).Where(Function(r) Not r("Key").Contains(".")).SelectMany(Function(r) {r("Key"), r("Value")}).ToArray()
            Case "DISTNAME"
                SyncLock DataStore.Lock
                    Dim rows = DataStore.Table("districts").Where(Function(r) r("No") = Dist2(args(0))).OrderBy(Function(r) r("YrNo")).ToList()
                    Return {If(rows.Count > 0, rows.Last()("Name"), "")}
                End SyncLock
            Case "ACCOUNTS"
                SyncLock DataStore.Lock
                    Return AccountRows(args(0), args(1)).SelectMany(Function(r) {r("AcctClass"), r("Title")}).ToArray()
                End SyncLock
            Case "ACCTVALID"
                SyncLock DataStore.Lock
                    Dim row = AccountRows(args(0), args(1)).FirstOrDefault(Function(r) r("AcctClass") = Trim(args(2)))
                    If row Is Nothing Then Return {"N", "Account class " & Trim(args(2)) & " does not exist in district " & Dist2(args(0)) & " year " & Yr2(args(1))}
                    If row("Status") <> "A" Then Return {"N", "Account class " & Trim(args(2)) & " is inactive"}
                    Return {"Y", ""}
                End SyncLock
        End Select
        Console.Error.WriteLine("Unknown XDS op " & op)
        Return {}
    End Function

    ''' <summary>District number as 2 digits ("5" and "005" give "05").</summary>
    Public Function Dist2(dist As String) As String
        Dim n As Integer
        If Integer.TryParse(Trim(dist), n) Then Return n.ToString("00")
        Return Trim(dist)
    End Function

    ''' <summary>Fiscal year as its last 2 digits ("2026" and "26" give "26").</summary>
    Public Function Yr2(year As String) As String
        Dim y As String = Trim(If(year, ""))
        If y.Length > 2 Then Return y.Substring(y.Length - 2)
        Return y.PadLeft(2, "0"c)
    End Function

    Private Function Found(value As String) As String()
        If value Is Nothing Then Return {"N", ""}
        Return {"Y", value}
    End Function

    Private Function AccountRows(dist As String, fy As String) As IEnumerable(Of Dictionary(Of String, String))
        Return DataStore.Table("acctclasses").Where(Function(r) r("DiNo") = Dist2(dist) AndAlso r("YrNo") = Yr2(fy))
    End Function

    Private Function UserRows(user As String) As List(Of Dictionary(Of String, String))
        SyncLock DataStore.Lock
            Return DataStore.Table("security").Where(Function(r) String.Equals(r("User"), Trim(user), StringComparison.OrdinalIgnoreCase)).ToList()
        End SyncLock
    End Function

    ''' <summary>Security rows are keyed PRODUCT.MODULE (value: enabled + access, e.g. "YW") and PRODUCT.MODULE.TASK (e.g. "YY").</summary>
    Private Function Security(user As String, productModule As String) As String()
        Dim rows As List(Of Dictionary(Of String, String)) = UserRows(user)
        Dim moduleRow = rows.FirstOrDefault(Function(r) String.Equals(r("Key"), productModule, StringComparison.OrdinalIgnoreCase))
        Dim flags As String = If(moduleRow Is Nothing, "  ", moduleRow("Value").PadRight(2))
        Dim values As New List(Of String) From {flags.Substring(0, 1).Trim(), flags.Substring(1, 1).Trim()}
        For Each r In rows.Where(Function(x) x("Key").StartsWith(productModule & ".", StringComparison.OrdinalIgnoreCase))
            Dim taskFlags As String = r("Value").PadRight(2)
            values.AddRange({r("Key").Substring(productModule.Length + 1), taskFlags.Substring(0, 1).Trim(), taskFlags.Substring(1, 1).Trim()})
        Next
        Return values.ToArray()
    End Function

    ''' <summary>The records of a master file, built with the shared record classes.</summary>
    Private Function MasterFile(name As String, serverDataType As String) As String()
        SyncLock DataStore.Lock
            Select Case name.ToUpperInvariant()
                Case "PERPAY.DISTRICT"
                    Return DataStore.Table("perpaydistricts").Select(Function(r) New PERPAY.DISTRICT With {.No = r("No"), .Name = r("Name")}.AsString(serverDataType)).ToArray()
                Case "GLDSYS.M_FIELD_MASTER"
                    Return DataStore.Table("fieldmaster").Select(Function(r) New GLDSYS.M_FIELD_MASTER With {.FieldId = r("FieldId"), .FieldMnemonic = r("FieldMnemonic"), .FieldName = r("FieldName")}.AsString(serverDataType)).ToArray()
                Case "PERPAY.LOCATION"
                    Return DataStore.Table("locations").Select(Function(r) New PERPAY.LOCATION With {.DiNo = r("DiNo"), .No = r("No"), .Name = r("Name")}.AsString(serverDataType)).ToArray()
            End Select
        End SyncLock
        Console.Error.WriteLine("Unknown master file " & name)
        Return {}
    End Function

End Module
