' A modal dialog that collects a cancel date and description for a warrant. The shared
' GetCancelWarrantParms reuses a single form instance, recreating it if it is missing or disposed,
' clears it, keeps the parms in the shared _cwrp and shows the form modally. OK validates the
' input and writes it into _cwrp before closing. Cancel closes without writing. Validation
' messages appear on the status strip rather than in message boxes.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Public Class frmCancelWarrantInfo


    Public Shared Sub GetCancelWarrantParms(ByRef cwrp As WarrantManager.CancelWarrantParms)

        If _theForm Is Nothing OrElse _theForm.IsDisposed Then _theForm = New frmCancelWarrantInfo
        _theForm.ClearForm()
        _cwrp = cwrp
        ' If ShowDialog throws, the form is hidden and shown again; a second failure is ignored.
        Try
            _theForm.ShowDialog()
        Catch ex As Exception
            Try
                _theForm.Visible = False
                _theForm.ShowDialog()
                _theForm.Visible = False
            Catch ex1 As Exception
            End Try 'The form is invisible!
        End Try


    End Sub

    Private Shared _cwrp As WarrantManager.CancelWarrantParms

    Private _SSManager As TELTANORStatusStripManager
    Private Shared _theForm As frmCancelWarrantInfo

    Private Sub PerformStartupChores()

        _SSManager = New TELTANORStatusStripManager(Me)

        modGlobal.ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.qstDropdown)
        _SSManager.SetUpStatusStrips(True, False, True, False,
                                         False, False, False, False,
                                         False, TELTANORStatusStripMode.ssFormMode,
                                         DATA_FORM_MODE.form_ADD)

        Me.ClearForm()

    End Sub
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PerformStartupChores()
    End Sub

    Private Sub ClearForm()

        qdtCancelDate.ClearDate()
        txtCancelDesc.Clear()

    End Sub

    Private Sub ShowStatus(ByVal msg As String)
        _SSManager.setStatusMessage(msg)
    End Sub

    ''' <summary>
    ''' Checks run in order: date entered, date in the warrant's fiscal year, date not before the
    ''' warrant date, description not blank. The first failure shows a status message, focuses that
    ''' field and returns False. For example, a warrant dated 15 March with 10 March entered in the
    ''' same fiscal year fails the third check.
    ''' </summary>
    Private Function ValidateData() As Boolean
        ' Reads through _theForm, which is this same instance when the dialog was opened through
        ' GetCancelWarrantParms.
        Dim theDate As DateTime = _theForm.qdtCancelDate.DateOnScreen
        If isZeroDate(theDate) Then
            ShowStatus("Please enter 'Date'")
            _theForm.qdtCancelDate.MaskedTB.Focus()
            Return False
        End If

        If Not IsDateInFiscalYear(_cwrp.FY, theDate) Then
            ShowStatus("'Date' must be in the same fiscal year as the warrant")
            _theForm.qdtCancelDate.MaskedTB.Focus()
            Return False
        End If

        If theDate < _cwrp.WarrantDate Then
            ShowStatus("'Date' must not be earlier than the warrant date")
            _theForm.qdtCancelDate.MaskedTB.Focus()
            Return False
        End If

        ' Whitespace alone counts as empty, but the text stored on OK is not trimmed.
        If String.IsNullOrEmpty(Trim(_theForm.txtCancelDesc.Text)) Then
            ShowStatus("Please enter 'Desc'")
            _theForm.txtCancelDesc.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If Not ValidateData() Then Exit Sub

        With _cwrp
            .CancelDate = qdtCancelDate.DateOnScreen
            .CancelDesc = txtCancelDesc.Text
        End With
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Closing here leaves _cwrp as it was passed in.
        Me.Close()
    End Sub

    Private Sub frmCancelWarrantInfo_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        qdtCancelDate.MaskedTB.Focus()
    End Sub
End Class
