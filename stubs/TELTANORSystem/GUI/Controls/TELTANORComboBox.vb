' Stand-in for the vendor framework (TELTANORSystem): the combo box of the vendor's forms.
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI.Controls.SharedClasses

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>
    ''' A ComboBox holding TELTANORListItem entries (display text + tag). Editable turns it on and
    ''' off (Enabled) and shows BackColorOnUnEditable while it is off.
    ''' </summary>
    Public Class TELTANORComboBox
        Inherits ComboBox

        Private _Editable As Boolean = True
        Private _EditableBackColor As Color

        Public Property AssociateLabel As Label
        Public Property AssociateLabelAutoSize As Boolean
        Public Property AssociateLabelHighlightOnFocus As Boolean
        Public Property AssociateLabelPadding As Integer
        Public Property AssociateLabelPosition As TELTANORCaptionlabelPosition
        Public Property AssociateLabelText As String
        Public Property HasAssociateLabel As Boolean
        Public Property BackColorOnUnEditable As Color = Color.LemonChiffon
        Public Property GrowOnGotFocus As Boolean
        Public Property GrowToFit As TELTANORControlGrowToFitSpecs
        Public Property IsMasterFile As Boolean

        ''' <summary>
        ''' A value set on a bound list is looked up through the list's own Find, as the .NET list
        ''' control does (a DataTable compares strings without their trailing spaces); Mono's list
        ''' control compares with Equals.
        ''' </summary>
        Public Shadows Property SelectedValue As Object
            Get
                Return MyBase.SelectedValue
            End Get
            Set(value As Object)
                Dim list As ComponentModel.IBindingList = TryCast(If(TryCast(DataSource, ComponentModel.IListSource)?.GetList(), DataSource), ComponentModel.IBindingList)
                Dim valueProperty As ComponentModel.PropertyDescriptor = Nothing
                If list IsNot Nothing AndAlso value IsNot Nothing AndAlso ValueMember <> "" Then valueProperty = ListBindingHelper.GetListItemProperties(list).Find(ValueMember, True)
                If valueProperty Is Nothing Then
                    MyBase.SelectedValue = value
                Else
                    SelectedIndex = list.Find(valueProperty, value)
                End If
            End Set
        End Property

        Public Property Editable As Boolean
            Get
                Return _Editable
            End Get
            Set(value As Boolean)
                If value = _Editable Then Return
                _Editable = value
                If value Then
                    Enabled = True
                    BackColor = _EditableBackColor
                Else
                    _EditableBackColor = BackColor
                    Enabled = False
                    BackColor = BackColorOnUnEditable
                End If
            End Set
        End Property

        ''' <summary>Adds an entry showing displayText with tag behind it.</summary>
        Public Sub AddItem(displayText As String, tag As Object)
            Items.Add(New TELTANORListItem(displayText, tag))
        End Sub

        ''' <summary>Removes every entry.</summary>
        Public Sub Clear()
            Items.Clear()
        End Sub

        ''' <summary>The tag of the selected entry; Nothing when none is selected.</summary>
        Public Function GetSelectedListItemTag() As Object
            Dim item As TELTANORListItem = TryCast(SelectedItem, TELTANORListItem)
            Return If(item Is Nothing, Nothing, item.ListItemTag)
        End Function

        Public Function ListItemHasTag(index As Integer) As Boolean
            Dim item As TELTANORListItem = TryCast(Items(index), TELTANORListItem)
            Return item IsNot Nothing AndAlso item.ListItemTag IsNot Nothing
        End Function

        Public Function ListItemTag(index As Integer) As Object
            Return CType(Items(index), TELTANORListItem).ListItemTag
        End Function

        ''' <summary>Selects the first entry whose tag reads as tag; with no such entry the selection stays.</summary>
        Public Sub SelectItemByTag(tag As String)
            For i As Integer = 0 To Items.Count - 1
                Dim item As TELTANORListItem = TryCast(Items(i), TELTANORListItem)
                If item IsNot Nothing AndAlso item.ListItemTag IsNot Nothing AndAlso item.ListItemTag.ToString() = tag Then
                    SelectedIndex = i
                    Return
                End If
            Next
        End Sub

    End Class

End Namespace
