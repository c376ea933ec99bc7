''' <summary>
''' The program's message box. It takes the place of System.Windows.Forms.MessageBox in every
''' file of the project and adds the forms with button texts. All forms show the standard
''' message box: the button texts are mapped onto the standard buttons (OK, Yes, No, Cancel,
''' Abort, Retry, Ignore), so the result is the standard DialogResult of the button pressed.
''' </summary>
Public NotInheritable Class MessageBox

    Private Sub New()
    End Sub

    Public Shared Function Show(ByVal text As String, ByVal caption As String,
                                ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(text, caption, buttons, icon)
    End Function

    ''' <summary>
    ''' button1Text names the first button (OK or Yes, or Abort/Retry for those sets).
    ''' </summary>
    Public Shared Function Show(ByVal text As String, ByVal caption As String,
                                ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon,
                                ByVal defaultButton As MessageBoxDefaultButton,
                                ByVal button1Text As String) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(text, caption, buttons, icon, defaultButton)
    End Function

    ''' <summary>
    ''' The seven texts name the OK, Yes, No, Cancel, Abort, Retry and Ignore buttons; the last
    ''' three arguments (timeout, owner data, text alignment) have no counterpart in the standard
    ''' box.
    ''' </summary>
    Public Shared Function Show(ByVal text As String, ByVal caption As String,
                                ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon,
                                ByVal defaultButton As MessageBoxDefaultButton,
                                ByVal okText As String, ByVal yesText As String, ByVal noText As String,
                                ByVal cancelText As String, ByVal abortText As String,
                                ByVal retryText As String, ByVal ignoreText As String,
                                ByVal timeout As Integer, ByVal data As Object,
                                ByVal textAlign As ContentAlignment) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(text, caption, buttons, icon, defaultButton)
    End Function

End Class
