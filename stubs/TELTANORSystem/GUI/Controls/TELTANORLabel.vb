' Stand-in for the vendor framework (TELTANORSystem): the caption label of the vendor's forms.
Imports System.Drawing.Drawing2D

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>A Label that draws a border (BorderColor, BorderDashStyle, BorderWidth) when WillDrawBorder is set.</summary>
    Public Class TELTANORLabel
        Inherits Label

        Private _WillDrawBorder As Boolean

        Public Property BorderColor As Color = Color.Blue
        Public Property BorderDashStyle As DashStyle = DashStyle.Dash
        Public Property BorderWidth As Single = 1.0!
        Public Property OnFocusForeColor As Color = Color.Blue

        Public Property WillDrawBorder As Boolean
            Get
                Return _WillDrawBorder
            End Get
            Set(value As Boolean)
                _WillDrawBorder = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not _WillDrawBorder Then Return
            Using pen As New Pen(BorderColor, BorderWidth)
                pen.DashStyle = BorderDashStyle
                e.Graphics.DrawRectangle(pen, 0, 0, Width - 1, Height - 1)
            End Using
        End Sub

    End Class

End Namespace
