' Declares the designer-generated partial form frmWARPYH, which implements IDataForm and holds the
' controls, constants and working state used by the rest of the class. Grid columns are declared
' as WithEvents fields, and a set of string constants repeats their identifiers. A parallel set of
' Integer fields gives one slot to each of the non-VD column constants. Warrant, account and
' address records, lookup arrays and DataTables sit beside Boolean flags, so state persists across
' calls on the same instance. Each DataTable field is created by its initializer at construction,
' while the Collection, array and Dictionary fields stay Nothing until assigned.
Imports System.ComponentModel
Imports NORVELOR.GlobalServerCalls
Imports NORVELOR.WarrantManager
Imports TELTANORSystem.ConstantsAndStructures

Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.DataTypes
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Utility.Utility

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWARPYH
    Inherits System.Windows.Forms.Form
    Implements IDataForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These designer-managed controls are WithEvents fields, so any file of this partial class can
    ''' bind their events with Handles clauses.
    ''' </summary>
    Friend WithEvents TeltanorLabel64 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel61 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel56 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel22 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel52 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel57 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel70 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel69 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel68 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel67 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel53 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents tsbRecalculate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents qlAsteriskComment As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The account class column uses the custom TELTANORAccountClassColumn type, whereas every
    ''' other grid column field in this list is a plain DataGridViewTextBoxColumn.
    ''' </summary>
    Friend WithEvents colAcctClass As TELTANORSystem.GUI.Controls.TELTANORAccountClassColumn
    Friend WithEvents colRate As DataGridViewTextBoxColumn
    Friend WithEvents colRT As DataGridViewTextBoxColumn
    Friend WithEvents colUnits As DataGridViewTextBoxColumn
    Friend WithEvents colExtGross As DataGridViewTextBoxColumn
    Friend WithEvents colPty As DataGridViewTextBoxColumn
    Friend WithEvents colStDed As DataGridViewTextBoxColumn
    Friend WithEvents colSUI As DataGridViewTextBoxColumn
    Friend WithEvents colPSch As DataGridViewTextBoxColumn
    Friend WithEvents colRetBase As DataGridViewTextBoxColumn
    Friend WithEvents colAC As DataGridViewTextBoxColumn
    Friend WithEvents colPC As DataGridViewTextBoxColumn
    Friend WithEvents colCC As DataGridViewTextBoxColumn
    Friend WithEvents colRptYr As DataGridViewTextBoxColumn
    Friend WithEvents colRptMo As DataGridViewTextBoxColumn
    Friend WithEvents colSvcBegin As DataGridViewTextBoxColumn
    Friend WithEvents colSvcEnd As DataGridViewTextBoxColumn
    Friend WithEvents colWSch As DataGridViewTextBoxColumn
    Friend WithEvents colTwin As DataGridViewTextBoxColumn
    ''' <summary>
    ''' colSCode and colSExplanation are the only column fields in this list with no matching C_
    ''' name constant below.
    ''' </summary>
    Friend WithEvents colSCode As DataGridViewTextBoxColumn
    Friend WithEvents colSExplanation As DataGridViewTextBoxColumn
    Friend WithEvents colVDCode As DataGridViewTextBoxColumn
    Friend WithEvents colVDName As DataGridViewTextBoxColumn
    Friend WithEvents colVDAbbr As DataGridViewTextBoxColumn
    Friend WithEvents colVDEEAmount As DataGridViewTextBoxColumn
    Friend WithEvents colVDERAmount As DataGridViewTextBoxColumn
    Friend WithEvents colVDS1 As DataGridViewTextBoxColumn
    Friend WithEvents TeltanorLabel49 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel48 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents btnAddSamplesFA As Button
    Friend WithEvents btnAddSamplesVD As Button
    Friend WithEvents qcbTaxAnnFactor As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents qlWarrantAvailable As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel18 As TELTANORSystem.GUI.Controls.TELTANORLabel

    Private _ssnok As String
    Private _wrnook As String

    ''' <summary>
    ''' Each event is typed by an IDataForm delegate and bound with Implements, so a caller holding
    ''' the form only as IDataForm can still subscribe to it.
    ''' </summary>
    Public Event DataFormClosed As IDataForm.DataFormClosedEventHandler Implements IDataForm.DataFormClosed
    Public Event DataFormClosing As IDataForm.DataFormClosingEventHandler Implements IDataForm.DataFormClosing
    Public Event DataFormShown As IDataForm.DataFormShownEventHandler Implements IDataForm.DataFormShown
    Public Event DataObjectChanged As IDataForm.DataObjectChangedEventHandler Implements IDataForm.DataObjectChanged

