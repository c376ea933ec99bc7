' Stand-in for the vendor framework (TELTANORSystem): the plain framing that the socket proxy
' replacement and the server replacement (stubs/WarrantServer) share on their loopback connection.
Imports System.IO
Imports System.Text

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>
    ''' One frame is a list of strings: a 9-digit count, then each part as a 9-digit length and its
    ''' characters. Text travels as Latin-1, so one character is one byte and documents survive.
    ''' </summary>
    Public NotInheritable Class WireFrame

        Public Shared ReadOnly TextEncoding As Encoding = Encoding.GetEncoding(28591)

        Public Shared Sub Write(stream As Stream, ParamArray parts As String())
            Dim sb As New StringBuilder()
            sb.Append(parts.Length.ToString("D9"))
            For Each part As String In parts
                Dim text As String = If(part, "")
                sb.Append(text.Length.ToString("D9")).Append(text)
            Next
            Dim bytes As Byte() = TextEncoding.GetBytes(sb.ToString())
            stream.Write(bytes, 0, bytes.Length)
            stream.Flush()
        End Sub

        ''' <summary>Reads one frame; Nothing when the other end has closed the connection.</summary>
        Public Shared Function Read(stream As Stream) As String()
            Dim countText As String = ReadText(stream, 9)
            If countText Is Nothing Then Return Nothing
            Dim parts(CInt(countText) - 1) As String
            For i As Integer = 0 To parts.Length - 1
                parts(i) = ReadText(stream, CInt(ReadText(stream, 9)))
            Next
            Return parts
        End Function

        Private Shared Function ReadText(stream As Stream, length As Integer) As String
            Dim buffer(length - 1) As Byte
            Dim done As Integer = 0
            While done < length
                Dim n As Integer = stream.Read(buffer, done, length - done)
                If n <= 0 Then Return Nothing
                done += n
            End While
            Return TextEncoding.GetString(buffer)
        End Function

    End Class

End Namespace
