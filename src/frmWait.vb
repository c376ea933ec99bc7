''' <summary>
''' Small "please wait" window shown through its default instance (frmWait.Show / Close) while a
''' screen loads its data. The main window closes it once it is loaded.
''' </summary>
Public Class frmWait

    ''' <summary>
    ''' Text shown in the window. Setting it repaints at once, because the callers are busy
    ''' waiting for the server and only pump messages in between.
    ''' </summary>
    Public Property WaitMessage As String
        Get
            Return lblWaitMessage.Text
        End Get
        Set(ByVal value As String)
            lblWaitMessage.Text = value
            lblWaitMessage.Refresh()
        End Set
    End Property

End Class