#Region "Constants"

    ''' <summary>
    ''' Each constant equals the identifier of one grid column field declared above, 25 in all,
    ''' which keeps these literals in one place instead of repeating them through the code.
    ''' </summary>
    Private Const C_ACCTCLASS As String = "colAcctClass"
    Private Const C_RATE As String = "colRate"
    Private Const C_RT As String = "colRT"
    Private Const C_UNITS As String = "colUnits"
    Private Const C_EXTGROSS As String = "colExtGross"
    Private Const C_PTY As String = "colPty"
    Private Const C_STDED As String = "colStDed"
    Private Const C_SUI As String = "colSUI"
    Private Const C_PSCH As String = "colPSch"
    Private Const C_RETBASE As String = "colRetBase"
    Private Const C_AC As String = "colAC"
    Private Const C_PC As String = "colPC"
    Private Const C_CC As String = "colCC"
    Private Const C_RPTYR As String = "colRptYr"
    Private Const C_RPTMO As String = "colRptMo"
    Private Const C_SVCBEGIN As String = "colSvcBegin"
    Private Const C_SVCEND As String = "colSvcEnd"
    Private Const C_WSCH As String = "colWSch"
    Private Const C_TWIN As String = "colTwin"
    ''' <summary>
    ''' The six C_VD constants match the six colVD column fields, and unlike the constants above
    ''' them they have no Integer counterpart among the grid column fields below.
    ''' </summary>
    Private Const C_VDCODE As String = "colVDCode"
    Private Const C_VDNAME As String = "colVDName"
    Private Const C_VDABBR As String = "colVDAbbr"
    Private Const C_VDEEAMOUNT As String = "colVDEEAmount"
    Private Const C_VDERAMOUNT As String = "colVDERAmount"
    Private Const C_VDS1 As String = "colVDS1"

    ''' <summary>
    ''' Zero-based tab positions 0 to 3, for example C_TABPAYAMOUNTS is 3, the fourth position, so
    ''' comparisons against a tab index can use names instead of bare numbers.
    ''' </summary>
    Private Const C_TABRETIREMENTINFO As Integer = 0
    Private Const C_TABFINANCIALACCOUNTS As Integer = 1
    Private Const C_TABVOLDEDS As Integer = 2
    Private Const C_TABPAYAMOUNTS As Integer = 3

