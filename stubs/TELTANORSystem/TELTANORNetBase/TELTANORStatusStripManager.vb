' Stand-in for the vendor framework (TELTANORSystem): the status strips (message, progress, data access
' mode, user security, user/district/date) that every data form puts at its bottom edge.
Imports TELTANORSystem.ConstantsAndStructures

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>
    ''' Adds two StatusStrips to a form: the upper one holds the message, progress bar and data
    ''' access mode panels, the lower one the user security string, user, district/year and date.
    ''' The strips carry the manager in their Tag, so the Shared setStatusMessage finds it from the form.
    ''' </summary>
    Public Class TELTANORStatusStripManager

        Private ReadOnly _UpperStatusStrip As New StatusStrip
        Private ReadOnly _LowerStatusStrip As New StatusStrip
        Private ReadOnly _MessagePanel As New ToolStripStatusLabel
        Private ReadOnly _ProgressbarPanel As New ToolStripProgressBar
        Private ReadOnly _DataAccessModePanel As New ToolStripStatusLabel
        Private ReadOnly _UsersecPanel As New ToolStripStatusLabel
        Private ReadOnly _UserPanel As New ToolStripStatusLabel
        Private ReadOnly _DistrictPanel As New ToolStripStatusLabel
        Private ReadOnly _DatePanel As New ToolStripStatusLabel

        ''' <summary>
        ''' Puts the strips on owner (docked at the bottom, the lower strip outermost). Strips of an
        ''' earlier manager of the same form are taken off first.
        ''' </summary>
        Public Sub New(owner As Form)
            For Each old As StatusStrip In owner.Controls.OfType(Of StatusStrip)().Where(Function(s) TypeOf s.Tag Is TELTANORStatusStripManager).ToList()
                owner.Controls.Remove(old)
            Next

            _MessagePanel.Name = "MessagePanel"
            _MessagePanel.Spring = True
            _MessagePanel.TextAlign = ContentAlignment.MiddleLeft
            _ProgressbarPanel.Name = "ProgressbarPanel"
            _ProgressbarPanel.Visible = False
            _DataAccessModePanel.Name = "DataAccessModePanel"
            _DataAccessModePanel.BorderSides = ToolStripStatusLabelBorderSides.Left
            _UsersecPanel.Name = "UsersecPanel"
            _UserPanel.Name = "UserPanel"
            _DistrictPanel.Name = "DistrictPanel"
            _DatePanel.Name = "DatePanel"
            For Each panel As ToolStripStatusLabel In {_UserPanel, _DistrictPanel, _DatePanel}
                panel.BorderSides = ToolStripStatusLabelBorderSides.Left
            Next
            _UsersecPanel.Spring = True
            _UsersecPanel.TextAlign = ContentAlignment.MiddleLeft

            _UpperStatusStrip.Name = "UpperStatusStrip"
            _UpperStatusStrip.SizingGrip = False
            _UpperStatusStrip.Tag = Me
            _UpperStatusStrip.Items.AddRange(New ToolStripItem() {_MessagePanel, _ProgressbarPanel, _DataAccessModePanel})
            _LowerStatusStrip.Name = "LowerStatusStrip"
            _LowerStatusStrip.Tag = Me
            _LowerStatusStrip.Items.AddRange(New ToolStripItem() {_UsersecPanel, _UserPanel, _DistrictPanel, _DatePanel})

            ' Docking goes from the last control inwards, so the strip added last sits lowest.
            owner.Controls.Add(_UpperStatusStrip)
            owner.Controls.Add(_LowerStatusStrip)
        End Sub

#Region " Properties "

        Public ReadOnly Property UpperStatusStrip As StatusStrip
            Get
                Return _UpperStatusStrip
            End Get
        End Property

        Public ReadOnly Property LowerStatusStrip As StatusStrip
            Get
                Return _LowerStatusStrip
            End Get
        End Property

        Public ReadOnly Property MessagePanel As ToolStripStatusLabel
            Get
                Return _MessagePanel
            End Get
        End Property

        Public ReadOnly Property ProgressbarPanel As ToolStripProgressBar
            Get
                Return _ProgressbarPanel
            End Get
        End Property

        Public ReadOnly Property DataAccessModePanel As ToolStripStatusLabel
            Get
                Return _DataAccessModePanel
            End Get
        End Property

        Public ReadOnly Property UsersecPanel As ToolStripStatusLabel
            Get
                Return _UsersecPanel
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Chooses what shows: the upper strip, the lower strip, then the message, progress bar,
        ''' data access mode, user security, user, district/year and date panels. The mode panel
        ''' starts with the form mode's name ("Mode" taken out, as the forms do); the strip mode is
        ''' the vendor's layout choice and changes nothing here.
        ''' </summary>
        Public Sub SetUpStatusStrips(showUpper As Boolean, showLower As Boolean, showMessage As Boolean,
                                     showProgress As Boolean, showDataAccessMode As Boolean, showUsersec As Boolean,
                                     showUser As Boolean, showDistrict As Boolean, showDate As Boolean,
                                     stripMode As TELTANOREnumerations.TELTANORStatusStripMode,
                                     formMode As TELTANOREnumerations.DATA_FORM_MODE)
            _UpperStatusStrip.Visible = showUpper
            _LowerStatusStrip.Visible = showLower
            _MessagePanel.Visible = showMessage
            _ProgressbarPanel.Visible = showProgress
            _DataAccessModePanel.Visible = showDataAccessMode
            ' A usersec string set before (setUsersecString) stays shown.
            _UsersecPanel.Visible = showUsersec OrElse _UsersecPanel.Text <> ""
            _UserPanel.Visible = showUser
            _DistrictPanel.Visible = showDistrict
            _DatePanel.Visible = showDate

            _DataAccessModePanel.Text = Replace(formMode.ToString, "Mode", "")
            _UserPanel.Text = "User: " & TELTANORClass.UserName
            _DistrictPanel.Text = "District: " & TELTANORClass.UserDiNo & "  Year: " & TELTANORClass.UserYear
            _DatePanel.Text = Date.Today.ToString("MM/dd/yyyy")
        End Sub

        ''' <summary>Shows message in the message panel.</summary>
        Public Sub setStatusMessage(message As String)
            _MessagePanel.Text = message
        End Sub

        ''' <summary>Shows message on the status strip of theForm's manager; a form without one is left alone.</summary>
        Public Shared Sub setStatusMessage(theForm As Form, message As String)
            If theForm Is Nothing Then Return
            Dim strip As StatusStrip = theForm.Controls.OfType(Of StatusStrip)().FirstOrDefault(Function(s) TypeOf s.Tag Is TELTANORStatusStripManager)
            If strip IsNot Nothing Then CType(strip.Tag, TELTANORStatusStripManager).setStatusMessage(message)
        End Sub

        Public Sub clearStatusMessage()
            _MessagePanel.Text = ""
        End Sub

        ''' <summary>Shows the user security string in its panel.</summary>
        Public Sub setUsersecString(usersec As String)
            _UsersecPanel.Text = "Usersec: " & usersec
            _UsersecPanel.Visible = True
        End Sub

    End Class

End Namespace
