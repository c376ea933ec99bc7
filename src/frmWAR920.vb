' Designer-side part of a report form built on VirtualReportForm, which releases designer
' components on disposal and holds state shared across the class: the current WAR920 request
' parameters, the report request response, the select and sort choices, and a status strip
' manager.
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetDatabases
Imports TELTANORSystem.GUI.Screens
Imports TELTANORSystem.Shared
Imports NORVELOR.WarrantPresets

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmWAR920
    Inherits VirtualReportForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit dispose, and the null check covers a form
        ' that never created any; the base dispose always runs afterward.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TeltanorLabel4 As TELTANORSystem.GUI.Controls.TELTANORLabel

    Private Const CMD As String = "11"
    Private Const OPT As String = "00"
    Private Const STATUS As String = "00"

    Private _caller As Object
    Private _currReportReqParms As WAR920RequestParms
    Private _currReportRequestResponse As ReportLauncher.ReportRequestResponse

    Private _currSelectBy As String
    Private _currSortBy As String

    Private _SSManager As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager

End Class
