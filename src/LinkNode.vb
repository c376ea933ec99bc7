''' <summary>
''' A node of the main window's menu tree. Module nodes group task nodes; a task node opens one
''' screen or report. SystemSecurityManager.ResolveLinkNodeSecurity sets Enabled and Writable
''' from the module/task security of ModuleOrTaskName.
''' </summary>
Public Class LinkNode
    Inherits System.Windows.Forms.TreeNode

    ''' <summary>
    ''' Kind of node: a module (folder) or a task (screen/report).
    ''' </summary>
    Public Enum LinkNodeType
        ModuleNode = 0
        TaskNode = 1
    End Enum

    Private _nodeType As LinkNodeType
    Private _description As String
    Private _moduleOrTaskName As String
    Private _enabled As Boolean = True
    Private _writable As Boolean = False

    ''' <summary>
    ''' Name is the node code (e.g. "WARAPC"), the tree shows text and the security lookup uses
    ''' moduleOrTaskName.
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal text As String, ByVal description As String,
                   ByVal moduleOrTaskName As String, ByVal nodeType As LinkNodeType)
        MyBase.New(text)
        Me.Name = name
        _description = description
        _moduleOrTaskName = moduleOrTaskName
        _nodeType = nodeType
        Me.ToolTipText = description
    End Sub

    Public Function IsModule() As Boolean
        Return _nodeType = LinkNodeType.ModuleNode
    End Function

    Public Function IsTask() As Boolean
        Return _nodeType = LinkNodeType.TaskNode
    End Function

    ''' <summary>
    ''' Longer text shown by the screens the node opens (e.g. the document viewers).
    ''' </summary>
    Public Property Description As String
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' Module or task name the security cache is asked about.
    ''' </summary>
    Public Property ModuleOrTaskName As String
        Get
            Return _moduleOrTaskName
        End Get
        Set(ByVal value As String)
            _moduleOrTaskName = value
        End Set
    End Property

    ''' <summary>
    ''' A disabled node is shown greyed and opens nothing.
    ''' </summary>
    Public Property Enabled As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal value As Boolean)
            _enabled = value
            Me.ForeColor = If(value, System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.GrayText)
        End Set
    End Property

    Public Property Writable As Boolean
        Get
            Return _writable
        End Get
        Set(ByVal value As Boolean)
            _writable = value
        End Set
    End Property

    ''' <summary>
    ''' "W" when the node is writable, "R" otherwise; the screens compare it with "W".
    ''' </summary>
    Public ReadOnly Property SecurityFlag As String
        Get
            Return If(_writable, "W", "R")
        End Get
    End Property

End Class
