' Stand-in for the vendor framework (TELTANORSystem): the command-line parser that turns
' "KEY=value" arguments into TELTANORGlobal.CmdLineDictionary.

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>
    ''' Splits the command line on Delimiter (a space unless the caller switches to a comma). Each
    ''' "KEY=value" piece becomes a pair; a bare word is kept with an empty value.
    ''' </summary>
    Public Class TELTANORCommandLineParser

        Public Shared Delimiter As Char = " "c

        Private Shared _pairs As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>Returns True when the line held at least one piece.</summary>
        Public Shared Function ParseCmdLineString(commandLine As String) As Boolean
            _pairs = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each piece As String In Split(If(commandLine, ""), Delimiter)
                piece = Trim(piece)
                If piece = "" Then Continue For
                Dim eq As Integer = piece.IndexOf("="c)
                If eq > 0 Then
                    _pairs(Trim(piece.Substring(0, eq))) = Trim(piece.Substring(eq + 1))
                ElseIf Not _pairs.ContainsKey(piece) Then
                    _pairs.Add(piece, "")
                End If
            Next
            Return _pairs.Count > 0
        End Function

        ''' <summary>The pairs of the last parse (keys compared without regard to case).</summary>
        Public Shared Function GetCmdLineKeyPairs() As Dictionary(Of String, String)
            Return _pairs
        End Function

    End Class

End Namespace
