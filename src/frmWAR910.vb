' Declares the controls and private state of a report-request form built on VirtualReportForm, and
' releases its designer components on disposal. A toolbar and a menu both expose the same actions:
' save and retrieve a report preset, undo changes, reset, print the screen, and submit a job.
' Inputs include start and end date pickers, sort and warrant combo boxes, a report title, a DD
' prefix and from/to range, and twelve warrant and twelve SSN text boxes. The constants and member
' fields hold the request codes and current request state for the rest of the class.
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports NORVELOR.ReportLauncher
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWAR910
    Inherits VirtualReportForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only dispose the container when called from Dispose, not from a finalizer, and only if
        ' the designer created one, since the field can stay Nothing when no components are added.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both paths so VirtualReportForm and the Form can release their own
        ' resources even when there is no container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses on these fields receive their events, and
    ''' assigning a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' These toolbar buttons have matching tsm menu items below, so a change to one action should
    ''' be made in both places.
    ''' </summary>
    Friend WithEvents tsbSaveReportPreset As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbRetrieveReportPreset As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbUndoChanges As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbReset As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPrintScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbSubmitJob As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Menu counterparts of the toolbar buttons above, plus options such as retaining parameters,
    ''' clearing on exit, and viewing the job script.
    ''' </summary>
    Friend WithEvents tsmReset As ToolStripMenuItem
    Friend WithEvents tsmPrintScreen As ToolStripMenuItem
    Friend WithEvents tsmUndoChanges As ToolStripMenuItem
    Friend WithEvents tsmSaveReportPreset As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents tsmRetrieveReportPreset As ToolStripMenuItem
    Friend WithEvents qcbWarrantsToProcess As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents tsmSubmitJob As ToolStripMenuItem
    Friend WithEvents qdtEndDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents Label1 As Label
    Friend WithEvents TeltanorPanel1 As TELTANORSystem.GUI.Controls.TELTANORPanel
    Friend WithEvents qlWarrantsToProcess As Label
    Friend WithEvents qdtStartDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents tsmOptions As ToolStripMenuItem
    Friend WithEvents tsmClose As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents tsmRetainParameters As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsmClearOnExit As ToolStripMenuItem
    Friend WithEvents tsmViewJobScript As ToolStripMenuItem
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents tsmFile As ToolStripMenuItem
    Friend WithEvents tsmShowStatus As ToolStripMenuItem
    Friend WithEvents TeltanorLabel1 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtbReportTitle As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qcbSortOption As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents qlSortOption As Label
    ''' <summary>
    ''' The prefix box and the from/to range boxes are alternative ways to select DD values, chosen
    ''' with optPrefix and optRange.
    ''' </summary>
    Friend WithEvents qtbDDPrefix As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel5 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtbDDRangeFrom As TELTANORSystem.GUI.Controls.TELTANORTextBox
    ''' <summary>
    ''' The twelve warrant boxes are declared out of numeric order, so code that walks them must go
    ''' by the number in the name, not by declaration order.
    ''' </summary>
    Friend WithEvents qtbWarrant1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbDDRangeTo As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant5 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant9 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant6 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant10 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant3 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant7 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant11 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant4 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant8 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbWarrant12 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents TeltanorLabel4 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qlSSN As TELTANORSystem.GUI.Controls.TELTANORLabel
    ''' <summary>
    ''' The SSN boxes follow the same numbering from 1 to 12 as the warrant boxes.
    ''' </summary>
    Friend WithEvents qtbSSN1 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN5 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN2 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN9 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN6 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN10 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN3 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN7 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN11 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN4 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN8 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtbSSN12 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents optPrefix As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents optRange As RadioButton

#Region " Private Constants "
    ''' <summary>
    ''' These codes are two-character strings, so leading zeros such as "00" are kept exactly as
    ''' written.
    ''' </summary>
    Private Const CMD As String = "11"
    Private Const OPT As String = "00"
    Private Const STATUS As String = "00"
#End Region

#Region " Member Variables "

    ''' <summary>
    ''' Typed as Object, so any member access on it is late-bound and is only checked at run time.
    ''' </summary>
    Private _caller As Object

    ''' <summary>
    ''' WAR910RequestParms is a type nested inside this class, and this field holds the parameters
    ''' of the current request.
    ''' </summary>
    Private _currReportReqParms As frmWAR910.WAR910RequestParms

    ''' <summary>
    ''' Holds the response to the latest report request.
    ''' </summary>
    Private _currReportRequestResponse As ReportRequestResponse
    ''' <summary>
    ''' The current select-by and sort-by choices are kept as strings.
    ''' </summary>
    Private _currSelectBy As String
    Private _currSortBy As String

    ''' <summary>
    ''' Status-strip manager kept by the form for showing status.
    ''' </summary>
    Private _SSManager As TELTANORStatusStripManager

#End Region

End Class
