' Stand-in for the vendor framework (TELTANORSystem): the About box.
Imports System.Reflection

Namespace TELTANORSystem.TELTANORNetBase

    Public NotInheritable Class TELTANORAbout

        ''' <summary>Shows the application's friendly name and the entry assembly's version in a dialog.</summary>
        Public Shared Sub LaunchAbout()
            Dim entry As Assembly = If(Assembly.GetEntryAssembly(), Assembly.GetExecutingAssembly())
            Using dialog As New Form With {.Text = "About " & ApplicationFriendlyName, .FormBorderStyle = FormBorderStyle.FixedDialog,
                                           .StartPosition = FormStartPosition.CenterParent, .MinimizeBox = False, .MaximizeBox = False,
                                           .ShowInTaskbar = False, .ClientSize = New Size(320, 110)}
                Dim info As New Label With {.Text = ApplicationFriendlyName & vbCrLf & "Version " & entry.GetName().Version.ToString(),
                                            .Location = New Point(12, 12), .Size = New Size(296, 50)}
                Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(233, 74)}
                dialog.Controls.AddRange(New Control() {info, ok})
                dialog.AcceptButton = ok
                dialog.ShowDialog()
            End Using
        End Sub

    End Class

End Namespace
