' Stand-in for the vendor framework (TELTANORSystem): the text box of the vendor's forms.
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>
    ''' A TextBox that can be made un-editable (read-only, shown in BackColorOnUnEditable), shows
    ''' BackColorOnFocus while it has the focus and can force upper or lower case. The caption-label
    ''' and content settings of the designer are kept as set.
    ''' </summary>
    Public Class TELTANORTextBox
        Inherits TextBox
        Implements IEditableColors

        Private ReadOnly _Colors As EditableColors
        Private _EnforceUpperCase As Boolean
        Private _EnforceLowerCase As Boolean
        Private _EnforceNormalCase As Boolean

        Public Sub New()
            _Colors = New EditableColors(Me, Me, Sub(editable) Me.ReadOnly = Not editable)
        End Sub

        Public Property AllowNegativeNumbers As Boolean
        Public Property AssociateLabel As Label
        Public Property AssociateLabelAutoSize As Boolean
        Public Property AssociateLabelHighlightOnFocus As Boolean
        Public Property AssociateLabelPadding As Integer
        Public Property AssociateLabelPosition As TELTANORCaptionlabelPosition
        Public Property AssociateLabelText As String
        Public Property HasAssociateLabel As Boolean
        Public Property BackColorOnFocus As Color = Color.AliceBlue Implements IEditableColors.BackColorOnFocus
        Public Property BackColorOnUnEditable As Color = Color.LemonChiffon Implements IEditableColors.BackColorOnUnEditable
        Public Property ChangeBackColorOnFocus As Boolean Implements IEditableColors.ChangeBackColorOnFocus
        Public Property ContentSpec As TELTANORTextSpec
        Public Property MoneyPrecision As Integer = 2

        ''' <summary>Text set by code clears Modified, as the Windows edit control does.</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                Modified = False
            End Set
        End Property

        ''' <summary>False makes the box read-only in BackColorOnUnEditable; True brings back its colour.</summary>
        Public Property Editable As Boolean
            Get
                Return _Colors.Editable
            End Get
            Set(value As Boolean)
                _Colors.Editable = value
            End Set
        End Property

        Public Property EnforceUpperCase As Boolean
            Get
                Return _EnforceUpperCase
            End Get
            Set(value As Boolean)
                _EnforceUpperCase = value
                If value Then CharacterCasing = CharacterCasing.Upper
            End Set
        End Property

        Public Property EnforceLowerCase As Boolean
            Get
                Return _EnforceLowerCase
            End Get
            Set(value As Boolean)
                _EnforceLowerCase = value
                If value Then CharacterCasing = CharacterCasing.Lower
            End Set
        End Property

        Public Property EnforceNormalCase As Boolean
            Get
                Return _EnforceNormalCase
            End Get
            Set(value As Boolean)
                _EnforceNormalCase = value
                If value Then CharacterCasing = CharacterCasing.Normal
            End Set
        End Property

        ''' <summary>A box whose ContentSpec names numbers takes typed digits only; control keys pass.</summary>
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            Select Case ContentSpec
                Case TELTANORTextSpec.AllNumbers, TELTANORTextSpec.CHAR_NUMERIC, TELTANORTextSpec.Integer, TELTANORTextSpec.Number,
                     TELTANORTextSpec.NumbersOnlyNoDecimalPoint, TELTANORTextSpec.Numeric_Only, TELTANORTextSpec.qrtNumeric,
                     TELTANORTextSpec.qtsAllNumbers, TELTANORTextSpec.qZeroFilledNumericTextBox
                    If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
            End Select
        End Sub

    End Class

End Namespace
