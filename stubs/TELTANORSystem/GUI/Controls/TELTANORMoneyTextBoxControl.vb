' Stand-in for the vendor framework (TELTANORSystem): the money entry box of the vendor's forms.
Imports System.Globalization

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>
    ''' A TextBox for amounts. FormattedValue sets the amount ("#,##0.00" with DisplayCommas, "$" in
    ''' front with DisplayDollarSign, "0.00" for an empty box with DisplayZeroWhenEmpty) and reads it
    ''' back without the "$", as text Decimal.TryParse takes. The amount is formatted again when
    ''' the box is left; only digits, sign, point, comma and "$" can be typed.
    ''' </summary>
    Public Class TELTANORMoneyTextBoxControl
        Inherits TextBox
        Implements IEditableColors

        Private ReadOnly _Colors As EditableColors

        Public Sub New()
            _Colors = New EditableColors(Me, Me, Sub(editable) Me.ReadOnly = Not editable)
        End Sub

        Public Property BackColorOnFocus As Color = Color.AliceBlue Implements IEditableColors.BackColorOnFocus
        Public Property BackColorOnUnEditable As Color = Color.LemonChiffon Implements IEditableColors.BackColorOnUnEditable
        Public Property ChangeBackColorOnFocus As Boolean Implements IEditableColors.ChangeBackColorOnFocus
        Public Property DisplayCommas As Boolean = True
        Public Property DisplayDollarSign As Boolean
        Public Property DisplayZeroWhenEmpty As Boolean = True
        Public Property GridReturnUnformatted As Boolean
        Public Property MaxAmount As Double
        Public Property MinAmount As Double

#Region " Designer settings the vendor control kept as flags "
        ' The vendor control was not a plain TextBox: its designer code gives these False.
        Public Shadows Property AutoCompleteCustomSource As Boolean
        Public Shadows Property AutoCompleteMode As Boolean
        Public Shadows Property AutoCompleteSource As Boolean
        Public Shadows Property CharacterCasing As Boolean
        Public Shadows Property Lines As Boolean
        Public Shadows Property ScrollBars As Boolean
#End Region

        ''' <summary>False makes the box read-only in BackColorOnUnEditable; True brings back its colour.</summary>
        Public Property Editable As Boolean
            Get
                Return _Colors.Editable
            End Get
            Set(value As Boolean)
                _Colors.Editable = value
            End Set
        End Property

        ''' <summary>
        ''' The amount as shown, without "$" ("1,234.50"); "" for an empty box ("0.00" with
        ''' DisplayZeroWhenEmpty). Setting it shows the amount formatted; text that is no number is
        ''' shown as it is.
        ''' </summary>
        Public Property FormattedValue As String
            Get
                Dim shown As String = Text.Replace("$", "").Trim()
                If shown = "" AndAlso DisplayZeroWhenEmpty Then Return FormatAmount(0D)
                Return shown
            End Get
            Set(value As String)
                Dim amount As Decimal
                Dim entered As String = If(value, "").Replace("$", "").Trim()
                If entered = "" Then
                    Text = If(DisplayZeroWhenEmpty, ShownAmount(0D), "")
                ElseIf Decimal.TryParse(entered, NumberStyles.Number, CultureInfo.CurrentCulture, amount) Then
                    Text = ShownAmount(amount)
                Else
                    Text = value
                End If
            End Set
        End Property

        ''' <summary>The amount without "$" and commas ("1234.50"); setting it works as FormattedValue.</summary>
        Public Property UnformattedValue As String
            Get
                Return FormattedValue.Replace(CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator, "")
            End Get
            Set(value As String)
                FormattedValue = value
            End Set
        End Property

        ''' <summary>The same as UnformattedValue.</summary>
        Public Property ClipText As String
            Get
                Return UnformattedValue
            End Get
            Set(value As String)
                FormattedValue = value
            End Set
        End Property

        Private Function FormatAmount(amount As Decimal) As String
            Return amount.ToString(If(DisplayCommas, "#,##0.00", "0.00"))
        End Function

        Private Function ShownAmount(amount As Decimal) As String
            Return If(DisplayDollarSign, "$", "") & FormatAmount(amount)
        End Function

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso "-.,$".IndexOf(e.KeyChar) < 0 Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            FormattedValue = Text
            MyBase.OnLeave(e)
        End Sub

    End Class

End Namespace
