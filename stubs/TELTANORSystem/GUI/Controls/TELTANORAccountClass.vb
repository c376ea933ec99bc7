' Stand-in for the vendor framework (TELTANORSystem): the account-class entry box, and the grid column
' and editing control built on it.
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>
    ''' A ComboBox for an account class made of FldCount fields: field i is FldLen(i) characters
    ''' long and followed by FldDelimiter(i) (not after the last field). ClipText is the account
    ''' without delimiters, FormattedText/Text the account as shown. In PseudoMode the box holds a
    ''' pseudo code (comma-separated) instead, taken as it is. F2 (or "?") asks for a look-up
    ''' (RequestLookUp) when AllowLookUp; F3 switches PseudoMode when AllowPseudo.
    ''' </summary>
    Public Class TELTANORAccountClass
        Inherits ComboBox
        Implements IEditableColors

        Private ReadOnly _Colors As EditableColors
        Private _FldCount As Integer
        Private _FldLen As Integer() = {}
        Private _FldDelimiter As Char() = {}
        Private _FldNumeric As Boolean() = {}

        ''' <summary>Raised when the user asks for the account look-up.</summary>
        Public Event RequestLookUp(sender As Object, e As EventArgs)

        Public Sub New()
            _Colors = New EditableColors(Me, Me, Sub(editable) Enabled = editable)
        End Sub

#Region " Designer settings "
        Public Property AcctTitle As String = ""
        Public Property AllowDropList As Boolean
        Public Property AllowLookUp As Boolean
        Public Property AllowPseudo As Boolean = True
        Public Property AllowQuestionMark As Boolean
        Public Property AllowQuestionMarksHistory As Boolean
        Public Property AssociateLabelAutoSize As Boolean
        Public Property AssociateLabelHighlightOnFocus As Boolean
        Public Property AssociateLabelPadding As Integer
        Public Property AssociateLabelPosition As TELTANORCaptionlabelPosition
        Public Property AssociateLabelText As String
        Public Property HasAssociateLabel As Boolean
        Public Property BackColorOnFocus As Color = Color.AliceBlue Implements IEditableColors.BackColorOnFocus
        Public Property BackColorOnUnEditable As Color = Color.LemonChiffon Implements IEditableColors.BackColorOnUnEditable
        Public Property ChangeBackColorOnFocus As Boolean Implements IEditableColors.ChangeBackColorOnFocus
        Public Property DataName As String
        Public Property FldPresetAllFields As String
        Public Property GrowOnGotFocus As Boolean
        Public Property GrowToFit As TELTANORControlGrowToFitSpecs
        Public Property IsMasterFile As Boolean
        Public Property PromptChar As Char = "_"c
        Public Property PseudoMode As Boolean

        Public Property SelStart As Integer
            Get
                Return SelectionStart
            End Get
            Set(value As Integer)
                SelectionStart = value
            End Set
        End Property

        Public Property SelLength As Integer
            Get
                Return SelectionLength
            End Get
            Set(value As Integer)
                SelectionLength = value
            End Set
        End Property
#End Region

#Region " Field layout "
        ''' <summary>Number of fields; setting it sizes FldLen, FldDelimiter and FldNumeric.</summary>
        Public Property FldCount As Integer
            Get
                Return _FldCount
            End Get
            Set(value As Integer)
                _FldCount = value
                ReDim Preserve _FldLen(value - 1)
                ReDim Preserve _FldDelimiter(value - 1)
                ReDim Preserve _FldNumeric(value - 1)
            End Set
        End Property

        Public Property FldLen As Integer()
            Get
                Return _FldLen
            End Get
            Set(value As Integer())
                _FldLen = value
            End Set
        End Property

        Public Property FldDelimiter As Char()
            Get
                Return _FldDelimiter
            End Get
            Set(value As Char())
                _FldDelimiter = value
            End Set
        End Property

        Public Property FldNumeric As Boolean()
            Get
                Return _FldNumeric
            End Get
            Set(value As Boolean())
                _FldNumeric = value
            End Set
        End Property

        ''' <summary>Takes the field layout in use: the box takes no more than a formatted account.</summary>
        Public Sub Setup()
            MaxLength = If(_FldCount > 0 AndAlso Not PseudoMode, FormatAcct("").Length, 0)
        End Sub

        ''' <summary>Copies the field layout and look-up/pseudo settings of source.</summary>
        Friend Sub CopyLayout(source As TELTANORAccountClass)
            FldCount = source.FldCount
            For i As Integer = 0 To _FldCount - 1
                _FldLen(i) = source.FldLen(i)
                _FldDelimiter(i) = source.FldDelimiter(i)
                _FldNumeric(i) = source.FldNumeric(i)
            Next
            AcctTitle = source.AcctTitle
            AllowLookUp = source.AllowLookUp
            AllowPseudo = source.AllowPseudo
            Setup()
        End Sub

        Private Function HasDelimiterAfter(field As Integer) As Boolean
            Return field < _FldCount - 1 AndAlso _FldDelimiter(field) <> ChrW(0)
        End Function
