' Prepares the warrant form. The constructors take the selected tree node, and optionally a
' caller, district, fiscal year and warrant record. They then run startup chores that build
' toolbars, status strips and lists, and choose the edit mode from the node's security flag and
' the warrant record. A background worker polls the ledger lookup for an account and hands it to
' the UI thread, which writes it into the current grid row and opens that cell for editing.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetDatabases

Partial Public Class frmWARAPH
    Inherits System.Windows.Forms.Form
    Implements IDataForm

    Public Event DataFormClosed As IDataForm.DataFormClosedEventHandler Implements IDataForm.DataFormClosed
    Public Event DataFormClosing As IDataForm.DataFormClosingEventHandler Implements IDataForm.DataFormClosing
    Public Event DataFormShown As IDataForm.DataFormShownEventHandler Implements IDataForm.DataFormShown
    Public Event DataObjectChanged As IDataForm.DataObjectChangedEventHandler Implements IDataForm.DataObjectChanged

    'Update the account class in the grid after copy from GL lookup...
    ''' <summary>
    ''' Runs on a worker thread and polls the ledger lookup every 100 ms. The loop ends once a
    ''' non-blank account comes back, or when the form is closed.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim clipText As String = ""
        While clipText.Trim.Length() <= 0 AndAlso Visible
            clipText = GLLookupWrapper.AccountReturned
            System.Threading.Thread.Sleep(100)
        End While
        ' If the form is hidden before an account arrives, the loop exits with a blank string and
        ' nothing is written.
        If clipText.Trim.Length() > 0 Then UpdateAccountClass(clipText)
    End Sub
    Private Sub UpdateAccountClass(ByVal clipText As String)
        ' BeginInvoke queues UpdateClipText on the form's UI thread, because this is called from
        ' the worker thread.
        Me.BeginInvoke(New UpdateAcctClassClipText(AddressOf UpdateClipText), clipText)
        Application.DoEvents()
    End Sub
    Private Sub UpdateClipText(ByVal clipText As String)
        With grdDetails
            ' The account is formatted by the account control before it goes into the current
            ' row's account column. BeginEdit then leaves that cell in edit mode with its editor
            ' selected.
            .SetCellValue(.Columns(ACCTNUM).Index, .GetCurrentRow, qacAccount.FormatAcct(clipText))
            .CurrentCell = .Rows(.GetCurrentRow).Cells(ACCTNUM)
            .Focus()
            .BeginEdit(True)
            .EditingControl.Select()
        End With
    End Sub
    Private _mode As DATA_FORM_MODE = DATA_FORM_MODE.UpdateDisabledMode

    Public Property MyLinkNode() As LinkNode
        Get
            Return _MyLinkNode
        End Get
        Set(ByVal value As LinkNode)
            _MyLinkNode = value
        End Set
    End Property
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyLinkNode = EntryPoint._mainForm.SelectedNode
        PerformStartupChores()
    End Sub
    Public Sub New(ByVal caller As Object, ByVal dist As String, ByVal fy As String, ByVal warrantRec As WarrantManager.WarrantRecord)
        ' Chaining runs all startup chores, including the mode choice, before the fields below are
        ' assigned.
        Me.New()
        Me.CurrCaller = caller
        Me.CurrDist = dist
        Me.CurrFY = fy
        ' The district becomes a fixed three-character string padded with "0", and the year passes
        ' through getFullYear, before the district object is fetched.
        Me.CurrGLDSYSDISTObject = GetGLDSYSDistrictObject(GetFixedLengthString(Me.CurrDist, 3, "0"c, False), getFullYear(Me.CurrFY))
        CurrWarrantRecord = warrantRec
        qacAccount.AllowLookUp = False
    End Sub
    Private Sub SetApplicableMode()
        ' Any flag other than "W" locks the form. With "W", a form not already in add mode
        ' switches to add mode if there is no record, its number formats blank, or its status is
        ' "D". Otherwise it stays update-disabled.
        If MyLinkNode.SecurityFlag <> "W" Then
            Mode = DATA_FORM_MODE.UpdateDisabledMode
        Else
            'the warrant must not have a No or be void
            If (Me.Mode <> DATA_FORM_MODE.AddMode) Then
                If ((CurrWarrantRecord Is Nothing) OrElse (Format(CurrWarrantRecord.Value.No, "") = String.Empty) OrElse (Format(CurrWarrantRecord.Value.Status, "") = "D")) Then
                    Me.Mode = DATA_FORM_MODE.AddMode
                Else
                    Me.Mode = DATA_FORM_MODE.UpdateDisabledMode
                End If
            End If
        End If
    End Sub
    Private Sub PerformStartupChores()
        SetupToolbarAndMenus()

        _SSManager = New TELTANORStatusStripManager(Me)
        ChangeDatePickerStyle(Me, TELTANOREnumerations.TELTANORDatePickerStyle.DateMonthYear)
        _SSManager.SetUpStatusStrips(True, True, True, False, True, False, True, True, True, TELTANOREnumerations.TELTANORStatusStripMode.StandardMode, DATA_FORM_MODE.UpdateMode)
        ClearDatesOnForm(Me)
        SetApplicableMode()

        PopulateDistricts()
        PopulateLiabilityFlags()
        PopulateUseTaxFlags()

        GetProgramOption()
        GetUserSec()

        qlDistrictName.Text = String.Empty
    End Sub
End Class
