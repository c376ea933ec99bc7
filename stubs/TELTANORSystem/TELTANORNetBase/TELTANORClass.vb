' Stand-in for the vendor framework (TELTANORSystem): the session identity (user, logon district and
' year, session id, server address) that the control center hands the program.

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>
    ''' Filled by TELTANORStartup.SetupQCC from the command-line keys USER, DI, YR, SID, PORT and
    ''' HOST (environment variables TELTANOR_USER ... when a key is absent).
    ''' </summary>
    Public Module TELTANORClass

        ''' <summary>Sign-on user name.</summary>
        Public UserName As String
        ''' <summary>Logon district, 2 digits.</summary>
        Public UserDiNo As String
        ''' <summary>Logon fiscal year, 2 digits.</summary>
        Public UserYear As String
        ''' <summary>Name of the logon district (asked from the server once connected).</summary>
        Public UserDiName As String = ""
        Public UserSite As String = ""
        Public SessionID As String
        ''' <summary>Server port.</summary>
        Public Port As Integer
        ''' <summary>Server address.</summary>
        Public Server As String

        ''' <summary>
        ''' Status override information of account-class validation; the program only names it in
        ''' an Imports alias.
        ''' </summary>
        Public Class StatusOverride
        End Class

    End Module

End Namespace
