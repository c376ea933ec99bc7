Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

''' <summary>
''' Base of the report request screens (WAR303 ... WAR920). It keeps the node and the report request
''' the screen was opened with and carries the IDataForm members, which the report screens
''' override. Opened from the main window the node is set; from the command line it is Nothing.
''' </summary>
Public Class VirtualReportForm
    Inherits System.Windows.Forms.Form
    Implements IDataForm

#Region " Member Variables "
    Private _referenceNode As LinkNode
    Private _currReportRequest As ReportRequest
#End Region

#Region " Constructors "
    ''' <summary>
    ''' Only for the designer; the report screens use the constructors with a request.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal caller As Object, ByVal referenceNode As LinkNode, ByVal reportReq As ReportRequest)
        MyBase.New()
        _referenceNode = referenceNode
        _currReportRequest = reportReq
    End Sub

    Public Sub New(ByVal caller As Object, ByVal reportReq As ReportRequest)
        Me.New(caller, Nothing, reportReq)
    End Sub
#End Region

#Region " Properties "
    Public Overridable Property HatchColor As Color
#End Region

#Region " IDataForm "
    Public Event DataFormClosed(ByVal sender As Object, ByVal e As System.EventArgs) Implements IDataForm.DataFormClosed
    Public Event DataFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Implements IDataForm.DataFormClosing
    Public Event DataFormShown(ByVal sender As Object, ByVal e As System.EventArgs) Implements IDataForm.DataFormShown
    Public Event DataObjectChanged(ByVal sender As Object, ByVal e As System.EventArgs) Implements IDataForm.DataObjectChanged

    Public Overridable Sub ShowForm(ByVal caller As Object) Implements IDataForm.ShowForm
        Me.Show()
    End Sub

    Public Overridable Sub ShowForm(ByVal caller As Object, ByVal mode As DATA_FORM_MODE) Implements IDataForm.ShowForm
        SetFormMode(mode)
        Me.Show()
    End Sub

    Public Overridable Sub CloseForm() Implements IDataForm.CloseForm
        Me.Close()
    End Sub

    Public Overridable Sub CloseForm(ByVal caller As Object) Implements IDataForm.CloseForm
        CloseForm()
    End Sub

    Public Overridable Sub DisplayData() Implements IDataForm.DisplayData
    End Sub

    Public Overridable Sub DisplayData(ByVal data As Object) Implements IDataForm.DisplayData
    End Sub

    Public Overridable Sub DisplayData(ByVal data As Object, ByVal mode As DATA_FORM_MODE) Implements IDataForm.DisplayData
    End Sub

    Public Overridable Sub SetFormMode() Implements IDataForm.SetFormMode
    End Sub

    Public Overridable Sub SetFormMode(ByVal mode As DATA_FORM_MODE) Implements IDataForm.SetFormMode
    End Sub

    Public Overridable Sub DisplayStatus(ByVal msg As String) Implements IDataForm.DisplayStatus
    End Sub

    Public Overridable Sub ClearForm() Implements IDataForm.ClearForm
    End Sub

    Public Overridable Sub ClearDirtyFlag() Implements IDataForm.ClearDirtyFlag
    End Sub

    Public Overridable Sub SetDirtyFlag() Implements IDataForm.SetDirtyFlag
    End Sub

    Public Overridable Sub GetData() Implements IDataForm.GetData
    End Sub

    Public Overridable Sub GetData(ByVal parms As Object) Implements IDataForm.GetData
    End Sub

    Public Overridable Function SaveData() As Boolean Implements IDataForm.SaveData
        Return False
    End Function

    Public Overridable Function SaveData(ByVal data As Object) As Boolean Implements IDataForm.SaveData
        Return False
    End Function

    Public Overridable Function ValidateData() As Boolean Implements IDataForm.ValidateData
        Return True
    End Function

    Public Overridable Function ValidateData(ByVal data As Object) As Boolean Implements IDataForm.ValidateData
        Return True
    End Function

    Public Overridable Function DeleteData() As Boolean Implements IDataForm.DeleteData
        Return False
    End Function

    Public Overridable Function DeleteData(ByVal data As Object) As Boolean Implements IDataForm.DeleteData
        Return False
    End Function
#End Region

#Region " Form Events "
    ''' <summary>
    ''' A report run alone from the command line (no node) is up: the start-up progress window
    ''' ("Launching Report..") closes, as the main window closes it on the normal start.
    ''' </summary>
    Private Sub VirtualReportForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If _referenceNode Is Nothing Then
            Try
                TELTANORSystem.TELTANORNetBase.TELTANORGlobal.CloseProgress()
            Catch ex As Exception
            End Try
        End If
        RaiseEvent DataFormShown(Me, e)
    End Sub

    Private Sub VirtualReportForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        RaiseEvent DataFormClosing(Me, e)
    End Sub

    ''' <summary>
    ''' A closed report leaves ReportLauncher.CurrLaunchedReportsDictionary, so its node opens a new one.
    ''' </summary>
    Private Sub VirtualReportForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Dim open As VirtualReportForm = Nothing
        If _currReportRequest IsNot Nothing AndAlso ReportLauncher.CurrLaunchedReportsDictionary.TryGetValue(_currReportRequest, open) AndAlso open Is Me Then
            ReportLauncher.CurrLaunchedReportsDictionary.Remove(_currReportRequest)
        End If
        RaiseEvent DataFormClosed(Me, e)
    End Sub
#End Region

End Class
