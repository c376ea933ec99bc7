' Stand-in for the vendor framework (TELTANORSystem): the framed panel of the vendor's forms.
Imports System.Drawing.Drawing2D

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>A Panel framed in BorderColor with corners rounded by Curvature pixels.</summary>
    Public Class TELTANORPanel
        Inherits Panel

        Public Sub New()
            ResizeRedraw = True
        End Sub

        Public Property BorderColor As Color = Color.Black
        Public Property Curvature As Integer

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
            Dim d As Integer = Math.Min(Curvature * 2, Math.Min(r.Width, r.Height))
            Using pen As New Pen(BorderColor)
                If d <= 0 Then
                    e.Graphics.DrawRectangle(pen, r)
                    Return
                End If
                Using path As New GraphicsPath()
                    path.AddArc(r.X, r.Y, d, d, 180, 90)
                    path.AddArc(r.Right - d, r.Y, d, d, 270, 90)
                    path.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
                    path.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
                    path.CloseFigure()
                    e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
                    e.Graphics.DrawPath(pen, path)
                End Using
            End Using
        End Sub

    End Class

End Namespace
