' Stand-in for the vendor framework (TELTANORSystem): exception details, the exception log and the
' "e-mail to TELTANOR" report (written to a mail pickup folder instead of sent).
Imports System.IO
Imports System.Net.Mail
Imports System.Text

Namespace TELTANORSystem.TELTANORNetBase

    Public Class TELTANORExceptionManager

        ''' <summary>Type, message and stack trace of the exception and each inner exception.</summary>
        Public Shared Function GetExceptionDetail(ex As Exception) As String
            Dim sb As New StringBuilder()
            Dim current As Exception = ex
            While current IsNot Nothing
                sb.AppendLine(current.GetType().FullName & ": " & current.Message)
                sb.AppendLine(current.StackTrace)
                current = current.InnerException
                If current IsNot Nothing Then sb.AppendLine("--- inner exception ---")
            End While
            Return sb.ToString()
        End Function

        ''' <summary>Appends the details, with time and user, to exceptions.log in TELTANORPathDataQCCUser.</summary>
        Public Shared Sub LogException(ex As Exception, p2 As Boolean)
            File.AppendAllText(Path.Combine(TELTANORGlobal.TELTANORPathDataQCCUser, "exceptions.log"),
                               Now.ToString("yyyy-MM-dd HH:mm:ss") & "  " & TELTANORClass.UserName & "  " & TELTANORGlobal.ApplicationFriendlyName & vbCrLf & GetExceptionDetail(ex) & vbCrLf)
        End Sub

        ''' <summary>
        ''' Writes the report as an e-mail message into the pickup folder "mail" under
        ''' TELTANORPathDataQCCUser (SmtpClient with SpecifiedPickupDirectory).
        ''' </summary>
        Public Shared Sub EmailException(ex As Exception)
            Dim pickup As String = Path.Combine(TELTANORGlobal.TELTANORPathDataQCCUser, "mail")
            Directory.CreateDirectory(pickup)
            Using message As New MailMessage("norvelor@localhost", "support@localhost")
                message.Subject = TELTANORGlobal.ApplicationFriendlyName & " exception: " & ex.Message
                message.Body = "User: " & TELTANORClass.UserName & vbCrLf & GetExceptionDetail(ex)
                Using client As New SmtpClient()
                    client.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory
                    client.PickupDirectoryLocation = pickup
                    client.Send(message)
                End Using
            End Using
        End Sub

    End Class

End Namespace
