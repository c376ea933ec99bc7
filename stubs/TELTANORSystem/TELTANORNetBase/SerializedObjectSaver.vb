' Stand-in for the vendor framework (TELTANORSystem): saving a serialized object of the user (e.g.
' the recently viewed employees) on the server through the XDS service.

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>
    ''' Serialized objects of the user, by key (XDS ops GETOBJ/SETOBJ). The text travels as Latin-1,
    ''' so it must hold only characters 0–255.
    ''' </summary>
    Public Class SerializedObjectSaver

        ''' <summary>The socket is not needed: the object travels over the XDS connection.</summary>
        Public Sub New(socket As TELTANORSocketProxy)
        End Sub

        ''' <summary>The saved text, or "" when nothing was saved under key.</summary>
        Public Function RetrieveSerializedObject(key As String, byteCount As Integer) As String
            Dim answer As String() = QSSXDSProxy.Request("GETOBJ", TELTANORClass.UserName, key)
            If answer(0) = "Y" Then Return answer(1)
            Return ""
        End Function

        ''' <summary>Saves the text under key; returns its length (the byte count to retrieve it with).</summary>
        Public Function SaveSerializedObject(key As String, serializedObject As String) As Integer
            QSSXDSProxy.Request("SETOBJ", TELTANORClass.UserName, key, serializedObject)
            Return Len(serializedObject)
        End Function

    End Class

End Namespace
