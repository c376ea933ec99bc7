' Stand-in for the vendor framework (TELTANORSystem): the session identity (user, logon district and
' year, session id, server address) that the control center hands the program.

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>
    ''' Filled by TELTANORStartup.SetupQCC from the command-line keys USER, DI, YR, SID, PORT and
    ''' HOST (environment variables TELTANOR_USER ... when a key is absent). The logon district and
    ''' year are there from the start, as the control center hands them over before the program
    ''' runs: shared fields of the program initialised before SetupQCC (e.g. the default presets)
    ''' read them.
    ''' </summary>
    Public Module TELTANORClass

        ''' <summary>Sign-on user name.</summary>
        Public UserName As String
        ''' <summary>Logon district, 2 digits.</summary>
        Public UserDiNo As String = StartKey("DI")
        ''' <summary>Logon fiscal year, 2 digits.</summary>
        Public UserYear As String = StartKey("YR")
        ''' <summary>Name of the logon district (asked from the server once connected).</summary>
        Public UserDiName As String = ""
        Public UserSite As String = ""
        Public SessionID As String
        ''' <summary>Server port.</summary>
        Public Port As Integer
        ''' <summary>Server address.</summary>
        Public Server As String

        ''' <summary>KEY=value of the process command line, else environment variable TELTANOR_KEY.</summary>
        Private Function StartKey(key As String) As String
            For Each arg As String In Environment.GetCommandLineArgs()
                If arg.StartsWith(key & "=", StringComparison.OrdinalIgnoreCase) Then Return arg.Substring(key.Length + 1).Trim()
            Next
            Return Environment.GetEnvironmentVariable("TELTANOR_" & key)
        End Function

        ''' <summary>
        ''' Status override information of account-class validation; the program only names it in
        ''' an Imports alias.
        ''' </summary>
        Public Class StatusOverride
        End Class

    End Module

End Namespace
