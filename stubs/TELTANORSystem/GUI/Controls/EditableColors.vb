' Stand-in for the vendor framework (TELTANORSystem): the shared Editable/focus colour behaviour of
' the vendor's text-entry controls.

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>The colour settings a text-entry control exposes to EditableColors.</summary>
    Friend Interface IEditableColors
        Property BackColorOnFocus As Color
        Property BackColorOnUnEditable As Color
        Property ChangeBackColorOnFocus As Boolean
    End Interface

    ''' <summary>
    ''' Editable for a control: un-editable shows BackColorOnUnEditable, editable brings back the
    ''' colour the control had; while it has the focus an editable control shows BackColorOnFocus
    ''' when ChangeBackColorOnFocus is set.
    ''' </summary>
    Friend NotInheritable Class EditableColors

        Private ReadOnly _Control As Control
        Private ReadOnly _Settings As IEditableColors
        Private ReadOnly _Apply As Action(Of Boolean)
        Private _Editable As Boolean = True
        Private _NormalBackColor As Color
        Private _FocusColored As Boolean

        ''' <param name="apply">makes the control editable (True) or not (False): ReadOnly or Enabled</param>
        Public Sub New(control As Control, settings As IEditableColors, apply As Action(Of Boolean))
            _Control = control
            _Settings = settings
            _Apply = apply
            AddHandler control.Enter, AddressOf OnEnter
            AddHandler control.Leave, AddressOf OnLeave
        End Sub

        Public Property Editable As Boolean
            Get
                Return _Editable
            End Get
            Set(value As Boolean)
                If value = _Editable Then Return
                _Editable = value
                If value Then
                    _Apply(True)
                    _Control.BackColor = _NormalBackColor
                Else
                    If Not _FocusColored Then _NormalBackColor = _Control.BackColor
                    _FocusColored = False
                    _Apply(False)
                    _Control.BackColor = _Settings.BackColorOnUnEditable
                End If
            End Set
        End Property

        Private Sub OnEnter(sender As Object, e As EventArgs)
            If Not _Settings.ChangeBackColorOnFocus OrElse Not _Editable OrElse _FocusColored Then Return
            _NormalBackColor = _Control.BackColor
            _FocusColored = True
            _Control.BackColor = _Settings.BackColorOnFocus
        End Sub

        Private Sub OnLeave(sender As Object, e As EventArgs)
            If Not _FocusColored Then Return
            _FocusColored = False
            _Control.BackColor = _NormalBackColor
        End Sub

    End Class

End Namespace
