' Stand-in for the vendor framework (TELTANORSystem): the item the vendor's combo boxes hold.

Namespace TELTANORSystem.GUI.Controls.SharedClasses

    ''' <summary>A list entry: the text a combo box shows and the object (tag) behind it.</summary>
    Public Class TELTANORListItem

        Private ReadOnly _DisplayText As String
        Private ReadOnly _ListItemTag As Object

        Public Sub New(displayText As String, tag As Object)
            _DisplayText = displayText
            _ListItemTag = tag
        End Sub

        ''' <summary>The object behind the entry.</summary>
        Public ReadOnly Property ListItemTag As Object
            Get
                Return _ListItemTag
            End Get
        End Property

        ''' <summary>The same object as ListItemTag.</summary>
        Public ReadOnly Property ListItemObject As Object
            Get
                Return _ListItemTag
            End Get
        End Property

        ''' <summary>The text the combo box shows.</summary>
        Public Overrides Function ToString() As String
            Return _DisplayText
        End Function

    End Class

End Namespace