#End Region

    'gridview column constants
    Private ACCTCLASS As Integer
    ''' <summary>
    ''' ACCTCLASS through TWIN are 19 Integer fields that mirror the 19 constants C_ACCTCLASS
    ''' through C_TWIN one for one. As uninitialized Integers they read as 0, which is also a valid
    ''' first-column index, so an unassigned field cannot be told apart from column 0.
    ''' </summary>
    Private RATE As Integer
    Private RT As Integer
    Private UNITS As Integer
    Private EXTGROSS As Integer
    Private PTY As Integer
    Private STDED As Integer
    Private SUI As Integer
    Private PSCH As Integer
    Private RETBASE As Integer
    Private AC As Integer
    Private PC As Integer
    Private CC As Integer
    Private RPTYR As Integer
    Private RPTMO As Integer
    Private SVCBEGIN As Integer
    Private SVCEND As Integer
    Private WSCH As Integer
    Private TWIN As Integer

    ''' <summary>
    ''' Six Boolean flags, each False when the form is constructed until code sets it.
    ''' </summary>
    Private _requestedLocation As Boolean
    Private _requestedRetSystem As Boolean
    Private _requestedControlGroup As Boolean
    Private _requestedPendRateCode As Boolean
    Private _requestedVoldedFreq As Boolean
    Private _requestedDedRate As Boolean
    '----------------

    Private _currWarrantRecord As WarrantManager.WarrantRecord
    Private _tempWarrantRecord As WarrantManager.WarrantRecord
    Private _currPAYAccountsRecords As WarrantManager.PAYAccountsRecords
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until it is assigned or ReDim'd, and
    ''' reading its Length before then throws a NullReferenceException.
    ''' </summary>
    Private _tempAccountsRecords() As WarrantManager.AddHandWarrantAccount
    Private _tempHandWarrantAddressRecord As WarrantManager.AddHANDWarrantAddressRecord

    Private _currGLDSYSDistObject As GlobalServerCalls.GLDSYSDistrict

    Private _WARPYHUpdate As WarrantManager.WARPYHUpdate

    Private _SSManager As TELTANORStatusStripManager

    Private _isDirty As Boolean

    Private _currCaller As Object
    Private _currCallingForm As Form
    Private _currDist As String
    Private _currFY As String
    Private _AllowNegativeAmount As Boolean
    Private _AddSucceeded As Boolean
    ''' <summary>
    ''' Starts at 0, which is also the index of a grid's first row, so the initial value alone does
    ''' not signal that no row is selected.
    ''' </summary>
    Private _CurrentGridRow As Integer
    Private _DisplayingAmounts As Boolean

    'clear controls microsoft.visualbasic.collection
    Private _ClearControls As Microsoft.VisualBasic.Collection
    ''' <summary>
    ''' These collections are declared but not created, so each is Nothing until assigned.
    ''' Microsoft.VisualBasic.Collection is 1-based, so its first item is at index 1, not 0.
    ''' </summary>
    Private _ClearControlsHeader As Microsoft.VisualBasic.Collection
    Private _ClearControlsRetirementInfo As Microsoft.VisualBasic.Collection
    Private _ClearControlsFinancialAccounts As Microsoft.VisualBasic.Collection
    Private _ClearControlsVD As Microsoft.VisualBasic.Collection
    Private _ClearControlsPayAmounts As Microsoft.VisualBasic.Collection

    Friend _LocationDist As String
    ''' <summary>
    ''' Created by the field initializer, so each form instance starts with its own empty table with
    ''' no columns, while _LocationColumnsAdded starts False.
    ''' </summary>
    Private _LocationTable As New DataTable
    Private _LocationColumnsAdded As Boolean
    Private _Locations() As LOCATION

    Private _FinancialAccountsTable As New DataTable

    Private _IsAcctLookupDone As Boolean

    Private _PayScheduleCodesFY As String
    Private _PayTypesDiFY As String

    Private _VolDedDi As String

    Private _currTab As Integer
    Private _FormIsClosing As Boolean 'do not change the current selected tab if the form is closing

    Private _PayTypes() As M_PAY_TYPE

    Private _VolDeds() As GlobalServerCalls.VolDed

    Private _VolDedTable As New DataTable
    Private _VDSelectedTable As New DataTable

    Private _initwarr As WarrantManager.InitWarr
    Private _MyLinkNode As LinkNode
    Private _MTransCtlRec As TELTANORSystem.Databases.RETSYS.M_TRANS_CTL

    Private _IsSearching As Boolean
    Private _IsProcessing As Boolean
    ''' <summary>
    ''' Unlike the designer controls, this is a plain Private field without WithEvents, so no
    ''' Handles clause can bind to its events.
    ''' </summary>
    Private tspStatus As ToolStripProgressBar


    Private _canSelectRetirementTab As Boolean
    Private _StatDedDist As String
    Private _StatDedYear As String
    Private _CurrStatDedProfiles() As W4Manager.STAT_DED_PROFILE_RECORD
    ''' <summary>
    ''' Like the other New DataTable fields, this table exists from construction with no rows or
    ''' columns, while the profile array above it stays Nothing until assigned.
    ''' </summary>
    Private _StatDedTable As New DataTable
    Private _StatDedColumnsAdded As Boolean

    Private _PaySchedDist As String
    Private _PaySchedYear As String
    Private _CurrPaySchedules() As M_PAY_SCHEDULE
    Private _PaySchedTable As New DataTable
    Private _CurrPayScheduleCodes() As GlobalServerCalls.PayScheduleCode
    Private _PaySchedCodesTable As New DataTable
    Private _PaySchedColumnsAdded As Boolean

    'TID 847
    Private _PayTypeTable As New DataTable
    Private _PayTypeColumnsAdded As Boolean

    ''' <summary>
    ''' Declared without New, so the dictionary is Nothing until assigned. Its keys are strings and
    ''' its values are IMasterfileRetriever implementations.
    ''' </summary>
    Private _PayTypeDictionary As Dictionary(Of String, IMasterfileRetriever)

End Class
