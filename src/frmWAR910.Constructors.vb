' Sets up a report form with a start and end date range: both constructors pass their arguments to
' the base report form, build the designer controls, then run one shared startup routine. That
' routine sets up the toolbar and status strips, switches to two date pickers, clears the dates,
' fills the sort and warrant lists, and finally binds the pickers' masked text boxes to event
' fields.
Option Strict On

Imports QSSSystem.QSSNetDatabases.QSSDbUtils
Imports QSSSystem.ConstantsAndStructures
Imports QSSSystem.GUI

Partial Public Class frmWAR910
    Inherits VirtualReportForm

    Friend WithEvents QssLabel4 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Private WithEvents DateEdStart As System.Windows.Forms.MaskedTextBox
    Private WithEvents DateEdEnd As System.Windows.Forms.MaskedTextBox

    Dim _currPrintDistrictTotals As Boolean = False
    Dim _currStartDate As Date = TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE
    Dim _currEndDate As Date = TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE
    Private ReadOnly _currPresets As WarrantPresets.WAR910Presets = WarrantPresets.DefaultWarrantPresets.WAR910

    Public Sub New(ByVal caller As Object, ByVal referenceNode As LinkNode, ByVal reportReq As ReportRequest)
        MyBase.New(caller, referenceNode, reportReq)
        InitializeComponent()
        ' InitializeComponent must come first, because startup reads qdtStartDate and qdtEndDate.
        PerformStartupChores()
    End Sub

    Public Sub New(ByVal caller As Object, ByVal reportReq As ReportRequest)
        MyBase.New(caller, reportReq)
        InitializeComponent()
        PerformStartupChores()
    End Sub

    Private Sub PerformStartupChores()

        SetupToolbarAndMenus()
        ' The manager must exist before SetUpStatusStrips is called below.
        _SSManager = New TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager(Me)

        ChangeDatePickerStyle(Me, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.twopickers)

        _SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORStatusStripMode.ModifiedDateBy, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.EDIT_MODE)

        ClearDatesOnForm(Me)

        PopulateSortBy()
        PopulateWarrantsToProcess()

        ' Assigning these WithEvents fields attaches their Handles clauses to the pickers' own
        ' text boxes.
        DateEdStart = qdtStartDate.MaskedTB
        DateEdStart.Name = "DateEdStart"
        DateEdEnd = qdtEndDate.MaskedTB
        DateEdEnd.Name = "DateEdEnd"

    End Sub

End Class
