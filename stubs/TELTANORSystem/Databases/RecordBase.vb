' Stand-in for the vendor framework (TELTANORSystem): the fixed-width layout engine behind the
' database record classes (GLDSYS, PERPAY, RETSYS), shared by the program and the server replacement.
Imports System.Globalization
Imports System.Reflection
Imports System.Text
Imports System.Text.RegularExpressions

Namespace TELTANORSystem.Databases

    ''' <summary>
    ''' The fixed-width layout of a record class: its fields in order, separated by blanks, each
    ''' written <c>Name:Width[Z][.Decimals][*Count]</c>. The kind of a field follows its property type:
    ''' <list type="bullet">
    ''' <item>String: text, left-aligned and space-filled; with <c>Z</c> right-aligned and zero-filled.</item>
    ''' <item>Integer: right-aligned, zero-filled.</item>
    ''' <item>Double: sign (<c>+</c>/<c>-</c>) then zero-filled digits with <c>.Decimals</c> places
    ''' (2 when not given), e.g. <c>Amount:13</c> holds <c>+000000125.50</c>.</item>
    ''' <item>Date: CCYYMMDD in 8 characters; blank for dates in or before 1900 (the "no date" values).</item>
    ''' <item><c>*Count</c>: an array property of that many elements of the width each.</item>
    ''' </list>
    ''' </summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public NotInheritable Class RecordLayoutAttribute
        Inherits Attribute

        Public Sub New(layout As String)
            Me.Layout = layout
        End Sub

        Public ReadOnly Property Layout As String
    End Class

    ''' <summary>
    ''' Base of the record classes. Reads the class's RecordLayout and fills or writes the properties
    ''' it names. New() leaves strings Nothing and gives array properties their elements; New(record)
    ''' parses a record (Nothing or "" = empty; a short record is read as if space-filled, characters
    ''' past the layout are ignored). The server data type does not change the layout.
    ''' </summary>
    Public MustInherit Class RecordBase

        ''' <summary>One field of a layout.</summary>
        Private NotInheritable Class Field
            Public Prop As PropertyInfo
            Public Kind As Type
            Public Width As Integer
            Public ZeroFill As Boolean
            Public Decimals As Integer
            Public Count As Integer
        End Class

        Private Shared ReadOnly _FieldPattern As New Regex("^(\w+):(\d+)(Z?)(?:\.(\d+))?(?:\*(\d+))?$")
        Private Shared ReadOnly _Layouts As New Dictionary(Of Type, List(Of Field))

        Protected Sub New()
            For Each f As Field In FieldsOf(Me.GetType())
                If f.Count > 0 Then f.Prop.SetValue(Me, Array.CreateInstance(f.Kind, f.Count), Nothing)
            Next
        End Sub

        Protected Sub New(record As String)
            Me.New()
            Load(record)
        End Sub

        ''' <summary>Sets the fields from a record.</summary>
        Protected Friend Sub Load(record As String)
            If String.IsNullOrEmpty(record) Then Return
            record = record.PadRight(SizeOf(Me.GetType()))
            Dim pos As Integer = 0
            For Each f As Field In FieldsOf(Me.GetType())
                If f.Count = 0 Then
                    f.Prop.SetValue(Me, Parse(record.Substring(pos, f.Width), f), Nothing)
                    pos += f.Width
                Else
                    Dim values As Array = CType(f.Prop.GetValue(Me, Nothing), Array)
                    For i As Integer = 0 To f.Count - 1
                        values.SetValue(Parse(record.Substring(pos, f.Width), f), i)
                        pos += f.Width
                    Next
                End If
            Next
        End Sub

        ''' <summary>The record in its fixed-width layout (GetSize characters).</summary>
        Public Function AsString(serverDataType As String) As String
            Dim sb As New StringBuilder()
            For Each f As Field In FieldsOf(Me.GetType())
                If f.Count = 0 Then
                    sb.Append(Format(f.Prop.GetValue(Me, Nothing), f))
                Else
                    Dim values As Array = CType(f.Prop.GetValue(Me, Nothing), Array)
                    For i As Integer = 0 To f.Count - 1
                        ' An array the caller replaced by a shorter one writes defaults for the rest.
                        Dim value As Object = If(values IsNot Nothing AndAlso i < values.Length, values.GetValue(i), Nothing)
                        sb.Append(Format(value, f))
                    Next
                End If
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Total width of the layout of a record class.</summary>
        Protected Shared Function SizeOf(recordType As Type) As Integer
            Return FieldsOf(recordType).Sum(Function(f) f.Width * Math.Max(f.Count, 1))
        End Function

        Private Shared Function FieldsOf(recordType As Type) As List(Of Field)
            SyncLock _Layouts
                Dim fields As List(Of Field) = Nothing
                If Not _Layouts.TryGetValue(recordType, fields) Then
                    fields = New List(Of Field)
                    Dim layout As RecordLayoutAttribute =
                        CType(Attribute.GetCustomAttribute(recordType, GetType(RecordLayoutAttribute)), RecordLayoutAttribute)
                    For Each item As String In layout.Layout.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                        Dim m As Match = _FieldPattern.Match(item)
                        Dim f As New Field With {
                            .Prop = recordType.GetProperty(m.Groups(1).Value),
                            .Width = CInt(m.Groups(2).Value),
                            .ZeroFill = m.Groups(3).Value = "Z",
                            .Decimals = If(m.Groups(4).Success, CInt(m.Groups(4).Value), 2),
                            .Count = If(m.Groups(5).Success, CInt(m.Groups(5).Value), 0)}
                        f.Kind = If(f.Count > 0, f.Prop.PropertyType.GetElementType(), f.Prop.PropertyType)
                        fields.Add(f)
                    Next
                    _Layouts.Add(recordType, fields)
                End If
                Return fields
            End SyncLock
        End Function

        Private Shared Function Format(value As Object, f As Field) As String
            Dim text As String
            If f.Kind Is GetType(Integer) Then
                text = CInt(value).ToString(CultureInfo.InvariantCulture).PadLeft(f.Width, "0"c)
                Return text.Substring(text.Length - f.Width)
            ElseIf f.Kind Is GetType(Double) Then
                Dim amount As Double = CDbl(value)
                text = Math.Abs(amount).ToString("F" & f.Decimals, CultureInfo.InvariantCulture)
                text = text.PadLeft(f.Width - 1, "0"c)
                Return If(amount < 0, "-", "+") & text.Substring(text.Length - (f.Width - 1))
            ElseIf f.Kind Is GetType(Date) Then
                Dim day As Date = CDate(value)
                If day.Year <= 1900 Then Return Space(f.Width)
                Return day.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
            ElseIf f.ZeroFill Then
                text = Trim(CStr(value)).PadLeft(f.Width, "0"c)
                Return text.Substring(text.Length - f.Width)
            Else
                Return If(CStr(value), "").PadRight(f.Width).Substring(0, f.Width)
            End If
        End Function

        Private Shared Function Parse(text As String, f As Field) As Object
            If f.Kind Is GetType(Integer) Then Return CInt(Val(text))
            If f.Kind Is GetType(Double) Then Return Val(text)
            If f.Kind Is GetType(Date) Then
                ' Blank, zero or invalid dates give the default Date (as the program's
                ' modGlobal.getDateFromCCYYMMDDString does).
                Dim day As Date
                Date.TryParseExact(text, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, day)
                Return day
            End If
            Return text
        End Function

    End Class

    ''' <summary>A record class T: FromString and GetSize give a T and the width of its layout.</summary>
    Public MustInherit Class RecordBase(Of T As {RecordBase(Of T), New})
        Inherits RecordBase

        Protected Sub New()
        End Sub

        Protected Sub New(record As String)
            MyBase.New(record)
        End Sub

        Public Function FromString(record As String, serverDataType As String) As T
            Dim result As New T()
            result.Load(record)
            Return result
        End Function

        Public Shared Function GetSize(serverDataType As String) As Integer
            Return SizeOf(GetType(T))
        End Function

    End Class

End Namespace
