Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Client/server status callback registered at start-up; the program handles no status events.
''' </summary>
Public Class MyServerStatusCallBack
    Inherits ServerStatusCallBackBase

End Class