#End Region

        ''' <summary>
        ''' account (no delimiters) with the delimiters put in after each field; fields are filled
        ''' with blanks. With no field layout account comes back as it is.
        ''' </summary>
        Public Function FormatAcct(account As String) As String
            If _FldCount = 0 Then Return account
            Dim raw As String = If(account, "")
            Dim sb As New System.Text.StringBuilder
            Dim pos As Integer = 0
            For i As Integer = 0 To _FldCount - 1
                Dim part As String = If(pos < raw.Length, raw.Substring(pos, Math.Min(_FldLen(i), raw.Length - pos)), "")
                sb.Append(part.PadRight(_FldLen(i)))
                If HasDelimiterAfter(i) Then sb.Append(_FldDelimiter(i))
                pos += _FldLen(i)
            Next
            Return sb.ToString()
        End Function

        ''' <summary>The account shown, without its delimiters (a pseudo code as it is).</summary>
        Public Property ClipText As String
            Get
                If _FldCount = 0 OrElse PseudoMode Then Return Text
                Dim shown As String = Text
                Dim sb As New System.Text.StringBuilder
                Dim pos As Integer = 0
                For i As Integer = 0 To _FldCount - 1
                    Dim part As String = If(pos < shown.Length, shown.Substring(pos, Math.Min(_FldLen(i), shown.Length - pos)), "")
                    Dim cut As Integer = If(HasDelimiterAfter(i), part.IndexOf(_FldDelimiter(i)), -1)
                    If cut >= 0 Then
                        ' A short field ends at its delimiter.
                        part = part.Substring(0, cut)
                        pos += cut + 1
                    Else
                        pos += part.Length
                        If HasDelimiterAfter(i) AndAlso pos < shown.Length AndAlso shown(pos) = _FldDelimiter(i) Then pos += 1
                    End If
                    sb.Append(part.PadRight(_FldLen(i)))
                Next
                Return sb.ToString()
            End Get
            Set(value As String)
                Text = If(PseudoMode, value, FormatAcct(value))
            End Set
        End Property

        ''' <summary>The account as shown.</summary>
        Public Property FormattedText As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property

        Public Property Editable As Boolean
            Get
                Return _Colors.Editable
            End Get
            Set(value As Boolean)
                _Colors.Editable = value
            End Set
        End Property

        ''' <summary>Switches between account entry and pseudo-code entry; the box is emptied.</summary>
        Public Sub ToggleAccountMode()
            PseudoMode = Not PseudoMode
            Setup()
            Text = If(PseudoMode, "", FormatAcct(""))
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.KeyCode = Keys.F2 AndAlso AllowLookUp Then
                RaiseEvent RequestLookUp(Me, EventArgs.Empty)
                e.Handled = True
            ElseIf e.KeyCode = Keys.F3 AndAlso AllowPseudo Then
                ToggleAccountMode()
                e.Handled = True
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If e.KeyChar = "?"c AndAlso AllowLookUp AndAlso Not PseudoMode Then
                RaiseEvent RequestLookUp(Me, EventArgs.Empty)
                e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub

    End Class

    ''' <summary>
    ''' The account-class box as a grid editing control: it takes the field layout of its grid's
    ''' GlobalAccountClass and hands the text it shows to the cell.
    ''' </summary>
    Public Class TELTANORAccountClassEditingControl
        Inherits TELTANORAccountClass
        Implements IDataGridViewEditingControl

        Private _Grid As DataGridView
        Private _RowIndex As Integer
        Private _ValueChanged As Boolean

        Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
            Get
                Return _Grid
            End Get
            Set(value As DataGridView)
                _Grid = value
            End Set
        End Property

        Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = Convert.ToString(value)
            End Set
        End Property

        ''' <summary>The grid row being edited.</summary>
        Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
            Get
                Return _RowIndex
            End Get
            Set(value As Integer)
                _RowIndex = value
            End Set
        End Property

        Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
            Get
                Return _ValueChanged
            End Get
            Set(value As Boolean)
                _ValueChanged = value
            End Set
        End Property

        Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
            Get
                Return MyBase.Cursor
            End Get
        End Property

        Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
            Get
                Return False
            End Get
        End Property

        Public Sub ApplyCellStyleToEditingControl(style As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
            Font = style.Font
            ForeColor = style.ForeColor
            BackColor = style.BackColor
        End Sub

        Public Function EditingControlWantsInputKey(keyData As Keys, dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
            Select Case keyData And Keys.KeyCode
                Case Keys.Left, Keys.Right, Keys.Home, Keys.End, Keys.Delete, Keys.F2, Keys.F3
                    Return True
                Case Else
                    Return Not dataGridViewWantsInputKey
            End Select
        End Function

        Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
            Return Text
        End Function

        Public Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
            If selectAll Then Me.SelectAll()
        End Sub

        ''' <summary>Raises Validating for the grid ending the edit of the cell.</summary>
        Friend Sub ValidateEdit()
            OnValidating(New System.ComponentModel.CancelEventArgs())
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If _Grid IsNot Nothing AndAlso _Grid.IsCurrentCellInEditMode Then
                _ValueChanged = True
                _Grid.NotifyCurrentCellDirty(True)
            End If
        End Sub

    End Class

    ''' <summary>The cell of a TELTANORAccountClassColumn: text, edited in a TELTANORAccountClassEditingControl.</summary>
    Public Class TELTANORAccountClassCell
        Inherits DataGridViewTextBoxCell

        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(TELTANORAccountClassEditingControl)
            End Get
        End Property

        Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
            ' Mono's text-box cell would put its own TextBox in place of this editing control; the
            ' Mono grid has already placed the control, so the base is only needed on .NET.
            If Type.GetType("Mono.Runtime") Is Nothing Then MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            Dim editor As TELTANORAccountClassEditingControl = TryCast(DataGridView.EditingControl, TELTANORAccountClassEditingControl)
            If editor Is Nothing Then Return
            editor.EditingControlDataGridView = DataGridView
            editor.EditingControlRowIndex = rowIndex
            editor.ApplyCellStyleToEditingControl(dataGridViewCellStyle)
            editor.PseudoMode = False
            Dim grid As TELTANORGridNET = TryCast(DataGridView, TELTANORGridNET)
            If grid IsNot Nothing Then editor.CopyLayout(grid.GlobalAccountClass)
            editor.Text = Convert.ToString(initialFormattedValue)
        End Sub

    End Class

    ''' <summary>A grid column of account classes.</summary>
    Public Class TELTANORAccountClassColumn
        Inherits DataGridViewColumn

        Public Sub New()
            MyBase.New(New TELTANORAccountClassCell())
        End Sub

    End Class

End Namespace
