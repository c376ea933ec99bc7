' Stand-in for the vendor framework (TELTANORSystem): the general-ledger account validation that
' checks an account class against the district's stored account classes on the server.

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>v checks one account class (XDS op ACCTVALID); ValidAccount and ErrorMessage give the result.</summary>
    Public Class ValidateAccount

        ''' <summary>Why the last account checked is not valid ("" when it is).</summary>
        Public Shared ErrorMessage As String = ""
        Private Shared _valid As Boolean

        ''' <summary>Checks account (without delimiters) for district/fiscal year.</summary>
        Public Shared Sub v(district As String, fiscalYear As String, account As String, p4 As Boolean)
            Dim answer As String() = QSSXDSProxy.Request("ACCTVALID", district, fiscalYear, account)
            _valid = answer(0) = "Y"
            ErrorMessage = answer(1)
        End Sub

        ''' <summary>Result of the last v.</summary>
        Public Shared Function ValidAccount() As Boolean
            Return _valid
        End Function

    End Class

End Namespace
