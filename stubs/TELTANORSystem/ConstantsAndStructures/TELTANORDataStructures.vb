' Stand-in for the vendor framework (TELTANORSystem): the shared data structures (TELTANORDataStructures,
' once QSSDataStructures): server task and command info, and the person/contact types.

Namespace TELTANORSystem.ConstantsAndStructures

    ''' <summary>
    ''' The framework's data structures. A Module, so that the nested types are reachable with only
    ''' <c>Imports TELTANORSystem.ConstantsAndStructures</c>.
    ''' </summary>
    Public Module TELTANORDataStructures

#Region "Server task and command"

        ''' <summary>Application, module and task a request is addressed to (e.g. GLD / WARR / GENERAL).</summary>
        Public Structure ServerTaskInfo
            Public Sub New(app As String, moduleName As String, task As String)
                Task_App = app
                Task_Module = moduleName
                Task_Task = task
            End Sub

            Public Property Task_App As String
            Public Property Task_Module As String
            Public Property Task_Task As String
        End Structure

        ''' <summary>
        ''' One request: command, option, status (often a sub-step), flag and the data (Message).
        ''' DatabaseName, RecordSize and NumberOfRecords are set by some requests after construction.
        ''' </summary>
        Public Class ServerCommandInfo
            Public Sub New(taskInfo As ServerTaskInfo, command As String, [option] As String, status As String, flag As String, message As String)
                Me.TaskInfo = taskInfo
                Me.Command = command
                Me.Option = [option]
                Me.Status = status
                Me.Flag = flag
                Me.Message = message
            End Sub

            Public Property TaskInfo As ServerTaskInfo
            Public Property Command As String
            Public Property [Option] As String
            Public Property Status As String
            Public Property Flag As String
            Public Property Message As String
            Public Property DatabaseName As String
            Public Property RecordSize As String
            Public Property NumberOfRecords As String
        End Class

#End Region

#Region "Person and contact information"

        ''' <summary>A telephone number in parts.</summary>
        <Serializable()>
        Public Class PHONENUMBER
            Public Property AreaCode As String
            Public Property Number As String
            Public Property Extension As String

            ''' <summary>"(AAA) NNN-NNNN x EEEE"; the parts that are empty are left out.</summary>
            Public Overrides Function ToString() As String
                Dim text As String = ""
                If Trim(AreaCode) <> "" Then text = "(" & Trim(AreaCode) & ") "
                Dim digits As String = Trim(Number)
                If digits.Length > 3 Then digits = digits.Substring(0, 3) & "-" & digits.Substring(3)
                text &= digits
                If Trim(Extension) <> "" Then text &= " x" & Trim(Extension)
                Return text.Trim()
            End Function
        End Class

        ''' <summary>A telephone number and its type code.</summary>
        <Serializable()>
        Public Class PHONEINFO
            Public Property Number As PHONENUMBER
            Public Property PhoneType As String
        End Class

        ''' <summary>A postal address.</summary>
        <Serializable()>
        Public Class ADDRESSINFO
            Public Property Line1 As String
            Public Property City As String
            Public Property ZIP As String
        End Class

        ''' <summary>An address with the e-mail addresses that go with it.</summary>
        <Serializable()>
        Public Class CONTACTINFO
            Public Property ADDRESS As ADDRESSINFO
            Public Property HomeEmail As String
            Public Property WorkEmail As String
        End Class

        ''' <summary>A person; the program's Employee builds on it.</summary>
        <Serializable()>
        Public Class Person
            Public Property SSN As String
            Public Property Title As String
            Public Property FirstName As String
            Public Property MiddleName As String
            Public Property MiddleInitial As String
            Public Property LastName As String
            Public Property DOB As Date
            Public Property Gender As GENDERINFO
            Public Property MailAddress As CONTACTINFO
            Public Property ResidentialAddress As CONTACTINFO
            Public Property HomePhone As PHONEINFO
        End Class

#End Region

    End Module

End Namespace
