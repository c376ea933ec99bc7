Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Server timer callback registered at start-up; the program handles no timer events.
''' </summary>
Public Class MyServerTimerCallBack
    Inherits ServerTimerCallBackBase

End Class
