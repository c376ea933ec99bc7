' Stand-in for the vendor framework (TELTANORSystem): the tab indexes of the PAY hand-warrant screen.

Namespace TELTANORSystem

    ''' <summary>
    ''' Tab indexes of frmWARPYH's primary tab control (used as <c>Constants.TABPY_x</c> and, through
    ''' <c>Imports TELTANORSystem.Constants</c>, bare).
    ''' </summary>
    Public NotInheritable Class Constants
        Public Const TABPY_Info As Integer = 0
        Public Const TABPY_ACCTS As Integer = 1
        Public Const TABPY_VDEDS As Integer = 2
        Public Const TABPY_Amts As Integer = 3
    End Class

End Namespace
