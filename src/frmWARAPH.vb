' Declares the designer half of a form that implements IDataForm. This half releases the designer
' component container on disposal, declares the grid columns, toolbar buttons and menu items whose
' events the form can handle, and defines string constants that match the grid column names. It
' also declares the record and state fields that the form's other partial code shares. These
' fields keep their language defaults until that code assigns them.
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager
Imports TELTANORSystem.TELTANORNetBase
Imports System.math


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWARAPH
    Inherits System.Windows.Forms.Form
    Implements IDataForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only a managed dispose that has a created container releases it. The finalizer path
        ' skips this because the contained components may already have been collected.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the form's handle and child controls are released
        ' even when no container exists.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the form's other partial code bind to the events of these
    ''' controls.
    ''' </summary>
    Friend WithEvents qdpDatePaid As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents tsbSaveAndReturn As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSaveAndStay As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmSaveAndReturn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveAndStay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbClearAccounts As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbRemoveSelectedAccountRow As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmClearAccounts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRemoveSelectedAccountRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbAddAccountRow As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmAddAccountRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtTotalUseTax As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents colAcctLookup As DataGridViewButtonColumn
    Friend WithEvents colAcctNumber As TELTANORSystem.GUI.Controls.TELTANORAccountClassColumn
    Friend WithEvents colPayment As DataGridViewTextBoxColumn
    Friend WithEvents colDesc As DataGridViewTextBoxColumn
    Friend WithEvents colLiabFlag As DataGridViewComboBoxColumn
    Friend WithEvents colUTFlag As DataGridViewComboBoxColumn
    Friend WithEvents colUTAmt As DataGridViewTextBoxColumn
    Friend WithEvents col1099 As DataGridViewComboBoxColumn
    Friend WithEvents colPONumber As DataGridViewTextBoxColumn
    Friend WithEvents colPOLine As DataGridViewTextBoxColumn
    Friend WithEvents tsmRefresh As ToolStripMenuItem

#Region "   IDataForm Events    "
#End Region

#Region "   CONSTANTS   "
    ''' <summary>
    ''' Each value equals the name of a grid column field declared above, so code can reach that
    ''' column by string through the grid's Columns collection. Renaming a column means changing
    ''' both.
    ''' </summary>
    Private Const ACCTLOOKUP As String = "colAcctLookup"
    Private Const ACCTNUM As String = "colAcctNumber"
    Private Const PAYMENT As String = "colPayment"
    Private Const DESCRIPTION As String = "colDesc"
    Private Const LIABFLAG As String = "colLiabFlag"
    Private Const UTFLAG As String = "colUTFlag"
    Private Const UTAMT As String = "colUTAmt"
    Private Const TEN99FLAG As String = "col1099"
    Private Const PONUMBER As String = "colPONumber"
    Private Const POLINE As String = "colPOLine"
#End Region

#Region "   MEMBER VARIABLES    "
    Private _tempWarrantRecord As WarrantManager.WarrantRecord

    ''' <summary>
    ''' This array stays Nothing until assigned, so code must check it before indexing or reading
    ''' its length.
    ''' </summary>
    Private _tempAccountsRecords() As WarrantManager.AddHandWarrantAccount

    Private _tempHandWarrantAddressRecord As WarrantManager.AddHANDWarrantAddressRecord

    Private _currGLDSYSDistObject As GlobalServerCalls.GLDSYSDistrict


    ''' <summary>
    ''' These flags start False and the row index starts at zero until the form's code sets them.
    ''' </summary>
    Private _isDirty As Boolean
    Private _AllowNegativeAmount As Boolean
    Private _AddSucceeded As Boolean
    Private _CurrentGridRow As Integer
    ''' <summary>
    ''' This field is Nothing until the form's code assigns a node to it.
    ''' </summary>
    Private _MyLinkNode As LinkNode
#End Region

End Class
