' Holds WAR920 report request parameters as plain auto-implemented properties: numbered warrant
' and SSN strings, a history file name and a redeemed posting date.
Option Strict Off
Option Explicit On

Imports SharedDatabases
Imports TELTANORNetDatabases
Imports QSSNETBase
Partial Public Class frmWAR920
	Inherits VirtualReportForm

    Partial Public Class WAR920RequestParms
        Implements IReportRequestParms

        Property Warrant6 As String
        Property Warrant7 As String
        Property Warrant8 As String
        Property Warrant9 As String
        Property Warrant10 As String
        Property Warrant11 As String
        Property Warrant12 As String
        ''' <summary>
        ''' These SSN properties, like the warrant ones, do no validation, so any one not yet
        ''' assigned stays Nothing.
        ''' </summary>
        Property SSN1 As String
        Property SSN2 As String
        Property SSN3 As String
        Property SSN4 As String
        Property SSN5 As String
        Property SSN6 As String
        Property SSN7 As String
        Property SSN8 As String
        Property SSN9 As String
        Property SSN10 As String
        Property SSN11 As String
        Property SSN12 As String

        Property HistoryFilename As String
        ''' <summary>
        ''' Date is a value type, so an unset RedeemedPostingDate holds Date.MinValue rather than
        ''' Nothing.
        ''' </summary>
        Property RedeemedPostingDate As Date

    End Class

End Class
