Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' XDS callback of the program: raises DoneGettingMF when requested master files have arrived and
''' DoneGettingSettings when the user's settings have arrived.
''' </summary>
Public Class MyXDSCallBack
    Inherits XDSCallBackBase

    Public Event DoneGettingMF(ByVal sender As Object)
    Public Event DoneGettingSettings(ByVal sender As Object, ByVal settingsEntry() As QSSXDSProxy.SettingsEntryNET)

    Public Overrides Sub OnDoneGettingMF(ByVal sender As Object)
        RaiseEvent DoneGettingMF(sender)
    End Sub

    Public Overrides Sub OnDoneGettingSettings(ByVal sender As Object, ByVal entries() As QSSXDSProxy.SettingsEntryNET)
        RaiseEvent DoneGettingSettings(sender, entries)
    End Sub

End Class
