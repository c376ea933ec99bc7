' Stand-in for the vendor control center's job menu (qsscontrolcenter\qssjobmenu.exe): it only shows
' the arguments it was started with.

''' <summary>
''' The job menu modGlobal.LaunchReport starts with PORT, SID, MENUGROUP, LEVEL and TITLE; the
''' real one lists the jobs of the menu group. This one shows its command line in a window.
''' </summary>
Module JobMenu

    Sub Main(args As String())
        Using menu As New Form With {.Text = "qssjobmenu (stand-in)", .ClientSize = New Size(520, 180), .StartPosition = FormStartPosition.CenterScreen}
            menu.Controls.Add(New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(8),
                                              .Text = "Started with:" & vbCrLf & String.Join(vbCrLf, args)})
            Application.Run(menu)
        End Using
    End Sub

End Module
