Imports TELTANORSystem
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.GUI.Controls.TELTANORLabel
Imports TELTANORSystem.GUI.Controls.TELTANORButton

Public Class frmCancelPAYWarrantInfo
    ''' <summary>
    ''' Shared state for the open dialog. It must be set before the dialog runs because the
    ''' validation handlers read its FiscalYear and PAYWarrantDate. Only btnOK_Click writes the
    ''' accepted values back into it.
    ''' </summary>
    Private Shared _cwrp As WarrantManager.CancelPAYWarrantParms

    Private _SSManager As TELTANORStatusStripManager
    ' $Description An instance of this class that is used by the static method to show the form
    Private Shared _theForm As frmCancelPAYWarrantInfo
    ' $Description A flag that indicates that the form has been initialized 
    Private _started As Boolean
    ' $Description Represents the initialization time for this instance of the form
    Private _myinstance As Date

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _myinstance = Now
        PerformStartupChores()
        _started = True
    End Sub


    Private Sub PerformStartupChores()
        ' Add status strip and error messaging area to the form
        _SSManager = New TELTANORStatusStripManager(Me)
        ' Set the form to use ymd datetime input considerations
        ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.YearMonthDay)

        _SSManager.SetUpStatusStrips(True, False, True, False, False, False, False, False, False, TELTANORStatusStripMode.AllPresent, DATA_FORM_MODE.ADD_MODE)

        ' Set the default screen entries
        ClearForm()
        ' The default fiscal year is set when the form is built, and again each time the form is
        ' reused.
        qtbFY.Text = TELTANORClass.UserYear

    End Sub

    ' $Description Removes all values entered by the user in the form
    Private Sub ClearForm()
        qdtCancelDate.ClearDate()
        qtbCancelReason.Clear()
    End Sub

    ' $Description Shows the status field in the form
    Private Sub ShowStatus(ByVal msg As String)
        If Not _SSManager Is Nothing Then
            _SSManager.setStatusMessage(msg)
        End If
    End Sub

    ' $Description Shows the form and returns the updated cancel description
    Public Shared Sub GetCancelPAYWarrantParms(ByRef cwrp As WarrantManager.CancelPAYWarrantParms)
        If _theForm Is Nothing OrElse _theForm.IsDisposed Then
            _theForm = New frmCancelPAYWarrantInfo
        End If
        ' The date and reason are cleared, the fiscal year is set to its default, and the
        ' effective year/quarter boxes are cleared so they default again for this warrant.
        _theForm.ClearForm()
        _theForm.qtbFY.Text = TELTANORClass.UserYear
        _theForm.qtbEffYr.Clear()
        _theForm.qtbEffQtr.Clear()

        ' This must come before ShowDialog, since every check inside the dialog reads this value.
        _cwrp = cwrp
        Try
            _theForm.ShowDialog()
        Catch ex As Exception
            Try
                ' Workaround: when the reused form fails to show, hide it and show it again
                _theForm.Visible = False
                _theForm.ShowDialog()
                _theForm.Visible = False
            Catch exx As Exception
            End Try
        End Try
         
    End Sub

    ' $Description Validates the data currently entered on the form
    Private Function ValidateData() As Boolean
        Dim dtCancelDate As Date = qdtCancelDate.DateOnScreen
        Dim sCancelReason As String = qtbCancelReason.Text.Trim
        Dim sEQTR As String = qtbEffQtr.Text
        Dim iEQTR As Integer
        ' The parse result is ignored. Non-numeric text leaves 0, which the 1 to 4 check below
        ' rejects unless the box is blank.
        Integer.TryParse(sEQTR, iEQTR)
        Dim sEYR As String = qtbEffYr.Text
        Dim iEYR As Integer
        ' -1 marks a blank or unparsable year so that it is defaulted below, not range-checked.
        If Not Integer.TryParse(sEYR, iEYR) Then iEYR = -1

        ' Checks run in order: date, reason, fiscal year, effective year, effective quarter. The
        ' first failure shows its message, focuses its field and stops.
        If isZeroDate(dtCancelDate) Then
            ShowStatus("Please enter the Cancel Date")
            qdtCancelDate.MaskedTB.Focus()
            Return False
        ElseIf Not IsDateInFiscalYear(_cwrp.FiscalYear, dtCancelDate) Then
            ShowStatus("'Date' must be in the same fiscal year as the warrant")
            qdtCancelDate.MaskedTB.Focus()
            Return False

        ElseIf sCancelReason = "" Then
            ShowStatus("Please enter the Reason")
            qtbCancelReason.Focus()
            Return False
        ElseIf qtbFY.Text.Trim = "" Then
            ShowStatus("Please enter the Cancellation year")
            qtbFY.Focus()
            Return False
        Else
            ' Validate the FY here, but we don't have to compare it with the warrant date year
            Dim sFY As String = qtbFY.Text.Trim
            sFY = GetFixedLengthString(sFY, 2, "0"c, False)
            qtbFY.Text = sFY
            Dim iWarrantDateYear As Integer = _cwrp.PAYWarrantDate.Year
            ' This is compared with a four-digit Date.Year, so getFullYear must yield a four-digit
            ' year.
            Dim iFY As Integer = getFullYear(sFY)

            ' The accepted fiscal year runs from the paid year to the paid year + 1. For example,
            ' a warrant paid in 2019 accepts 2019 or 2020.
            If iFY < iWarrantDateYear Then
                ShowStatus("Cancellation year cannot be before date paid year")
                qtbFY.Focus()
                Return False
            End If

            If iFY > iWarrantDateYear + 1 Then
                ShowStatus("Cancellation year cannot be more than date paid year + 1")
                qtbFY.Focus()
                Return False
            End If

            ' Check the effective year 
            Dim dtPAYDate As Date = _cwrp.PAYWarrantDate
            Dim iPAYYr As Integer = dtPAYDate.Year
            If iEYR = -1 Then
                ' A blank effective year defaults to the last two digits of the paid year, e.g.
                ' 2019 gives "19". This assumes a four-digit year.
                qtbEffYr.Text = iPAYYr.ToString.Substring(2, 2)
            Else
                ' Validate 
                iEYR = getFullYear(GetFixedLengthString(iEYR.ToString, 2, "0"c, False))

                If iEYR < iPAYYr Then
                    ShowStatus("Cancellation year cannot be before date paid year")
                    qtbEffYr.Focus()
                    Return False
                End If


                ' Here the upper bound is the paid year + 1. qtbEffYr_Validating checks from the
                ' paid year - 1 to the paid year + 1.
                If iEYR > iPAYYr + 1 Then
                    ShowStatus("Cancellation year cannot be more than date paid year + 1")
                    qtbEffYr.Focus()
                    Return False
                End If
            End If


            ' Check the effective quarter
            If qtbEffQtr.Text.Trim = "" Then
                ' A blank quarter defaults to the calendar quarter of the cancel date, e.g. May
                ' gives 2. The date is already known to be non-zero here.
                Dim iMonth As Integer = dtCancelDate.Month
                If iMonth < 4 Then
                    qtbEffQtr.Text = "1"
                ElseIf iMonth < 7 Then
                    qtbEffQtr.Text = "2"
                ElseIf iMonth < 10 Then
                    qtbEffQtr.Text = "3"
                Else
                    qtbEffQtr.Text = "4"
                End If
            Else
                If iEQTR < 1 OrElse iEQTR > 4 Then
                    ShowStatus("Effective quarter must be from 1 to 4 or left blank")
                    qtbEffQtr.Focus()
                    Return False
                End If

            End If


        End If
        ' Defaults and padding were written back into the boxes, and btnOK_Click reads those
        ' texts.
        Return True
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If ValidateData() Then
            With _cwrp
                ' Reached only when validation passes. Cancel, F12 and failed validation leave
                ' _cwrp untouched.
                .CancelDateDate = qdtCancelDate.DateOnScreen
                .Description = qtbCancelReason.Text
                .FiscalYear = getFullYear(qtbFY.Text)
                .EffectiveYear = getFullYear(qtbEffYr.Text)
                .EffectiveQuarter = qtbEffQtr.Text

            End With
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' KeyPreview is on, so these keys work from any field. F12 closes without saving, and F2 goes
    ''' through the same validation as OK.
    ''' </summary>
    Private Sub frmCancelPAYWarrantInfo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F12 Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F2 Then
            btnOK.PerformClick()
        End If
    End Sub

    Private Sub frmCancelPAYWarrantInfo_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        qdtCancelDate.MaskedTB.Focus()
    End Sub

    ''' <summary>
    ''' btnOK_Click stores the text untrimmed, so the trim must happen here when focus leaves the
    ''' box.
    ''' </summary>
    Private Sub txtCancelDesc_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles qtbCancelReason.Validating
        ' Remove leading and trailing whitespace from the reason
        ShowStatus("")
        With qtbCancelReason
            Dim sTmp As String = .Text.Trim
            .Text = sTmp
        End With
    End Sub

    ''' <summary>
    ''' Non-numeric text is cleared and accepted here, and ValidateData rejects the blank on OK.
    ''' Setting e.Cancel keeps focus in the box.
    ''' </summary>
    Private Sub qtbFY_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles qtbFY.Validating

        With qtbFY
            ShowStatus("")
            Dim sFY As String = .Text.Trim
            If Not IsNumeric(sFY) Then
                sFY = ""
                .Text = sFY
                Return
            End If
            sFY = GetFixedLengthString(sFY, 2, "0"c, False)
            .Text = sFY
            Dim iWarrantDateYear As Integer = _cwrp.PAYWarrantDate.Year
            Dim iFY As Integer = getFullYear(sFY)

            If iFY < iWarrantDateYear Then
                ShowStatus("Cancellation year cannot be before date paid year")
                e.Cancel = True
            ElseIf iFY > iWarrantDateYear + 1 Then
                ShowStatus("Cancellation year cannot be more than date paid year + 1")
                e.Cancel = True
            End If

            ' Update the effective year/quarter if both are blank
            If Not e.Cancel Then
                ' The auto-fill runs only when both boxes are blank and a cancel date is set. It
                ' uses the cancel date's year, while ValidateData defaults from the paid year.
                If qtbEffYr.Text.Trim = "" AndAlso qtbEffQtr.Text.Trim = "" Then
                    Dim dtCancelDate As Date = qdtCancelDate.DateOnScreen
                    If Not isZeroDate(dtCancelDate) Then
                        Dim iYr, iMon As Integer
                        Dim sEYR, sEQTR As String
                        iYr = dtCancelDate.Year
                        sEYR = iYr.ToString.Substring(2, 2)
                        iMon = dtCancelDate.Month
                        Select Case iMon
                            Case 1, 2, 3
                                sEQTR = "1"
                            Case 4, 5, 6
                                sEQTR = "2"
                            Case 7, 8, 9
                                sEQTR = "3"
                            Case Else
                                sEQTR = "4"

                        End Select
                        qtbEffYr.Text = sEYR
                        qtbEffQtr.Text = sEQTR

                    End If
                End If

            End If
        End With

    End Sub

    Private Sub qtbEffYr_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles qtbEffYr.Validating
        ' Check the effective year 
        ShowStatus("")
        With qtbEffYr
            Dim sEYR As String = .Text.Trim
            If Not IsNumeric(sEYR) Then
                sEYR = ""
                .Text = sEYR
                Return
            End If
            sEYR = GetFixedLengthString(sEYR, 2, "0"c, False)
            .Text = sEYR
            Dim iWarrantDateYear As Integer = _cwrp.PAYWarrantDate.Year
            Dim iEYR As Integer = getFullYear(sEYR)

            ' The effective year must be within one year of the paid year, e.g. paid 2019 accepts
            ' 2018 to 2020.
            If iEYR < iWarrantDateYear - 1 Then
                ShowStatus("Effective year cannot be less than date paid year - 1")
                e.Cancel = True
            ElseIf iEYR > iWarrantDateYear + 1 Then
                ShowStatus("Effective year cannot be more than date paid year + 1")
                e.Cancel = True
            End If
        End With

    End Sub

    Private Sub qtbEffQtr_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles qtbEffQtr.Validating
        ShowStatus("")
        With qtbEffQtr
            Dim sEQTR As String = .Text.Trim


            ' Check the effective quarter
            If Not IsNumeric(sEQTR) Then
                sEQTR = ""
            End If
            .Text = sEQTR

            If IsNumeric(sEQTR) Then
                Dim iEQTR As Integer
                If Integer.TryParse(sEQTR, iEQTR) Then
                    If iEQTR < 1 OrElse iEQTR > 4 Then
                        ShowStatus("Effective quarter must be from 1 to 4 or left blank")
                        e.Cancel = True

                    End If
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' This only warns. The cancel date is enforced by ValidateData when OK is pressed.
    ''' </summary>
    Private Sub qdtCancelDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles qdtCancelDate.ValueChanged
        ' Guards against ValueChanged firing while the constructor runs, when _cwrp may not be set
        ' yet. _started becomes True only after PerformStartupChores, so the ClearDate call there
        ' raises no checks.
        If _started Then
            ShowStatus("")
            Try
                Dim dtCancelDate As Date = qdtCancelDate.DateOnScreen
                If Not isZeroDate(dtCancelDate) Then
                    If Not IsDateInFiscalYear(_cwrp.FiscalYear, dtCancelDate) Then
                        ShowStatus("cancel date must be in the current fiscal year")
                        qdtCancelDate.MaskedTB.Focus()
                    End If
                End If
            Catch ex As Exception

            End Try

        End If

    End Sub
End Class
