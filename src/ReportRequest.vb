''' <summary>
''' Models a NORVELOR report request.
''' </summary>
Public Class ReportRequest
    Implements IEquatable(Of ReportRequest)

    Private Shared _instanceCount As Integer

    ''' <summary>
    ''' Allows public query of the count of the requests that have been created.
    ''' </summary>
    Public Shared Property InstanceCount As Integer
        Get
            Return _instanceCount
        End Get
        Private Set(value As Integer)
            _instanceCount = value
        End Set
    End Property

    Public Shared Function Parse(parms As String()) As ReportRequest
        ' A Nothing or empty argument list yields Nothing and creates no instance, so
        ' InstanceCount is unchanged.
        If parms Is Nothing OrElse parms.Length <= 0 Then
            Return Nothing
        Else

            Dim req As ReportRequest = New ReportRequest()

            ' Parsed requests always come from the command line. Group and ModID keep their
            ' defaults when their keys are absent.
            req.IsExternal = True
            req.RawCommandLine = parms

            For Each parm As String In parms
                If parm Is Nothing Then
                    Continue For
                End If

                ' Blank or whitespace-only arguments give Nothing and are skipped. Unknown keys
                ' are ignored, and a repeated key overwrites the earlier value.
                Dim keyValueParts As String() = SplitKeyValueParts(parm)
                If keyValueParts IsNot Nothing Then
                    If keyValueParts(0) = "input-file" Then
                        req.InputFile = keyValueParts(1)
                    ElseIf keyValueParts(0) = "source" Then
                        req.Source = keyValueParts(1)
                    ElseIf keyValueParts(0) = "group" Then
                        req.Group = keyValueParts(1)
                    ElseIf keyValueParts(0) = "modid" Then
                        'check for a report name following a space. Will be the case when a job was created with a specific report number
                        'otherwise, reqID will simply be the modID. Please note that the contents of reqID are not used in this program
                        'The modID is passed on the command line to QSSP which uses it and will find the specific report number.
                        If keyValueParts(1).Contains(" "c) Then
                            ' InStr is 1-based, so space - 1 is the zero-based index of the first
                            ' space. For "QFINANCE INVDTLALL", InStr gives 9, ModID becomes
                            ' "QFINANCE" and RepName becomes "INVDTLALL".
                            Dim space As Integer = InStr(keyValueParts(1), " ")
                            req.ModID = Trim(keyValueParts(1).Substring(0, space - 1))
                            req.RepName = Trim(keyValueParts(1).Substring(space))
                        Else
                            req.ModID = keyValueParts(1)
                        End If
                    ElseIf String.IsNullOrEmpty(keyValueParts(0)) AndAlso Trim(keyValueParts(1)) <> "," AndAlso Not String.IsNullOrEmpty(keyValueParts(1)) Then
                        'when only the report name is supplied, as in NORVELOR ONE-OFF for example
                        req.RepName = keyValueParts(1)
                    End If
                End If
            Next

            Return req

        End If
    End Function

    Private Shared Function SplitKeyValueParts(str As String) As String()
        If String.IsNullOrEmpty(Trim(str)) Then
            Return Nothing
        Else

            Dim key As String = Nothing
            Dim value As String = Nothing

            If str.Contains("="c) Then
                ' Only the text between the first and second "=" becomes the value, so "group=a=b"
                ' yields "a".
                Dim keyValueSplit As String() = Split(str, "=")
                key = Trim(keyValueSplit(0))
                value = keyValueSplit(1)
                Try : value = value.Replace(","c, Space(1)) : Catch ex As Exception : End Try
                value = Trim(value)
            Else
                key = Nothing
                value = Trim(str)
                Try : value = value.Replace(","c, Space(1)) : Catch ex As Exception : End Try
                value = Trim(value)
            End If

            Return {key, value}

        End If
    End Function

    Public Sub New()
        ' Every construction is counted, not only requests built by Parse.
        InstanceCount += 1
    End Sub

    ''' <summary>
    ''' The object that supplied the original properties for this request.
    ''' </summary>
    Public Property Caller As Object

    ''' <summary>
    ''' The queue group the request belongs to.
    ''' It is derived from the JOBWAR_TYPE database column
    ''' </summary>
    Public Property Group As String = "jobwar"

    ''' <summary>
    ''' The report input file.
    ''' This is called a 'Subroutine File' in most reports.
    ''' </summary>
    Public Property InputFile As String

    ''' <summary>
    ''' Indicates whether the report was added to the queue from the command line.
    ''' </summary>
    Public Property IsExternal As Boolean

    ''' <summary>
    ''' For 'QFINANCE' type reports, dtm module (and maybe others) the modID
    ''' may contain an actual report name as well (e.g. INVDTLALL)
    ''' </summary>
    Public Property ModID As String = "QFINANCE"

    ''' <summary>
    ''' May be required at some point in future if its decided that
    ''' NOT all processes inherit the arguments and the full command line 
    ''' must be passed to a subprocess.
    ''' note that in some cases 1 or more args may get lost in the recursive trip 
    ''' with the result that the final command line cannot be recreated correctly for
    ''' the final child process (thank heavens, the parent where this is cached ALWAYS has the full command line.
    ''' </summary>
    Public Property RawCommandLine As String() = Nothing

    ''' <summary>
    ''' The report name of the request.
    ''' </summary>
    Public Property RepName As String

    ''' <summary>
    ''' The value of the JOBWAR_QUEUE database column
    ''' </summary>
    Public Property Source As String

#Region "IEquatable must be here for testing to work"

    Public Overloads Function Equals(other As ReportRequest) As Boolean Implements IEquatable(Of ReportRequest).Equals
        ' Equality compares only RepName, so requests with different files or groups still match.
        ' other must not be Nothing.
        Return Me.RepName = other.RepName
    End Function

    ''' <summary>
    ''' Hashes RepName as Equals compares it, so requests for the same report find one another as
    ''' keys of ReportLauncher.CurrLaunchedReportsDictionary.
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer
        Return If(Me.RepName, "").GetHashCode()
    End Function

    Public Shared Operator =(a As ReportRequest, b As ReportRequest) As Boolean
        ' a must not be Nothing, since Equals is called on it.
        Return a.Equals(b)
    End Operator

    Public Shared Operator <>(a As ReportRequest, b As ReportRequest) As Boolean
        Return Not (a = b)
    End Operator

#End Region

End Class
