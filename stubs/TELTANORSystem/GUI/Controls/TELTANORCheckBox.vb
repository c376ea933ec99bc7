' Stand-in for the vendor framework (TELTANORSystem): the check box of the vendor's forms.

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>A CheckBox whose Editable turns it on and off (Enabled).</summary>
    Public Class TELTANORCheckBox
        Inherits CheckBox

        Public Property Editable As Boolean
            Get
                Return Enabled
            End Get
            Set(value As Boolean)
                Enabled = value
            End Set
        End Property

    End Class

End Namespace
