' Stand-in for the vendor framework (TELTANORSystem): the screen printer. The printer is a device and
' is not rebuilt: the form's picture goes to a PNG file instead.
Imports System.Drawing.Imaging
Imports System.IO

Namespace TELTANORSystem.TELTANORNetBase

    Public NotInheritable Class TELTANORFormPrinter

        ''' <summary>
        ''' Draws theForm into a new PNG file in NORVELOR-print under the temp folder and returns its
        ''' path; the path is shown on the form's status strip (and in a message box when the session
        ''' is interactive). The two printer options are not used.
        ''' </summary>
        Public Shared Function PrintForm(theForm As Form, p2 As Boolean, p3 As Boolean) As String
            Dim folder As String = Path.Combine(Path.GetTempPath(), "NORVELOR-print")
            Directory.CreateDirectory(folder)
            Dim file As String = Path.Combine(folder, If(theForm.Name = "", "form", theForm.Name) & "_" & Date.Now.ToString("yyyyMMdd_HHmmss_fff") & ".png")
            Using picture As New Bitmap(Math.Max(1, theForm.ClientSize.Width), Math.Max(1, theForm.ClientSize.Height))
                Using g As Graphics = Graphics.FromImage(picture)
                    g.Clear(theForm.BackColor)
                End Using
                DrawControls(theForm, theForm, picture)
                picture.Save(file, ImageFormat.Png)
            End Using
            TELTANORStatusStripManager.setStatusMessage(theForm, "Screen printed to " & file)
            If Environment.UserInteractive Then MessageBox.Show("Screen printed to " & file, "Print Screen")
            Return file
        End Function

        ''' <summary>
        ''' Draws the visible controls of parent, back to front, each at its place in theForm's
        ''' client area, and then their own controls (Mono draws a control without its children).
        ''' </summary>
        Private Shared Sub DrawControls(theForm As Form, parent As Control, picture As Bitmap)
            For i As Integer = parent.Controls.Count - 1 To 0 Step -1
                Dim c As Control = parent.Controls(i)
                If Not c.Visible OrElse c.Width <= 0 OrElse c.Height <= 0 Then Continue For
                c.DrawToBitmap(picture, New Rectangle(theForm.PointToClient(parent.PointToScreen(c.Location)), c.Size))
                DrawControls(theForm, c, picture)
            Next
        End Sub

    End Class

End Namespace
