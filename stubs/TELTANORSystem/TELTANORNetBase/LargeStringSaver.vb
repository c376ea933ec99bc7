' Stand-in for the vendor framework (TELTANORSystem): saving settings too long for an ordinary
' setting (the WAR910/WAR920 presets) through the XDS service.

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>Large settings of the user for one product/application (XDS ops GETLARGE/SETLARGE).</summary>
    Public Class LargeStringSaver

        Private ReadOnly _product As String
        Private ReadOnly _appName As String

        Public Sub New(product As String, appName As String)
            _product = product
            _appName = appName
        End Sub

        ''' <summary>The saved value, or defaultValue when none was saved.</summary>
        Public Function RetrieveLargeStringSetting(section As String, key As String, defaultValue As String) As String
            Dim answer As String() = QSSXDSProxy.Request("GETLARGE", TELTANORClass.UserName, _product, _appName, section, key)
            If answer(0) = "Y" Then Return answer(1)
            Return defaultValue
        End Function

        Public Sub SaveLargeStringSetting(section As String, key As String, value As String, description As String)
            QSSXDSProxy.Request("SETLARGE", TELTANORClass.UserName, _product, _appName, section, key, value, description)
        End Sub

    End Class

End Namespace
