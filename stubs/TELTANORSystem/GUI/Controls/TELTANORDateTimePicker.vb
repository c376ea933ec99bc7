' Stand-in for the vendor framework (TELTANORSystem): the date picker of the vendor's forms.
Imports System.Globalization
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>
    ''' A DateTimePicker with a MaskedTextBox (MaskedTB, "MM/dd/yyyy") over its text part: the date
    ''' is typed there, picked dates are shown there, and ClearDate empties it. DateOnScreen is the
    ''' date the box shows, ZERO_DATE while it shows none.
    ''' </summary>
    Public Class TELTANORDateTimePicker
        Inherits DateTimePicker

        ''' <summary>The "no date" value.</summary>
        Public Shared ReadOnly ZERO_DATE As Date = New Date(1899, 12, 31)

        Private Const DATE_FORMAT As String = "MM/dd/yyyy"
        Private ReadOnly _MaskedTB As New MaskedTextBox
        Private _Editable As Boolean = True
        Private _SettingFromText As Boolean

        Public Sub New()
            _MaskedTB.Mask = "00/00/0000"
            _MaskedTB.BorderStyle = BorderStyle.None
            _MaskedTB.AutoSize = False
            _MaskedTB.Name = "MaskedTB"
            Controls.Add(_MaskedTB)
            AddHandler _MaskedTB.TextChanged, AddressOf MaskedTB_TextChanged
            PlaceMaskedTB()
            ShowValue()
        End Sub

        Public Property AssociateLabel As Label
        Public Property AssociateLabelAutoSize As Boolean
        Public Property AssociateLabelHighlightOnFocus As Boolean
        Public Property AssociateLabelPadding As Integer
        Public Property AssociateLabelPosition As TELTANORCaptionlabelPosition
        Public Property AssociateLabelText As String
        Public Property HasAssociateLabel As Boolean
        Public Property BackColorOnUnEditable As Color = Color.LemonChiffon
        Public Property DateOnError As TELTANORDateOnErrorSpecs
        Public Property DateTimeFormat As TELTANORDateTimeFormat
        Public Property Style As TELTANORDatePickerStyle

        ''' <summary>The box the date is typed in.</summary>
        Public ReadOnly Property MaskedTB As MaskedTextBox
            Get
                Return _MaskedTB
            End Get
        End Property

        ''' <summary>The date the box shows; ZERO_DATE when it shows no complete, valid date.</summary>
        Public ReadOnly Property DateOnScreen As Date
            Get
                Dim shown As Date
                If _MaskedTB.MaskCompleted AndAlso Date.TryParseExact(_MaskedTB.Text, DATE_FORMAT, CultureInfo.InvariantCulture, DateTimeStyles.None, shown) Then Return shown
                Return ZERO_DATE
            End Get
        End Property

        ''' <summary>The picker's date; setting ZERO_DATE (or an earlier date) clears the box.</summary>
        Public Shadows Property Value As Date
            Get
                Return MyBase.Value
            End Get
            Set(value As Date)
                If value <= ZERO_DATE Then
                    ClearDate()
                    Return
                End If
                MyBase.Value = value
                ShowValue()
            End Set
        End Property

        ''' <summary>False turns the picker off (Enabled) and shows the box in BackColorOnUnEditable.</summary>
        Public Property Editable As Boolean
            Get
                Return _Editable
            End Get
            Set(value As Boolean)
                _Editable = value
                Enabled = value
                _MaskedTB.BackColor = If(value, SystemColors.Window, BackColorOnUnEditable)
            End Set
        End Property

        ''' <summary>Empties the box, so DateOnScreen gives ZERO_DATE.</summary>
        Public Sub ClearDate()
            _MaskedTB.Text = ""
        End Sub

        Private Sub ShowValue()
            If Not _SettingFromText Then _MaskedTB.Text = MyBase.Value.ToString(DATE_FORMAT, CultureInfo.InvariantCulture)
        End Sub

        ''' <summary>The box covers the picker's own text, up to the drop-down button.</summary>
        Private Sub PlaceMaskedTB()
            _MaskedTB.SetBounds(2, 2, Math.Max(0, Width - SystemInformation.VerticalScrollBarWidth - 5), Math.Max(0, Height - 4))
        End Sub

        ''' <summary>A complete date typed in the box becomes the picker's value.</summary>
        Private Sub MaskedTB_TextChanged(sender As Object, e As EventArgs)
            Dim shown As Date = DateOnScreen
            If shown = ZERO_DATE OrElse shown < MinDate OrElse shown > MaxDate OrElse shown = MyBase.Value Then Return
            _SettingFromText = True
            Try
                MyBase.Value = shown
            Finally
                _SettingFromText = False
            End Try
        End Sub

        Protected Overrides Sub OnValueChanged(eventargs As EventArgs)
            ShowValue()
            MyBase.OnValueChanged(eventargs)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            PlaceMaskedTB()
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            _MaskedTB.Focus()
        End Sub

    End Class

End Namespace
