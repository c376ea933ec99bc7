' Stand-in for the vendor framework (TELTANORSystem): the small string, date and caption routines
' the program calls everywhere.
Imports System.Globalization

Namespace TELTANORSystem.TELTANORNetBase

    Public Module CoreRoutines

        ''' <summary>
        ''' Cuts or fills value to length characters. By default the fill goes on the left
        ''' ("5", 3, "0" → "005"); padRight = True keeps the text on the left ("AB", 4, " " → "AB  ").
        ''' A longer value keeps its first length characters. Zero fill keeps a minus sign in front
        ''' ("-40", 6, "0" → "-00040"), so the text still reads as the number.
        ''' </summary>
        Public Function GetFixedLengthString(value As String, length As Integer, fillChar As String, Optional padRight As Boolean = False) As String
            Dim text As String = If(value, "")
            Dim fill As Char = If(String.IsNullOrEmpty(fillChar), " "c, fillChar.Chars(0))
            If text.Length >= length Then Return text.Substring(0, length)
            If padRight Then Return text.PadRight(length, fill)
            If fill = "0"c AndAlso text.StartsWith("-") Then Return "-" & text.Substring(1).PadLeft(length - 1, fill)
            Return text.PadLeft(length, fill)
        End Function

        ''' <summary>True for Nothing, empty or all-blank text.</summary>
        Public Function BlankStringValue(value As String) As Boolean
            Return String.IsNullOrEmpty(value) OrElse value.Trim() = ""
        End Function

        ''' <summary>Form title: "caption  [district]  - product".</summary>
        Public Sub SetupFormCaption(theForm As Form, caption As String, districtText As String, productText As String)
            theForm.Text = caption & "  [" & districtText & "]  - " & productText
        End Sub

        ''' <summary>"CCYYMMDD" → date; blank or invalid text gives the empty date (Date.MinValue).</summary>
        Public Function DateFromYrMoDyStr(yyyymmdd As String) As Date
            Dim d As Date
            If Date.TryParseExact(Trim(If(yyyymmdd, "")), "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
            Return Date.MinValue
        End Function

    End Module

End Namespace
